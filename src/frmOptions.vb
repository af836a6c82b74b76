''' <summary>
''' Options for the reader port, its operating mode and logging. OK writes them to
''' App.Configuration and saves; Cancel changes nothing.
''' </summary>
Public Class frmOptions

    ''' <summary>
    ''' Shows the reader's port and state. While a scan runs (reading), the port and the mode
    ''' can't be changed.
    ''' </summary>
    Public Sub New(ByVal rfidModule As M5eControl, ByVal reading As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        lblReader.Text = String.Format("RG900: {0} ({1})", rfidModule.PortName, If(rfidModule.IsConnected, "Connected", "Not connected"))
        txtCOMPort.Text = App.Configuration.RFID_COMPort
        For Each mode In [Enum].GetValues(GetType(ReadWriteMode))
            cboOperatingMode.Items.Add(mode)
        Next
        cboOperatingMode.SelectedItem = App.Configuration.RFID_OperatingMode
        chkLogToFile.Checked = App.Configuration.VerboseLogging
        txtCOMPort.Enabled = Not reading
        cboOperatingMode.Enabled = Not reading

    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        App.Configuration.RFID_COMPort = txtCOMPort.Text
        App.Configuration.RFID_OperatingMode = CType(cboOperatingMode.SelectedItem, ReadWriteMode)
        App.Configuration.VerboseLogging = chkLogToFile.Checked
        App.Configuration.Save()
    End Sub

End Class
