' Working replacement for the maker's GALRARIX.Options library, which no registry serves:
' a label, a colour swatch and a Change button that picks the colour with a ColorDialog.
Namespace GALRARIX.Options

    Public Class ColorSelect
        Inherits UserControl

        Private m_Label As New Label
        Private m_Swatch As New Panel
        Private m_ChangeButton As New Button
        Private m_SelectedColor As Color = Color.Empty

        ''' <summary>
        ''' Raised when the user picks a new colour with the Change button.
        ''' </summary>
        Friend Event ColorPicked(ByVal sender As ColorSelect)

        Public Sub New()
            m_Label.AutoSize = False
            m_Label.TextAlign = ContentAlignment.BottomLeft
            m_Swatch.BorderStyle = BorderStyle.FixedSingle
            m_ChangeButton.Text = "Change"
            m_ChangeButton.UseVisualStyleBackColor = True
            AddHandler m_ChangeButton.Click, AddressOf ChangeButton_Click
            Me.Controls.Add(m_Label)
            Me.Controls.Add(m_Swatch)
            Me.Controls.Add(m_ChangeButton)
            Me.Size = New Size(100, 39)
            LayoutChildren()
        End Sub

        Public Property ColorLabel As String
            Get
                Return (m_Label.Text)
            End Get
            Set(ByVal Value As String)
                m_Label.Text = Value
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

        Public Property SelectedColor As Color
            Get
                Return (m_SelectedColor)
            End Get
            Set(ByVal Value As Color)
                m_SelectedColor = Value
                m_Swatch.BackColor = Value
            End Set
        End Property

        ' The label runs along the top; the swatch and the button share the row below it.
        Private Sub LayoutChildren()
            Dim RowTop As Integer = 15
            Dim RowHeight As Integer = Math.Max(Me.ClientSize.Height - RowTop, 20)

            m_Label.SetBounds(0, 0, Me.ClientSize.Width, RowTop)
            m_Swatch.SetBounds(0, RowTop + 2, RowHeight - 4, RowHeight - 4)
            m_ChangeButton.SetBounds(RowHeight, RowTop, Math.Max(Me.ClientSize.Width - RowHeight, 40), RowHeight)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If (Not m_ChangeButton Is Nothing) Then LayoutChildren()
        End Sub

        Private Sub ChangeButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            Using Dialog As New ColorDialog
                Dialog.FullOpen = True
                Dialog.Color = m_SelectedColor
                If (Dialog.ShowDialog(Me) = DialogResult.OK) Then
                    SelectedColor = Dialog.Color
                    RaiseEvent ColorPicked(Me)
                End If
            End Using
        End Sub

    End Class

End Namespace
