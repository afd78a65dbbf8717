' Working replacement for the maker's GALRARIX.Options library, which no registry serves:
' a label, the sound's file name and Change, Clear and Default buttons that choose a WAV file.
Namespace GALRARIX.Options

    Public Class SoundSelect
        Inherits UserControl

        Private m_Label As New Label
        Private m_FileName As New Label
        Private m_ChangeButton As New Button
        Private m_ClearButton As New Button
        Private m_DefaultButton As New Button
        Private m_Sound As String = Nothing
        Private m_FileNameWidth As Long = 100

        ''' <summary>
        ''' Raised whenever the Sound property takes a different value.
        ''' </summary>
        Public Event SoundChanged(ByRef sender As SoundSelect, ByVal NewSound As String)
        ''' <summary>
        ''' Raised by the Default button; the handler decides what the default is.
        ''' </summary>
        Public Event DefaultClicked(ByRef sender As SoundSelect)

        Public Sub New()
            m_Label.AutoSize = False
            m_Label.TextAlign = ContentAlignment.BottomLeft
            m_FileName.AutoSize = False
            m_FileName.AutoEllipsis = True
            m_FileName.BorderStyle = BorderStyle.Fixed3D
            m_FileName.TextAlign = ContentAlignment.MiddleLeft
            m_ChangeButton.Text = "Change"
            m_ClearButton.Text = "Clear"
            m_DefaultButton.Text = "Default"
            For Each TheButton As Button In New Button() {m_ChangeButton, m_ClearButton, m_DefaultButton}
                TheButton.UseVisualStyleBackColor = True
            Next
            AddHandler m_ChangeButton.Click, AddressOf ChangeButton_Click
            AddHandler m_ClearButton.Click, AddressOf ClearButton_Click
            AddHandler m_DefaultButton.Click, AddressOf DefaultButton_Click
            Me.Controls.Add(m_Label)
            Me.Controls.Add(m_FileName)
            Me.Controls.Add(m_ChangeButton)
            Me.Controls.Add(m_ClearButton)
            Me.Controls.Add(m_DefaultButton)
            Me.Size = New Size(343, 39)
            LayoutChildren()
        End Sub

        Public Property SoundLabel As String
            Get
                Return (m_Label.Text)
            End Get
            Set(ByVal Value As String)
                m_Label.Text = Value
            End Set
        End Property

        Public Property FileNameWidth As Long
            Get
                Return (m_FileNameWidth)
            End Get
            Set(ByVal Value As Long)
                m_FileNameWidth = Value
                LayoutChildren()
            End Set
        End Property

        Public Property ChangeButtonText As String
            Get
                Return (m_ChangeButton.Text)
            End Get
            Set(ByVal Value As String)
                m_ChangeButton.Text = Value
            End Set
        End Property

        Public Property ClearButtonText As String
            Get
                Return (m_ClearButton.Text)
            End Get
            Set(ByVal Value As String)
                m_ClearButton.Text = Value
            End Set
        End Property

        Public Property DefaultButtonText As String
            Get
                Return (m_DefaultButton.Text)
            End Get
            Set(ByVal Value As String)
                m_DefaultButton.Text = Value
            End Set
        End Property

        ''' <summary>
        ''' The sound's file path. Setting a different value raises SoundChanged.
        ''' </summary>
        Public Property Sound As String
            Get
                Return (m_Sound)
            End Get
            Set(ByVal Value As String)
                ' VB string comparison counts Nothing and "" as the same (no sound).
                Dim Changed As Boolean = (Value <> m_Sound)

                m_Sound = Value
                m_FileName.Text = FileNameOf(Value)
                If (Changed) Then RaiseEvent SoundChanged(Me, Value)
            End Set
        End Property

        ''' <summary>
        ''' The part after the last "\" or "/": a path may be written with either separator.
        ''' </summary>
        Private Shared Function FileNameOf(ByVal FilePath As String) As String
            If (FilePath Is Nothing) Then Return ("")
            Return (FilePath.Substring(FilePath.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1))
        End Function

        ' The label runs along the top; the file name and the buttons share the row below it.
        Private Sub LayoutChildren()
            Dim RowTop As Integer = 15
            Dim RowHeight As Integer = Math.Max(Me.ClientSize.Height - RowTop, 23)
            Dim ButtonLeft As Integer = CInt(m_FileNameWidth) + 4

            m_Label.SetBounds(0, 0, Me.ClientSize.Width, RowTop)
            m_FileName.SetBounds(0, RowTop, CInt(m_FileNameWidth), RowHeight)
            For Each TheButton As Button In New Button() {m_ChangeButton, m_ClearButton, m_DefaultButton}
                TheButton.SetBounds(ButtonLeft, RowTop, 75, RowHeight)
                ButtonLeft += 79
            Next
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If (Not m_DefaultButton Is Nothing) Then LayoutChildren()
        End Sub

        Private Sub ChangeButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            Using Dialog As New OpenFileDialog
                Dialog.Title = "Select Sound"
                Dialog.Filter = "WAV files (*.wav)|*.wav|All files (*.*)|*.*"
                If (m_Sound <> "" AndAlso IO.File.Exists(m_Sound)) Then
                    Dialog.InitialDirectory = IO.Path.GetDirectoryName(m_Sound)
                    Dialog.FileName = IO.Path.GetFileName(m_Sound)
                End If
                If (Dialog.ShowDialog(Me) = DialogResult.OK) Then Sound = Dialog.FileName
            End Using
        End Sub

        Private Sub ClearButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            Sound = ""
        End Sub

        Private Sub DefaultButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent DefaultClicked(Me)
        End Sub

    End Class

End Namespace
