' Working replacement for the maker's GALRARIX.Options library, which no registry serves:
' a label, a picture preview and Change and Clear buttons that choose a picture file.
Namespace GALRARIX.Options

    Public Class PictureSelect
        Inherits UserControl

        Private m_Label As New Label
        Private m_PictureBox As New PictureBox
        Private m_ChangeButton As New Button
        Private m_ClearButton As New Button
        Private m_Picture As String = Nothing
        Private m_PictureSize As New Size(75, 75)

        ''' <summary>
        ''' Raised when the user changes or clears the picture with the buttons.
        ''' </summary>
        Public Event PictureChanged(ByRef sender As PictureSelect, ByVal NewPicture As String)

        Public Sub New()
            m_Label.AutoSize = False
            m_Label.TextAlign = ContentAlignment.BottomLeft
            m_PictureBox.SizeMode = PictureBoxSizeMode.Zoom
            m_PictureBox.BorderStyle = BorderStyle.FixedSingle
            m_ChangeButton.Text = "Change"
            m_ChangeButton.UseVisualStyleBackColor = True
            m_ClearButton.Text = "Clear"
            m_ClearButton.UseVisualStyleBackColor = True
            AddHandler m_ChangeButton.Click, AddressOf ChangeButton_Click
            AddHandler m_ClearButton.Click, AddressOf ClearButton_Click
            Me.Controls.Add(m_Label)
            Me.Controls.Add(m_PictureBox)
            Me.Controls.Add(m_ChangeButton)
            Me.Controls.Add(m_ClearButton)
            Me.Size = New Size(138, 91)
            LayoutChildren()
        End Sub

        Public Property PictureLabel As String
            Get
                Return (m_Label.Text)
            End Get
            Set(ByVal Value As String)
                m_Label.Text = Value
            End Set
        End Property

        Public Property PictureSize As Size
            Get
                Return (m_PictureSize)
            End Get
            Set(ByVal Value As Size)
                m_PictureSize = Value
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

        ''' <summary>
        ''' The picture's file path; Nothing or "" shows no picture.
        ''' </summary>
        Public Property Picture As String
            Get
                Return (m_Picture)
            End Get
            Set(ByVal Value As String)
                m_Picture = Value
                If (Value = "") Then
                    m_PictureBox.ImageLocation = Nothing
                    m_PictureBox.Image = Nothing
                Else
                    m_PictureBox.ImageLocation = Value
                End If
            End Set
        End Property

        ' The label runs along the top; the picture sits below it with the buttons to its right.
        Private Sub LayoutChildren()
            Dim RowTop As Integer = 16
            Dim ButtonLeft As Integer = m_PictureSize.Width + 4
            Dim ButtonWidth As Integer = Math.Max(Me.ClientSize.Width - ButtonLeft, 50)

            m_Label.SetBounds(0, 0, Me.ClientSize.Width, RowTop - 1)
            m_PictureBox.SetBounds(0, RowTop, m_PictureSize.Width, m_PictureSize.Height)
            m_ChangeButton.SetBounds(ButtonLeft, RowTop, ButtonWidth, 23)
            m_ClearButton.SetBounds(ButtonLeft, RowTop + 27, ButtonWidth, 23)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If (Not m_ClearButton Is Nothing) Then LayoutChildren()
        End Sub

        Private Sub SetPictureAndRaise(ByVal NewPicture As String)
            Picture = NewPicture
            RaiseEvent PictureChanged(Me, NewPicture)
        End Sub

        Private Sub ChangeButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            Using Dialog As New OpenFileDialog
                Dialog.Title = "Select Picture"
                Dialog.Filter = "Image files (*.bmp;*.jpg;*.jpeg;*.gif;*.png)|*.bmp;*.jpg;*.jpeg;*.gif;*.png|All files (*.*)|*.*"
                If (m_Picture <> "" AndAlso IO.File.Exists(m_Picture)) Then
                    Dialog.InitialDirectory = IO.Path.GetDirectoryName(m_Picture)
                    Dialog.FileName = IO.Path.GetFileName(m_Picture)
                End If
                If (Dialog.ShowDialog(Me) = DialogResult.OK) Then SetPictureAndRaise(Dialog.FileName)
            End Using
        End Sub

        Private Sub ClearButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            SetPictureAndRaise("")
        End Sub

    End Class

End Namespace
