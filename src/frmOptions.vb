' Edits a working copy of the scoreboard's options and location list, and commits it only when the
' dialog closes with OK. On load, PageOptionStore and PageLocations are copied from the shared
' modScoreboard.SBOptions and SBLocations. The transfer helpers bind selector controls to named
' keys in that copy, and the locations grid is filled from PageLocations and edited in place. On
' an OK close, the grid is saved to the locations file, the option copy is written back and to the
' registry, and the grid is rebuilt into the shared location list. While rows are being moved or
' removed, m_LocationsMovingRows silences the grid's event handlers.
Imports System.Globalization
Imports GALRARIX.Options

Class frmOptions
    ''' <summary>
    ''' The four transfer objects below are built on this same store, so every control edit lands
    ''' here and reaches SBOptions only on an OK close.
    ''' </summary>
    Private PageOptionStore As New OptionStore
    ''' <summary>
    ''' Filled only at load and rebuilt from the grid at close; in between, the grid rows are the
    ''' live list.
    ''' </summary>
    Private PageLocations As New LocationList
    Private KeyT As New KeyTransfer(PageOptionStore)
    Private ColorT As New ColorTransfer(PageOptionStore)
    Private PictureT As New PictureTransfer(PageOptionStore)
    Private TextT As New TextTransfer(PageOptionStore)
    ''' <summary>
    ''' True while LocationsMoveSelected or LocationsRemoveSelected is changing rows. RowsAdded then
    ''' leaves the image cells of reinserted rows alone, and SelectionChanged ignores the passing
    ''' selection states.
    ''' </summary>
    Private m_LocationsMovingRows As Boolean = False
    ''' <summary>
    ''' Read only by frmOptions_Shown, so the caller must set ActiveTab before the form is shown.
    ''' </summary>
    Private m_lDefaultTab As OptionsActiveTab

    Private Class CellIndices
        Public Row, Column As Integer

        Public Sub New(ByVal Row As Integer, ByVal Column As Integer)
            Me.Row = Row
            Me.Column = Column
        End Sub

    End Class

    ''' <summary>
    ''' Only OptionsActiveTab.Locations changes the opening tab; every other value keeps whichever
    ''' tab the designer made current.
    ''' </summary>
    Public Property ActiveTab As OptionsActiveTab
        Get
            Return (m_lDefaultTab)
        End Get
        Set(ByVal Value As OptionsActiveTab)
            m_lDefaultTab = Value
        End Set
    End Property

    ''' <summary>
    ''' Changes are committed only when DialogResult is OK. The OK and Cancel buttons set
    ''' DialogResult before Close so that this handler can see it. A failed file save only warns;
    ''' options and locations are still committed. The form is disposed on every close, so it cannot
    ''' be shown again.
    ''' </summary>
    Private Sub frmOptions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If (Me.DialogResult = DialogResult.OK) Then
            If (Not LocationsSave()) Then
                MsgBox("Error saving file: " & PageOptionStore.Text("LocationsFile"), MsgBoxStyle.Exclamation)
            End If
            modScoreboard.SBOptions.Copy(PageOptionStore)
            modScoreboard.SBOptions.SaveToRegistry(ProductName)
            ' The grid is converted again here rather than reusing the list LocationsSave built,
            ' which gives the same result from the same rows.
            PageLocations = GridToLocationsObject()
            modScoreboard.SBLocations.Copy(PageLocations, True)
        End If
        Me.Dispose()
    End Sub

    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both copies must come first, because every selector and the grid below read from them
        ' and not from the shared objects.
        PageOptionStore.Copy(modScoreboard.SBOptions)

        PageLocations.Copy(modScoreboard.SBLocations, True)

        'Do rest of dialog
        KeyT.AddKeySelect(ksBuzzer, "Buzzer")
        KeyT.AddKeySelect(ksClearAll, "ClearAll")
        ' LoadFromStore fills the registered selectors from the store, so it has to follow every
        ' AddKeySelect call; the color, picture and text groups below keep the same order.
        KeyT.LoadFromStore()

        ColorT.AddColorSelect(csFormBackground, "FormBackground")
        ColorT.AddColorSelect(csLocationBackground, "LocationBackground")
        ColorT.AddColorSelect(csColumnNames, "ColumnNames")
        ColorT.AddColorSelect(csLocationName, "LocationName")
        ColorT.AddColorSelect(csDays, "Days")
        ColorT.AddColorSelect(csNearMisses, "NearMisses")
        ColorT.LoadFromStore()

        ' With NullValue set to Nothing, an image cell holding Nothing shows blank instead of the
        ' grid's default placeholder image.
        dgvLocations.Columns("colLocationPicture").DefaultCellStyle.NullValue = Nothing
        LocationsObjectToGrid(PageLocations)
        LocationsUpdateFileDisplay()

        ' The buzzer sound has no transfer helper, so it is read here and written back by
        ' ssBuzzer_SoundChanged.
        ssBuzzer.Sound = PageOptionStore.Sound("Buzzer")

        PictureT.AddPictureSelect(psPictureLeft, "PictureLeft")
        PictureT.AddPictureSelect(psPictureCenter, "PictureCenter")
        PictureT.AddPictureSelect(psPictureRight, "PictureRight")
        PictureT.LoadFromStore()

        TextT.AddTextSelect(tsColumnNameLocationName, "ColumnNameLocationName")
        TextT.AddTextSelect(tsColumnNameDays, "ColumnNameDays")
        TextT.AddTextSelect(tsColumnNameNearMisses, "ColumnNameNearMisses")
        TextT.LoadFromStore()

        ' The option holds the numeric CheckState as text, as chkSaveWindowState_Click stores it.
        ' For example, "1" gives Checked and "0" gives Unchecked.
        chkSaveWindowState.CheckState = CInt(PageOptionStore.Text("SaveWindowState"))
        ' Only the culture's short time pattern is shown, so the user edits a time of day and the
        ' date part has no meaning.
        dtpIncrementDays.CustomFormat = DateTimeFormatInfo.CurrentInfo.ShortTimePattern
        ' The stored text is the count of seconds since midnight that
        ' dtpIncrementDays_ValueChanged writes.
        dtpIncrementDays.Value = GetIncrementDaysTimeAsDateTime(PageOptionStore.Text("IncrementDaysTime"))

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnResetKeys_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResetKeys.Click
        If MsgBox("Are you sure you want to reset all keys?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Reset All Keys?") = MsgBoxResult.Yes Then
            ' Only the key selectors are reset, and only in the working store, so Cancel still
            ' discards the reset.
            KeyT.LoadFromDefaults()
        End If
    End Sub

    Private Sub btnResetColors_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResetColors.Click
        If MsgBox("Are you sure you want to reset all colors?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Reset All Colors?") = MsgBoxResult.Yes Then
            ColorT.LoadFromDefaults()
        End If
    End Sub

    Private Sub udSelectedThickness_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ssBuzzer_SoundChanged(ByRef sender As GALRARIX.Options.SoundSelect, ByVal NewSound As String) Handles ssBuzzer.SoundChanged
        PageOptionStore.Sound("Buzzer") = NewSound
    End Sub

    Private Sub ssBuzzer_DefaultClicked(ByRef sender As GALRARIX.Options.SoundSelect) Handles ssBuzzer.DefaultClicked
        ' The default sound is put on the control; the store is written from SoundChanged, not
        ' here.
        ssBuzzer.Sound = PageOptionStore.SoundDefault("Buzzer")
    End Sub

    Private Sub chkSaveWindowState_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaveWindowState.Click
        ' Stored as the CheckState's numeric value, which frmOptions_Load turns back with CInt.
        PageOptionStore.Text("SaveWindowState") = chkSaveWindowState.CheckState
    End Sub

    Private Sub btnPrintForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintForm.Click
        If PrintDialog1.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
            PrintForm1.PrinterSettings = PrintDialog1.PrinterSettings
            ' The user's chosen printer settings are kept, but the page is always forced to
            ' landscape before printing the client area.
            PrintForm1.PrinterSettings.DefaultPageSettings.Landscape = True
            PrintForm1.Print(Me, Microsoft.VisualBasic.PowerPacks.Printing.PrintForm.PrintOption.ClientAreaOnly)
        End If

    End Sub

    ''' <summary>
    ''' Move Down is enabled only if the highest selected row sits above the last real row, and Move
    ''' Up only if the lowest is below row 0. For example, with data rows 0 to 2 (new row 3),
    ''' selecting rows 1 and 2 gives {1,2}: 2 &lt; 2 fails, so Down is off, and 1 &gt; 0, so Up is
    ''' on. These checks keep LocationsMoveSelected's inserts in range.
    ''' </summary>
    Private Sub LocationsUpdateMoveButtons()
        Dim MoveUpEnabled, MoveDownEnabled As Boolean
        Dim Indices() As Integer

        MoveUpEnabled = False : MoveDownEnabled = False
        Indices = LocationSelectedRowIndices()
        If (Not Indices Is Nothing) Then
            If (Indices(Indices.GetUpperBound(0)) < dgvLocations.NewRowIndex - 1) Then MoveDownEnabled = True
            If (Indices(0) > 0) Then MoveUpEnabled = True
        End If
        btnLocationsMoveDown.Enabled = MoveDownEnabled
        btnLocationsMoveUp.Enabled = MoveUpEnabled
        btnLocationsRemoveSelected.Enabled = (Not Indices Is Nothing)
    End Sub

    ''' <summary>
    ''' Returns a row when exactly one whole row is selected, or when every selected cell lies in
    ''' one row; otherwise it returns Nothing. For example, cells (2,0) and (2,3) give row 2, while
    ''' (2,0) and (4,1) give Nothing. The new row can be returned.
    ''' </summary>
    Private Function LocationSingleSelectedRow() As DataGridViewRow
        Dim SelectedRowIndex As Integer

        SelectedRowIndex = -1
        If (dgvLocations.SelectedRows.Count = 1) Then
            Return (dgvLocations.SelectedRows(0))
        ElseIf (dgvLocations.SelectedCells.Count > 0) Then
            For Each Cell As DataGridViewCell In dgvLocations.SelectedCells
                If (SelectedRowIndex < 0) Then
                    SelectedRowIndex = Cell.RowIndex
                ElseIf (SelectedRowIndex <> Cell.RowIndex) Then
                    SelectedRowIndex = -1
                    Exit For
                End If
            Next
            If (SelectedRowIndex >= 0) Then Return (dgvLocations.Rows(SelectedRowIndex))
        End If
        Return (Nothing)
    End Function

    ''' <summary>
    ''' Returns the distinct row indices of the selected cells in ascending order, leaving out the
    ''' new row. It returns Nothing when no cell is selected, or when only new-row cells are. The
    ''' Collection is used as a set keyed by the row number as text.
    ''' </summary>
    Private Function LocationSelectedRowIndices() As Integer()
        Dim RowIndexSet As New Collection
        Dim LastArrayIndex As Integer = -1
        Dim CellsSelected As Integer = dgvLocations.SelectedCells.Count
        Dim RowIndices(), RowIndex As Integer

        If (CellsSelected < 1) Then Return (Nothing)
        ' Sized for the worst case of one row per selected cell and trimmed below. For example,
        ' cells in rows 4, 1, 4 and 1 fill slots 0 and 1 with {4,1}, which are trimmed and sorted
        ' to {1,4}.
        ReDim RowIndices(CellsSelected - 1)
        For Each Cell As DataGridViewCell In dgvLocations.SelectedCells
            RowIndex = Cell.RowIndex
            If (RowIndex <> dgvLocations.NewRowIndex AndAlso Not RowIndexSet.Contains(CStr(RowIndex))) Then
                LastArrayIndex += 1
                RowIndexSet.Add("*", CStr(RowIndex))
                RowIndices(LastArrayIndex) = RowIndex
            End If
        Next
        If (LastArrayIndex < 0) Then Return (Nothing)
        ' Trimming is needed because unused slots hold 0 and would otherwise sort to the front as
        ' a false row 0.
        If (LastArrayIndex <> CellsSelected - 1) Then
            Dim OldArray() As Integer = RowIndices

            ReDim RowIndices(LastArrayIndex)
            Array.Copy(OldArray, RowIndices, LastArrayIndex + 1)
        End If
        Array.Sort(RowIndices)
        Return (RowIndices)
    End Function

    ''' <summary>
    ''' Moves every selected row by PositionChange (the buttons pass -1 or 1). It relies on
    ''' LocationsUpdateMoveButtons having disabled the button when the block is already at an edge.
    ''' </summary>
    Private Sub LocationsMoveSelected(ByVal PositionChange As Integer)
        Dim Indices() As Integer
        Dim RowsSelected, CellsSelected As New Collection
        Dim StartingIndex, PastEndIndex, IndexStep As Integer

        Indices = LocationSelectedRowIndices()
        If (Indices Is Nothing) Then Exit Sub

        ' Moving down starts from the highest row and moving up from the lowest, so no row is
        ' lifted before the row it lands on has moved. For example, moving {1,2} down moves 2 to
        ' 3, then 1 to 2. Going lowest first would put row 1 at index 2 and then lift it again in
        ' place of the old row 2.
        If (PositionChange > 0) Then
            StartingIndex = Indices.GetUpperBound(0)
            PastEndIndex = 0
            IndexStep = -1
        ElseIf (PositionChange < 0) Then
            StartingIndex = 0
            PastEndIndex = Indices.GetUpperBound(0)
            IndexStep = 1
        Else
            Exit Sub
        End If
        ' The selection is recorded first because removing and reinserting rows disturbs it. The
        ' same row objects, with their cells, are reinserted, so they can be selected again
        ' afterwards.
        For Each RowSelected As DataGridViewRow In dgvLocations.SelectedRows
            RowsSelected.Add(RowSelected)
        Next
        For Each CellSelected As DataGridViewCell In dgvLocations.SelectedCells
            CellsSelected.Add(CellSelected)
        Next
        Dim CurrentCell As DataGridViewCell = dgvLocations.CurrentCell
        m_LocationsMovingRows = True
        For RowsIndex As Integer = StartingIndex To PastEndIndex Step IndexStep
            Dim RowIndex As Integer = Indices(RowsIndex)
            Dim RowSelected As DataGridViewRow = dgvLocations.Rows(RowIndex)

            dgvLocations.Rows.RemoveAt(RowIndex)
            ' The index is taken after the removal. For example, row 2 moving down is removed at 2
            ' and inserted at 3, which is just after the row that was at index 3.
            dgvLocations.Rows.Insert(RowIndex + PositionChange, RowSelected)
        Next
        ' The selection is cleared before CurrentCell is restored, because setting CurrentCell
        ' changes the selection; the recorded rows and cells are then reselected.
        For Each CellSelected As DataGridViewCell In dgvLocations.SelectedCells
            CellSelected.Selected = False
        Next
        dgvLocations.CurrentCell = CurrentCell

        For Each RowSelected As DataGridViewRow In RowsSelected
            RowSelected.Selected = True
        Next
        For Each CellSelected As DataGridViewCell In CellsSelected
            CellSelected.Selected = True
        Next

        m_LocationsMovingRows = False
        ' The buttons are recomputed from the new positions while the selection handler stays
        ' suppressed.
        LocationsUpdateMoveButtons()
    End Sub

    Private Sub LocationsRemoveSelected()
        Dim Indices() As Integer

        Indices = LocationSelectedRowIndices()
        If (Indices Is Nothing) Then Exit Sub
        m_LocationsMovingRows = True
        ' Rows are removed from the highest index down, so each removal leaves the indices still
        ' to be removed unchanged. For example, for {1,3} row 3 goes first; removing 1 first would
        ' make index 3 point at the old row 4.
        For RowsIndex As Integer = Indices.GetUpperBound(0) To 0 Step -1
            Dim RowIndex As Integer = Indices(RowsIndex)

            dgvLocations.Rows.RemoveAt(RowIndex)
        Next
        m_LocationsMovingRows = False
        LocationsUpdateMoveButtons()
    End Sub

    Private Function LocationsImageForPictureColumn(ByRef PictureLocation As String) As Bitmap
        ' In VB a Nothing string compares equal to "", so a missing path also gives no image. New
        ' Bitmap throws if the file cannot be read as an image. A copy is returned, so that the file
        ' is released as soon as it has been read.
        If (PictureLocation = "") Then
            Return (Nothing)
        Else
            Using FileImage As New Bitmap(PictureLocation)
                Return (New Bitmap(FileImage))
            End Using
        End If
    End Function

    ''' <summary>
    ''' The grid is cleared before the Nothing check, so a missing list leaves an empty grid;
    ''' LocationsOpen relies on this. Rows.Add raises RowsAdded, which sets image cells to Nothing
    ''' before LocationsImageSetForRow puts the picture in.
    ''' </summary>
    Private Sub LocationsObjectToGrid(ByRef TheLocations As LocationList)
        dgvLocations.Rows.Clear()

        If (TheLocations Is Nothing) Then Exit Sub

        For Each TheLocation As Location In TheLocations
            Dim TheRow As DataGridViewRow = dgvLocations.Rows(dgvLocations.Rows.Add())

            TheRow.Cells("colLocationName").Value = TheLocation.Name
            LocationsImageSetForRow(TheRow, TheLocation.Picture)
            TheRow.Cells("colLocationDays").Value = TheLocation.Days
            TheRow.Cells("colLocationNearMisses").Value = TheLocation.NearMisses
        Next
        dgvLocations.CancelEdit()
        ' Filling the grid can change the selection, so the picture selector and the buttons are
        ' refreshed.
        LocationsUpdateForCurrentSelection()
    End Sub

    ''' <summary>
    ''' Every grid row is turned into a Location, with the name trimmed and the other cells read as
    ''' String. Only rows whose Location is not IsEmpty are kept, in grid order.
    ''' </summary>
    Private Function GridToLocationsObject() As LocationList
        GridToLocationsObject = New LocationList

        For Each TheRow As DataGridViewRow In dgvLocations.Rows
            Dim TheLocation As New Location()

            TheLocation.Name = Trim(CType(TheRow.Cells("colLocationName").Value, String))
            TheLocation.Picture = CType(TheRow.Cells("colLocationPictureLocation").Value, String)
            TheLocation.Days = CType(TheRow.Cells("colLocationDays").Value, String)
            TheLocation.NearMisses = CType(TheRow.Cells("colLocationNearMisses").Value, String)
            If (Not TheLocation.IsEmpty) Then GridToLocationsObject.Add(TheLocation)
        Next
    End Function

    ''' <summary>
    ''' Writes the current grid rows, not PageLocations, to the file path held in the LocationsFile
    ''' option, and returns the save call's result.
    ''' </summary>
    Private Function LocationsSave() As Boolean
        Dim TheLocations As LocationList

        TheLocations = GridToLocationsObject()
        Return (SaveLocationsToFile(PageOptionStore.Text("LocationsFile"), TheLocations, True))
    End Function

    ''' <summary>
    ''' A failed load returns Nothing, which clears the grid and makes this return False, so a
    ''' failed open also empties the list on screen.
    ''' </summary>
    Private Function LocationsOpen() As Boolean
        Dim TheLocations As LocationList

        TheLocations = LoadLocationsFromFile(PageOptionStore.Text("LocationsFile"))
        LocationsObjectToGrid(TheLocations)
        If (TheLocations Is Nothing) Then
            Return (False)
        Else
            Return (True)
        End If
    End Function

    Private Sub LocationsUpdateFileDisplay()
        lblLocationsFileDisplay.Text = PageOptionStore.Text("LocationsFile")
    End Sub

    ''' <summary>
    ''' The picture selector mirrors the path of the single selected row. It is disabled and blanked
    ''' when no row, or more than one row, is selected, so a chosen picture always has one target.
    ''' </summary>
    Private Sub LocationsUpdateForCurrentSelection()
        Dim TheRow As DataGridViewRow = LocationSingleSelectedRow()

        If (Not TheRow Is Nothing) Then
            psLocationPicture.Picture = CType(TheRow.Cells("colLocationPictureLocation").Value, String)
            psLocationPicture.Enabled = True
        Else
            psLocationPicture.Enabled = False
            psLocationPicture.Picture = ""
        End If
        LocationsUpdateMoveButtons()
    End Sub

    ''' <summary>
    ''' Rows added by the user or by LocationsObjectToGrid get Nothing in each image column, so they
    ''' show the blank NullValue. This is skipped during moves so that reinserted rows keep their
    ''' images.
    ''' </summary>
    Private Sub dgvLocations_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvLocations.RowsAdded
        If (m_LocationsMovingRows) Then Exit Sub
        For RowIndex As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            For ColumnIndex As Integer = 0 To dgvLocations.Columns.Count - 1
                If (dgvLocations.Columns(ColumnIndex).CellType.Equals(GetType(DataGridViewImageCell))) Then
                    dgvLocations.Rows(RowIndex).Cells(ColumnIndex).Value = Nothing
                End If
            Next
        Next
    End Sub

    Private Sub dgvLocations_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvLocations.SelectionChanged
        If (m_LocationsMovingRows) Then Exit Sub
        LocationsUpdateForCurrentSelection()
    End Sub

    Private Sub btnLocationsMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocationsMoveUp.Click
        LocationsMoveSelected(-1)
    End Sub

    Private Sub btnLocationsMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocationsMoveDown.Click
        LocationsMoveSelected(1)
    End Sub

    ''' <summary>
    ''' Applied only when one row is selected, the same rule LocationsUpdateForCurrentSelection uses
    ''' to enable the selector; both the path and the displayed image are updated.
    ''' </summary>
    Private Sub psLocationPicture_PictureChanged(ByRef sender As GALRARIX.Options.PictureSelect, ByVal NewPicture As String) Handles psLocationPicture.PictureChanged
        Dim TheRow As DataGridViewRow = LocationSingleSelectedRow()

        If (Not TheRow Is Nothing) Then LocationsImageSetForRow(TheRow, NewPicture)
    End Sub

    ''' <summary>
    ''' Keeps the hidden path column and the image column in step. The old image is read before it
    ''' is overwritten so that it can be disposed afterwards.
    ''' </summary>
    Private Sub LocationsImageSetForRow(ByVal TheRow As DataGridViewRow, ByVal NewPicture As String)
        Dim OldImage As Image = TryCast(TheRow.Cells("colLocationPicture").Value, Image)
        TheRow.Cells("colLocationPictureLocation").Value = NewPicture
        TheRow.Cells("colLocationPicture").Value = LocationsImageForPictureColumn(NewPicture)
        ' The image replaced is shown nowhere else, but for the new row's, which the grid shares.
        If OldImage IsNot Nothing AndAlso Not TheRow.IsNewRow Then OldImage.Dispose()
    End Sub

    Private Sub btnLocationsClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocationsClear.Click
        If MsgBox("Are you sure you want to clear the list of locations?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Clear Locations") = MsgBoxResult.Yes Then
            ' Only the grid is cleared; the file changes on Save, Save As or an OK close.
            dgvLocations.Rows.Clear()
        End If
    End Sub

    Private Sub btnLocationsOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocationsOpen.Click
        ofdLocations.FileName = PageOptionStore.Text("LocationsFile")
        ofdLocations.Filter = "Locations Files (*.locations)|*.locations|All files (*.*)|*.*"
        If (ofdLocations.ShowDialog() = DialogResult.OK) Then
            ' The path is stored before loading, so even after a failed open the new path is the
            ' target for later saves and for the OK close.
            PageOptionStore.Text("LocationsFile") = ofdLocations.FileName
            If (Not LocationsOpen()) Then
                MsgBox("Error opening file: " & PageOptionStore.Text("LocationsFile"), MsgBoxStyle.Exclamation)
            End If
            LocationsUpdateFileDisplay()
        End If
    End Sub

    Private Sub btnLocationsSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocationsSave.Click
        ' Saves to the current LocationsFile path without asking.
        If (Not LocationsSave()) Then
            MsgBox("Error saving file: " & PageOptionStore.Text("LocationsFile"), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub btnLocationsSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocationsSaveAs.Click
        sfdLocations.FileName = PageOptionStore.Text("LocationsFile")
        sfdLocations.Filter = "Locations Files (*.locations)|*.locations|All files (*.*)|*.*"
        If (sfdLocations.ShowDialog() = DialogResult.OK) Then
            ' The chosen path becomes the LocationsFile option before the save, so later saves and
            ' the OK close also write there.
            PageOptionStore.Text("LocationsFile") = sfdLocations.FileName
            If (Not LocationsSave()) Then
                MsgBox("Error saving file: " & PageOptionStore.Text("LocationsFile"), MsgBoxStyle.Exclamation)
            End If
            LocationsUpdateFileDisplay()
        End If
    End Sub

    Private Sub dtpIncrementDays_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpIncrementDays.ValueChanged
        Dim NewValue As DateTime = dtpIncrementDays.Value

        ' Stored as whole seconds since midnight, and the date is dropped. For example, 18:30
        ' gives 18*3600 + 30*60 = 66600, stored as "66600".
        PageOptionStore.Text("IncrementDaysTime") = CStr(CType(NewValue.TimeOfDay.TotalSeconds, Long))
    End Sub

    Private Sub btnLocationsRemoveSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocationsRemoveSelected.Click
        If MsgBox("Are you sure you want to remove the selected locations?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Remove Selected Locations") = MsgBoxResult.Yes Then
            ' Removal happens only in the grid; images of removed rows are not disposed here.
            LocationsRemoveSelected()
        End If
    End Sub

    Private Sub frmOptions_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The tab is chosen in Shown, after Load, using the value the caller put in ActiveTab.
        Select Case (ActiveTab)
            Case OptionsActiveTab.Locations
                tcOptions.SelectTab(tpLocations)
            Case Else
        End Select

    End Sub

End Class
