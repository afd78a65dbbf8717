' Working replacement for the maker's GALRARIX.Options library, which no registry serves:
' a label and a read-only box in which pressing a key chooses that key.
Namespace GALRARIX.Options

    Public Class KeySelect
        Inherits UserControl

        Private m_Label As New Label
        Private m_Box As New KeyBox
        Private m_KeyCode As Keys = Keys.None
        Private m_KeyName As String = ""
        Private m_LabelWidth As Long = 100
        Private m_BoxWidth As Long = 100
        Private m_BackColorActive As Color = SystemColors.Window
        Private m_BackColorInactive As Color

        ''' <summary>
        ''' Raised when a key is pressed in the box, before it is taken. A handler sets Refuse to
        ''' keep the current key.
        ''' </summary>
        Friend Event KeyProposed(ByVal sender As KeySelect, ByVal NewKey As Keys, ByRef Refuse As Boolean)

        Public Sub New()
            m_Label.AutoSize = False
            m_Label.TextAlign = ContentAlignment.MiddleLeft
            m_Box.ReadOnly = True
            m_Box.BackColor = SystemColors.Window
            m_BackColorInactive = m_Box.BackColor
            AddHandler m_Box.KeyDown, AddressOf Box_KeyDown
            AddHandler m_Box.Enter, AddressOf Box_Enter
            AddHandler m_Box.Leave, AddressOf Box_Leave
            Me.Controls.Add(m_Label)
            Me.Controls.Add(m_Box)
            Me.Size = New Size(200, 20)
            LayoutChildren()
            ShowKey()
        End Sub

        Public Property KeyCode As Keys
            Get
                Return (m_KeyCode)
            End Get
            Set(ByVal Value As Keys)
                m_KeyCode = Value
                ShowKey()
            End Set
        End Property

        Public Property KeyLabel As String
            Get
                Return (m_Label.Text)
            End Get
            Set(ByVal Value As String)
                m_Label.Text = Value
            End Set
        End Property

        ''' <summary>
        ''' A descriptive name for what the key does; it names the box for accessibility.
        ''' </summary>
        Public Property KeyName As String
            Get
                Return (m_KeyName)
            End Get
            Set(ByVal Value As String)
                m_KeyName = Value
                m_Box.AccessibleName = Value
            End Set
        End Property

        Public Property LabelWidth As Long
            Get
                Return (m_LabelWidth)
            End Get
            Set(ByVal Value As Long)
                m_LabelWidth = Value
                LayoutChildren()
            End Set
        End Property

        Public Property BoxWidth As Long
            Get
                Return (m_BoxWidth)
            End Get
            Set(ByVal Value As Long)
                m_BoxWidth = Value
                LayoutChildren()
            End Set
        End Property

        Public Property BackColorActive As Color
            Get
                Return (m_BackColorActive)
            End Get
            Set(ByVal Value As Color)
                m_BackColorActive = Value
                If (m_Box.Focused) Then m_Box.BackColor = Value
            End Set
        End Property

        Private Sub LayoutChildren()
            m_Label.SetBounds(0, 0, CInt(m_LabelWidth), Me.ClientSize.Height)
            m_Box.SetBounds(CInt(m_LabelWidth), 0, CInt(m_BoxWidth), m_Box.Height)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If (Not m_Box Is Nothing) Then LayoutChildren()
        End Sub

        Private Sub ShowKey()
            If (m_KeyCode = Keys.None) Then
                m_Box.Text = ""
            Else
                m_Box.Text = m_KeyCode.ToString()
            End If
        End Sub

        Private Sub Box_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            Dim Refuse As Boolean = False

            e.Handled = True
            e.SuppressKeyPress = True
            RaiseEvent KeyProposed(Me, e.KeyCode, Refuse)
            If (Not Refuse) Then KeyCode = e.KeyCode
        End Sub

        Private Sub Box_Enter(ByVal sender As Object, ByVal e As EventArgs)
            m_Box.BackColor = m_BackColorActive
        End Sub

        Private Sub Box_Leave(ByVal sender As Object, ByVal e As EventArgs)
            m_Box.BackColor = m_BackColorInactive
        End Sub

    End Class

End Namespace
