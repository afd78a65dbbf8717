Imports Microsoft.VisualBasic.ApplicationServices
Friend NotInheritable Class frmSplash

    Private Sub frmSplash_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 and F2 reach the same help and options actions as the two buttons.
        Select Case e.KeyCode
            Case Keys.F1
                frmScoreboard.ShowHelp()
            Case Keys.F2
                frmScoreboard.ShowOptions()
        End Select
    End Sub

    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Starting the program with a bypass argument closes the splash at once.
        If My.Application.CommandLineArgs.Contains("bypass") Then
            Me.Close()
        End If
        'Set up the dialog text at runtime according to the application's assembly information.  

        'Application title
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            'If the application title is missing, use the application name, without the extension
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        Version.Text = My.Application.Info.Version.ToString()

        Copyright.Text = My.Application.Info.Copyright
        Me.chkShowHelp.Checked = SBOptions.Text("ShowHelpAfterSplash")


    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub Copyright_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Copyright.Click

    End Sub

    Private Sub Version_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Version.Click

    End Sub

    Private Sub frmSplash_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown


    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The checkbox value is stored before SaveToRegistry runs, so the saved settings include
        ' it.
        SBOptions.Text("ShowHelpAfterSplash") = Me.chkShowHelp.Checked
        SBOptions.SaveToRegistry("Safety Scoreboard for Multiple Locations")
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        frmScoreboard.ShowHelp()
    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        frmScoreboard.ShowOptions()
    End Sub

    Private Sub chkShowHelp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowHelp.CheckedChanged

    End Sub

    Private Sub lnkConfigureMultipleScreens_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkConfigureMultipleScreens.LinkClicked
        ' Process.Start with a web address hands it to the shell, which opens it in the default
        ' browser.
        System.Diagnostics.Process.Start("http://www.vendor.example/screensetup")
    End Sub

End Class
