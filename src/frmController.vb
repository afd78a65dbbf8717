Friend Class frmController

    Private Const cWindowName As String = "Control"
    Private m_oStretch As MD.Common.Stretch
    Private m_oWindowState As MD.Common.WindowState
    Friend m_oCover As New MD.Common.RedrawCover(Me)
    Private m_oHeaderAutoSize As MD.Common.TextAutoSize

    Private m_lSkipTextChange As Long = 0
    Private m_lLocationsInTable As Long = 0
    Private m_ShowingNoLocations As Boolean = False

    Private Sub frmController_FormClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosed, Me.Disposed
        ' Nothing if Load never ran.
        If m_oWindowState IsNot Nothing Then
            m_oWindowState.Save()
        End If
    End Sub

    Private Sub frmController_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' I think it's okay to handle this here instead of in the Scoreboard form
        frmScoreboard.CloseScoreboard(e)
    End Sub

    Private Sub frmController_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' KeyPreview is on, so the form sees these keys even when a child control has focus.
            Case Keys.F11
                ' toggle full screen
                m_oWindowState.FlipFullScreen()
            ' F1 and F2 are forwarded even while typing.
            Case Keys.F1, Keys.F2
                ' Help, options
                ' These ones are handled the same way on both the Control and Scoreboard screens
                ' so dummy up being the scoreboard although it looks a little odd
                frmScoreboard.frmScoreboard_KeyDown(sender, e)
            Case Else
                ' All other command keys shouldn't go off if the user is entering data
                If ActiveControlIsInputField() Then Exit Sub
                ' Otherwise, command keys for the scoreboard
                ' These still need to be trapped in the Control form if the focus is not on
                ' an input textbox (or the sleep meter), so dummy up being the scoreboard
                frmScoreboard.frmScoreboard_KeyDown(sender, e)
        End Select
    End Sub

    Private Function ActiveControlIsInputField() As Boolean
        Return (TypeOf Me.ActiveControl Is TextBox) OrElse (TypeOf Me.ActiveControl Is GALRARIX.Options.TimeSelect)
    End Function

    Private Sub frmController_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Use KeyUp only because only one KeyDown can be handled before it goes off again
        ' and it's more likely the user wants to go off once than multiple times
        ' These ones are handled the same way on both the Control and Scoreboard screens
        ' so dummy up being the scoreboard although it looks a little odd
        frmScoreboard.frmScoreboard_KeyUp(sender, e)
    End Sub

    Private Sub frmController_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Controls As New Collection
        With Controls ' placeholders for child controls
            .Add(tlpSites)
            .Add(picPictureLeft)
            .Add(picPictureCenter)
            .Add(picPictureRight)
        End With
        m_oStretch = New MD.Common.Stretch(Me, Controls)
        m_oStretch.RecordProps()

        ' Must exist before any size change, because frmController_SizeChanged calls RefreshFont
        ' once m_oStretch is set.
        m_oHeaderAutoSize = New MD.Common.TextAutoSize(False, lblHeaderName, lblHeaderDays, lblHeaderNearMisses)
        m_oWindowState = New MD.Common.WindowState("Safety Scoreboard for Multiple Locations", cWindowName, Me)

        ' if the user wants to use saved window positions and a window position has been saved then
        ' use it, otherwise make the window default size
        Dim WindowStateLoaded As Boolean
        If SaveWindowState() Then WindowStateLoaded = m_oWindowState.Load()
        If Not WindowStateLoaded Then
            ' Keeps the border size but makes the client area 952x532. For example, a 523x462
            ' window with a 507x423 client area becomes 968x571.
            Size = New Size(Size.Width + (952 - ClientSize.Width), Size.Height + (532 - ClientSize.Height))
        End If

        ResizeMainControls()
    End Sub

    Private Sub frmController_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' SizeChanged can fire during InitializeComponent, before Load has created m_oStretch.
        If Not IsNothing(m_oStretch) Then
            m_oCover.Cover()
            m_oStretch.StretchProps()
            ResizeMainControls()
            m_oHeaderAutoSize.RefreshFont()
            m_oCover.Uncover()
        End If
    End Sub

    Private Sub HighlightNothing_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBuzzer.Enter, btnClearAll.Enter, btnExit.Enter, btnHelp.Enter, btnOptions.Enter
    End Sub

    Private Sub HighlightElement_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ArrowKeys_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles btnBuzzer.PreviewKeyDown, btnClearAll.PreviewKeyDown, btnExit.PreviewKeyDown, btnHelp.PreviewKeyDown, btnOptions.PreviewKeyDown, Me.PreviewKeyDown
        ' arrow keys can't also navigate and click buttons
        If e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then e.IsInputKey = True
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        frmScoreboard.ShowHelp()
    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        frmScoreboard.ShowOptions()
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        frmScoreboard.ClearAllWithPrompt()
    End Sub

    Private Sub btnBuzzer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBuzzer.MouseDown
        ' The buzzer sounds while the button is held down and stops on MouseUp.
        frmScoreboard.BuzzerStart()
    End Sub

    Private Sub btnBuzzer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBuzzer.MouseUp
        frmScoreboard.BuzzerStop()
    End Sub

    Friend Sub ResizeMainControls()
        ' Right justify the buttons and snap to bottom
        Dim Buttons() As Button = {btnHelp, btnOptions, btnBuzzer, btnClearAll, btnExit}
        For Each Button As Button In Buttons
            With Button
                ' Four margins above the bottom edge. For example, with a margin of 3, a client
                ' height of 532 and a height of 33, Top is 487.
                .Top = ClientSize.Height - .Margin.Bottom * 4 - .Height
            End With
        Next
        ' Resize/center left and right labels and pictures
        Dim ControlWidth As Long = ClientSize.Width _
            - picPictureLeft.Margin.Left * 4 _
            - picPictureRight.Margin.Right * 4
        ControlWidth = ControlWidth _
            - ((3 * picPictureCenter.Margin.Left) + (3 * picPictureCenter.Margin.Right))
        ' Each side picture takes a quarter of the width and the center picture takes two
        ' quarters. For example, 952 - 12 - 12 - 18 = 910, and 910 / 4 rounds to 228.
        ControlWidth = ControlWidth / 4
        Dim ControlHeight As Long = btnOptions.Top _
            - picPictureLeft.Margin.Top * 4 ' get above the buttons
        ControlHeight -= tlpSites.Margin.Top * 3 + tlpSites.Margin.Bottom * 3 ' subtract the sites table margins
        ' For example, (487 - 12 - 18) * 0.2 = 91.4, which becomes 91.
        ControlHeight = ControlHeight * 0.2 ' so that two controls take only a fifth
        ' Left picture and label
        With picPictureLeft
            .Bounds = New Rectangle(.Margin.Left * 4, .Margin.Top * 4, ControlWidth, ControlHeight)
        End With
        ' Right picture and label
        With picPictureRight
            .Bounds = New Rectangle(ClientSize.Width - .Margin.Right * 4 - ControlWidth, .Margin.Top * 4, ControlWidth, ControlHeight)
        End With
        ' lblCreatedBy needs to sit on the bottom of the left picture box
        With lblCreatedBy
            ' Centered on the form, with its bottom level with the left picture, so
            ' lblCreatedBy.Bottom also sets the top of the sites table.
            .Location = New Point((ClientSize.Width - .Width) / 2, _
                picPictureLeft.Bottom - .Height)
        End With

        ResizeCreatedByCenterPicture()
        ' Resize the sites table
        With tlpSites
            .Bounds = Rectangle.FromLTRB( _
                .Margin.Left * 4, _
                lblCreatedBy.Bottom + .Margin.Top * 3, _
                ClientSize.Width - .Margin.Right * 4, _
                btnOptions.Top - .Margin.Bottom * 3)
        End With
        ' Runs on every resize, so the row count and row sizes follow both the options and the
        ' window size.
        UpdateLocationList()
    End Sub

    Friend Sub ResizeCreatedByCenterPicture()
        ' center picture needs to be between lblCreated by and the top of the buttons
        ' And has to be as wide as the two side pictures put together
        Dim OneSideWidth As Long = picPictureLeft.Width
        Dim OneSideHeight As Long = picPictureLeft.Height
        lblCreatedBy.Visible = ShowCreatedBy
        With picPictureCenter ' Set bounds this way to maximize image
            ' When lblCreatedBy is shown, the picture ends above it with a gap of three margins.
            Dim Height As Long = If(ShowCreatedBy, OneSideHeight - lblCreatedBy.Height - .Margin.Bottom * 3, OneSideHeight)
            .Bounds = New Rectangle((ClientSize.Width - OneSideWidth * 2) / 2, .Margin.Top * 4, OneSideWidth * 2, Height)
        End With
    End Sub

    Friend Sub UpdateLocationList()
        UpdateLocationListCount()
        UpdateLocationListSizeAndPosition()
    End Sub

    Friend Sub UpdateLocationListCount()
        ' Make the number of rows correspond with the number of locations in the options
        ' the table has an extra row in the first spot for the headers
        ' and extra rows on the bottom to fill up the table, but don't bother
        ' if there's no locations (the table is invisible and the table rowcount doesnt matter)
        Dim NumLocations As Long = SBLocations.Count
        Dim NumLocationsExist As Boolean = NumLocations > 0
        If NumLocationsExist Then
            NumLocations += 1 ' account for header row
        Else
            ' Show the header row, one row to make the table look filled up
            ' and empty space to the right of the header
            ' This last condition is important because it determines the
            ' size of the last column, which happens to be the location names
            NumLocations = 2
        End If


        ' Every row gets the same height. For example, a 400 px table with 3 locations has 4 rows
        ' of 100 px.
        Dim RemainingHeight As Decimal = tlpSites.Height / NumLocations
        ' The row changes are applied in a single layout pass at ResumeLayout.
        tlpSites.SuspendLayout()
        tlpSites.RowStyles(0).Height = RemainingHeight
        ' Take the placeholder out before the loop below adds location controls, so cell (0,1) is
        ' free for the first location row.
        If NumLocationsExist AndAlso m_ShowingNoLocations Then
            tlpSites.Controls.Remove(lblNoLocations)
            Me.Controls.Add(lblNoLocations)
            lblNoLocations.Visible = False
            m_ShowingNoLocations = False
        End If

        ' add locations
        For RowIndex As Long = 1 To NumLocations - 1
            If RowIndex > tlpSites.RowCount - 1 Then
                tlpSites.RowCount += 1
                tlpSites.RowStyles.Add(New RowStyle(SizeType.Percent))
            End If
            ' m_lLocationsInTable counts rows 1..N that already hold controls. New controls are
            ' only created past that point, so a resize does not add a second set.
            If NumLocationsExist AndAlso m_lLocationsInTable < RowIndex Then
                LocationRowControlsAdd(RowIndex)
                m_lLocationsInTable += 1
            End If
            With tlpSites.RowStyles(RowIndex)
                .Height = RemainingHeight
            End With
            If NumLocationsExist Then
                ' Row N shows SBLocations(N), because row 0 is the header. When a value differs,
                ' setting the text raises TextChanged, so it is also written back and relayed to
                ' frmScoreboard.
                LocationRowUpdateInfo(RowIndex, SBLocations(RowIndex))
                LocationRowControlsApplyOptions(RowIndex)
            End If
        Next
        ' remove locations
        ' this loop accounts for deleted locations in the SBLocations array
        For RowIndex As Long = tlpSites.RowCount - 1 To SBLocations.Count + 1 Step -1
            If RowIndex <= m_lLocationsInTable Then
                LocationRowControlsRemove(RowIndex)
                m_lLocationsInTable -= 1
            End If
            ' if the rowindex is greater than the actual number of locations
            ' then this is a row we added and need to remove
            If RowIndex >= NumLocations Then
                ' remove the rowstyle from the table because this row no longer exists
                tlpSites.RowCount -= 1
                tlpSites.RowStyles.RemoveAt(RowIndex)
            End If
        Next
        ' Placed only after the removal loop has cleared row 1, so the placeholder does not share
        ' a cell with old location controls. The flag keeps it from being added or removed twice.
        If Not NumLocationsExist AndAlso Not m_ShowingNoLocations Then
            Me.Controls.Remove(lblNoLocations)
            tlpSites.Controls.Add(lblNoLocations, 0, 1)
            tlpSites.SetColumnSpan(lblNoLocations, 4)
            lblNoLocations.Anchor = AnchorStyles.None
            lblNoLocations.Visible = True
            m_ShowingNoLocations = True
        End If
        tlpSites.ResumeLayout()
    End Sub

    Private Sub LocationRowControlsAdd(ByVal RowIndex As Long)

        ' A PICTURE BOX
        Dim Pic As New PictureBox
        With Pic
            .SizeMode = PictureBoxSizeMode.Zoom
        End With
        ' The column order 0 picture, 1 name, 2 days, 3 near misses is relied on by
        ' GetLocationRowInfo and LocationTextChanged.
        tlpSites.Controls.Add(Pic, 0, RowIndex)

        ' SITE NAME
        Dim SiteName As New Label
        With SiteName
            .AutoSize = False ' Handle autosizing manually
            .Anchor = AnchorStyles.Left
            .UseMnemonic = False
        End With
        tlpSites.Controls.Add(SiteName, 1, RowIndex)

        ' DAYS
        Dim DaysNoInjury As New TextBox
        With DaysNoInjury
            .MaxLength = 5
            .TextAlign = HorizontalAlignment.Right
            .Anchor = AnchorStyles.None
        End With
        tlpSites.Controls.Add(DaysNoInjury, 2, RowIndex)

        ' NEAR MISSES
        Dim NearMisses As New TextBox
        With NearMisses
            .MaxLength = 4
            .TextAlign = HorizontalAlignment.Right
            .Anchor = AnchorStyles.None
        End With
        tlpSites.Controls.Add(NearMisses, 3, RowIndex)

        AddHandler DaysNoInjury.TextChanged, AddressOf LocationTextChanged
        AddHandler NearMisses.TextChanged, AddressOf LocationTextChanged
    End Sub

    Private Sub LocationRowControlsRemove(ByVal RowIndex As Long)
        Dim Col As Long
        Dim TheControl As Control
        For Col = 0 To 3
            ' Remove all columns, and dispose of them, since they are not used again
            TheControl = tlpSites.GetControlFromPosition(Col, RowIndex)
            tlpSites.Controls.Remove(TheControl)
            TheControl.Dispose()
        Next
    End Sub

    Private Sub LocationRowUpdateInfo(ByVal RowIndex As Long, ByVal LocationInfo As Location)
        ' set info
        With GetLocationRowInfo(RowIndex)
            .PictureBox.ImageLocation = LocationInfo.Picture
            .NameLabel.Text = LocationInfo.Name
            .DaysTextBox.Text = LocationInfo.Days
            .NearMissesTextBox.Text = LocationInfo.NearMisses

        End With
    End Sub

    Private Sub LocationRowControlsApplyOptions(ByVal RowIndex As Long)
        With GetLocationRowInfo(RowIndex)
            With .NameLabel
                .BackColor = SBOptions.Color("LocationBackground")
                .ForeColor = SBOptions.Color("LocationName")
            End With
        End With
    End Sub

    Private Sub UpdateLocationListSizeAndPosition()
        'Make the pictures the right size and fonts the right size in each cell
        ' First find all the text control in a collection for one single call to text autosize
        Dim LabelArray(m_lLocationsInTable - 1) As Control
        ' Two text boxes per row. With no rows both bounds are -1, which gives empty arrays.
        Dim TextBoxArray(m_lLocationsInTable * 2 - 1) As Control
        Dim LabelArrayCount As Integer = -1
        Dim TextBoxArrayCount As Integer = -1

        Dim Temp As Size

        ' Indexed by RowIndex from 1, so element 0 is unused.
        Dim OldDaysText(m_lLocationsInTable) As String
        Dim OldNearMissesText(m_lLocationsInTable) As String

        ' Counted up and down rather than set to True, so nested callers are respected. While it
        ' is above zero, the placeholder texts set below are not written into the locations or
        ' relayed to the scoreboard.
        SkipTextChangeStart()
        For RowIndex As Long = 1 To m_lLocationsInTable
            With GetLocationRowInfo(RowIndex)
                ' Add name labels and days and near misses textboxes
                ' to arrays to test size
                ' also cache some formatting options for the text boxes/labels
                ' the Text Auto Size object checks the width and maximum font size necessary to fit all controls

                'labels
                LabelArrayCount += 1
                LabelArray(LabelArrayCount) = .NameLabel
                With .NameLabel
                    .Margin = lblCreatedBy.Margin ' borders!
                    .Padding = lblCreatedBy.Margin
                    .Dock = DockStyle.Fill
                    Temp = .Size
                    .Dock = DockStyle.None
                    .Anchor = AnchorStyles.Left
                    .Size = Temp
                End With

                'days text boxes
                ' hide text value
                TextBoxArrayCount += 1
                TextBoxArray(TextBoxArrayCount) = .DaysTextBox
                With .DaysTextBox
                    .Margin = lblCreatedBy.Margin ' borders!
                    .Multiline = True
                    ' Docking to Fill and then undocking captures the full cell size. Multiline
                    ' lets the text box take the cell height instead of the height set by its
                    ' font.
                    .Dock = DockStyle.Fill
                    Temp = .Size
                    .Dock = DockStyle.None
                    .Anchor = AnchorStyles.None
                    .Size = Temp
                    OldDaysText(RowIndex) = .Text
                    ' Matches MaxLength 5, so the font chosen fits the widest allowed value. The
                    ' real text is kept in OldDaysText and restored afterwards.
                    .Text = "99999" ' Max length
                End With

                'near misses text boxes
                ' hide text value
                TextBoxArrayCount += 1
                TextBoxArray(TextBoxArrayCount) = .NearMissesTextBox
                With .NearMissesTextBox
                    .Margin = lblCreatedBy.Margin ' borders!
                    .Multiline = True
                    .Dock = DockStyle.Fill
                    Temp = .Size
                    .Dock = DockStyle.None
                    .Anchor = AnchorStyles.None
                    .Size = Temp
                    OldNearMissesText(RowIndex) = .Text
                    ' Matches MaxLength 4 on the near-miss box.
                    .Text = "9999" ' Max length
                End With

            End With
        Next
        ' Labels and text boxes are sized as two separate groups, so each group shares one font
        ' size.
        Dim AutoSizer As New MD.Common.TextAutoSize(LabelArray, False) ' name labels
        AutoSizer.Destroy()
        AutoSizer = New MD.Common.TextAutoSize(TextBoxArray, False) ' days/near misses textboxes
        AutoSizer.Destroy()
        ' now set the text boxes back to their original value
        For RowIndex As Long = 1 To m_lLocationsInTable
            With GetLocationRowInfo(RowIndex)

                With .NameLabel
                    ' let the label find its natural height, then keep the width
                    Dim LabelSize = .Size
                    .AutoSize = True
                    LabelSize.Height = .Height
                    .AutoSize = False
                    .Size = LabelSize
                End With

                ' set the days/near misses textboxes back to their "value"
                ' the above test determined how many characters the boxes should have so you don't want
                ' to base the min charactes on the change in the old text because
                ' the user's info might be longer than the 5 spaces
                With .DaysTextBox
                    .Multiline = False 'Don't shrink the single line textbox because the large height will throw off the look of the middle picture box
                    ' Gives room for 5 digits. For example, a height of 20 gives a width of 50,
                    ' and the near-miss box gets 40 for 4 digits.
                    .Width = .Height * 2.5
                    .Text = OldDaysText(RowIndex)
                End With
                With .NearMissesTextBox
                    .Multiline = False
                    .Width = .Height * 2
                    .Text = OldNearMissesText(RowIndex)
                End With

                'pictures
                ' size the grid so there's not a large box around the picture
                ' because of the vertical alignment
                With .PictureBox
                    .Dock = DockStyle.Fill
                    Temp = .Size
                    .Dock = DockStyle.None
                    ' Kept to the name label's height so the picture does not make the row taller.
                    Temp.Height = GetLocationRowInfo(RowIndex).NameLabel.Height
                    .Size = Temp
                    .Anchor = AnchorStyles.None
                End With
            End With
        Next
        SkipTextChangeEnd()
    End Sub

    Private Function GetLocationRowInfo(ByVal RowIndex As Long) As LocationRow
        Dim Ret As New LocationRow
        With Ret
            .PictureBox = tlpSites.GetControlFromPosition(0, RowIndex)
            .NameLabel = tlpSites.GetControlFromPosition(1, RowIndex)
            .DaysTextBox = tlpSites.GetControlFromPosition(2, RowIndex)
            .NearMissesTextBox = tlpSites.GetControlFromPosition(3, RowIndex)
        End With
        Return Ret
    End Function

    Private Sub LocationTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If ShouldSkipTextChange() Then Exit Sub
        Dim TextBoxObject As TextBox = sender
        Dim Text As String = TextBoxObject.Text
        Dim Info As TableLayoutPanelCellPosition = tlpSites.GetCellPosition(TextBoxObject)
        Dim Location As Location = SBLocations(Info.Row)
        With Location
            ' Column 2 is days and column 3 is near misses, as laid out in LocationRowControlsAdd.
            Select Case Info.Column
                Case 2
                    .Days = Text

                Case 3
                    .NearMisses = Text

            End Select
        End With
        ' Relay changes to frmScoreboard, which really is holding the names and the dynamic data
        frmScoreboard.SetLocationCellText(Info.Column, Info.Row, Text)
    End Sub

    Private Sub SkipTextChangeStart()
        m_lSkipTextChange += 1
    End Sub

    Private Sub SkipTextChangeEnd()
        m_lSkipTextChange -= 1
    End Sub

    Private Function ShouldSkipTextChange() As Boolean
        Return (m_lSkipTextChange > 0)
    End Function

    Friend Sub ChangeDaysByAmount(ByVal Amount As Long)
        Dim NewDays As Long
        For RowIndex As Long = 1 To m_lLocationsInTable
            Dim RowInfo As LocationRow = GetLocationRowInfo(RowIndex)
            If Long.TryParse(RowInfo.DaysTextBox.Text, NewDays) Then
                NewDays += Amount
                ' MaxLength only limits typing, so text set here can grow past five digits. Blank
                ' or non-numeric boxes are left unchanged. Each change goes through
                ' LocationTextChanged.
                RowInfo.DaysTextBox.Text = NewDays
            End If
        Next
    End Sub

    Friend Sub ClearAllTextFields()
        For RowIndex As Long = 1 To m_lLocationsInTable
            With GetLocationRowInfo(RowIndex)
                ' Clearing raises TextChanged, so the empty values reach the locations and the
                ' scoreboard.
                .DaysTextBox.Text = ""
                .NearMissesTextBox.Text = ""
            End With
        Next
    End Sub

    Private Sub lblNoLocations_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblNoLocations.LinkClicked
        frmScoreboard.LaunchOptionsLocations()
    End Sub

    ''' <summary>
    ''' Fields are Nothing for empty cells.
    ''' </summary>
    Private Class LocationRow
        Public PictureBox As PictureBox
        Public NameLabel As Label
        Public DaysTextBox As TextBox
        Public NearMissesTextBox As TextBox
    End Class
End Class
