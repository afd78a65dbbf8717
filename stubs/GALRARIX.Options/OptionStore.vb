' Working replacement for the maker's GALRARIX.Options library, which no registry serves:
' named options (keys, colours, texts, pictures and sounds) with defaults, kept in the registry.
Imports Microsoft.Win32

Namespace GALRARIX.Options

    Public Class OptionStore

        ' Keyed by kind and name, since a key and a sound may share a name.
        Private m_Options As New Dictionary(Of String, StoredOption)(StringComparer.OrdinalIgnoreCase)
        Private m_DisallowedKeys As New List(Of Keys)

        Private Shared Function OptionKey(ByVal Kind As OptionKind, ByVal Name As String) As String
            Return (Kind.ToString() & ":" & Name)
        End Function

        Private Sub Add(ByVal Kind As OptionKind, ByVal Name As String, ByVal DefaultValue As Object, ByVal Description As String)
            ' Adding a name again replaces the earlier option.
            m_Options(OptionKey(Kind, Name)) = New StoredOption(Kind, Name, DefaultValue, Description)
        End Sub

        ''' <summary>
        ''' An option that was never added is added here with no default, so that it can be set
        ''' before the store is filled (frmOptions's controls set a value while they are made).
        ''' </summary>
        Friend Function Find(ByVal Kind As OptionKind, ByVal Name As String) As StoredOption
            Dim Found As StoredOption = Nothing

            If (Not m_Options.TryGetValue(OptionKey(Kind, Name), Found)) Then
                Found = New StoredOption(Kind, Name, Nothing, "")
                m_Options(OptionKey(Kind, Name)) = Found
            End If
            Return (Found)
        End Function

        ''' <summary>
        ''' Sets the current value back to the default, without the key check (used by the
        ''' transfers' LoadFromDefaults).
        ''' </summary>
        Friend Sub ResetToDefault(ByVal Kind As OptionKind, ByVal Name As String)
            Dim TheOption As StoredOption = Find(Kind, Name)

            TheOption.Value = TheOption.DefaultValue
        End Sub

        Friend Function KeyAllowed(ByVal Key As Keys) As Boolean
            Return (Not m_DisallowedKeys.Contains(Key))
        End Function

        Public Sub KeyAdd(ByVal Name As String, ByVal DefaultKey As Keys, ByVal Description As String)
            Add(OptionKind.Key, Name, DefaultKey, Description)
        End Sub

        Public Sub ColorAdd(ByVal Name As String, ByVal DefaultColor As System.Drawing.Color, ByVal Description As String)
            Add(OptionKind.Color, Name, DefaultColor, Description)
        End Sub

        Public Sub TextAdd(ByVal Name As String, ByVal DefaultText As String, ByVal Description As String)
            Add(OptionKind.Text, Name, DefaultText, Description)
        End Sub

        Public Sub PictureAdd(ByVal Name As String, ByVal DefaultPicture As String, ByVal Description As String)
            Add(OptionKind.Picture, Name, DefaultPicture, Description)
        End Sub

        Public Sub SoundAdd(ByVal Name As String, ByVal DefaultSound As String, ByVal Description As String)
            Add(OptionKind.Sound, Name, DefaultSound, Description)
        End Sub

        ''' <summary>
        ''' The key can no longer be assigned to any key option.
        ''' </summary>
        Public Sub KeyDisallow(ByVal Key As Keys)
            If (Not m_DisallowedKeys.Contains(Key)) Then m_DisallowedKeys.Add(Key)
        End Sub

        ''' <summary>
        ''' The current key of a key option. Assigning a disallowed key throws.
        ''' </summary>
        Default Public Property Item(ByVal Name As String) As Keys
            Get
                Return (CType(Find(OptionKind.Key, Name).Value, Keys))
            End Get
            Set(ByVal Value As Keys)
                Dim TheOption As StoredOption = Find(OptionKind.Key, Name)

                If (Not KeyAllowed(Value)) Then
                    Throw New ArgumentException("The key " & Value.ToString() & " cannot be assigned to """ & Name & """.", "Value")
                End If
                TheOption.Value = Value
            End Set
        End Property

        Public Property Color(ByVal Name As String) As System.Drawing.Color
            Get
                Return (CType(Find(OptionKind.Color, Name).Value, System.Drawing.Color))
            End Get
            Set(ByVal Value As System.Drawing.Color)
                Find(OptionKind.Color, Name).Value = Value
            End Set
        End Property

        Public Property Text(ByVal Name As String) As String
            Get
                Return (CType(Find(OptionKind.Text, Name).Value, String))
            End Get
            Set(ByVal Value As String)
                Find(OptionKind.Text, Name).Value = Value
            End Set
        End Property

        Public Property Picture(ByVal Name As String) As String
            Get
                Return (CType(Find(OptionKind.Picture, Name).Value, String))
            End Get
            Set(ByVal Value As String)
                Find(OptionKind.Picture, Name).Value = Value
            End Set
        End Property

        Public Property Sound(ByVal Name As String) As String
            Get
                Return (CType(Find(OptionKind.Sound, Name).Value, String))
            End Get
            Set(ByVal Value As String)
                Find(OptionKind.Sound, Name).Value = Value
            End Set
        End Property

        Public ReadOnly Property SoundDefault(ByVal Name As String) As String
            Get
                Return (CType(Find(OptionKind.Sound, Name).DefaultValue, String))
            End Get
        End Property

        ''' <summary>
        ''' Makes this store a copy of Other: its options, defaults, current values and disallowed
        ''' keys replace what this store held. The copy shares nothing with Other.
        ''' </summary>
        Public Sub Copy(ByVal Other As OptionStore)
            If (Other Is Me) Then Exit Sub

            m_Options.Clear()
            For Each TheOption As StoredOption In Other.m_Options.Values
                m_Options(OptionKey(TheOption.Kind, TheOption.Name)) = TheOption.Clone()
            Next
            m_DisallowedKeys.Clear()
            m_DisallowedKeys.AddRange(Other.m_DisallowedKeys)
        End Sub

        Private Shared Function RegistryPath(ByVal AppName As String) As String
            Return ("Software\" & AppName & "\Options")
        End Function

        ''' <summary>
        ''' Sets each added option that has a value saved for the current user. Options never
        ''' saved, and values that cannot be read back, keep their current value.
        ''' </summary>
        Public Sub LoadFromRegistry(ByVal AppName As String)
            Using OptionsKey As RegistryKey = Registry.CurrentUser.OpenSubKey(RegistryPath(AppName))
                If (OptionsKey Is Nothing) Then Exit Sub

                For Each TheOption As StoredOption In m_Options.Values
                    Dim Saved As Object = OptionsKey.GetValue(TheOption.RegistryName)

                    If (Saved Is Nothing) Then Continue For
                    Try
                        Select Case TheOption.Kind
                            Case OptionKind.Key
                                Dim SavedKey As Keys = CType(CInt(Saved), Keys)

                                If (KeyAllowed(SavedKey)) Then TheOption.Value = SavedKey
                            Case OptionKind.Color
                                TheOption.Value = System.Drawing.Color.FromArgb(CInt(Saved))
                            Case Else
                                TheOption.Value = CStr(Saved)
                        End Select
                    Catch ex As InvalidCastException
                    Catch ex As FormatException
                    Catch ex As OverflowException
                    End Try
                Next
            End Using
        End Sub

        ''' <summary>
        ''' Saves the current value of every option for the current user: keys as their number,
        ''' colours as their ARGB number, the rest as strings.
        ''' </summary>
        Public Sub SaveToRegistry(ByVal AppName As String)
            Using OptionsKey As RegistryKey = Registry.CurrentUser.CreateSubKey(RegistryPath(AppName))
                For Each TheOption As StoredOption In m_Options.Values
                    Select Case TheOption.Kind
                        Case OptionKind.Key
                            OptionsKey.SetValue(TheOption.RegistryName, CInt(TheOption.Value), RegistryValueKind.DWord)
                        Case OptionKind.Color
                            OptionsKey.SetValue(TheOption.RegistryName, CType(TheOption.Value, System.Drawing.Color).ToArgb(), RegistryValueKind.DWord)
                        Case Else
                            OptionsKey.SetValue(TheOption.RegistryName, If(CStr(TheOption.Value), ""), RegistryValueKind.String)
                    End Select
                Next
            End Using
        End Sub

    End Class

End Namespace
