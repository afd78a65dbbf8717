' Main display window of a safety scoreboard that shows one table row per location, each with a
' picture, name, day count and near-miss count, under three header pictures. Load declares every
' option with its default and reads stored options, sets the day mark and loads the location list
' from file. ApplyOptions then pushes colours, captions, pictures and the buzzer sound onto both
' this form and frmController and rebuilds the rows. The table is kept in step with SBLocations by
' UpdateLocationListCount, which adds or disposes row controls, and then by
' UpdateLocationListSizeAndPosition, which fits their fonts. Timers drive day counting, periodic
' saving and registration checks, and locations are written back to file on close once Load has
' finished.
Imports MD
Imports MD.Registration

Friend Class frmScoreboard

    ''' <summary>
    ''' Help uses the splash form's icon and reads an RTF file that must sit in the startup folder;
    ''' ShowHelp picks which window owns it.
    ''' </summary>
    Friend Help As New Common.HelpFile(frmSplash.Icon, "Safety Scoreboard for Multiple Locations", System.Windows.Forms.Application.StartupPath + "\Safety Scoreboard for Multiple Locations.rtf")

    ''' <summary>
    ''' Name passed to Common.WindowState with the product name whenever this form's window state is
    ''' saved or loaded.
    ''' </summary>
    Const cWindowName As String = "Scoreboard"

    ''' <summary>
    ''' Created in Load after the table and pictures are recorded; SizeChanged does nothing while it
    ''' is still Nothing.
    ''' </summary>
    Private m_oStretch As Common.Stretch
    ''' <summary>
    ''' Created near the end of Load, so it stays Nothing if Load fails or quits early, which the
    ''' close handler checks.
    ''' </summary>
    Private m_oWindowState As Common.WindowState
    ''' <summary>
    ''' Used as Cover then Uncover around bulk updates, always paired within the same method.
    ''' </summary>
    Private m_oCover As New Common.RedrawCover(Me)

    ''' <summary>
    ''' Its SoundLocation is reset from the Buzzer sound option on every ApplyOptions.
    ''' </summary>
    Private psBuzzer As New Common.PlaySound
    ''' <summary>
    ''' Fits the three header captions; built after the first ApplyOptions and refreshed on each
    ''' resize.
    ''' </summary>
    Private m_oHeaderAutoSize As Common.TextAutoSize

    'Days tracking
    Private m_oLastDateUpdated As Date

    'Location display 
    Private m_lLocationsInTable As Long = 0
    ''' <summary>
    ''' True while lblNoLocations sits in the table at row 1; otherwise it is parked, hidden, in
    ''' this form's own Controls. Changed only in UpdateLocationListCount.
    ''' </summary>
    Private m_ShowingNoLocations As Boolean = False

    ''' <summary>
    ''' Set only at the end of a Load that completed without error, so SaveLocations cannot
    ''' overwrite the locations file after a failed or aborted start.
    ''' </summary>
    Private m_Loaded As Boolean = False

    ''' <summary>
    ''' Runs after FormClosing was confirmed, and when the form is disposed, since Mono's
    ''' Application.Exit disposes the other forms without FormClosed. It saves the window state, if
    ''' one was created, and then the locations.
    ''' </summary>
    Private Sub frmScoreboard_FormClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosed, Me.Disposed
        If Not (m_oWindowState Is Nothing) Then
            m_oWindowState.Save()
        End If
        SaveLocations()
    End Sub

    Private Sub frmScoreboard_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseScoreboard(e)
    End Sub

    ''' <summary>
    ''' Prompts only for closes the user starts. An ApplicationExitCall close comes from
    ''' Application.Exit, including the one issued after Yes here, so it passes unasked. Answering
    ''' No cancels the close and the form stays open.
    ''' </summary>
    Friend Sub CloseScoreboard(ByRef e As FormClosingEventArgs)
        If e.CloseReason <> CloseReason.ApplicationExitCall Then
            If MsgBox("Would you like to close the scoreboard?", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Application.Exit()
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Key auto-repeat calls this on every repeated KeyDown; the IsLooping check keeps the sound
    ''' from restarting each time. KeyUp on the same key stops it.
    ''' </summary>
    Friend Sub BuzzerStart()
        If Not psBuzzer.IsLooping Then
            psBuzzer.PlayLooping()
        End If
    End Sub

    Friend Sub BuzzerStop()
        psBuzzer.StopPlaying()
    End Sub

    ''' <summary>
    ''' Select Case takes the first matching case, so the fixed F1, F2 and F11 keys win over a
    ''' configured Buzzer or ClearAll key with the same code; DisallowedKeys lists those keys with
    ''' the option store. The Ctrl+Alt+Shift+R chord is checked after the switch, so it runs even
    ''' when R also matched a case.
    ''' </summary>
    Friend Sub frmScoreboard_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                ShowHelp()
            Case Keys.F2
                ShowOptions()
            Case Keys.F11
                m_oWindowState.FlipFullScreen()
            Case SBOptions("Buzzer")
                BuzzerStart()
            Case SBOptions("ClearAll")
                ClearAllWithPrompt()
        End Select

        If ((e.Control = True) And (e.Alt = True) And (e.Shift = True)) Then
            If e.KeyCode = Keys.R Then
                ShowRegDuringRun()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a Yes answer clears; the clearing itself happens in frmController.ClearAllTextFields.
    ''' </summary>
    Friend Sub ClearAllWithPrompt()
        If MsgBox("Are you sure you want to clear all values?", MsgBoxStyle.YesNo, "Clear All?") = MsgBoxResult.Yes Then
            ClearAllWithoutPrompt()
        End If
    End Sub

    Friend Sub ClearAllWithoutPrompt()
        ClearAll()
    End Sub

    ''' <summary>
    ''' Help is owned by the controller when that window is visible, otherwise by this form, the
    ''' same rule LaunchOptions and the splash in Shown follow.
    ''' </summary>
    Friend Sub ShowHelp()
        If frmController.Visible Then
            Help.Show(frmController)
        Else
            Help.Show(Me)
        End If
    End Sub

    Friend Sub ShowOptions()
        LaunchOptions(OptionsActiveTab.Normal)
    End Sub

    Friend Sub LaunchOptionsLocations()
        LaunchOptions(OptionsActiveTab.Locations)
    End Sub

    ''' <summary>
    ''' If the options dialog is already open it is only brought forward. Otherwise it opens modally
    ''' over the controller, or over this form when the controller is hidden, starting on the
    ''' requested tab. Changes reach the screens only when it closes with OK.
    ''' </summary>
    Friend Sub LaunchOptions(ByVal ActiveTab As OptionsActiveTab)
        Dim frmParent As Form

        If frmOptions.Visible Then
            frmOptions.Activate()

        Else
            If frmController.Visible = False Then
                frmParent = Me
            Else
                frmParent = frmController
            End If

            frmOptions.ActiveTab = ActiveTab

            If frmOptions.ShowDialog(frmParent) = Windows.Forms.DialogResult.OK Then
                ApplyOptions()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every visual setting is written twice, to this form and to the matching control on
    ''' frmController, so both windows look alike. Both forms stay covered for the whole update and
    ''' are uncovered only after their location tables are rebuilt. Runs from Load, after the splash
    ''' in Shown, and after each OK from options, and shows the controller every time.
    ''' </summary>
    Private Sub ApplyOptions()
        'This routine applies view, color and format options. 

        frmController.Show() 'Shows the controller

        m_oCover.Cover() 'Redraw fix
        frmController.m_oCover.Cover()

        Me.BackColor = SBOptions.Color("FormBackground")
        frmController.BackColor = SBOptions.Color("FormBackground")

        'Colors
        lblCreatedBy.ForeColor = SBOptions.Color("ColumnNames")
        lblHeaderName.ForeColor = SBOptions.Color("ColumnNames")
        lblHeaderDays.ForeColor = SBOptions.Color("ColumnNames")
        lblHeaderNearMisses.ForeColor = SBOptions.Color("ColumnNames")

        frmController.lblCreatedBy.ForeColor = SBOptions.Color("ColumnNames")
        frmController.lblHeaderName.ForeColor = SBOptions.Color("ColumnNames")
        frmController.lblHeaderDays.ForeColor = SBOptions.Color("ColumnNames")
        frmController.lblHeaderNearMisses.ForeColor = SBOptions.Color("ColumnNames")

        lblNoLocations.ForeColor = SBOptions.Color("ColumnNames")
        lblNoLocations.LinkColor = SBOptions.Color("ColumnNames")

        frmController.lblNoLocations.ForeColor = SBOptions.Color("ColumnNames")
        frmController.lblNoLocations.LinkColor = SBOptions.Color("ColumnNames")

        'Text Captions
        lblHeaderName.Text = SBOptions.Text("ColumnNameLocationName")
        lblHeaderDays.Text = SBOptions.Text("ColumnNameDays")
        lblHeaderNearMisses.Text = SBOptions.Text("ColumnNameNearMisses")

        frmController.lblHeaderName.Text = SBOptions.Text("ColumnNameLocationName")
        frmController.lblHeaderDays.Text = SBOptions.Text("ColumnNameDays")
        frmController.lblHeaderNearMisses.Text = SBOptions.Text("ColumnNameNearMisses")

        'Pictures
        picPictureLeft.ImageLocation = SBOptions.Picture("PictureLeft")
        picPictureCenter.ImageLocation = SBOptions.Picture("PictureCenter")
        picPictureRight.ImageLocation = SBOptions.Picture("PictureRight")

        frmController.picPictureLeft.ImageLocation = SBOptions.Picture("PictureLeft")
        frmController.picPictureCenter.ImageLocation = SBOptions.Picture("PictureCenter")
        frmController.picPictureRight.ImageLocation = SBOptions.Picture("PictureRight")

        'Sounds
        psBuzzer.SoundLocation = SBOptions.Sound("Buzzer")

        'Locations
        UpdateLocationList()
        frmController.UpdateLocationList()

        m_oCover.Uncover() 'Redraw fix
        frmController.m_oCover.Uncover()

    End Sub

    ''' <summary>
    ''' Stops the buzzer when the configured Buzzer key is released, pairing with BuzzerStart in
    ''' KeyDown.
    ''' </summary>
    Friend Sub frmScoreboard_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case SBOptions("Buzzer")
                BuzzerStop()
        End Select
    End Sub

    Private Sub frmScoreboard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any error below shows a message and skips the rest of Load, including setting m_Loaded,
        ' so the locations file is not saved on close.
        On Error GoTo ErrHandler

        Dim arControls As New Collection

        'Registration
        MyReg.AddLowerProgramCode(1076)
        MyReg.TrialUnlimited()

        MyReg.HideSerialReg = False
        MyReg.RegisterNowURL = "http://www.vendor.example/register"
        MyReg.Icon = Me.Icon

        ' A Quit result exits before any option or location is loaded.
        Select Case MyReg.VerifyRegStartUp()
            Case RegMain.VerifyRegReturn.Quit
                Application.Exit()
                Exit Sub
        End Select


        'Options 
        DisallowedKeys(SBOptions)

        ' Each option is declared here with its default before LoadFromRegistry runs at the end of
        ' this block; later code reads them back by these same names.
        SBOptions.KeyAdd("Buzzer", Keys.B, "")
        SBOptions.KeyAdd("ClearAll", Keys.C, "")

        SBOptions.ColorAdd("FormBackground", Color.FromArgb(0, 176, 240), "")
        SBOptions.ColorAdd("LocationBackground", Color.Black, "")
        SBOptions.ColorAdd("ColumnNames", Color.FromArgb(22, 54, 93), "")
        SBOptions.ColorAdd("LocationName", Color.White, "")
        SBOptions.ColorAdd("Days", Color.FromArgb(0, 176, 80), "")
        SBOptions.ColorAdd("NearMisses", Color.FromArgb(0, 176, 80), "")

        SBOptions.TextAdd("ColumnNameLocationName", "Job Site", "")
        SBOptions.TextAdd("ColumnNameDays", "# Days W/O Incidents", "")
        SBOptions.TextAdd("ColumnNameNearMisses", "Near Misses", "")

        SBOptions.PictureAdd("PictureLeft", "", "")
        SBOptions.PictureAdd("PictureCenter", "", "")
        SBOptions.PictureAdd("PictureRight", "", "")

        ' The default buzzer file is expected in the application's own folder.
        SBOptions.SoundAdd("Buzzer", My.Application.Info.DirectoryPath + "\BuzzerLoop.wav", "")

        ' Flags are stored as text; Shown uses ShowHelpAfterSplash directly as a condition, where
        ' "1" converts to True and "0" to False.
        SBOptions.TextAdd("ShowHelpAfterSplash", "1", "")
        SBOptions.TextAdd("SaveWindowState", "1", "")

        ' The default locations file lives in a company and product folder under the user's local
        ' application data.
        SBOptions.TextAdd("LocationsFile", _
                Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + _
                "\" + My.Application.Info.CompanyName + _
                "\" + My.Application.Info.ProductName + _
                "\Default.locations", "")

        ' Text handed to GetIncrementDaysTimeAsDateTime by both SetLastDateUpdated and
        ' IncrementDays.
        SBOptions.TextAdd("IncrementDaysTime", "0", "")

        SBOptions.LoadFromRegistry("Safety Scoreboard for Multiple Locations")

        'Track days based on time set in options. If now is earlier than option setting time, then blackhole is yesterday 
        SetLastDateUpdated()

        picPictureLeft.Image = Nothing
        picPictureCenter.Image = Nothing
        picPictureRight.Image = Nothing

        'Load locations from file 
        SBLocations = LoadLocationsFromFile(SBOptions.Text("LocationsFile"))

        ' When the loader returns Nothing, an empty list stands in, which makes the table show the
        ' no-locations link.
        If SBLocations Is Nothing Then
            SBLocations = New LocationList
        End If

        'Resizing
        arControls.Add(tlpSites)
        arControls.Add(picPictureLeft)
        arControls.Add(picPictureCenter)
        arControls.Add(picPictureRight)
        ' Stretch records the current bounds of the table and three pictures; SizeChanged later
        ' scales them with StretchProps before ResizeMainControls lays them out exactly.
        m_oStretch = New Common.Stretch(Me, arControls)
        m_oStretch.RecordProps()

        'Options
        ApplyOptions()
        ' Created after ApplyOptions so the captions it fits already hold their option texts.
        m_oHeaderAutoSize = New Common.TextAutoSize(False, lblHeaderName, lblHeaderDays, lblHeaderNearMisses)
        m_oWindowState = New Common.WindowState("Safety Scoreboard for Multiple Locations", cWindowName, Me)

        'Restore window state 
        Dim bRestored As Boolean = False

        ' A stored state is used only when saving window state is enabled and its load succeeds;
        ' otherwise the default below applies.
        If SaveWindowState() = True Then
            bRestored = m_oWindowState.Load()
        End If

        If bRestored = False Then
            'Set default window state 
            Me.WindowState = FormWindowState.Normal
            ' Adds the gap between the wanted 952x532 client area and the current client area to
            ' the outer size, so borders and title bar are kept. Example: Size 800x600 with
            ' ClientSize 784x561 becomes 968x571.
            Me.Size = New Drawing.Size(Size.Width + (952 - Me.ClientSize.Width), _
                   Size.Height + (532 - Me.ClientSize.Height))
        End If

        'Show the created by info box
        ShowHideCreatedBy()

        'Resize items on form for normanl run before brining splash screen
        ResizeMainControls()

        m_Loaded = True
        Exit Sub

ErrHandler:
        MsgBox("Error" + Err.Description)
        Err.Clear()
        Exit Sub

    End Sub

    Private Sub ClearAll()
        frmController.ClearAllTextFields()
    End Sub

    ''' <summary>
    ''' Registers with the option store the keys that the configurable Buzzer and ClearAll keys may
    ''' not use; Load calls this before adding those key options. F1, F2 and F11 are handled
    ''' directly in KeyDown ahead of the configurable keys.
    ''' </summary>
    Private Sub DisallowedKeys(ByVal SBOptionStore As GALRARIX.Options.OptionStore)
        SBOptionStore.KeyDisallow(Keys.Escape)
        SBOptionStore.KeyDisallow(Keys.F1)
        SBOptionStore.KeyDisallow(Keys.F2)
        SBOptionStore.KeyDisallow(Keys.F10)
        SBOptionStore.KeyDisallow(Keys.F11)
        SBOptionStore.KeyDisallow(Keys.CapsLock)
        SBOptionStore.KeyDisallow(Keys.Tab)
        SBOptionStore.KeyDisallow(Keys.Menu)
        SBOptionStore.KeyDisallow(Keys.Oemplus)
        SBOptionStore.KeyDisallow(Keys.OemMinus)
        SBOptionStore.KeyDisallow(Keys.Return)
        SBOptionStore.KeyDisallow(Keys.Subtract)
        SBOptionStore.KeyDisallow(Keys.Add)
        SBOptionStore.KeyDisallow(Keys.OemPeriod)
        SBOptionStore.KeyDisallow(Keys.Decimal)
        SBOptionStore.KeyDisallow(Keys.NumLock)
        SBOptionStore.KeyDisallow(Keys.Scroll)
        SBOptionStore.KeyDisallow(Keys.LWin)
        SBOptionStore.KeyDisallow(Keys.RWin)
        SBOptionStore.KeyDisallow(Keys.Apps)
        SBOptionStore.KeyDisallow(Keys.D0)
        SBOptionStore.KeyDisallow(Keys.D1)
        SBOptionStore.KeyDisallow(Keys.D2)
        SBOptionStore.KeyDisallow(Keys.D3)
        SBOptionStore.KeyDisallow(Keys.D4)
        SBOptionStore.KeyDisallow(Keys.D5)
        SBOptionStore.KeyDisallow(Keys.D6)
        SBOptionStore.KeyDisallow(Keys.D7)
        SBOptionStore.KeyDisallow(Keys.D8)
        SBOptionStore.KeyDisallow(Keys.D9)
        SBOptionStore.KeyDisallow(Keys.NumPad0)
        SBOptionStore.KeyDisallow(Keys.NumPad1)
        SBOptionStore.KeyDisallow(Keys.NumPad2)
        SBOptionStore.KeyDisallow(Keys.NumPad3)
        SBOptionStore.KeyDisallow(Keys.NumPad4)
        SBOptionStore.KeyDisallow(Keys.NumPad5)
        SBOptionStore.KeyDisallow(Keys.NumPad6)
        SBOptionStore.KeyDisallow(Keys.NumPad7)
        SBOptionStore.KeyDisallow(Keys.NumPad8)
        SBOptionStore.KeyDisallow(Keys.NumPad9)
        SBOptionStore.KeyDisallow(Keys.Up)
        SBOptionStore.KeyDisallow(Keys.Down)
        SBOptionStore.KeyDisallow(Keys.Left)
        SBOptionStore.KeyDisallow(Keys.Right)
        SBOptionStore.KeyDisallow(Keys.OemSemicolon) 'For entering semicolons in time, disallow semicolon key
        SBOptionStore.KeyDisallow(Keys.Space)
    End Sub

    ''' <summary>
    ''' By the first Shown, Load's ApplyOptions has normally made the controller visible, so it gets
    ''' focus and owns the splash dialog. ApplyOptions runs again after the splash closes, and only
    ''' then does the registration timer start and the optional help appear.
    ''' </summary>
    Private Sub frmScoreboard_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim frmParent As Form

        'Splash screen 
        If frmController.Visible = True Then
            frmController.Focus()
            frmParent = frmController
        Else
            frmParent = Me
        End If

        frmSplash.ShowDialog(frmParent)

        ApplyOptions()

        tmrReg.Enabled = True

        If SBOptions.Text("ShowHelpAfterSplash") Then
            ShowHelp()
        End If

        'Start checking for unlicensed release
        MyReg.UnlicensedNoticeContainers.Add(Me)
        MyReg.UnlicensedNoticeContainers.Add(frmController)

    End Sub

    ''' <summary>
    ''' Ignored until Load has built m_oStretch, which skips the resizes raised while the form is
    ''' being set up. Stretch scales the recorded controls first, then ResizeMainControls recomputes
    ''' exact bounds and row fonts, and the header fonts are refitted last.
    ''' </summary>
    Private Sub frmScoreboard_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If Not IsNothing(m_oStretch) Then
            m_oCover.Cover() 'Redraw fix
            m_oStretch.StretchProps(Nothing)
            ResizeMainControls()
            m_oHeaderAutoSize.RefreshFont()
            m_oCover.Uncover() 'Redraw fix
        End If
    End Sub

    Private Sub tmrReg_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrReg.Tick
        ShowRegDuringRun()
    End Sub

    ''' <summary>
    ''' The timer is held off during the check so further ticks cannot start a second check before
    ''' the first returns; the created-by label is then refreshed for the current registration
    ''' state.
    ''' </summary>
    Private Sub ShowRegDuringRun()
        Dim arControls As New Collection
        ' Same application code as passed to AddLowerProgramCode in Load.
        Dim cAppCode As Long = 1076

        'Registration
        tmrReg.Enabled = False
        MyReg.VerifyRegDuringRun(15, cAppCode, arControls, "")
        tmrReg.Enabled = True

        ShowHideCreatedBy()

    End Sub

    ''' <summary>
    ''' Day counting is checked only on ticks, so a new day appears at the first tick after the
    ''' increment time.
    ''' </summary>
    Private Sub tmrClocks_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrClocks.Tick

        'Days 
        IncrementDays()

    End Sub

    ''' <summary>
    ''' Arrow keys are normally consumed for focus movement; marking them as input keys lets them
    ''' reach KeyDown on this form.
    ''' </summary>
    Private Sub ArrowKeys_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles MyBase.PreviewKeyDown
        If e.KeyCode = Keys.Left _
                Or e.KeyCode = Keys.Right _
                Or e.KeyCode = Keys.Up _
                Or e.KeyCode = Keys.Down Then
            e.IsInputKey = True
        End If
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Sets the mark to midnight of the last day already counted: today when the increment time has
    ''' passed, otherwise yesterday. Example: with an increment time resolving to 06:00 today,
    ''' starting at 05:00 sets the mark to yesterday's midnight, so today is added only once 06:00
    ''' is reached.
    ''' </summary>
    Private Sub SetLastDateUpdated()
        Dim dtTodayBlackOut As Date
        Dim dtNow As Date

        dtTodayBlackOut = GetIncrementDaysTimeAsDateTime(SBOptions.Text("IncrementDaysTime"))
        dtNow = Date.Now()

        If dtNow >= dtTodayBlackOut Then
            m_oLastDateUpdated = dtNow.Date
        Else
            m_oLastDateUpdated = dtNow.Date.AddDays(-1)
        End If

    End Sub

#Region "Main (About) Table"
    ''' <summary>
    ''' Lays out the side pictures, the created-by label, the center picture and the table in that
    ''' order, since each step reads bounds set by the one before, and ends by refreshing the
    ''' location rows. Margins are counted four times at the outer edges and three times between
    ''' items.
    ''' </summary>
    Friend Sub ResizeMainControls()
        Dim lPicWidth As Long
        Dim lPicHeight As Long

        'Center picture 
        lPicWidth = (ClientSize.Width - (picPictureLeft.Margin.Left * 4) - (picPictureRight.Margin.Right * 4) - (picPictureCenter.Margin.Left * 3) - (picPictureCenter.Margin.Right * 3)) / 4

        'Created By
        'Center under pictures 
        lPicHeight = (ClientSize.Height - (picPictureLeft.Margin.Top * 4) - (tlpSites.Margin.Top * 3) - (tlpSites.Margin.Bottom * 3)) * 0.2

        'Top pictures 
        With picPictureLeft
            ' Side pictures are a quarter of the width and a fifth of the height left after
            ' margins. Example: a 952x532 client with every margin 3 gives width (952-12-12-9-9)/4
            ' = 227.5, stored as 228, and height (532-12-9-9)*0.2 = 100.4, stored as 100.
            .Bounds = New Rectangle(.Margin.Left * 4, .Margin.Top * 4, lPicWidth, lPicHeight)
        End With

        With picPictureRight
            ' The right picture mirrors the left: its right edge sits four right margins in from
            ' the client edge.
            .Bounds = New Rectangle(ClientSize.Width - .Margin.Right * 4 - lPicWidth, .Margin.Top * 4, lPicWidth, lPicHeight)
        End With

        'created by
        With lblCreatedBy
            ' Centered horizontally, with its bottom level with the left picture's bottom so it
            ' sits under the center picture.
            .Location = New Point((ClientSize.Width - .Width) / 2, picPictureLeft.Bottom - .Height)
        End With

        'Bottom picture 
        ResizeCreatedByCenterPicture()

        'table
        With tlpSites
            ' The table runs from three top margins below the label to three bottom margins above
            ' the client edge; the label's Bottom is used even when it is hidden.
            .Bounds = Rectangle.FromLTRB(.Margin.Left * 4, lblCreatedBy.Bottom + (.Margin.Top * 3), ClientSize.Width - (.Margin.Right * 4), ClientSize.Height - (.Margin.Bottom * 3))
        End With

        UpdateLocationList()

    End Sub

    ''' <summary>
    ''' The center picture is twice as wide as the left picture and centered. When the created-by
    ''' label shows, its height shrinks by the label height plus three bottom margins so the label
    ''' fits underneath. It reads the left picture's size, so it must run after that picture is
    ''' placed.
    ''' </summary>
    Friend Sub ResizeCreatedByCenterPicture()
        Dim lPicWidth As Long
        Dim lPicHeight As Long

        lPicWidth = picPictureLeft.Width
        lPicHeight = picPictureLeft.Height

        lblCreatedBy.Visible = ShowCreatedBy

        'Bottom picture 
        With picPictureCenter
            If ShowCreatedBy Then
                .Bounds = New Rectangle((ClientSize.Width - (lPicWidth * 2)) / 2, .Margin.Top * 4, lPicWidth * 2, (lPicHeight - lblCreatedBy.Height) - (.Margin.Bottom * 3))
            Else
                .Bounds = New Rectangle((ClientSize.Width - (lPicWidth * 2)) / 2, .Margin.Top * 4, lPicWidth * 2, lPicHeight)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Count first adds or removes row controls and fills them; sizing then works only on the rows
    ''' that now exist.
    ''' </summary>
    Friend Sub UpdateLocationList()
        UpdateLocationListCount()
        UpdateLocationListSizeAndPosition()
    End Sub

    ''' <summary>
    ''' Row 0 is the header and rows 1 to N hold locations, so the table gets N+1 equal rows; with
    ''' no locations it keeps two rows, the second holding lblNoLocations. Example: a 500-pixel
    ''' table with 4 locations gives five rows of 100, and with none, two rows of 250.
    ''' </summary>
    Friend Sub UpdateLocationListCount()
        Dim lLocationsCount As Long = SBLocations.Count
        Dim bLocationsExist As Boolean
        Dim sngNewHeight As Decimal
        Dim lIndex As Long

        '1. Table 
        bLocationsExist = (lLocationsCount > 0)

        If bLocationsExist Then
            lLocationsCount = lLocationsCount + 1
        Else
            lLocationsCount = 2
        End If

        sngNewHeight = tlpSites.Height / lLocationsCount

        tlpSites.SuspendLayout()
        tlpSites.RowStyles(0).Height = sngNewHeight

        If bLocationsExist Then
            ' Parks the no-locations link back on the form, hidden, once the table has real rows
            ' to show.
            If m_ShowingNoLocations Then
                tlpSites.Controls.Remove(lblNoLocations)
                Me.Controls.Add(lblNoLocations)
                lblNoLocations.Visible = False
                m_ShowingNoLocations = False
            End If
        End If

        ' Rows and their styles grow together so RowStyles(i) exists for each row index. Existing
        ' row controls are reused, only rows past m_lLocationsInTable get new ones, and every row
        ' is refilled from SBLocations(i) on each pass.
        For lIndex = 1 To lLocationsCount - 1
            'Add Rows 
            If lIndex > tlpSites.RowCount - 1 Then
                tlpSites.RowCount = tlpSites.RowCount + 1
                'This is returning a sizetype (percent)
                tlpSites.RowStyles.Add(New RowStyle(SizeType.Percent))
            End If

            'Add Row Controls
            If bLocationsExist Then
                If m_lLocationsInTable < lIndex Then
                    LocationRowControlsAdd(lIndex)
                    m_lLocationsInTable = m_lLocationsInTable + 1
                End If
            End If

            'Resize Rows 
            With tlpSites.RowStyles.Item(lIndex)
                .Height = sngNewHeight
            End With

            'Update Location Info 
            If bLocationsExist Then
                LocationRowUpdateInfo(lIndex, SBLocations(lIndex))
                LocationRowControlsApplyOptions(lIndex)
            End If
        Next

        ' Walks down from the last row so RowStyles.RemoveAt never shifts an index still to be
        ' visited. Rows past the location count lose their controls, and the rows themselves are
        ' dropped too, except row 1 when the list is empty. Example: going from 3 locations to 0
        ' visits rows 3, 2 and 1, disposes all three rows' controls, and removes rows 3 and 2,
        ' leaving row 1 for the link.
        For lIndex = tlpSites.RowCount - 1 To SBLocations.Count + 1 Step -1
            If lIndex <= m_lLocationsInTable Then
                LocationRowControlsRemove(lIndex)
                m_lLocationsInTable = m_lLocationsInTable - 1
            End If
            If lIndex >= lLocationsCount Then
                'Remove Rows
                tlpSites.RowCount = tlpSites.RowCount - 1
                tlpSites.RowStyles.RemoveAt(lIndex)
            End If
        Next

        'Show "No Locations ..."
        If bLocationsExist = False Then
            ' Spans all four columns of row 1 and is centered by clearing its anchors.
            If m_ShowingNoLocations = False Then
                Me.Controls.Remove(lblNoLocations)
                tlpSites.Controls.Add(lblNoLocations, 0, 1)
                tlpSites.SetColumnSpan(lblNoLocations, 4)
                lblNoLocations.Anchor = AnchorStyles.None
                lblNoLocations.Visible = True
                m_ShowingNoLocations = True
            End If
        End If

        tlpSites.ResumeLayout()

    End Sub

    ''' <summary>
    ''' The column order picture, name, days, near misses is the layout that GetLocationRowInfo and
    ''' LocationRowControlsRemove read back by position. UseMnemonic is off so an ampersand in a
    ''' name or count shows as typed.
    ''' </summary>
    Private Sub LocationRowControlsAdd(ByVal RowIndex As Long)
        'Pictures
        Dim oPictureBox As New PictureBox
        oPictureBox.SizeMode = PictureBoxSizeMode.Zoom
        tlpSites.Controls.Add(oPictureBox, 0, RowIndex)

        'Names
        Dim oNameLabels As New Label
        oNameLabels.AutoSize = False
        oNameLabels.Anchor = AnchorStyles.Left
        oNameLabels.UseMnemonic = False
        tlpSites.Controls.Add(oNameLabels, 1, RowIndex)

        'Days
        Dim oDaysLabel As New Label
        oDaysLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        oDaysLabel.Anchor = AnchorStyles.None
        oDaysLabel.UseMnemonic = False
        tlpSites.Controls.Add(oDaysLabel, 2, RowIndex)

        'Near Misses
        Dim oNearMissesLabel As New Label
        oNearMissesLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        oNearMissesLabel.Anchor = AnchorStyles.None
        oNearMissesLabel.UseMnemonic = False
        tlpSites.Controls.Add(oNearMissesLabel, 3, RowIndex)
    End Sub

    ''' <summary>
    ''' Expects all four cells of the row to be filled, as LocationRowControlsAdd leaves them.
    ''' </summary>
    Private Sub LocationRowControlsRemove(ByVal RowIndex As Long)
        Dim lColIndex As Long
        Dim oControl As Control

        For lColIndex = 0 To 3
            ' The removed controls are not used again, so they are disposed of.
            oControl = tlpSites.GetControlFromPosition(lColIndex, RowIndex)
            tlpSites.Controls.Remove(oControl)
            oControl.Dispose()
        Next lColIndex
    End Sub

    ''' <summary>
    ''' Writes one location's picture path, name and counts into its row; colours are set separately
    ''' by LocationRowControlsApplyOptions.
    ''' </summary>
    Private Sub LocationRowUpdateInfo(ByVal RowIndex As Long, ByVal LocationInfo As Location)
        Dim tlpRow As LocationRow = GetLocationRowInfo(RowIndex)

        With tlpRow
            .PictureBox.ImageLocation = LocationInfo.Picture
            .NameLabel.Text = LocationInfo.Name
            .DaysLabel.Text = LocationInfo.Days
            .NearMissesLabel.Text = LocationInfo.NearMisses
        End With
    End Sub


    ''' <summary>
    ''' Only the three labels are coloured; the picture box keeps its own settings.
    ''' </summary>
    Private Sub LocationRowControlsApplyOptions(ByVal RowIndex As Long)
        Dim tlpRow As LocationRow = GetLocationRowInfo(RowIndex)

        'Name
        With tlpRow.NameLabel
            .BackColor = SBOptions.Color("LocationBackground")
            .ForeColor = SBOptions.Color("LocationName")
        End With

        'DaysLabel 
        With tlpRow.DaysLabel
            .BackColor = SBOptions.Color("LocationBackground")
            .ForeColor = SBOptions.Color("Days")
        End With

        'NearMissesLabel
        With tlpRow.NearMissesLabel
            .BackColor = SBOptions.Color("LocationBackground")
            .ForeColor = SBOptions.Color("NearMisses")
        End With

    End Sub

    ''' <summary>
    ''' Each label is docked Fill to measure its cell and then undocked at that size. The Days and
    ''' NearMisses texts are swapped for 999999 and 99999 while the fonts are fitted, so the font is
    ''' sized for six-digit and five-digit values rather than the current numbers. The real texts
    ''' are put back afterwards. Index 0 of arDaysText and arNearMissesText is unused. With no rows,
    ''' arControls is an empty array.
    ''' </summary>
    Private Sub UpdateLocationListSizeAndPosition()
        'Size and position the word Lbl and the other labels only 
        Dim arControls((m_lLocationsInTable * 3) - 1) As Control
        ' Starts at -1 because each use increments first, so the first control lands at index 0
        ' and the last at 3 times the row count minus 1.
        Dim lArIndex As Integer = -1
        Dim arDaysText((m_lLocationsInTable)) As String
        Dim arNearMissesText((m_lLocationsInTable)) As String
        Dim lIndex As Long
        Dim tlpRow As LocationRow

        ' First pass: each label is frozen at its cell size and collected for font fitting.
        For lIndex = 1 To m_lLocationsInTable
            tlpRow = GetLocationRowInfo(lIndex)

            'Align Left 
            lArIndex += 1
            arControls(lArIndex) = tlpRow.NameLabel

            With tlpRow.NameLabel
                'Look how wide the location name can get
                .Margin = lblCreatedBy.Margin
                .Padding = lblCreatedBy.Margin
                .Dock = DockStyle.Fill
                Dim oSize As Drawing.Size = .Size
                .Dock = DockStyle.None
                .Anchor = AnchorStyles.Left
                .Size = oSize
            End With

            'Align Center 
            lArIndex += 1
            arControls(lArIndex) = tlpRow.DaysLabel

            With tlpRow.DaysLabel
                'Look how wide the days entry which is also used as a label can get
                .Margin = lblCreatedBy.Margin
                .Padding = lblCreatedBy.Margin
                .Dock = DockStyle.Fill
                Dim oSize As Drawing.Size = .Size
                .Dock = DockStyle.None
                .Anchor = AnchorStyles.None
                .Size = oSize
                arDaysText(lIndex) = .Text
                .Text = "999999"
            End With
            
            'Align Center 
            lArIndex += 1
            arControls(lArIndex) = tlpRow.NearMissesLabel

            With tlpRow.NearMissesLabel
                'Look how wide the close calls entry which is also used as a label can get
                .Margin = lblCreatedBy.Margin
                .Padding = lblCreatedBy.Margin
                .Dock = DockStyle.Fill
                Dim oSize As Drawing.Size = .Size
                .Dock = DockStyle.None
                .Anchor = AnchorStyles.None
                .Size = oSize
                arNearMissesText(lIndex) = .Text
                .Text = "99999"
            End With

        Next lIndex

        'Set the font size so the word fits within the specified containers 
        Dim oAutoSize As New Common.TextAutoSize(arControls, False)
        oAutoSize.Destroy()

        ' Second pass: name labels take the height their fitted font needs but keep the cell
        ' width, the count labels take their whole auto size, and the saved texts go back. Each
        ' picture then takes its cell width and the name label's height.
        For lIndex = 1 To m_lLocationsInTable
            tlpRow = GetLocationRowInfo(lIndex)

            'Resize rows and controls
            With tlpRow.NameLabel
                ' AutoSize is switched on only to read the fitted height, then off again so the
                ' measured width is restored.
                Dim Size As Drawing.Size = .Size
                .AutoSize = True
                Size.Height = .Height
                .AutoSize = False
                .Size = Size
            End With

            With tlpRow.DaysLabel
                .AutoSize = True
                Dim Size As Drawing.Size = .Size
                .AutoSize = False
                .Size = Size
                .Text = arDaysText(lIndex)
            End With

            With tlpRow.NearMissesLabel
                .AutoSize = True
                Dim Size As Drawing.Size = .Size
                .AutoSize = False
                .Size = Size
                .Text = arNearMissesText(lIndex)
            End With

            With tlpRow.PictureBox
                .Dock = DockStyle.Fill
                Dim Size As Drawing.Size = .Size
                .Dock = DockStyle.None
                Size.Height = tlpRow.NameLabel.Height
                .Size = Size
                .Anchor = AnchorStyles.None
            End With
        Next lIndex
    End Sub


    ''' <summary>
    ''' One table row's four controls, gathered by position; it holds references only.
    ''' </summary>
    Private Class LocationRow
        Public PictureBox As PictureBox
        Public NameLabel As Label
        Public DaysLabel As Label
        Public NearMissesLabel As Label
    End Class

    ''' <summary>
    ''' Cells are read from columns 0 to 3 of the given row; a cell with no control leaves that
    ''' field Nothing.
    ''' </summary>
    Private Function GetLocationRowInfo(ByVal RowIndex As Long) As LocationRow
        Dim rwReturn As LocationRow = New LocationRow

        With rwReturn
            .PictureBox = tlpSites.GetControlFromPosition(0, RowIndex)
            .NameLabel = tlpSites.GetControlFromPosition(1, RowIndex)
            .DaysLabel = tlpSites.GetControlFromPosition(2, RowIndex)
            .NearMissesLabel = tlpSites.GetControlFromPosition(3, RowIndex)
        End With

        Return rwReturn
    End Function

    ''' <summary>
    ''' Does nothing when the cell is empty, such as in a row not yet built.
    ''' </summary>
    Friend Sub SetLocationCellText(ByVal Column As Integer, ByVal Row As Integer, ByVal Text As String)
        Dim lblCell As Label
        lblCell = tlpSites.GetControlFromPosition(Column, Row)
        If lblCell Is Nothing Then Exit Sub
        lblCell.Text = Text
    End Sub
#End Region

    
    ''' <summary>
    ''' Runs from the save timer and from both FormClosed and Disposed, so it may run more than once
    ''' at shutdown. A False result from the writer only shows a message.
    ''' </summary>
    Private Sub SaveLocations()
        If Not (m_Loaded) Then Exit Sub

        If Not SaveLocationsToFile(SBOptions.Text("LocationsFile"), SBLocations, True) Then
            MsgBox("Error saving file: " + SBOptions.Text("LocationsFile"), MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Counts whole days since the mark, holding one back while now is before today's increment
    ''' time. Example: mark at midnight Monday, now Tuesday 03:00, increment time 06:00: elapsed is
    ''' 1, reduced to 0, and nothing changes. At the first tick after 06:00 it stays 1, the mark
    ''' moves to Tuesday and the controller adds one day.
    ''' </summary>
    Private Sub IncrementDays()
        Dim lElapsed As Long
        Dim dtNow As Date
        Dim dtTodayBlackOut As Date
        Dim tsDuration As System.TimeSpan

        dtNow = Date.Now()
        dtTodayBlackOut = GetIncrementDaysTimeAsDateTime(SBOptions.Text("IncrementDaysTime"))
        tsDuration = dtNow.Subtract(m_oLastDateUpdated)
        lElapsed = System.Math.Floor(tsDuration.TotalDays)

        If lElapsed > 0 Then
            If dtNow < dtTodayBlackOut Then
                lElapsed = lElapsed - 1
            End If

            If lElapsed > 0 Then
                ' Move the mark by the days added only, so a day held back before the increment
                ' time is still added when that time passes, and it stays at midnight.
                m_oLastDateUpdated = m_oLastDateUpdated.AddDays(lElapsed)
                frmController.ChangeDaysByAmount(lElapsed)
            End If

        End If

    End Sub

    ''' <summary>
    ''' The timer is paused during the save so a slow write or its error message cannot let another
    ''' tick start a second save.
    ''' </summary>
    Private Sub tmrSave_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSave.Tick
        tmrSave.Enabled = False
        SaveLocations()
        tmrSave.Enabled = True
    End Sub

    ''' <summary>
    ''' The label is hidden only when MyReg reports that program code as registered; both forms then
    ''' resize their center pictures to match.
    ''' </summary>
    Friend Sub ShowHideCreatedBy()
        If MyReg.ProgramCodeRegistered(1077) Then
            ShowCreatedBy = False
        Else
            ShowCreatedBy = True
        End If

        ResizeCreatedByCenterPicture()
        frmController.ResizeCreatedByCenterPicture()
    End Sub

    ''' <summary>
    ''' The no-locations link opens options straight on the Locations tab.
    ''' </summary>
    Private Sub lblNoLocations_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblNoLocations.LinkClicked
        LaunchOptionsLocations()
    End Sub

End Class
