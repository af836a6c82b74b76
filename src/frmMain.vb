Imports System.ComponentModel
Imports NorthernApex
Imports NorthernApex.CabineTRACK.AWC
Imports NorthernApex.RFID.ThingMagic
Imports NorthernApex.RFID.ThingMagic.C1G2
Imports NorthernApex.Windows.Forms

''' <summary>
''' Main audit window. It owns the reader module created in OnLoad and disconnected in OnClosed.
''' _Mode decides which reader events are acted on.
''' </summary>
Public Class frmMain

#Region " Form Variables "

#Region " Form Validators "

    Private _FlowFormValidator As FormValidator
    Private _ReceivingFormValidator As FormValidator
    Private _StagingFormValidator As FormValidator

#End Region

#Region " Modes "

    ''' <summary>
    ''' Defines the valid run modes for the form.
    ''' </summary>
    Protected Enum RunModes

        ''' <summary>
        ''' Indicates the form is idle.
        ''' </summary>
        Idle

        ''' <summary>
        ''' Indicates the form is in tag initialization mode.
        ''' </summary>
        TagInitialization

        ''' <summary>
        ''' Indicates the form is in tag reading mode.
        ''' </summary>
        ReadTags

        ''' <summary>
        ''' Indicates the form is in tag killing mode.
        ''' </summary>
        KillTags

        ''' <summary>
        ''' Indicates the form is in read tag for kill mode.
        ''' </summary>
        ReadTagForKill

    End Enum

#End Region

#Region " M5e Module "

    ''' <summary>
    ''' Nothing until OnLoad runs, so HardwareConnectionOK and UpdateHardwareStatus check for
    ''' Nothing before touching it.
    ''' </summary>
    Private _Module As M5eControl
#End Region

#Region " Form State "

    ''' <summary>
    ''' Idle is the first enum member, so this reads Idle even before OnLoad assigns it. After load,
    ''' change it through DoSetMode so the controls are refreshed with it.
    ''' </summary>
    Private _Mode As RunModes
    Private _DatabaseConnected As Boolean
    Private _lbl As Button
    Private _CurrentTaskID As String
    Private _InventoryCount As Integer
    Private _ScanningIncremented As Boolean
    Private _ScanLastInventoryCount As Integer
    Private _ScanTag As IAWCTag

#End Region

#End Region

