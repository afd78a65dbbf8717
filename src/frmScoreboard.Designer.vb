<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScoreboard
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScoreboard))
        Me.tmrClocks = New System.Windows.Forms.Timer(Me.components)
        Me.tmrReg = New System.Windows.Forms.Timer(Me.components)
        Me.tlpSites = New System.Windows.Forms.TableLayoutPanel
        Me.lblHeaderNearMisses = New System.Windows.Forms.Label
        Me.lblHeaderDays = New System.Windows.Forms.Label
        Me.lblHeaderName = New System.Windows.Forms.Label
        Me.picPictureCenter = New System.Windows.Forms.PictureBox
        Me.picPictureRight = New System.Windows.Forms.PictureBox
        Me.picPictureLeft = New System.Windows.Forms.PictureBox
        Me.lblCreatedBy = New System.Windows.Forms.Label
        Me.tmrSave = New System.Windows.Forms.Timer(Me.components)
        Me.lblNoLocations = New System.Windows.Forms.LinkLabel
        Me.tlpSites.SuspendLayout()
        CType(Me.picPictureCenter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPictureRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPictureLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrClocks
        '
        Me.tmrClocks.Enabled = True
        Me.tmrClocks.Interval = 500
        '
        'tmrReg
        '
        Me.tmrReg.Interval = 240000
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
        Me.tlpSites.TabIndex = 122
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
        'picPictureCenter
        '
        Me.picPictureCenter.Location = New System.Drawing.Point(156, 12)
        Me.picPictureCenter.Name = "picPictureCenter"
        Me.picPictureCenter.Size = New System.Drawing.Size(197, 70)
        Me.picPictureCenter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPictureCenter.TabIndex = 121
        Me.picPictureCenter.TabStop = False
        '
        'picPictureRight
        '
        Me.picPictureRight.Location = New System.Drawing.Point(359, 12)
        Me.picPictureRight.Name = "picPictureRight"
        Me.picPictureRight.Size = New System.Drawing.Size(135, 89)
        Me.picPictureRight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPictureRight.TabIndex = 119
        Me.picPictureRight.TabStop = False
        '
        'picPictureLeft
        '
        Me.picPictureLeft.Location = New System.Drawing.Point(12, 12)
        Me.picPictureLeft.Name = "picPictureLeft"
        Me.picPictureLeft.Size = New System.Drawing.Size(135, 89)
        Me.picPictureLeft.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPictureLeft.TabIndex = 118
        Me.picPictureLeft.TabStop = False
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
        Me.lblCreatedBy.TabIndex = 117
        Me.lblCreatedBy.Text = "www.vendor.example"
        Me.lblCreatedBy.UseMnemonic = False
        '
        'tmrSave
        '
        Me.tmrSave.Enabled = True
        Me.tmrSave.Interval = 60000
        '
        'lblNoLocations
        '
        Me.lblNoLocations.AutoSize = True
        Me.lblNoLocations.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblNoLocations.ForeColor = System.Drawing.Color.White
        Me.lblNoLocations.LinkArea = New System.Windows.Forms.LinkArea(39, 10)
        Me.lblNoLocations.LinkColor = System.Drawing.Color.White
        Me.lblNoLocations.Location = New System.Drawing.Point(33, 158)
        Me.lblNoLocations.Name = "lblNoLocations"
        Me.lblNoLocations.Size = New System.Drawing.Size(440, 63)
        Me.lblNoLocations.TabIndex = 123
        Me.lblNoLocations.TabStop = True
        Me.lblNoLocations.Text = "You haven't set up any locations yet." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Add Now... (press F2)"
        Me.lblNoLocations.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblNoLocations.UseCompatibleTextRendering = True
        Me.lblNoLocations.UseMnemonic = False
        Me.lblNoLocations.Visible = False
        '
        'frmScoreboard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(506, 385)
        Me.Controls.Add(Me.lblNoLocations)
        Me.Controls.Add(Me.tlpSites)
        Me.Controls.Add(Me.picPictureCenter)
        Me.Controls.Add(Me.picPictureRight)
        Me.Controls.Add(Me.picPictureLeft)
        Me.Controls.Add(Me.lblCreatedBy)
        Me.Cursor = System.Windows.Forms.Cursors.Cross
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmScoreboard"
        Me.Text = "Scoreboard - Safety Scoreboard for Multiple Locations"
        Me.tlpSites.ResumeLayout(False)
        Me.tlpSites.PerformLayout()
        CType(Me.picPictureCenter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPictureRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPictureLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tmrClocks As System.Windows.Forms.Timer
    Friend WithEvents tmrReg As System.Windows.Forms.Timer
    Friend WithEvents tlpSites As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblHeaderNearMisses As System.Windows.Forms.Label
    Friend WithEvents lblHeaderDays As System.Windows.Forms.Label
    Friend WithEvents lblHeaderName As System.Windows.Forms.Label
    Friend WithEvents picPictureCenter As System.Windows.Forms.PictureBox
    Friend WithEvents picPictureRight As System.Windows.Forms.PictureBox
    Friend WithEvents picPictureLeft As System.Windows.Forms.PictureBox
    Friend WithEvents lblCreatedBy As System.Windows.Forms.Label
    Friend WithEvents tmrSave As System.Windows.Forms.Timer
    Friend WithEvents lblNoLocations As System.Windows.Forms.LinkLabel

End Class
