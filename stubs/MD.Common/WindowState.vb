' Working replacement for the maker's MD.Common library, which no registry serves, written for
' this program: WindowState saves and restores a window's place, size and state, and switches
' it to and from full screen.

Imports Microsoft.Win32

Namespace MD.Common

    ''' <summary>
    ''' The window's normal bounds and its state (normal or maximised) are kept for the current
    ''' user under HKEY_CURRENT_USER\Software\AppName\Windows\WindowName.
    ''' </summary>
    Public Class WindowState

        Private m_oForm As Form
        Private m_sKeyPath As String

        ' What FlipFullScreen puts back when full screen is left.
        Private m_bFullScreen As Boolean = False
        Private m_oSavedBorderStyle As FormBorderStyle
        Private m_oSavedBounds As Rectangle
        Private m_oSavedState As FormWindowState

        Public Sub New(ByVal AppName As String, ByVal WindowName As String, ByVal Form As Form)
            m_oForm = Form
            m_sKeyPath = "Software\" & AppName & "\Windows\" & WindowName
        End Sub

        ''' <summary>
        ''' Restores the saved bounds and state. Returns False, changing nothing, when no state has
        ''' been saved for this window.
        ''' </summary>
        Public Function Load() As Boolean
            Dim oKey As RegistryKey = Registry.CurrentUser.OpenSubKey(m_sKeyPath)
            If oKey Is Nothing Then Return False

            Using oKey
                m_oForm.StartPosition = FormStartPosition.Manual
                m_oForm.WindowState = FormWindowState.Normal
                m_oForm.Bounds = New Rectangle(CInt(oKey.GetValue("Left")), CInt(oKey.GetValue("Top")), _
                                               CInt(oKey.GetValue("Width")), CInt(oKey.GetValue("Height")))
                m_oForm.WindowState = CType(oKey.GetValue("State"), FormWindowState)
            End Using
            Return True
        End Function

        ''' <summary>
        ''' Saves the normal bounds and the state. A minimised window saves as normal, and a full
        ''' screen window saves the window it will go back to.
        ''' </summary>
        Public Sub Save()
            Dim oBounds As Rectangle
            Dim oState As FormWindowState

            If m_bFullScreen Then
                oBounds = m_oSavedBounds
                oState = m_oSavedState
            ElseIf m_oForm.WindowState = FormWindowState.Normal Then
                oBounds = m_oForm.Bounds
                oState = FormWindowState.Normal
            Else
                oBounds = m_oForm.RestoreBounds
                oState = m_oForm.WindowState
            End If
            If oState <> FormWindowState.Maximized Then oState = FormWindowState.Normal

            Using oKey As RegistryKey = Registry.CurrentUser.CreateSubKey(m_sKeyPath)
                oKey.SetValue("Left", oBounds.Left, RegistryValueKind.DWord)
                oKey.SetValue("Top", oBounds.Top, RegistryValueKind.DWord)
                oKey.SetValue("Width", oBounds.Width, RegistryValueKind.DWord)
                oKey.SetValue("Height", oBounds.Height, RegistryValueKind.DWord)
                oKey.SetValue("State", CInt(oState), RegistryValueKind.DWord)
            End Using
        End Sub

        ''' <summary>
        ''' Switches to full screen on the screen the form is on, or back to the window as it was.
        ''' </summary>
        Public Sub FlipFullScreen()
            If Not m_bFullScreen Then
                Dim oScreenBounds As Rectangle = Screen.FromControl(m_oForm).Bounds

                m_oSavedBorderStyle = m_oForm.FormBorderStyle
                m_oSavedState = m_oForm.WindowState
                If m_oSavedState = FormWindowState.Normal Then
                    m_oSavedBounds = m_oForm.Bounds
                Else
                    m_oSavedBounds = m_oForm.RestoreBounds
                End If
                ' A minimised window comes back as a normal one.
                If m_oSavedState = FormWindowState.Minimized Then m_oSavedState = FormWindowState.Normal

                m_bFullScreen = True
                m_oForm.FormBorderStyle = FormBorderStyle.None
                m_oForm.WindowState = FormWindowState.Normal
                m_oForm.Bounds = oScreenBounds
            Else
                m_bFullScreen = False
                m_oForm.FormBorderStyle = m_oSavedBorderStyle
                m_oForm.Bounds = m_oSavedBounds
                m_oForm.WindowState = m_oSavedState
            End If
        End Sub

    End Class

End Namespace
