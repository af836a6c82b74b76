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
        Me.lblReader = New System.Windows.Forms.Label()
        Me.lblCOMPort = New System.Windows.Forms.Label()
        Me.txtCOMPort = New System.Windows.Forms.TextBox()
        Me.lblOperatingMode = New System.Windows.Forms.Label()
        Me.cboOperatingMode = New System.Windows.Forms.ComboBox()
        Me.chkLogToFile = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblReader
        '
        Me.lblReader.Location = New System.Drawing.Point(12, 12)
        Me.lblReader.Name = "lblReader"
        Me.lblReader.Size = New System.Drawing.Size(360, 20)
        Me.lblReader.TabIndex = 0
        Me.lblReader.Text = "RG900: None"
        '
        'lblCOMPort
        '
        Me.lblCOMPort.AutoSize = True
        Me.lblCOMPort.Location = New System.Drawing.Point(12, 43)
        Me.lblCOMPort.Name = "lblCOMPort"
        Me.lblCOMPort.Size = New System.Drawing.Size(56, 13)
        Me.lblCOMPort.TabIndex = 1
        Me.lblCOMPort.Text = "COM port:"
        '
        'txtCOMPort
        '
        Me.txtCOMPort.Location = New System.Drawing.Point(112, 40)
        Me.txtCOMPort.Name = "txtCOMPort"
        Me.txtCOMPort.Size = New System.Drawing.Size(260, 20)
        Me.txtCOMPort.TabIndex = 2
        '
        'lblOperatingMode
        '
        Me.lblOperatingMode.AutoSize = True
        Me.lblOperatingMode.Location = New System.Drawing.Point(12, 73)
        Me.lblOperatingMode.Name = "lblOperatingMode"
        Me.lblOperatingMode.Size = New System.Drawing.Size(85, 13)
        Me.lblOperatingMode.TabIndex = 3
        Me.lblOperatingMode.Text = "Operating mode:"
        '
        'cboOperatingMode
        '
        Me.cboOperatingMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperatingMode.Location = New System.Drawing.Point(112, 70)
        Me.cboOperatingMode.Name = "cboOperatingMode"
        Me.cboOperatingMode.Size = New System.Drawing.Size(160, 21)
        Me.cboOperatingMode.TabIndex = 4
        '
        'chkLogToFile
        '
        Me.chkLogToFile.AutoSize = True
        Me.chkLogToFile.Location = New System.Drawing.Point(112, 100)
        Me.chkLogToFile.Name = "chkLogToFile"
        Me.chkLogToFile.Size = New System.Drawing.Size(75, 17)
        Me.chkLogToFile.TabIndex = 5
        Me.chkLogToFile.Text = "Log to file"
        Me.chkLogToFile.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(216, 132)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(297, 132)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(384, 167)
        Me.Controls.Add(Me.lblReader)
        Me.Controls.Add(Me.lblCOMPort)
        Me.Controls.Add(Me.txtCOMPort)
        Me.Controls.Add(Me.lblOperatingMode)
        Me.Controls.Add(Me.cboOperatingMode)
        Me.Controls.Add(Me.chkLogToFile)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblReader As System.Windows.Forms.Label
    Friend WithEvents lblCOMPort As System.Windows.Forms.Label
    Friend WithEvents txtCOMPort As System.Windows.Forms.TextBox
    Friend WithEvents lblOperatingMode As System.Windows.Forms.Label
    Friend WithEvents cboOperatingMode As System.Windows.Forms.ComboBox
    Friend WithEvents chkLogToFile As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
