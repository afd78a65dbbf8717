<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.tcOptions = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnPrintForm = New System.Windows.Forms.Button()
        Me.ksClearAll = New GALRARIX.Options.KeySelect()
        Me.btnResetKeys = New System.Windows.Forms.Button()
        Me.ksBuzzer = New GALRARIX.Options.KeySelect()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnResetColors = New System.Windows.Forms.Button()
        Me.csColumnNames = New GALRARIX.Options.ColorSelect()
        Me.csNearMisses = New GALRARIX.Options.ColorSelect()
        Me.csDays = New GALRARIX.Options.ColorSelect()
        Me.csLocationName = New GALRARIX.Options.ColorSelect()
        Me.csLocationBackground = New GALRARIX.Options.ColorSelect()
        Me.csFormBackground = New GALRARIX.Options.ColorSelect()
        Me.tpLocations = New System.Windows.Forms.TabPage()
        Me.btnLocationsRemoveSelected = New System.Windows.Forms.Button()
        Me.btnLocationsClear = New System.Windows.Forms.Button()
        Me.btnLocationsMoveDown = New System.Windows.Forms.Button()
        Me.btnLocationsMoveUp = New System.Windows.Forms.Button()
        Me.btnLocationsSaveAs = New System.Windows.Forms.Button()
        Me.lblLocationsFileDisplay = New System.Windows.Forms.Label()
        Me.lblLocationsFileLabel = New System.Windows.Forms.Label()
        Me.btnLocationsOpen = New System.Windows.Forms.Button()
        Me.btnLocationsSave = New System.Windows.Forms.Button()
        Me.dgvLocations = New System.Windows.Forms.DataGridView()
        Me.colLocationName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLocationPicture = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colLocationPictureLocation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLocationDays = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLocationNearMisses = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.psLocationPicture = New GALRARIX.Options.PictureSelect()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.ssBuzzer = New GALRARIX.Options.SoundSelect()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.psPictureRight = New GALRARIX.Options.PictureSelect()
        Me.psPictureCenter = New GALRARIX.Options.PictureSelect()
        Me.psPictureLeft = New GALRARIX.Options.PictureSelect()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.tsColumnNameNearMisses = New GALRARIX.Options.TextSelect()
        Me.lblColumnNames = New System.Windows.Forms.Label()
        Me.dtpIncrementDays = New System.Windows.Forms.DateTimePicker()
        Me.lblIncrementDaysTime = New System.Windows.Forms.Label()
        Me.chkSaveWindowState = New System.Windows.Forms.CheckBox()
        Me.tsColumnNameLocationName = New GALRARIX.Options.TextSelect()
        Me.tsColumnNameDays = New GALRARIX.Options.TextSelect()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.ofdLocations = New System.Windows.Forms.OpenFileDialog()
        Me.sfdLocations = New System.Windows.Forms.SaveFileDialog()
        Me.tcOptions.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.tpLocations.SuspendLayout()
        CType(Me.dgvLocations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcOptions
        '
        Me.tcOptions.Controls.Add(Me.TabPage1)
        Me.tcOptions.Controls.Add(Me.TabPage2)
        Me.tcOptions.Controls.Add(Me.tpLocations)
        Me.tcOptions.Controls.Add(Me.TabPage4)
        Me.tcOptions.Controls.Add(Me.TabPage6)
        Me.tcOptions.Controls.Add(Me.TabPage5)
        Me.tcOptions.Location = New System.Drawing.Point(12, 12)
        Me.tcOptions.Name = "tcOptions"
        Me.tcOptions.SelectedIndex = 0
        Me.tcOptions.Size = New System.Drawing.Size(614, 398)
        Me.tcOptions.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnPrintForm)
        Me.TabPage1.Controls.Add(Me.ksClearAll)
        Me.TabPage1.Controls.Add(Me.btnResetKeys)
        Me.TabPage1.Controls.Add(Me.ksBuzzer)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(606, 372)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Key Settings"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnPrintForm
        '
        Me.btnPrintForm.Location = New System.Drawing.Point(21, 330)
        Me.btnPrintForm.Name = "btnPrintForm"
        Me.btnPrintForm.Size = New System.Drawing.Size(75, 23)
        Me.btnPrintForm.TabIndex = 23
        Me.btnPrintForm.Text = "Print Keys"
        Me.btnPrintForm.UseVisualStyleBackColor = True
        '
        'ksClearAll
        '
        Me.ksClearAll.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.ksClearAll.BackColor = System.Drawing.Color.Transparent
        Me.ksClearAll.BackColorActive = System.Drawing.Color.Yellow
        Me.ksClearAll.BoxWidth = CType(100, Long)
        Me.ksClearAll.KeyCode = System.Windows.Forms.Keys.None
        Me.ksClearAll.KeyLabel = "Clear all:"
        Me.ksClearAll.KeyName = "Clear All"
        Me.ksClearAll.LabelWidth = CType(150, Long)
        Me.ksClearAll.Location = New System.Drawing.Point(178, 85)
        Me.ksClearAll.Name = "ksClearAll"
        Me.ksClearAll.Size = New System.Drawing.Size(250, 20)
        Me.ksClearAll.TabIndex = 12
        '
        'btnResetKeys
        '
        Me.btnResetKeys.Location = New System.Drawing.Point(478, 330)
        Me.btnResetKeys.Name = "btnResetKeys"
        Me.btnResetKeys.Size = New System.Drawing.Size(95, 23)
        Me.btnResetKeys.TabIndex = 14
        Me.btnResetKeys.Text = "Reset All Keys"
        Me.btnResetKeys.UseVisualStyleBackColor = True
        '
        'ksBuzzer
        '
        Me.ksBuzzer.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.ksBuzzer.BackColor = System.Drawing.Color.Transparent
        Me.ksBuzzer.BackColorActive = System.Drawing.Color.Yellow
        Me.ksBuzzer.BoxWidth = CType(100, Long)
        Me.ksBuzzer.KeyCode = System.Windows.Forms.Keys.None
        Me.ksBuzzer.KeyLabel = "Buzzer sound:"
        Me.ksBuzzer.KeyName = "Buzzer Sound"
        Me.ksBuzzer.LabelWidth = CType(150, Long)
        Me.ksBuzzer.Location = New System.Drawing.Point(178, 114)
        Me.ksBuzzer.Name = "ksBuzzer"
        Me.ksBuzzer.Size = New System.Drawing.Size(250, 20)
        Me.ksBuzzer.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(210, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(186, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Click on current key to change."
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnResetColors)
        Me.TabPage2.Controls.Add(Me.csColumnNames)
        Me.TabPage2.Controls.Add(Me.csNearMisses)
        Me.TabPage2.Controls.Add(Me.csDays)
        Me.TabPage2.Controls.Add(Me.csLocationName)
        Me.TabPage2.Controls.Add(Me.csLocationBackground)
        Me.TabPage2.Controls.Add(Me.csFormBackground)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(606, 372)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Color Settings"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnResetColors
        '
        Me.btnResetColors.Location = New System.Drawing.Point(478, 330)
        Me.btnResetColors.Name = "btnResetColors"
        Me.btnResetColors.Size = New System.Drawing.Size(95, 23)
        Me.btnResetColors.TabIndex = 9
        Me.btnResetColors.Text = "Reset All Colors"
        Me.btnResetColors.UseVisualStyleBackColor = True
        '
        'csColumnNames
        '
        Me.csColumnNames.BackColor = System.Drawing.Color.Transparent
        Me.csColumnNames.ChangeButtonText = "Change"
        Me.csColumnNames.ColorLabel = "Column names:"
        Me.csColumnNames.Location = New System.Drawing.Point(433, 60)
        Me.csColumnNames.Name = "csColumnNames"
        Me.csColumnNames.SelectedColor = System.Drawing.Color.Empty
        Me.csColumnNames.Size = New System.Drawing.Size(92, 39)
        Me.csColumnNames.TabIndex = 2
        '
        'csNearMisses
        '
        Me.csNearMisses.BackColor = System.Drawing.Color.Transparent
        Me.csNearMisses.ChangeButtonText = "Change"
        Me.csNearMisses.ColorLabel = "Near misses:"
        Me.csNearMisses.Location = New System.Drawing.Point(433, 133)
        Me.csNearMisses.Name = "csNearMisses"
        Me.csNearMisses.SelectedColor = System.Drawing.Color.Empty
        Me.csNearMisses.Size = New System.Drawing.Size(86, 39)
        Me.csNearMisses.TabIndex = 5
        '
        'csDays
        '
        Me.csDays.BackColor = System.Drawing.Color.Transparent
        Me.csDays.ChangeButtonText = "Change"
        Me.csDays.ColorLabel = "Days w/o incidents:"
        Me.csDays.Location = New System.Drawing.Point(248, 133)
        Me.csDays.Name = "csDays"
        Me.csDays.SelectedColor = System.Drawing.Color.Empty
        Me.csDays.Size = New System.Drawing.Size(120, 39)
        Me.csDays.TabIndex = 4
        '
        'csLocationName
        '
        Me.csLocationName.BackColor = System.Drawing.Color.Transparent
        Me.csLocationName.ChangeButtonText = "Change"
        Me.csLocationName.ColorLabel = "Location name:"
        Me.csLocationName.Location = New System.Drawing.Point(82, 133)
        Me.csLocationName.Name = "csLocationName"
        Me.csLocationName.SelectedColor = System.Drawing.Color.Empty
        Me.csLocationName.Size = New System.Drawing.Size(94, 39)
        Me.csLocationName.TabIndex = 3
        '
        'csLocationBackground
        '
        Me.csLocationBackground.BackColor = System.Drawing.Color.Transparent
        Me.csLocationBackground.ChangeButtonText = "Change"
        Me.csLocationBackground.ColorLabel = "Location background:"
        Me.csLocationBackground.Location = New System.Drawing.Point(248, 60)
        Me.csLocationBackground.Name = "csLocationBackground"
        Me.csLocationBackground.SelectedColor = System.Drawing.Color.Empty
        Me.csLocationBackground.Size = New System.Drawing.Size(131, 39)
        Me.csLocationBackground.TabIndex = 1
        '
        'csFormBackground
        '
        Me.csFormBackground.BackColor = System.Drawing.Color.Transparent
        Me.csFormBackground.ChangeButtonText = "Change"
        Me.csFormBackground.ColorLabel = "Background:"
        Me.csFormBackground.Location = New System.Drawing.Point(82, 60)
        Me.csFormBackground.Name = "csFormBackground"
        Me.csFormBackground.SelectedColor = System.Drawing.Color.Empty
        Me.csFormBackground.Size = New System.Drawing.Size(86, 39)
        Me.csFormBackground.TabIndex = 0
        '
        'tpLocations
        '
        Me.tpLocations.Controls.Add(Me.btnLocationsRemoveSelected)
        Me.tpLocations.Controls.Add(Me.btnLocationsClear)
        Me.tpLocations.Controls.Add(Me.btnLocationsMoveDown)
        Me.tpLocations.Controls.Add(Me.btnLocationsMoveUp)
        Me.tpLocations.Controls.Add(Me.btnLocationsSaveAs)
        Me.tpLocations.Controls.Add(Me.lblLocationsFileDisplay)
        Me.tpLocations.Controls.Add(Me.lblLocationsFileLabel)
        Me.tpLocations.Controls.Add(Me.btnLocationsOpen)
        Me.tpLocations.Controls.Add(Me.btnLocationsSave)
        Me.tpLocations.Controls.Add(Me.dgvLocations)
        Me.tpLocations.Controls.Add(Me.psLocationPicture)
        Me.tpLocations.Location = New System.Drawing.Point(4, 22)
        Me.tpLocations.Name = "tpLocations"
        Me.tpLocations.Size = New System.Drawing.Size(606, 372)
        Me.tpLocations.TabIndex = 2
        Me.tpLocations.Text = "Location Settings"
        Me.tpLocations.UseVisualStyleBackColor = True
        '
        'btnLocationsRemoveSelected
        '
        Me.btnLocationsRemoveSelected.Location = New System.Drawing.Point(128, 314)
        Me.btnLocationsRemoveSelected.Name = "btnLocationsRemoveSelected"
        Me.btnLocationsRemoveSelected.Size = New System.Drawing.Size(172, 23)
        Me.btnLocationsRemoveSelected.TabIndex = 4
        Me.btnLocationsRemoveSelected.Text = "Remove Selected Locations"
        Me.btnLocationsRemoveSelected.UseVisualStyleBackColor = True
        '
        'btnLocationsClear
        '
        Me.btnLocationsClear.Location = New System.Drawing.Point(19, 314)
        Me.btnLocationsClear.Name = "btnLocationsClear"
        Me.btnLocationsClear.Size = New System.Drawing.Size(103, 23)
        Me.btnLocationsClear.TabIndex = 3
        Me.btnLocationsClear.Text = "Clear Locations"
        Me.btnLocationsClear.UseVisualStyleBackColor = True
        '
        'btnLocationsMoveDown
        '
        Me.btnLocationsMoveDown.Enabled = False
        Me.btnLocationsMoveDown.Location = New System.Drawing.Point(306, 178)
        Me.btnLocationsMoveDown.Name = "btnLocationsMoveDown"
        Me.btnLocationsMoveDown.Size = New System.Drawing.Size(28, 33)
        Me.btnLocationsMoveDown.TabIndex = 2
        Me.btnLocationsMoveDown.Text = "\/"
        Me.btnLocationsMoveDown.UseVisualStyleBackColor = True
        '
        'btnLocationsMoveUp
        '
        Me.btnLocationsMoveUp.Enabled = False
        Me.btnLocationsMoveUp.Location = New System.Drawing.Point(306, 139)
        Me.btnLocationsMoveUp.Name = "btnLocationsMoveUp"
        Me.btnLocationsMoveUp.Size = New System.Drawing.Size(28, 33)
        Me.btnLocationsMoveUp.TabIndex = 1
        Me.btnLocationsMoveUp.Text = "/\"
        Me.btnLocationsMoveUp.UseVisualStyleBackColor = True
        '
        'btnLocationsSaveAs
        '
        Me.btnLocationsSaveAs.Location = New System.Drawing.Point(512, 314)
        Me.btnLocationsSaveAs.Name = "btnLocationsSaveAs"
        Me.btnLocationsSaveAs.Size = New System.Drawing.Size(75, 23)
        Me.btnLocationsSaveAs.TabIndex = 10
        Me.btnLocationsSaveAs.Text = "Save As..."
        Me.btnLocationsSaveAs.UseVisualStyleBackColor = True
        '
        'lblLocationsFileDisplay
        '
        Me.lblLocationsFileDisplay.AutoEllipsis = True
        Me.lblLocationsFileDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLocationsFileDisplay.Location = New System.Drawing.Point(350, 294)
        Me.lblLocationsFileDisplay.Name = "lblLocationsFileDisplay"
        Me.lblLocationsFileDisplay.Size = New System.Drawing.Size(237, 17)
        Me.lblLocationsFileDisplay.TabIndex = 7
        Me.lblLocationsFileDisplay.Text = "file.name"
        Me.lblLocationsFileDisplay.UseMnemonic = False
        '
        'lblLocationsFileLabel
        '
        Me.lblLocationsFileLabel.AutoSize = True
        Me.lblLocationsFileLabel.Location = New System.Drawing.Point(347, 281)
        Me.lblLocationsFileLabel.Name = "lblLocationsFileLabel"
        Me.lblLocationsFileLabel.Size = New System.Drawing.Size(100, 13)
        Me.lblLocationsFileLabel.TabIndex = 6
        Me.lblLocationsFileLabel.Text = "Locations saved to:"
        '
        'btnLocationsOpen
        '
        Me.btnLocationsOpen.Location = New System.Drawing.Point(350, 314)
        Me.btnLocationsOpen.Name = "btnLocationsOpen"
        Me.btnLocationsOpen.Size = New System.Drawing.Size(75, 23)
        Me.btnLocationsOpen.TabIndex = 8
        Me.btnLocationsOpen.Text = "Open"
        Me.btnLocationsOpen.UseVisualStyleBackColor = True
        '
        'btnLocationsSave
        '
        Me.btnLocationsSave.Location = New System.Drawing.Point(431, 314)
        Me.btnLocationsSave.Name = "btnLocationsSave"
        Me.btnLocationsSave.Size = New System.Drawing.Size(75, 23)
        Me.btnLocationsSave.TabIndex = 9
        Me.btnLocationsSave.Text = "Save"
        Me.btnLocationsSave.UseVisualStyleBackColor = True
        '
        'dgvLocations
        '
        Me.dgvLocations.AllowUserToResizeColumns = False
        Me.dgvLocations.AllowUserToResizeRows = False
        Me.dgvLocations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLocations.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLocationName, Me.colLocationPicture, Me.colLocationPictureLocation, Me.colLocationDays, Me.colLocationNearMisses})
        Me.dgvLocations.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLocations.Location = New System.Drawing.Point(19, 42)
        Me.dgvLocations.Name = "dgvLocations"
        Me.dgvLocations.RowHeadersWidth = 25
        Me.dgvLocations.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvLocations.ShowEditingIcon = False
        Me.dgvLocations.Size = New System.Drawing.Size(281, 266)
        Me.dgvLocations.TabIndex = 0
        '
        'colLocationName
        '
        Me.colLocationName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colLocationName.HeaderText = "Location Name"
        Me.colLocationName.Name = "colLocationName"
        Me.colLocationName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colLocationPicture
        '
        Me.colLocationPicture.HeaderText = "Pic"
        Me.colLocationPicture.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colLocationPicture.Name = "colLocationPicture"
        Me.colLocationPicture.ReadOnly = True
        Me.colLocationPicture.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colLocationPicture.Width = 40
        '
        'colLocationPictureLocation
        '
        Me.colLocationPictureLocation.HeaderText = "Pic Location"
        Me.colLocationPictureLocation.Name = "colLocationPictureLocation"
        Me.colLocationPictureLocation.Visible = False
        '
        'colLocationDays
        '
        Me.colLocationDays.HeaderText = "Days"
        Me.colLocationDays.Name = "colLocationDays"
        Me.colLocationDays.Visible = False
        '
        'colLocationNearMisses
        '
        Me.colLocationNearMisses.HeaderText = "Near Misses"
        Me.colLocationNearMisses.Name = "colLocationNearMisses"
        Me.colLocationNearMisses.Visible = False
        '
        'psLocationPicture
        '
        Me.psLocationPicture.BackColor = System.Drawing.Color.Transparent
        Me.psLocationPicture.ChangeButtonText = "Change"
        Me.psLocationPicture.ClearButtonText = "Clear"
        Me.psLocationPicture.Enabled = False
        Me.psLocationPicture.Location = New System.Drawing.Point(350, 42)
        Me.psLocationPicture.Name = "psLocationPicture"
        Me.psLocationPicture.Picture = Nothing
        Me.psLocationPicture.PictureLabel = "Picture for selected location:"
        Me.psLocationPicture.PictureSize = New System.Drawing.Size(125, 125)
        Me.psLocationPicture.Size = New System.Drawing.Size(188, 141)
        Me.psLocationPicture.TabIndex = 5
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.ssBuzzer)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(606, 372)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Sound Settings"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'ssBuzzer
        '
        Me.ssBuzzer.BackColor = System.Drawing.Color.Transparent
        Me.ssBuzzer.ChangeButtonText = "Change"
        Me.ssBuzzer.ClearButtonText = "Clear"
        Me.ssBuzzer.DefaultButtonText = "Default"
        Me.ssBuzzer.FileNameWidth = CType(100, Long)
        Me.ssBuzzer.Location = New System.Drawing.Point(129, 68)
        Me.ssBuzzer.Name = "ssBuzzer"
        Me.ssBuzzer.Size = New System.Drawing.Size(343, 39)
        Me.ssBuzzer.Sound = Nothing
        Me.ssBuzzer.SoundLabel = "Buzzer:"
        Me.ssBuzzer.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.psPictureRight)
        Me.TabPage6.Controls.Add(Me.psPictureCenter)
        Me.TabPage6.Controls.Add(Me.psPictureLeft)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(606, 372)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Picture Settings"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'psPictureRight
        '
        Me.psPictureRight.BackColor = System.Drawing.Color.Transparent
        Me.psPictureRight.ChangeButtonText = "Change"
        Me.psPictureRight.ClearButtonText = "Clear"
        Me.psPictureRight.Location = New System.Drawing.Point(429, 41)
        Me.psPictureRight.Name = "psPictureRight"
        Me.psPictureRight.Picture = Nothing
        Me.psPictureRight.PictureLabel = "Right picture:"
        Me.psPictureRight.PictureSize = New System.Drawing.Size(75, 75)
        Me.psPictureRight.Size = New System.Drawing.Size(138, 91)
        Me.psPictureRight.TabIndex = 2
        '
        'psPictureCenter
        '
        Me.psPictureCenter.BackColor = System.Drawing.Color.Transparent
        Me.psPictureCenter.ChangeButtonText = "Change"
        Me.psPictureCenter.ClearButtonText = "Clear"
        Me.psPictureCenter.Location = New System.Drawing.Point(234, 41)
        Me.psPictureCenter.Name = "psPictureCenter"
        Me.psPictureCenter.Picture = Nothing
        Me.psPictureCenter.PictureLabel = "Center picture:"
        Me.psPictureCenter.PictureSize = New System.Drawing.Size(75, 75)
        Me.psPictureCenter.Size = New System.Drawing.Size(138, 91)
        Me.psPictureCenter.TabIndex = 1
        '
        'psPictureLeft
        '
        Me.psPictureLeft.BackColor = System.Drawing.Color.Transparent
        Me.psPictureLeft.ChangeButtonText = "Change"
        Me.psPictureLeft.ClearButtonText = "Clear"
        Me.psPictureLeft.Location = New System.Drawing.Point(39, 41)
        Me.psPictureLeft.Name = "psPictureLeft"
        Me.psPictureLeft.Picture = Nothing
        Me.psPictureLeft.PictureLabel = "Left picture:"
        Me.psPictureLeft.PictureSize = New System.Drawing.Size(75, 75)
        Me.psPictureLeft.Size = New System.Drawing.Size(138, 91)
        Me.psPictureLeft.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.tsColumnNameNearMisses)
        Me.TabPage5.Controls.Add(Me.lblColumnNames)
        Me.TabPage5.Controls.Add(Me.dtpIncrementDays)
        Me.TabPage5.Controls.Add(Me.lblIncrementDaysTime)
        Me.TabPage5.Controls.Add(Me.chkSaveWindowState)
        Me.TabPage5.Controls.Add(Me.tsColumnNameLocationName)
        Me.TabPage5.Controls.Add(Me.tsColumnNameDays)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(606, 372)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Other Settings"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'tsColumnNameNearMisses
        '
        Me.tsColumnNameNearMisses.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tsColumnNameNearMisses.BackColor = System.Drawing.Color.Transparent
        Me.tsColumnNameNearMisses.BoxWidth = CType(170, Long)
        Me.tsColumnNameNearMisses.LabelWidth = CType(130, Long)
        Me.tsColumnNameNearMisses.Location = New System.Drawing.Point(80, 104)
        Me.tsColumnNameNearMisses.MaxLength = 35
        Me.tsColumnNameNearMisses.Name = "tsColumnNameNearMisses"
        Me.tsColumnNameNearMisses.Size = New System.Drawing.Size(300, 20)
        Me.tsColumnNameNearMisses.TabIndex = 3
        Me.tsColumnNameNearMisses.Text = Nothing
        Me.tsColumnNameNearMisses.TextLabel = "Near misses:"
        '
        'lblColumnNames
        '
        Me.lblColumnNames.AutoSize = True
        Me.lblColumnNames.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumnNames.Location = New System.Drawing.Point(60, 36)
        Me.lblColumnNames.Name = "lblColumnNames"
        Me.lblColumnNames.Size = New System.Drawing.Size(90, 13)
        Me.lblColumnNames.TabIndex = 0
        Me.lblColumnNames.Text = "Column Names"
        '
        'dtpIncrementDays
        '
        Me.dtpIncrementDays.CustomFormat = "h:mm tt"
        Me.dtpIncrementDays.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpIncrementDays.Location = New System.Drawing.Point(334, 171)
        Me.dtpIncrementDays.Name = "dtpIncrementDays"
        Me.dtpIncrementDays.ShowUpDown = True
        Me.dtpIncrementDays.Size = New System.Drawing.Size(84, 20)
        Me.dtpIncrementDays.TabIndex = 5
        Me.dtpIncrementDays.Value = New Date(2014, 2, 9, 12, 59, 0, 0)
        '
        'lblIncrementDaysTime
        '
        Me.lblIncrementDaysTime.AutoSize = True
        Me.lblIncrementDaysTime.Location = New System.Drawing.Point(60, 175)
        Me.lblIncrementDaysTime.Name = "lblIncrementDaysTime"
        Me.lblIncrementDaysTime.Size = New System.Drawing.Size(268, 13)
        Me.lblIncrementDaysTime.TabIndex = 4
        Me.lblIncrementDaysTime.Text = "Increment number of days without incident each day at:"
        '
        'chkSaveWindowState
        '
        Me.chkSaveWindowState.AutoSize = True
        Me.chkSaveWindowState.Location = New System.Drawing.Point(63, 244)
        Me.chkSaveWindowState.Name = "chkSaveWindowState"
        Me.chkSaveWindowState.Size = New System.Drawing.Size(188, 17)
        Me.chkSaveWindowState.TabIndex = 7
        Me.chkSaveWindowState.Text = "Save size and position of windows"
        Me.chkSaveWindowState.UseVisualStyleBackColor = True
        '
        'tsColumnNameLocationName
        '
        Me.tsColumnNameLocationName.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tsColumnNameLocationName.BackColor = System.Drawing.Color.Transparent
        Me.tsColumnNameLocationName.BoxWidth = CType(170, Long)
        Me.tsColumnNameLocationName.LabelWidth = CType(130, Long)
        Me.tsColumnNameLocationName.Location = New System.Drawing.Point(80, 52)
        Me.tsColumnNameLocationName.MaxLength = 35
        Me.tsColumnNameLocationName.Name = "tsColumnNameLocationName"
        Me.tsColumnNameLocationName.Size = New System.Drawing.Size(300, 20)
        Me.tsColumnNameLocationName.TabIndex = 1
        Me.tsColumnNameLocationName.Text = Nothing
        Me.tsColumnNameLocationName.TextLabel = "Location name:"
        '
        'tsColumnNameDays
        '
        Me.tsColumnNameDays.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.tsColumnNameDays.BackColor = System.Drawing.Color.Transparent
        Me.tsColumnNameDays.BoxWidth = CType(170, Long)
        Me.tsColumnNameDays.LabelWidth = CType(130, Long)
        Me.tsColumnNameDays.Location = New System.Drawing.Point(80, 78)
        Me.tsColumnNameDays.MaxLength = 35
        Me.tsColumnNameDays.Name = "tsColumnNameDays"
        Me.tsColumnNameDays.Size = New System.Drawing.Size(300, 20)
        Me.tsColumnNameDays.TabIndex = 2
        Me.tsColumnNameDays.Text = Nothing
        Me.tsColumnNameDays.TextLabel = "Days w/o incidents:"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(471, 416)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(552, 416)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'ofdLocations
        '
        Me.ofdLocations.FileName = "Default"
        Me.ofdLocations.Title = "Open Locations File"
        '
        'sfdLocations
        '
        Me.sfdLocations.Title = "Save Locations File"
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(639, 451)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.tcOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options - Safety Scoreboard for Multiple Locations"
        Me.tcOptions.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.tpLocations.ResumeLayout(False)
        Me.tpLocations.PerformLayout()
        CType(Me.dgvLocations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcOptions As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tpLocations As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ksBuzzer As GALRARIX.Options.KeySelect
    Friend WithEvents ksClearAll As GALRARIX.Options.KeySelect
    Friend WithEvents btnResetKeys As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents csColumnNames As GALRARIX.Options.ColorSelect
    Friend WithEvents csNearMisses As GALRARIX.Options.ColorSelect
    Friend WithEvents csDays As GALRARIX.Options.ColorSelect
    Friend WithEvents csLocationName As GALRARIX.Options.ColorSelect
    Friend WithEvents csLocationBackground As GALRARIX.Options.ColorSelect
    Friend WithEvents csFormBackground As GALRARIX.Options.ColorSelect
    Friend WithEvents btnResetColors As System.Windows.Forms.Button
    Friend WithEvents tsColumnNameDays As GALRARIX.Options.TextSelect
    Friend WithEvents ssBuzzer As GALRARIX.Options.SoundSelect
    Friend WithEvents chkSaveWindowState As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrintForm As System.Windows.Forms.Button
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents btnLocationsClear As System.Windows.Forms.Button
    Friend WithEvents btnLocationsMoveDown As System.Windows.Forms.Button
    Friend WithEvents btnLocationsMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnLocationsSaveAs As System.Windows.Forms.Button
    Friend WithEvents lblLocationsFileDisplay As System.Windows.Forms.Label
    Friend WithEvents lblLocationsFileLabel As System.Windows.Forms.Label
    Friend WithEvents btnLocationsOpen As System.Windows.Forms.Button
    Friend WithEvents btnLocationsSave As System.Windows.Forms.Button
    Friend WithEvents dgvLocations As System.Windows.Forms.DataGridView
    Friend WithEvents psLocationPicture As GALRARIX.Options.PictureSelect
    Friend WithEvents colLocationName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLocationPicture As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colLocationPictureLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLocationDays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLocationNearMisses As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ofdLocations As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdLocations As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblIncrementDaysTime As System.Windows.Forms.Label
    Friend WithEvents dtpIncrementDays As System.Windows.Forms.DateTimePicker
    Friend WithEvents tsColumnNameLocationName As GALRARIX.Options.TextSelect
    Friend WithEvents lblColumnNames As System.Windows.Forms.Label
    Friend WithEvents tsColumnNameNearMisses As GALRARIX.Options.TextSelect
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents psPictureRight As GALRARIX.Options.PictureSelect
    Friend WithEvents psPictureCenter As GALRARIX.Options.PictureSelect
    Friend WithEvents psPictureLeft As GALRARIX.Options.PictureSelect
    Friend WithEvents btnLocationsRemoveSelected As System.Windows.Forms.Button
End Class
