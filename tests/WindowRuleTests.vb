Imports Safety_Scoreboard_For_Multiple_Locations
Imports Safety_Scoreboard_For_Multiple_Locations.My

''' <summary>
''' The rules, branches and error paths of the windows and the Options dialog, on the started
''' program.
''' </summary>
Public Class WindowRuleTests

    <Fact>
    Public Sub TheGridBecomesTheLocations_BlankRowsDroppedNamesTrimmedRowsMovedAndRemoved()
        OnUi(Sub()
                 ' The list has four rows: A, a blank name, B and a padded " C ".
                 ShowLocations("A", "", "B", " C ")
                 InOptions(Sub(Options)
                               Options.tcOptions.SelectedTab = Options.tpLocations
                               With Options.dgvLocations
                                   ' Moving row 3 up gives A, blank, C, B. Removing A after Yes
                                   ' leaves blank, C, B, and OK drops the blank and trims C,
                                   ' giving C then B.
                                   .CurrentCell = .Rows(3).Cells(0)
                                   Options.btnLocationsMoveUp.PerformClick()
                                   .CurrentCell = .Rows(0).Cells(0)
                                   Answer(DialogResult.Yes)
                                   Options.btnLocationsRemoveSelected.PerformClick()
                               End With
                               Options.btnOk.PerformClick()
                           End Sub)
                 Assert.Equal(2, SBLocations.Count)
                 Assert.Equal("C", SBLocations(1).Name)
                 Assert.Equal("B", SBLocations(2).Name)
             End Sub)
    End Sub

    <Fact>
    Public Sub OpeningAFileWhileACellIsEditedKeepsEveryName()
        OnUi(Sub()
                 Dim Names() As String = {"South Pier", "North Yard", "East Dock"}
                 ' A random file name in the temp folder ensures that no earlier file is read.
                 Dim Path As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".locations")
                 ShowLocations(Names)
                 ' The three names are written to the file, then the list is replaced by Old, so
                 ' afterwards the names can come only from the file.
                 SaveLocationsToFile(Path, SBLocations, True)
                 ShowLocations("Old")
                 InOptions(Sub(Options)
                               Options.tcOptions.SelectedTab = Options.tpLocations
                               Options.dgvLocations.CurrentCell = Options.dgvLocations.Rows(0).Cells(0)
                               ' The grid is left editing Old's cell while the file is opened. The
                               ' test expects that pending edit not to overwrite the first name
                               ' read from the file.
                               Options.dgvLocations.BeginEdit(True)
                               ' The file is chosen as a user does: its path typed as the file name, then Open.
                               OnNextModal(Sub(Dialog)
                                               ' The file dialog's editable combo box is taken as
                                               ' the file name field, and its AcceptButton as Open.
                                               Dialog.Controls.OfType(Of ComboBox)().First(Function(Box) Box.DropDownStyle = ComboBoxStyle.DropDown).Text = Path
                                               CType(Dialog.AcceptButton, Button).PerformClick()
                                           End Sub)
                               Options.btnLocationsOpen.PerformClick()
                               ' Moving to OK ends the grid's edit, as a click on OK does.
                               Options.ActiveControl = Options.btnOk
                               Options.btnOk.PerformClick()
                           End Sub)
                 ' Both the list and the file read back must hold the three names in their
                 ' original order.
                 Assert.Equal(Names, SBLocations.Cast(Of Location)().Select(Function(Site) Site.Name).ToArray())
                 Assert.Equal(Names, LoadLocationsFromFile(Path).Cast(Of Location)().Select(Function(Site) Site.Name).ToArray())
             End Sub)
    End Sub

    <Fact>
    Public Sub CancelDiscardsTheDialogsChanges()
        OnUi(Sub()
                 ShowLocations("North Yard")
                 Dim Caption As String = SBOptions.Text("ColumnNameLocationName")
                 InOptions(Sub(Options)
                               ' A grid row and a caption are both changed before Cancel is
                               ' clicked.
                               Options.dgvLocations.Rows.Add("East Dock")
                               Options.tsColumnNameLocationName.Text = "Changed"
                               Options.btnCancel.PerformClick()
                           End Sub)
                 ' The count, the stored caption and the scoreboard header all keep their values
                 ' from before the dialog.
                 Assert.Equal(1, SBLocations.Count)
                 Assert.Equal(Caption, SBOptions.Text("ColumnNameLocationName"))
                 Assert.Equal(Caption, Scoreboard.lblHeaderName.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub DisallowedKeysAreRefused_ANewKeyWorksOnBothWindows_AndResetBringsTheDefaults()
        OnUi(Sub()
                 Dim Buzzer As MD.Common.PlaySound = CType(Member(Scoreboard, "psBuzzer"), MD.Common.PlaySound)

                 InOptions(Sub(Options)
                               ' The key selector's first TextBox gets the presses through
                               ' OnKeyDown, as the control itself would.
                               Dim Box As TextBox = Options.ksBuzzer.Controls.OfType(Of TextBox)().First()
                               ' F1 and 5 are expected to be refused and Z accepted, so the buzzer
                               ' option ends as Z.
                               PressKey(Box, Keys.F1)
                               PressKey(Box, Keys.D5)
                               PressKey(Box, Keys.Z)
                               Options.btnOk.PerformClick()
                           End Sub)
                 Assert.Equal(Keys.Z, SBOptions("Buzzer"))
                 ' Focus is placed on a button and the key goes through the controller's own
                 ' KeyDown handler. Pressing on the controller and releasing on the scoreboard
                 ' must start and stop the same buzzer.
                 Controller.ActiveControl = Controller.btnHelp
                 CallMember(Controller, "frmController_KeyDown", Controller, Key(Keys.Z))
                 Assert.True(Buzzer.IsLooping)
                 Scoreboard.frmScoreboard_KeyUp(Scoreboard, Key(Keys.Z))
                 Assert.False(Buzzer.IsLooping)
                 InOptions(Sub(Options)
                               ' Reset asks first. Yes lets it restore the default keys, which OK
                               ' then saves, bringing the buzzer back to B.
                               Answer(DialogResult.Yes)
                               Options.btnResetKeys.PerformClick()
                               Options.btnOk.PerformClick()
                           End Sub)
                 Assert.Equal(Keys.B, SBOptions("Buzzer"))
             End Sub)
    End Sub

    <Fact>
    Public Sub TheAddNowLinkOpensTheLocationsTab()
        ' Tab is set only inside the modal callback, so the check after OnUi shows that the dialog
        ' really opened.
        Dim Tab As TabPage = Nothing

        OnUi(Sub()
                 ShowLocations()
                 Assert.True(Controller.lblNoLocations.Visible)
                 OnNextModal(Sub(Dialog)
                                 Dim Options As frmOptions = CType(Dialog, frmOptions)
                                 Tab = Options.tcOptions.SelectedTab
                                 ' A failure here is raised on a timer tick. The ThreadException
                                 ' handler stores it, and OnUi throws it after the steps.
                                 Assert.Same(Options.tpLocations, Tab)
                                 Options.btnCancel.PerformClick()
                             End Sub)
                 CallMember(Controller, "lblNoLocations_LinkClicked", Nothing, Nothing)
             End Sub)
        Assert.NotNull(Tab)
    End Sub

    <Fact>
    Public Sub PrintKeysPrintsTheDialogLandscape()
        Dim Landscape As Boolean = False

        OnUi(Sub()
                 InOptions(Sub(Options)
                               ' The print dialog is answered with OK. The landscape flag is read
                               ' after printing and checked once OnUi has returned.
                               Answer(DialogResult.OK)
                               Options.btnPrintForm.PerformClick()
                               Landscape = Options.PrintForm1.PrinterSettings.DefaultPageSettings.Landscape
                               Options.btnCancel.PerformClick()
                           End Sub)
             End Sub)
        Assert.True(Landscape)
    End Sub

    <Fact>
    Public Sub TheTablesFollowTheNumberOfLocationsDownToNone()
        OnUi(Sub()
                 ShowLocations("A", "B", "C")
                 ' The table has one header row plus one per location, so three locations give 4
                 ' rows.
                 Assert.Equal(4, Scoreboard.tlpSites.RowCount)
                 Assert.Equal("C", Cell(Controller.tlpSites, 1, 3))
                 ShowLocations("D")
                 ' Shrinking to one location leaves 2 rows, and the controller's old row 2 no
                 ' longer holds a control.
                 Assert.Equal(2, Scoreboard.tlpSites.RowCount)
                 Assert.Equal("D", Cell(Scoreboard.tlpSites, 1, 1))
                 Assert.Null(Controller.tlpSites.GetControlFromPosition(1, 2))
                 ShowLocations()
                 ' With no locations the table keeps 2 rows, and row 1, column 0 holds the
                 ' no-locations label.
                 Assert.Equal(2, Scoreboard.tlpSites.RowCount)
                 Assert.Same(Scoreboard.lblNoLocations, Scoreboard.tlpSites.GetControlFromPosition(0, 1))
                 Assert.True(Controller.lblNoLocations.Visible)
                 ShowLocations("E", "F")
                 ' Refilling the list hides the label again and puts the names back in rows 1 and
                 ' 2 of both tables.
                 Assert.False(Scoreboard.lblNoLocations.Visible)
                 Assert.Equal("F", Cell(Scoreboard.tlpSites, 1, 2))
                 Assert.Equal("F", Cell(Controller.tlpSites, 1, 2))
             End Sub)
    End Sub

    <Fact>
    Public Sub AnsweringNoKeepsTheValuesAndTheProgramOpen()
        OnUi(Sub()
                 ShowLocations("North Yard")
                 Controller.tlpSites.GetControlFromPosition(2, 1).Text = "9"
                 ' Answering No to the clear prompt keeps the 9, and No to the exit prompt keeps
                 ' the scoreboard open.
                 Answer(DialogResult.No)
                 Scoreboard.ClearAllWithPrompt()
                 Assert.Equal("9", SBLocations(1).Days)
                 Answer(DialogResult.No)
                 Scoreboard.Close()
                 Assert.True(Scoreboard.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub BeforeTheChosenTimeTheDayDoesNotCountYet()
        OnUi(Sub()
                 ShowLocations("North Yard")
                 Controller.tlpSites.GetControlFromPosition(2, 1).Text = "5"
                 ' One second before midnight: the day since the last update is not counted yet.
                 SBOptions.Text("IncrementDaysTime") = "86399"
                 ' 86399 is 23:59:59. With the last update yesterday, the tick adds nothing and
                 ' Days stays 5.
                 SetMember(Scoreboard, "m_oLastDateUpdated", Date.Today.AddDays(-1))
                 CallMember(Scoreboard, "tmrClocks_Tick", Nothing, EventArgs.Empty)
                 Assert.Equal("5", SBLocations(1).Days)
                 ' Three days passed, before the time: two count now, and today's at the time.
                 SetMember(Scoreboard, "m_oLastDateUpdated", Date.Today.AddDays(-3))
                 ' Three days back and still before the time: 5 plus 2 gives 7.
                 CallMember(Scoreboard, "tmrClocks_Tick", Nothing, EventArgs.Empty)
                 Assert.Equal("7", SBLocations(1).Days)
                 ' Moving the time to midnight lets the next tick count today: 7 plus 1 gives 8.
                 SBOptions.Text("IncrementDaysTime") = "0"
                 CallMember(Scoreboard, "tmrClocks_Tick", Nothing, EventArgs.Empty)
                 Assert.Equal("8", SBLocations(1).Days)
             End Sub)
    End Sub

End Class
