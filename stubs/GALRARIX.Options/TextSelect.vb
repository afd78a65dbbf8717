' Working replacement for the maker's GALRARIX.Options library, which no registry serves:
' a label and a text box; the control's Text is the box's text.
Imports System.ComponentModel

Namespace GALRARIX.Options

    Public Class TextSelect
        Inherits UserControl

        Private m_Label As New Label
        Private m_Box As New TextBox
        Private m_LabelWidth As Long = 100
        Private m_BoxWidth As Long = 100

        Public Sub New()
            m_Label.AutoSize = False
            m_Label.TextAlign = ContentAlignment.MiddleLeft
            ' An edit in the box is reported as the control's own TextChanged.
            AddHandler m_Box.TextChanged, AddressOf Box_TextChanged
            Me.Controls.Add(m_Label)
            Me.Controls.Add(m_Box)
            Me.Size = New Size(200, 20)
            LayoutChildren()
        End Sub

        Public Property TextLabel As String
            Get
                Return (m_Label.Text)
            End Get
            Set(ByVal Value As String)
                m_Label.Text = Value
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

        Public Property MaxLength As Integer
            Get
                Return (m_Box.MaxLength)
            End Get
            Set(ByVal Value As Integer)
                m_Box.MaxLength = Value
            End Set
        End Property

        ''' <summary>
        ''' The text in the box.
        ''' </summary>
        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always), _
         DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        Public Overrides Property Text As String
            Get
                ' The base constructor may ask before the box exists.
                If (m_Box Is Nothing) Then Return ("")
                Return (m_Box.Text)
            End Get
            Set(ByVal Value As String)
                If (m_Box Is Nothing) Then Exit Property
                m_Box.Text = Value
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

        Private Sub Box_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            OnTextChanged(e)
        End Sub

    End Class

End Namespace