#Region " Form Constructor "

    ''' <summary>
    ''' Main form constructor.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region " Form Overrides "

    ''' <summary>
    ''' Raises the <see cref="Form.Load"/> event.
    ''' </summary>
    ''' <param name="e">
    ''' An <see cref="EventArgs"/> containing event data.
    ''' </param>
    ''' <remarks>
    ''' This event handler initializes the form's user interface and establishes the connection to
    ''' the RFID hardware.
    ''' </remarks>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)

        ' Make sure to call the base method.
        MyBase.OnLoad(e)

        ' Update version number.
        tsslVersion.Text = String.Format("Version: {0}", My.Application.Info.Version)

        ' Upgrade the settings and restore the window state.
        UpgradeMySettings()
        ' This must run after UpgradeMySettings, so that on first run the location and state come
        ' from the freshly migrated configuration.
        RestoreWindowState()

        ' Initialize the logger.
        App.InitLogger()

        ' Set the log level.
        If (App.Configuration.VerboseLogging) Then

            ' Logging to file selects Debug level and otherwise Info. mnuOptions_Click repeats
            ' this mapping, so keep the two in step.
            Logger.SetLogLevel(Logger.LogLevel.Debug)

        Else

            Logger.SetLogLevel(Logger.LogLevel.Info)

        End If

        ' Log application startup.
        Logger.Log(Logger.LogLevel.Info, "Door Quality Audit Station has started.", If(App.Configuration.VerboseLogging, "Debug", "Info"))

        ' Clear the tag data.
        lblTagData.Text = Nothing

        ' Initialize the form controls with their default value.
        DoInitControls()

        ' Update the hardware status.
        UpdateHardwareStatus()

        ' Set the initial run mode.
        _Mode = RunModes.Idle

        ' Set the inactivity timeout.
        tmrInactive.Interval = App.Configuration.InactiveTimer_Minutes * 60 * 1000

        ' Instantiate the M5e module.
        _Module = New M5eControl()

        ' Wire the M5e Connected delegate.
        AddHandler _Module.Connected, AddressOf _Module_Connected

        ' Wire the M5e ReaderInformationChanged delegate.
        AddHandler _Module.InfoChanged, AddressOf _Module_InfoChanged

        ' Wire the M5e StatusChange delegate.
        AddHandler _Module.StatusChange, AddressOf _Module_StatusChanged

        ' Wire the M5e RFIDTagReadListDelegate delegate.
        AddHandler _Module.TagsRead, AddressOf _Module_TagsRead

        ' Wire the M5e RFIDTagReadDelegate delegate.
        AddHandler _Module.TagRead, AddressOf _Module_TagRead

        ' Set the M5e COM port.
        _Module.Init(App.Configuration.RFID_COMPort)

        ' Set antenna set.
        _Module.Antennas = CType(App.Configuration.RG900_Antenna, Antennas)

        ' Set operating mode.
        _Module.SetReadWriteMode(App.Configuration.RFID_OperatingMode)

        ' Connect the M5e module.
        _Module.Connect()

    End Sub

    ''' <summary>
    ''' Raises the <see cref="Form.Closing"/> event.
    ''' </summary>
    ''' <param name="e">Contains data coming from the <see cref="CancelEventArgs"/>.</param>
    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)

        ' Make sure to call the base method.
        MyBase.OnClosing(e)

        ' Are we running?
        If (_Mode <> RunModes.Idle) Then

            ' Yes so get the mode name.
            Dim modeName = If(_Mode = RunModes.KillTags, "setting tags to shredding", "reading tags")

            ' Prompt the user to ensure they want to close.
            Dim dr = MessageBox.Show(String.Format("Are you sure you want to exit? The hardware is still {0}.", modeName), Me.Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)

            ' Process the mode.
            Select Case _Mode

                Case RunModes.Idle

                    ' Do nothing.

                Case RunModes.TagInitialization

                    ' Do nothing.

                Case RunModes.ReadTags

                    ' Do nothing.

                Case RunModes.KillTags

                    ' Do nothing.

            End Select

            ' Cancel the close event unless the user confirmed.
            e.Cancel = (dr <> System.Windows.Forms.DialogResult.OK)

        End If

    End Sub

    ''' <summary>
    ''' Raises the <see cref="Form.Closed"/> event.
    ''' </summary>
    ''' <param name="e">Contains data coming from the <see cref="EventArgs"/>.</param>
    ''' <remarks>
    ''' This event handler handles the clean up of the form's contained controls.
    ''' </remarks>
    Protected Overrides Sub OnClosed(ByVal e As EventArgs)

        ' Make sure to call the base method.
        MyBase.OnClosed(e)

        ' Disconnect from the M5e module.
        If (_Module IsNot Nothing) Then

            ' Disconnect from the hardware.
            _Module.Disconnect()

        End If

        ' Save the window state.
        SaveWindowState()

    End Sub

#End Region

#Region " Events "

    ''' <summary>
    ''' False until OnLoad has created the module. After that it is whatever the module reports for
    ''' IsConnected.
    ''' </summary>
    Private ReadOnly Property HardwareConnectionOK() As Boolean
        Get
            If (_Module Is Nothing) Then
                Return False
            Else
                Return _Module.IsConnected
            End If
        End Get
    End Property

    ''' <summary>
    ''' Clicks are ignored while the reader is disconnected. Idle starts a scan and ReadTags stops
    ''' it. KillTags and ReadTagForKill fall through with no action.
    ''' </summary>
    Private Sub btnReadTagsStartStop_Click(sender As System.Object, e As System.EventArgs) Handles btnReadTagsStartStop.Click
        If (HardwareConnectionOK()) Then
            Select Case _Mode
                Case RunModes.Idle
                    Me.DoReadTagsStart()
                Case RunModes.TagInitialization
                    btnReadTagsStartStop.Enabled = True
                Case RunModes.ReadTags
                    Me.DoReadTagsEnd()
            End Select
        End If
    End Sub

    Private Sub btnMenu_Click(sender As System.Object, e As System.EventArgs) Handles btnMenu.Click
        ' The menu drops down and to the left from the button's bottom-right corner.
        cmsMenu.Show(btnMenu.PointToScreen(New Point(btnMenu.Size)), ToolStripDropDownDirection.BelowLeft)
    End Sub

    Private Sub mnuOptions_Click(sender As System.Object, e As System.EventArgs) Handles mnuOptions.Click
        ' The options form opens only after the entered password matches the configured one.
        If (Me.CheckPassword(App.Configuration.RFID_OptionsPassword)) Then

            ' The second argument tells the options form whether a scan is running. VerboseLogging is
            ' captured before ShowDialog so that a change made in the form can be detected
            ' afterwards. The operating mode is reapplied after the dialog whether or not the port
            ' was reopened.
            Using optsForm = New frmOptions(_Module, _Mode <> RunModes.Idle)

                ' Save the log setting.
                Dim previousLogToFile = App.Configuration.VerboseLogging

                ' Launch options form.
                optsForm.ShowDialog()

                ' Did the log to file setting change?
                If (previousLogToFile <> App.Configuration.VerboseLogging) Then

                    ' Set the log level.
                    App.InitLogger()
                    ' This is the same VerboseLogging-to-level mapping as OnLoad.
                    If (App.Configuration.VerboseLogging) Then

                        Logger.SetLogLevel(Logger.LogLevel.Debug)

                    Else

                        Logger.SetLogLevel(Logger.LogLevel.Info)

                    End If

                    ' Log this change.
                    Logger.Log(Logger.LogLevel.Info, "Door Quality Audit Station has started.", If(App.Configuration.VerboseLogging, "Debug", "Info"))

                End If

                ' Open?
                If (_Module.IsOpen) Then

                    ' Disconnect when the connection failed or the port changed.
                    If (Not HardwareConnectionOK OrElse _Module.PortName <> App.Configuration.RFID_COMPort) Then

                        ' The module is closed here first, so that the Init and Connect below run
                        ' against the port now held in configuration.
                        _Module.Disconnect(1000)

                    End If

                End If

                ' Reconnect if required.
                If (Not _Module.IsOpen) Then

                    ' Init comes before Connect, in the same order as OnLoad. Init takes the
                    ' configured port, so a port changed in the options takes effect here.
                    _Module.Init(App.Configuration.RFID_COMPort)
                    _Module.Connect()

                End If

                ' Set operating mode.
                _Module.SetReadWriteMode(App.Configuration.RFID_OperatingMode)

            End Using

        End If
    End Sub

    Private Sub mnuExit_Click(sender As System.Object, e As System.EventArgs) Handles mnuExit.Click

        ' Close the form.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Each tick swaps between dark green with white text and lime green with black. At the
    ''' designer's 300 ms interval, one full blink takes 600 ms. Any other colour, such as the
    ''' Control colour left after a stop, goes to dark green first.
    ''' </summary>
    Private Sub tmrUpdateScanningIcon_Tick(sender As System.Object, e As System.EventArgs) Handles tmrUpdateScanningIcon.Tick
        If (lblScanning.BackColor = Color.DarkGreen) Then
            lblScanning.BackColor = Color.LimeGreen
            lblScanning.ForeColor = Color.Black
            Exit Sub
        End If
        lblScanning.BackColor = Color.DarkGreen
        lblScanning.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' The timer is disabled first so it cannot fire again while the scan is being stopped.
    ''' </summary>
    Private Sub tmrInactive_Tick(sender As System.Object, e As System.EventArgs) Handles tmrInactive.Tick
        tmrInactive.Enabled = False
        DoReadTagsEnd()
    End Sub

#End Region

#Region " Actions "

    ''' <summary>
    ''' Only starts from Idle. The mode is set before the asynchronous read begins, because
    ''' _Module_TagsRead drops tag batches unless the mode is ReadTags. The inactivity interval is
    ''' set in OnLoad as InactiveTimer_Minutes minutes * 60 * 1000; for example, 5 gives 300000 ms.
    ''' </summary>
    Private Sub DoReadTagsStart()
        If (_Mode = RunModes.Idle) Then
            DoSetMode(RunModes.ReadTags)
            tmrInventoryColorUpdate.Interval = 500
            tmrInventoryColorUpdate.Enabled = True
            tmrUpdateScanningIcon.Enabled = True
            _Module.ReadRFIDTagsAsync(0)
            tmrInactive.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The inactivity timer is disabled in every mode. The rest only applies while reading.
    ''' </summary>
    Private Sub DoReadTagsEnd()
        tmrInactive.Enabled = False

        If (_Mode = RunModes.ReadTags) Then
            tmrInventoryColorUpdate.Enabled = False
            tmrUpdateScanningIcon.Enabled = False
            _Module.StopRFIDTagsAsync(0)

            ' The Control colour makes the next scan's first blink start at dark green.
            lblScanning.BackColor = SystemColors.Control
            lblScanning.ForeColor = Color.Black

            lblTagData.Text = Nothing

            ' Idle is set last. Tag batches already queued through BeginInvoke then see Idle when
            ' they run and are dropped.
            DoSetMode(RunModes.Idle)
        End If
    End Sub

    ''' <summary>
    ''' Setting the mode and refreshing the controls are kept together here.
    ''' </summary>
    Private Sub DoSetMode(ByVal cMode As RunModes)
        _Mode = cMode
        Me.DoInitControls()

    End Sub

    ''' <summary>
    ''' Sets the controls for the current mode and reader state: the scan button works only while
    ''' the reader is connected, and the "Reading..." label shows only while reading.
    ''' </summary>
    Private Sub DoInitControls()
        btnReadTagsStartStop.Enabled = HardwareConnectionOK
        btnReadTagsStartStop.Text = If(_Mode = RunModes.ReadTags, "Stop" & vbCrLf & "Scanning", "Scan RFID" & vbCrLf & "Tags")
        lblScanning.Visible = (_Mode = RunModes.ReadTags)
    End Sub

