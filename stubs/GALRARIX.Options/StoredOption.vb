' Working replacement for the maker's GALRARIX.Options library, which no registry serves:
' one named option of an OptionStore, with its default and current value.
Namespace GALRARIX.Options

    Friend Class StoredOption
        Friend Kind As OptionKind
        Friend Name As String
        Friend Description As String
        ' A Keys, a Color or a String, according to Kind.
        Friend DefaultValue As Object
        Friend Value As Object

        Friend Sub New(ByVal Kind As OptionKind, ByVal Name As String, ByVal DefaultValue As Object, ByVal Description As String)
            Me.Kind = Kind
            Me.Name = Name
            Me.DefaultValue = DefaultValue
            Me.Value = DefaultValue
            Me.Description = Description
        End Sub

        ''' <summary>
        ''' The values are keys, colours and strings, none of which can change in place, so a
        ''' member-wise copy is independent of the original.
        ''' </summary>
        Friend Function Clone() As StoredOption
            Return (CType(Me.MemberwiseClone(), StoredOption))
        End Function

        ''' <summary>
        ''' The registry value name. The kind is part of it because two kinds may share a name
        ''' (a key and a sound both called "Buzzer").
        ''' </summary>
        Friend ReadOnly Property RegistryName As String
            Get
                Return (Kind.ToString() & "." & Name)
            End Get
        End Property

    End Class

End Namespace
