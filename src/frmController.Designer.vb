<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmController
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmController))
        Me.lblCreatedBy = New System.Windows.Forms.Label
        Me.picPictureLeft = New System.Windows.Forms.PictureBox
        Me.picPictureRight = New System.Windows.Forms.PictureBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnOptions = New System.Windows.Forms.Button
        Me.btnClearAll = New System.Windows.Forms.Button
        Me.btnBuzzer = New System.Windows.Forms.Button
        Me.picPictureCenter = New System.Windows.Forms.PictureBox
        Me.tlpSites = New System.Windows.Forms.TableLayoutPanel
        Me.lblHeaderNearMisses = New System.Windows.Forms.Label
        Me.lblHeaderDays = New System.Windows.Forms.Label
        Me.lblHeaderName = New System.Windows.Forms.Label
        Me.lblNoLocations = New System.Windows.Forms.LinkLabel
        CType(Me.picPictureLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPictureRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPictureCenter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpSites.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCreatedBy
        '
        Me.lblCreatedBy.AutoSize = True
        Me.lblCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreatedBy.ForeColor = System.Drawing.Color.White
        Me.lblCreatedBy.Location = New System.Drawing.Point(163, 85)
        Me.lblCreatedBy.Margin = New System.Windows.Forms.Padding(3)
        Me.lblCreatedBy.Name = "lblCreatedBy"
        Me.lblCreatedBy.Size = New System.Drawing.Size(180, 16)
        Me.lblCreatedBy.TabIndex = 5
        Me.lblCreatedBy.Text = "www.vendor.example"
        Me.lblCreatedBy.UseMnemonic = False
        '
        'picPictureLeft
        '
        Me.picPictureLeft.Location = New System.Drawing.Point(12, 12)
        Me.picPictureLeft.Name = "picPictureLeft"
        Me.picPictureLeft.Size = New System.Drawing.Size(135, 89)
        Me.picPictureLeft.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPictureLeft.TabIndex = 12
        Me.picPictureLeft.TabStop = False
        '
        'picPictureRight
        '
        Me.picPictureRight.Location = New System.Drawing.Point(359, 12)
        Me.picPictureRight.Name = "picPictureRight"
        Me.picPictureRight.Size = New System.Drawing.Size(135, 89)
        Me.picPictureRight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPictureRight.TabIndex = 16
        Me.picPictureRight.TabStop = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Transparent
        Me.btnExit.Location = New System.Drawing.Point(404, 378)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(90, 33)
        Me.btnExit.TabIndex = 66
        Me.btnExit.TabStop = False
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.Location = New System.Drawing.Point(12, 378)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(90, 33)
        Me.btnHelp.TabIndex = 67
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnOptions
        '
        Me.btnOptions.BackColor = System.Drawing.Color.Transparent
        Me.btnOptions.Location = New System.Drawing.Point(110, 378)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(90, 33)
        Me.btnOptions.TabIndex = 68
        Me.btnOptions.TabStop = False
        Me.btnOptions.Text = "Options"
        Me.btnOptions.UseVisualStyleBackColor = True
        '
        'btnClearAll
        '
        Me.btnClearAll.BackColor = System.Drawing.Color.Transparent
        Me.btnClearAll.Location = New System.Drawing.Point(306, 378)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(90, 33)
        Me.btnClearAll.TabIndex = 70
        Me.btnClearAll.TabStop = False
        Me.btnClearAll.Text = "Clear All"
        Me.btnClearAll.UseVisualStyleBackColor = True
        '
        'btnBuzzer
        '
        Me.btnBuzzer.BackColor = System.Drawing.Color.Transparent
        Me.btnBuzzer.Location = New System.Drawing.Point(208, 378)
        Me.btnBuzzer.Name = "btnBuzzer"
        Me.btnBuzzer.Size = New System.Drawing.Size(90, 33)
        Me.btnBuzzer.TabIndex = 114
        Me.btnBuzzer.TabStop = False
        Me.btnBuzzer.Text = "Buzzer"
        Me.btnBuzzer.UseVisualStyleBackColor = True
        '
        'picPictureCenter
        '
        Me.picPictureCenter.Location = New System.Drawing.Point(156, 12)
        Me.picPictureCenter.Name = "picPictureCenter"
        Me.picPictureCenter.Size = New System.Drawing.Size(197, 70)
        Me.picPictureCenter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPictureCenter.TabIndex = 115
        Me.picPictureCenter.TabStop = False
        '
        'tlpSites
        '
        Me.tlpSites.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpSites.ColumnCount = 4
        Me.tlpSites.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.652807!))
        Me.tlpSites.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.33264!))
        Me.tlpSites.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.22453!))
        Me.tlpSites.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 21.20582!))
        Me.tlpSites.Controls.Add(Me.lblHeaderNearMisses, 3, 0)
        Me.tlpSites.Controls.Add(Me.lblHeaderDays, 2, 0)
        Me.tlpSites.Controls.Add(Me.lblHeaderName, 1, 0)
        Me.tlpSites.Location = New System.Drawing.Point(12, 107)
        Me.tlpSites.Name = "tlpSites"
        Me.tlpSites.RowCount = 1
        Me.tlpSites.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSites.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 265.0!))
        Me.tlpSites.Size = New System.Drawing.Size(482, 265)
        Me.tlpSites.TabIndex = 116
        '
        'lblHeaderNearMisses
        '
        Me.lblHeaderNearMisses.AutoSize = True
        Me.lblHeaderNearMisses.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHeaderNearMisses.Font = New System.Drawing.Font("Arial", 22.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeaderNearMisses.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblHeaderNearMisses.Location = New System.Drawing.Point(381, 3)
        Me.lblHeaderNearMisses.Margin = New System.Windows.Forms.Padding(3)
        Me.lblHeaderNearMisses.Name = "lblHeaderNearMisses"
        Me.lblHeaderNearMisses.Size = New System.Drawing.Size(98, 259)
        Me.lblHeaderNearMisses.TabIndex = 2
        Me.lblHeaderNearMisses.Text = "Near Misses"
        Me.lblHeaderNearMisses.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeaderNearMisses.UseMnemonic = False
        '
        'lblHeaderDays
        '
        Me.lblHeaderDays.AutoSize = True
        Me.lblHeaderDays.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHeaderDays.Font = New System.Drawing.Font("Arial", 22.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeaderDays.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblHeaderDays.Location = New System.Drawing.Point(227, 3)
        Me.lblHeaderDays.Margin = New System.Windows.Forms.Padding(3)
        Me.lblHeaderDays.Name = "lblHeaderDays"
        Me.lblHeaderDays.Size = New System.Drawing.Size(148, 259)
        Me.lblHeaderDays.TabIndex = 1
        Me.lblHeaderDays.Text = "# Days W/O Incidents"
        Me.lblHeaderDays.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeaderDays.UseMnemonic = False
        '
        'lblHeaderName
        '
        Me.lblHeaderName.AutoSize = True
        Me.lblHeaderName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHeaderName.Font = New System.Drawing.Font("Arial", 22.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeaderName.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblHeaderName.Location = New System.Drawing.Point(34, 3)
        Me.lblHeaderName.Margin = New System.Windows.Forms.Padding(3)
        Me.lblHeaderName.Name = "lblHeaderName"
        Me.lblHeaderName.Size = New System.Drawing.Size(187, 259)
        Me.lblHeaderName.TabIndex = 0
        Me.lblHeaderName.Text = "Job Site"
        Me.lblHeaderName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeaderName.UseMnemonic = False
        '
        'lblNoLocations
        '
        Me.lblNoLocations.AutoSize = True
        Me.lblNoLocations.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblNoLocations.ForeColor = System.Drawing.Color.White
        Me.lblNoLocations.LinkArea = New System.Windows.Forms.LinkArea(39, 10)
        Me.lblNoLocations.LinkColor = System.Drawing.Color.White
        Me.lblNoLocations.Location = New System.Drawing.Point(33, 177)
        Me.lblNoLocations.Name = "lblNoLocations"
        Me.lblNoLocations.Size = New System.Drawing.Size(441, 63)
        Me.lblNoLocations.TabIndex = 117
        Me.lblNoLocations.TabStop = True
        Me.lblNoLocations.Text = "You haven't set up any locations yet." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Add Now... " & _
            "(press F2 or click Options)"
        Me.lblNoLocations.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblNoLocations.UseCompatibleTextRendering = True
        Me.lblNoLocations.UseMnemonic = False
        Me.lblNoLocations.Visible = False
        '
        'frmController
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(507, 423)
        Me.Controls.Add(Me.lblNoLocations)
        Me.Controls.Add(Me.tlpSites)
        Me.Controls.Add(Me.picPictureCenter)
        Me.Controls.Add(Me.btnBuzzer)
        Me.Controls.Add(Me.btnClearAll)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.picPictureRight)
        Me.Controls.Add(Me.picPictureLeft)
        Me.Controls.Add(Me.lblCreatedBy)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmController"
        Me.Text = "Control Screen - Safety Scoreboard for Multiple Locations"
        CType(Me.picPictureLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPictureRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPictureCenter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpSites.ResumeLayout(False)
        Me.tlpSites.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCreatedBy As System.Windows.Forms.Label
    Friend WithEvents picPictureLeft As System.Windows.Forms.PictureBox
    Friend WithEvents picPictureRight As System.Windows.Forms.PictureBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents btnClearAll As System.Windows.Forms.Button
    Friend WithEvents btnBuzzer As System.Windows.Forms.Button
    Friend WithEvents picPictureCenter As System.Windows.Forms.PictureBox
    Friend WithEvents tlpSites As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblHeaderName As System.Windows.Forms.Label
    Friend WithEvents lblHeaderNearMisses As System.Windows.Forms.Label
    Friend WithEvents lblHeaderDays As System.Windows.Forms.Label
    Friend WithEvents lblNoLocations As System.Windows.Forms.LinkLabel
End Class