#End Region

#Region " Alarms "

    ''' <summary>
    ''' For example, 3 read of 5 shows "Reading tags: 3 of 5 (2 remaining)", and 5 of 5 shows "Read
    ''' 5 of 5 tags". A last count above the total also takes the "Read" branch. A total of zero or
    ''' less shows "No Tags Read".
    ''' </summary>
    Private Sub AlarmClicked(lbl As Label)
        If (_InventoryCount > 0) Then
            If (_ScanLastInventoryCount < _InventoryCount) Then
                lbl.Text = String.Format("Reading tags: {0} of {1} ({2} remaining)", _ScanLastInventoryCount, _InventoryCount, _InventoryCount - _ScanLastInventoryCount)
                Exit Sub
            End If
            lbl.Text = String.Format("Read {0} of {1} tags", _ScanLastInventoryCount, _InventoryCount)
            Exit Sub
        End If
        lbl.Text = "No Tags Read"
    End Sub

    ''' <summary>
    ''' Reader events can arrive on another thread. BeginInvoke re-posts this same handler to the UI
    ''' thread without waiting, and the second pass does the work. Exceptions are logged and
    ''' signalled rather than raised back into the reader.
    ''' </summary>
    Private Sub _Module_Connected(connected As Boolean)
        Try

            ' Required to update a UI control from a separate thread.
            If (InvokeRequired) Then

                ' Get the required params.
                Dim args As Object() = {connected}

                ' Create a delegate to perform the required operation.
                Dim invokeDelegate As New M5eControl.ConnectionStatusChangedDelegate(AddressOf _Module_Connected)

                ' Invoke the delegate on the user thread.
                BeginInvoke(invokeDelegate, args)

            Else

                ' Update the hardware status.
                UpdateHardwareStatus()

                ' Update initialization buttons.
                DoInitControls()

                ' Update the status menu.
                DoMenuRebuild()

            End If

        Catch ex As Exception

            ' Log this error.
            Logger.Log(Logger.LogLevel.Error, "Module_Connected: {0}", App.BuildExceptionText(ex))

            ' Display a failure message.
            App.SignalFailure()

        End Try
    End Sub

    Private Sub DoMenuRebuild()
        ' This is true in every mode except ReadTags.
        Dim menuEnabled As Boolean = (_Mode = RunModes.Idle) OrElse (_Mode <> RunModes.ReadTags)
    End Sub

    Private Sub _Module_InfoChanged(sender As M5eControl, info As ReaderInformation)
        Try

            ' Required to update a UI control from a separate thread.
            If (InvokeRequired) Then

                ' Get the required params.
                Dim args As Object() = {sender, info}

                ' Create a delegate to perform the required operation.
                Dim invokeDelegate As New M5eControl.ReaderInformationChangeDelegate(AddressOf _Module_InfoChanged)

                ' Invoke the delegate on the user thread.
                BeginInvoke(invokeDelegate, args)

            End If

        Catch ex As Exception

            ' Log this error.
            Logger.Log(Logger.LogLevel.Error, "Module_InfoChanged: {0}", App.BuildExceptionText(ex))

            ' Display a failure message.
            App.SignalFailure()

        End Try
    End Sub

    ''' <summary>
    ''' Marshalled to the UI thread the same way as _Module_Connected before the door list is
    ''' refreshed.
    ''' </summary>
    Private Sub _Module_StatusChanged(sender As M5eControl, status As M5eControl.CtrlState)
        Try

            ' Required to update a UI control from a separate thread.
            If (InvokeRequired) Then

                ' Get the required params.
                Dim args As Object() = {sender, status}

                ' Create a delegate to perform the required operation.
                Dim invokeDelegate As New M5eControl.StatusChangeDelegate(AddressOf _Module_StatusChanged)

                ' Invoke the delegate on the user thread.
                BeginInvoke(invokeDelegate, args)

                ' Exit this method.
                Exit Sub

            End If

            ' Update the door tags list.
            DoUpdateDoorTagList()

        Catch ex As Exception

            ' Log this error.
            Logger.Log(Logger.LogLevel.Error, "Module_StatusChanged: {0}", App.BuildExceptionText(ex))

            ' Display a failure message.
            App.SignalFailure()

        End Try
    End Sub


    ''' <summary>
    ''' Batches are handled only in ReadTags. Every other mode drops them, including batches queued
    ''' before DoReadTagsEnd switched to Idle.
    ''' </summary>
    Private Sub _Module_TagsRead(sender As M5eControl, tags As List(Of RFIDTag))
        Try

            ' Required to update a UI control from a separate thread.
            If (InvokeRequired) Then

                ' Get the required params.
                Dim args As Object() = {sender, tags}

                ' Create a delegate to perform the required operation.
                Dim invokeDelegate As New M5eControl.RFIDTagsReadDelegate(AddressOf _Module_TagsRead)

                ' Invoke the delegate on the user thread.
                BeginInvoke(invokeDelegate, args)

                ' Exit this method.
                Exit Sub

            End If

            Select Case _Mode
                Case RunModes.Idle
                    Exit Sub
                Case RunModes.ReadTags
                    DoHandleTagsRead(tags)
            End Select

        Catch ex As Exception

            ' Log this error.
            Logger.Log(Logger.LogLevel.Error, "Module_TagsRead: {0}", App.BuildExceptionText(ex))

            ' Display a failure message.
            App.SignalFailure()

        End Try
    End Sub

    Private Sub _Module_TagRead(sender As M5eControl, tag As IAWCTag)
        If (InvokeRequired) Then

            Dim args As Object() = {sender, tag}

            Dim invokeDelegate As New M5eControl.RFIDTagReadDelegate(AddressOf _Module_TagRead)

            BeginInvoke(invokeDelegate, args)

        End If

    End Sub

    ''' <summary>
    ''' The label is cleared on every batch. An empty batch leaves it blank and does not restart the
    ''' inactivity timer, so the timeout counts from the last batch that held a tag.
    ''' </summary>
    Private Sub DoHandleTagsRead(tags As List(Of RFIDTag))
        lblTagData.Text = Nothing

        If (tags.Count <> 0) Then

            ' Restart the inactivity timer.
            tmrInactive.Enabled = False
            tmrInactive.Enabled = True

            ' With several tags in range no tag data is shown, only the count; for example, three
            ' tags show "3 tags detected".
            If (tags.Count > 1) Then
                lblTagData.Text = String.Format("{0} tags detected", tags.Count)
                Exit Sub
            End If

            If (tags.Count = 1) Then

                ' Restart the inactivity timer.
                tmrInactive.Enabled = False
                tmrInactive.Enabled = True

                ' TryCast yields Nothing instead of throwing when the EPC data is not an IAWCTag.
                ' That case is shown as "No AWC Data Found".
                Dim tag As IAWCTag = TryCast(tags(0).EPCData, IAWCTag)
                If (tag Is Nothing) Then

                    lblTagData.Text = "No AWC Data Found"
                    Exit Sub

                End If

                lblTagData.Text = tag.ToString()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Updates the data grid view based on the current module status.
    ''' </summary>
    Private Sub DoUpdateDoorTagList()

    End Sub

#End Region

#Region " Mode state "

    ''' <summary>
    ''' False tints the form MistyRose, and True restores the Control colour.
    ''' </summary>
    Private Sub DoSetInkToActiveState(connected As Boolean)
        _DatabaseConnected = connected
        Me.BackColor = If(_DatabaseConnected, SystemColors.Control, Color.MistyRose)
        DoInitControls()
    End Sub

