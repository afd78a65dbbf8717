Imports Safety_Scoreboard_For_Multiple_Locations
Imports Safety_Scoreboard_For_Multiple_Locations.My

''' <summary>
''' One test for each job of the program, run on the started program.
''' </summary>
Public Class JobTests

    Const App As String = "Safety Scoreboard for Multiple Locations"

    <Fact>
    Public Sub Start_ShowsBothWindowsWithOptionsAndLocationsLoaded()
        ' OnUi starts the program on first use and returns only once the scoreboard's registration
        ' timer runs, so by now the start-up, splash included, is already over.
        OnUi(Sub()
                 Assert.True(Scoreboard.Visible)
                 Assert.True(Controller.Visible)
                 Assert.False(MyProject.Forms.frmSplash.Visible)
                 ' Straight after start the buzzer key is B, the same default the key reset in the
                 ' Options tests brings back.
                 Assert.Equal(Keys.B, SBOptions("Buzzer"))
                 Assert.NotNull(SBLocations)
             End Sub)
    End Sub

    <Fact>
    Public Sub Splash_ShowsAssemblyInformationAndSavesOpenHelpOnContinue()
        ' This is a separate store, filled from the registry only after the dialog steps, so it
        ' sees what the program wrote rather than its in-memory options.
        Dim Saved As New GALRARIX.Options.OptionStore

        OnUi(Sub()
                 ' The start showed the splash, and "bypass" closed it.
                 Dim Splash As frmSplash = MyProject.Forms.frmSplash

                 ' Under the test runner, the assembly information is the runner's.
                 Assert.Equal(MyProject.Application.Info.Title, Splash.ApplicationTitle.Text)
                 Assert.Equal(MyProject.Application.Info.Version.ToString(), Splash.Version.Text)
                 Assert.Equal(MyProject.Application.Info.Copyright, Splash.Copyright.Text)
                 Splash.chkShowHelp.Checked = False
                 ' The private handlers are invoked by reflection with a null sender, since
                 ' CallMember passes its arguments straight to the method.
                 CallMember(Splash, "btnOk_Click", Nothing, EventArgs.Empty)
                 CallMember(Splash, "lnkConfigureMultipleScreens_LinkClicked", Nothing, Nothing)
             End Sub)
        ' Registering the key with a default of "1" means that, had nothing been saved, the load
        ' would leave "1", CBool would give True and the check would fail.
        Saved.TextAdd("ShowHelpAfterSplash", "1", "")
        Saved.LoadFromRegistry(App)
        Assert.False(CBool(Saved.Text("ShowHelpAfterSplash")))
        ' The test expects the link's address in browser.log, in the folder the STANDIN_OUTPUT
        ' variable names. The loop polls up to 50 times at 100 ms, about five seconds, before
        ' reading it.
        Dim Log As String = IO.Path.Combine(Environment.GetEnvironmentVariable("STANDIN_OUTPUT"), "browser.log")
        For Wait As Integer = 1 To 50
            If IO.File.Exists(Log) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Contains("http://www.vendor.example/screensetup", IO.File.ReadAllText(Log))
    End Sub

    <Fact>
    Public Sub Help_F1OpensTheHelpFileInAHelpWindow()
        OnUi(Sub()
                 Scoreboard.frmScoreboard_KeyDown(Scoreboard, Key(Keys.F1))
                 Dim HelpText As String = ""
                 ' The help window is found as the visible open form captioned with the program
                 ' name. If none is found, HelpText stays empty and the Contains check fails.
                 For Each Open As Form In Windows.Forms.Application.OpenForms
                     If Open.Text = App AndAlso Open.Visible Then HelpText = Open.Controls.OfType(Of RichTextBox)().First().Text
                 Next
                 Assert.Contains("F11", HelpText)
             End Sub)
    End Sub

    <Fact>
    Public Sub Options_OkSavesAndAppliesLocationsAndCaptions()
        Dim Saved As New GALRARIX.Options.OptionStore

        OnUi(Sub()
                 ' Starting from an empty list makes the row added in the grid become location 1.
                 ShowLocations()
                 ' InOptions arms the modal watcher before pressing F2, and the dialog blocks
                 ' inside the key handler until OK is clicked. The assertions below therefore run
                 ' only after the dialog has closed.
                 InOptions(Sub(Options)
                               Options.dgvLocations.Rows.Add("East Dock")
                               Options.tsColumnNameDays.Text = "Days Safe"
                               Options.btnOk.PerformClick()
                           End Sub)
                 Assert.Equal("East Dock", SBLocations(1).Name)
                 ' Cell takes column then row: row 0 holds the headers and column 1 the names.
                 Assert.Equal("East Dock", Cell(Scoreboard.tlpSites, 1, 1))
                 Assert.Equal("East Dock", Cell(Controller.tlpSites, 1, 1))
                 Assert.Equal("Days Safe", Scoreboard.lblHeaderDays.Text)
                 Assert.Equal("Days Safe", Controller.lblHeaderDays.Text)
                 ' The stored path is read with its backslashes turned into forward slashes before
                 ' the file is opened.
                 Assert.Contains("East Dock", IO.File.ReadAllText(SBOptions.Text("LocationsFile").Replace("\", "/")))
             End Sub)
        ' With an empty default, only a value the program saved can make the check pass.
        Saved.TextAdd("ColumnNameDays", "", "")
        Saved.LoadFromRegistry(App)
        Assert.Equal("Days Safe", Saved.Text("ColumnNameDays"))
    End Sub

    <Fact>
    Public Sub Scoreboard_ShowsOneRowPerLocationInTheChosenColours()
        OnUi(Sub()
                 ShowLocations("North Yard", "South Plant")
                 ' Locations are indexed from 1, so this is South Plant, shown in table row 2.
                 SBLocations(2).NearMisses = "4"
                 Scoreboard.UpdateLocationList()
                 Assert.Equal("North Yard", Cell(Scoreboard.tlpSites, 1, 1))
                 ' Column 3 holds near misses, and the value set on the location reaches the table
                 ' through the UpdateLocationList call above.
                 Assert.Equal("4", Cell(Scoreboard.tlpSites, 3, 2))
                 Assert.Equal(SBOptions.Color("Days"), Scoreboard.tlpSites.GetControlFromPosition(2, 1).ForeColor)
                 Assert.Equal(SBOptions.Text("ColumnNameNearMisses"), Scoreboard.lblHeaderNearMisses.Text)
                 Assert.True(Scoreboard.lblCreatedBy.Visible)
                 Assert.False(Scoreboard.lblNoLocations.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub ControlWindow_TypingReachesTheScoreboardAndTheLocation()
        OnUi(Sub()
                 ShowLocations("North Yard", "South Plant")
                 ' Only typing into the controller's text boxes happens here. Each change is
                 ' expected to reach the location and the scoreboard cell, and to arm the save
                 ' timer.
                 Controller.tlpSites.GetControlFromPosition(2, 2).Text = "17"
                 Controller.tlpSites.GetControlFromPosition(3, 1).Text = "2"
                 Assert.Equal("17", SBLocations(2).Days)
                 Assert.Equal("17", Cell(Scoreboard.tlpSites, 2, 2))
                 Assert.Equal("2", SBLocations(1).NearMisses)
                 Assert.Equal("2", Cell(Scoreboard.tlpSites, 3, 1))
                 Assert.True(Scoreboard.tmrSave.Enabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub Buzzer_LoopsWhileTheKeyIsHeld()
        OnUi(Sub()
                 ' psBuzzer is a private field, read by reflection so that its looping state can
                 ' be checked.
                 Dim Buzzer As MD.Common.PlaySound = CType(Member(Scoreboard, "psBuzzer"), MD.Common.PlaySound)

                 Scoreboard.frmScoreboard_KeyDown(Scoreboard, Key(Keys.B))
                 Assert.True(Buzzer.IsLooping)
                 Scoreboard.frmScoreboard_KeyUp(Scoreboard, Key(Keys.B))
                 Assert.False(Buzzer.IsLooping)
             End Sub)
    End Sub

    <Fact>
    Public Sub ClearAll_EmptiesEveryValueAfterAsking()
        OnUi(Sub()
                 ShowLocations("North Yard", "South Plant")
                 Controller.tlpSites.GetControlFromPosition(2, 1).Text = "9"
                 Controller.tlpSites.GetControlFromPosition(3, 2).Text = "1"
                 ' Answer must be armed before the key that opens the prompt. The prompt is modal,
                 ' so the polling timer answers it from inside its message loop.
                 Answer(DialogResult.Yes)
                 Scoreboard.frmScoreboard_KeyDown(Scoreboard, Key(Keys.C))
                 Assert.Equal("", SBLocations(1).Days)
                 Assert.Equal("", SBLocations(2).NearMisses)
                 Assert.Equal("", Cell(Scoreboard.tlpSites, 2, 1))
             End Sub)
    End Sub

    <Fact>
    Public Sub Windows_F11TogglesFullScreenAndResizingRescales()
        OnUi(Sub()
                 ' The normal width is kept so that the second F11 can be shown to restore exactly
                 ' the same layout.
                 Dim Width As Integer = Scoreboard.tlpSites.Width

                 Scoreboard.frmScoreboard_KeyDown(Scoreboard, Key(Keys.F11))
                 Assert.Equal(FormBorderStyle.None, Scoreboard.FormBorderStyle)
                 Assert.True(Scoreboard.tlpSites.Width > Width)
                 Scoreboard.frmScoreboard_KeyDown(Scoreboard, Key(Keys.F11))
                 Assert.NotEqual(FormBorderStyle.None, Scoreboard.FormBorderStyle)
                 Assert.Equal(Width, Scoreboard.tlpSites.Width)
             End Sub)
    End Sub

    <Fact>
    Public Sub DaysGoUp_ByTheDaysPassedAtTheChosenTime()
        OnUi(Sub()
                 ShowLocations("North Yard", "South Plant")
                 Controller.tlpSites.GetControlFromPosition(2, 1).Text = "5"
                 Controller.tlpSites.GetControlFromPosition(2, 2).Text = "closed"
                 ' A time of 0 seconds is midnight, so today's time has already passed and every
                 ' missed day counts.
                 SBOptions.Text("IncrementDaysTime") = "0"
                 ' Three days have passed since the last update: 5 plus 3 gives 8, while the
                 ' non-numeric "closed" is left as it is.
                 SetMember(Scoreboard, "m_oLastDateUpdated", Date.Today.AddDays(-3))
                 CallMember(Scoreboard, "tmrClocks_Tick", Nothing, EventArgs.Empty)
                 Assert.Equal("8", SBLocations(1).Days)
                 Assert.Equal("8", Cell(Scoreboard.tlpSites, 2, 1))
                 Assert.Equal("closed", SBLocations(2).Days)
             End Sub)
    End Sub

    <Fact>
    Public Sub Registration_StaysUnregisteredWithTheCreatedByLabel()
        OnUi(Sub()
                 ' Control, Alt, Shift and R come in one KeyEventArgs, and the program is expected
                 ' to stay unregistered afterwards.
                 Scoreboard.frmScoreboard_KeyDown(Scoreboard, New KeyEventArgs(Keys.R Or Keys.Control Or Keys.Alt Or Keys.Shift))
                 Assert.True(ShowCreatedBy)
                 Assert.True(Scoreboard.lblCreatedBy.Visible)
                 Assert.True(Controller.lblCreatedBy.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub Exit_AsksThenSavesWindowStatesAndLocationsAndTheyComeBack()
        Dim Place As New Point(60, 70)

        OnUi(Sub()
                 ' Window state is saved only when this option is "1", so it is set before
                 ' exiting.
                 SBOptions.Text("SaveWindowState") = "1"
                 ShowLocations("West Gate")
                 Controller.tlpSites.GetControlFromPosition(2, 1).Text = "30"
                 Scoreboard.Location = Place
                 Answer(DialogResult.Yes)
                 Controller.btnExit.PerformClick()
             End Sub)
        ' Ended joins the program thread for up to 30 seconds and returns True once the run has
        ' ended after Yes.
        Assert.True(Ended())
        ' The old thread is no longer alive, so this OnUi starts the program afresh, and the
        ' checks see what the second start loaded back.
        OnUi(Sub()
                 Assert.Equal(Place, Scoreboard.Location)
                 Assert.Equal("30", SBLocations(1).Days)
                 Assert.Equal("30", Cell(Scoreboard.tlpSites, 2, 1))
             End Sub)
    End Sub

End Class
