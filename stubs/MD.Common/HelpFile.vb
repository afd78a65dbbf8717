' Working replacement for the maker's MD.Common library, which no registry serves, written for
' this program: HelpFile shows an RTF help file in a window of its own.

Namespace MD.Common

    ''' <summary>
    ''' One help window at a time: Show opens it in front of its owner, or brings it forward when
    ''' it is already open. Once the user closes it, the next Show opens a new one.
    ''' </summary>
    Public Class HelpFile

        Private m_oIcon As Icon
        Private m_sTitle As String
        Private m_sPath As String
        Private m_oWindow As Form

        ''' <summary>
        ''' Only stores the values, so it can run as a field initializer of the main form.
        ''' </summary>
        Public Sub New(ByVal Icon As Icon, ByVal Title As String, ByVal Path As String)
            m_oIcon = Icon
            m_sTitle = Title
            m_sPath = Path
        End Sub

        Public Sub Show(ByVal Owner As IWin32Window)
            If m_oWindow IsNot Nothing AndAlso Not m_oWindow.IsDisposed Then
                If m_oWindow.WindowState = FormWindowState.Minimized Then
                    m_oWindow.WindowState = FormWindowState.Normal
                End If
                m_oWindow.Activate()
                Exit Sub
            End If

            m_oWindow = New Form
            With m_oWindow
                .Text = m_sTitle
                If m_oIcon IsNot Nothing Then .Icon = m_oIcon
                .ShowInTaskbar = False
                .StartPosition = FormStartPosition.CenterScreen
                .Size = New Size(640, 520)
            End With

            Dim oText As New RichTextBox
            With oText
                .Dock = DockStyle.Fill
                .ReadOnly = True
                .BackColor = SystemColors.Window
            End With
            m_oWindow.Controls.Add(oText)

            ' A missing or unreadable file is reported in the window instead of stopping the
            ' program.
            Try
                oText.LoadFile(m_sPath, RichTextBoxStreamType.RichText)
            Catch ex As Exception
                oText.Text = "The help file could not be opened:" & vbCrLf & m_sPath & vbCrLf & ex.Message
            End Try

            AddHandler m_oWindow.FormClosed, AddressOf Window_FormClosed
            m_oWindow.Show(Owner)
        End Sub

        Private Sub Window_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
            m_oWindow = Nothing
        End Sub

    End Class

End Namespace