#End Region

#Region " Hardware state "

    ''' <summary>
    ''' Shows "RG900: None" in red until the module exists. Once it exists, the port name is shown
    ''' even when the reader is not connected, and only the colour marks the state.
    ''' </summary>
    Private Sub UpdateHardwareStatus()
        Dim connected As Boolean = False
        Dim portName As String = "None"
        If (_Module IsNot Nothing) Then
            connected = HardwareConnectionOK
            portName = _Module.PortName
        End If
        tsslRG900Status.Text = String.Format("RG900: {0}", portName)
        tsslRG900Status.ForeColor = If(connected, Color.Black, Color.White)
        tsslRG900Status.BackColor = If(connected, Color.LimeGreen, Color.Red)
    End Sub

#End Region

#Region " Settings upgrade "

    ''' <summary>
    ''' My.Settings.Upgrade carries forward user settings from a previous version, once. The values
    ''' are then copied into App.Configuration once, guarded by App.Configuration.SettingsUpgraded. After that,
    ''' App.Configuration is the only source these settings are read from.
    ''' </summary>
    Protected Sub UpgradeMySettings()
        If (Not My.Settings.SettingsUpgraded) Then
            My.Settings.Upgrade()
            My.Settings.SettingsUpgraded = True
            My.Settings.Save()
        End If
        If (Not App.Configuration.SettingsUpgraded) Then
            App.Configuration.SettingsUpgraded = True
            App.Configuration.RFID_COMPort = My.Settings.RFID_COMPort
            App.Configuration.RG900_Antenna = My.Settings.RFID_Antennas
            App.Configuration.RFID_OperatingMode = My.Settings.RFID_OperatingMode
            App.Configuration.RFID_OptionsPassword = My.Settings.RFID_OptionsPassword
            App.Configuration.VerboseLogging = My.Settings.LogToFile
            App.Configuration.InactiveTimer_Minutes = My.Settings.InactiveTimeout
            App.Configuration.Location = My.Settings.WindowLocation
            App.Configuration.WindowState = My.Settings.WindowState
            App.Configuration.Save()
        End If
    End Sub

#End Region

#Region " Window state "

    ''' <summary>
    ''' When the window is maximized or minimized, RestoreBounds gives the normal-window position,
    ''' so that position is what gets saved.
    ''' </summary>
    Protected Sub SaveWindowState()
        If (Me.WindowState = FormWindowState.Normal) Then
            App.Configuration.Location = Me.Location
        Else
            App.Configuration.Location = Me.RestoreBounds.Location
        End If
        App.Configuration.WindowState = Me.WindowState
        App.Configuration.Save()
    End Sub

    Protected Sub RestoreWindowState()
        ' An empty point (0,0) is treated as "no saved location" and keeps the designer's
        ' CenterScreen placement. A window saved at exactly (0,0) is therefore also left centred.
        If (Not App.Configuration.Location.IsEmpty) Then
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = App.Configuration.Location
        End If
        Me.WindowState = App.Configuration.WindowState
    End Sub

#End Region

    ''' <summary>
    ''' Returns True only when the dialog closes with OK and the entered text equals
    ''' expectedPassword. Cancel returns False silently. A wrong entry shows one error message and
    ''' returns False with no retry.
    ''' </summary>
    Private Function CheckPassword(expectedPassword As String) As Boolean


        ' Set the result.
        Dim success As Boolean = False

        ' Create the dialog.
        Using passwordForm = New frmEnterPassword()

            ' Show the dialog.
            If (passwordForm.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                If (passwordForm.txtPassword.Text = expectedPassword) Then

                    ' Set the flag to true.
                    success = True

                Else

                    MessageBox.Show("The password you entered is incorrect.", "Login Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            End If

        End Using

        ' Return the result.
        Return success

    End Function

    ''' <summary>
    ''' Unless BackColor was set explicitly, a read-only TextBox reports the system Control colour.
    ''' Copying that colour back after clearing ReadOnly keeps the read-only look on an editable
    ''' box.
    ''' </summary>
    Private Shared Sub SetFormat(txtField As TextBox)
        txtField.SuspendLayout()

        txtField.ReadOnly = True

        Dim newColor As Color = txtField.BackColor

        txtField.ReadOnly = False

        txtField.BackColor = newColor

        txtField.ResumeLayout()

    End Sub

End Class
