<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tsslRG900Status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslCurrentShift = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslHostStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslVersion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSeparator2 = New System.Windows.Forms.Label()
        Me.tmrInventoryColorUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.btnMenu = New System.Windows.Forms.Button()
        Me.cmsMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTagData = New System.Windows.Forms.Label()
        Me.btnReadTagsStartStop = New System.Windows.Forms.Button()
        Me.tmrUpdateScanningIcon = New System.Windows.Forms.Timer(Me.components)
        Me.lblScanning = New System.Windows.Forms.Label()
        Me.tmrInactive = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip.SuspendLayout()
        Me.cmsMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip
        '
        Me.StatusStrip.AutoSize = False
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslRG900Status, Me.tsslCurrentShift, Me.tsslHostStatus, Me.tsslVersion})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 517)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(752, 24)
        Me.StatusStrip.SizingGrip = False
        Me.StatusStrip.TabIndex = 297
        Me.StatusStrip.Text = "StatusStrip"
        '
        'tsslRG900Status
        '
        Me.tsslRG900Status.AutoSize = False
        Me.tsslRG900Status.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslRG900Status.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.tsslRG900Status.Name = "tsslRG900Status"
        Me.tsslRG900Status.Size = New System.Drawing.Size(582, 19)
        Me.tsslRG900Status.Text = "RG900: None"
        Me.tsslRG900Status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslCurrentShift
        '
        Me.tsslCurrentShift.AutoSize = False
        Me.tsslCurrentShift.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslCurrentShift.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.tsslCurrentShift.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsslCurrentShift.Name = "tsslCurrentShift"
        Me.tsslCurrentShift.Size = New System.Drawing.Size(86, 19)
        Me.tsslCurrentShift.Text = "Current Shift: 1"
        Me.tsslCurrentShift.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsslCurrentShift.Visible = False
        '
        'tsslHostStatus
        '
        Me.tsslHostStatus.AutoSize = False
        Me.tsslHostStatus.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslHostStatus.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.tsslHostStatus.Name = "tsslHostStatus"
        Me.tsslHostStatus.Size = New System.Drawing.Size(74, 19)
        Me.tsslHostStatus.Text = "Host: Online"
        Me.tsslHostStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsslHostStatus.Visible = False
        '
        'tsslVersion
        '
        Me.tsslVersion.AutoSize = False
        Me.tsslVersion.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsslVersion.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.tsslVersion.Name = "tsslVersion"
        Me.tsslVersion.Size = New System.Drawing.Size(60, 19)
        Me.tsslVersion.Spring = True
        Me.tsslVersion.Text = "Version"
        Me.tsslVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSeparator2
        '
        Me.lblSeparator2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeparator2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeparator2.Location = New System.Drawing.Point(8, 64)
        Me.lblSeparator2.Name = "lblSeparator2"
        Me.lblSeparator2.Size = New System.Drawing.Size(736, 2)
        Me.lblSeparator2.TabIndex = 304
        '
        'btnMenu
        '
        Me.btnMenu.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnMenu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnMenu.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMenu.Image = CType(resources.GetObject("btnMenu.Image"), System.Drawing.Image)
        Me.btnMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMenu.Location = New System.Drawing.Point(697, 15)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnMenu.Size = New System.Drawing.Size(47, 48)
        Me.btnMenu.TabIndex = 328
        Me.btnMenu.Text = "Menu"
        Me.btnMenu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMenu.UseVisualStyleBackColor = False
        '
        'cmsMenu
        '
        Me.cmsMenu.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptions, Me.mnuSep2, Me.mnuExit})
        Me.cmsMenu.Name = "cmsMenu"
        Me.cmsMenu.Size = New System.Drawing.Size(108, 54)
        '
        'mnuOptions
        '
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(107, 22)
        Me.mnuOptions.Text = "Options"
        '
        'mnuSep2
        '
        Me.mnuSep2.Name = "mnuSep2"
        Me.mnuSep2.Size = New System.Drawing.Size(104, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(107, 22)
        Me.mnuExit.Text = "Exit"
        '
        'lblTagData
        '
        Me.lblTagData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTagData.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagData.Location = New System.Drawing.Point(8, 15)
        Me.lblTagData.Name = "lblTagData"
        Me.lblTagData.Size = New System.Drawing.Size(539, 48)
        Me.lblTagData.TabIndex = 334
        Me.lblTagData.Text = "Tag Data"
        Me.lblTagData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnReadTagsStartStop
        '
        Me.btnReadTagsStartStop.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReadTagsStartStop.Location = New System.Drawing.Point(553, 15)
        Me.btnReadTagsStartStop.Name = "btnReadTagsStartStop"
        Me.btnReadTagsStartStop.Size = New System.Drawing.Size(138, 48)
        Me.btnReadTagsStartStop.TabIndex = 330
        Me.btnReadTagsStartStop.Text = "Scan RFID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tags"
        Me.btnReadTagsStartStop.UseVisualStyleBackColor = True
        '
        'tmrUpdateScanningIcon
        '
        Me.tmrUpdateScanningIcon.Interval = 300
        '
        'lblScanning
        '
        Me.lblScanning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblScanning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScanning.Font = New System.Drawing.Font("Segoe UI", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanning.Location = New System.Drawing.Point(553, 72)
        Me.lblScanning.Name = "lblScanning"
        Me.lblScanning.Size = New System.Drawing.Size(191, 48)
        Me.lblScanning.TabIndex = 337
        Me.lblScanning.Text = "Reading..."
        Me.lblScanning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(752, 541)
        Me.Controls.Add(Me.lblTagData)
        Me.Controls.Add(Me.lblScanning)
        Me.Controls.Add(Me.btnMenu)
        Me.Controls.Add(Me.btnReadTagsStartStop)
        Me.Controls.Add(Me.lblSeparator2)
        Me.Controls.Add(Me.StatusStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Door Quality Audit Station"
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.cmsMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslRG900Status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslCurrentShift As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslHostStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblSeparator2 As System.Windows.Forms.Label
    Friend WithEvents tmrInventoryColorUpdate As System.Windows.Forms.Timer
    Friend WithEvents tsslVersion As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnMenu As System.Windows.Forms.Button
    Friend WithEvents cmsMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnReadTagsStartStop As System.Windows.Forms.Button
    Friend WithEvents lblTagData As System.Windows.Forms.Label
    Friend WithEvents tmrUpdateScanningIcon As System.Windows.Forms.Timer
    Friend WithEvents lblScanning As System.Windows.Forms.Label
    Friend WithEvents tmrInactive As System.Windows.Forms.Timer

End Class
