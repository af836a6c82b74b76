''' <summary>
''' Checks what App.Configuration keeps between runs: the window location saved on close, a one-time
''' copy of My.Settings values guarded by SettingsUpgraded, and recovery from an unreadable settings
''' file. Fresh AppConfig instances read the file back.
''' </summary>
Public Class SettingsTests

    Private Shared ReadOnly ConfigFile As String = Path.Combine(GetCommonAppDataPath(), "DoorQualityAuditStation.config")

    <Fact>
    Sub WindowLocationIsSavedOnCloseAndRestoredOnStart()
        Dim field = NewField()
        Using form = OpenMainForm(field)
            form.Location = New Point(40, 50)
            form.Close()
        End Using

        Dim fresh = AppConfig.GetInstance()
        fresh.Initialize()
        Assert.Equal(New Point(40, 50), fresh.Location)
        Assert.Equal(field, fresh.RFID_COMPort)

        Using form = OpenMainForm(field)
            Assert.Equal(New Point(40, 50), form.Location)
            form.Close()
        End Using
    End Sub

    <Fact>
    Sub MySettingsAreMigratedOnce()
        Dim settings = Door_Quality_Audit_Station.My.MySettings.Default
        settings.RFID_COMPort = NewField()
        settings.InactiveTimeout = 5
        ' Clearing SettingsUpgraded makes the next start copy the port and timeout from
        ' My.Settings. The timeout counts minutes, so 5 becomes 5 × 60 × 1000 ms.
        App.Configuration.SettingsUpgraded = False
        Using form As New frmMain()
            form.Show()
            Assert.Equal(Color.LimeGreen, form.tsslRG900Status.BackColor)
            Assert.Equal(5 * 60 * 1000, form.tmrInactive.Interval)
            form.Close()
        End Using
        Assert.True(App.Configuration.SettingsUpgraded)

        Dim migratedPort = settings.RFID_COMPort
        ' With SettingsUpgraded now set, this later change to My.Settings is not copied again.
        settings.RFID_COMPort = "changed later"
        Using form As New frmMain()
            form.Show()
            form.Close()
        End Using
        Assert.Equal(migratedPort, App.Configuration.RFID_COMPort)
    End Sub

    <Fact>
    Sub UnreadableFileIsSetAsideAndDefaultsLoad()
        Dim folder = GetCommonAppDataPath()
        Directory.CreateDirectory(folder)
        Dim badFilesBefore = Directory.GetFiles(folder, "DoorQualityAuditStation.config.*.bad").Length
        File.WriteAllText(ConfigFile, "not a settings file")

        ' A new AppDomain has its own shared App state, so the bad file is loaded afresh and the
        ' port comes back through SetData.
        Dim domain = AppDomain.CreateDomain("bad config", Nothing, AppDomain.CurrentDomain.SetupInformation)
        domain.DoCallBack(AddressOf LoadConfiguration)

        ' The unreadable file is set aside as a new .bad file, and defaults with COM1 are loaded
        ' and written back.
        Assert.Equal(badFilesBefore + 1, Directory.GetFiles(folder, "DoorQualityAuditStation.config.*.bad").Length)
        Assert.Equal("COM1", domain.GetData("RFID_COMPort"))
        Assert.Contains("<RFID_COMPort>COM1</RFID_COMPort>", File.ReadAllText(ConfigFile))
    End Sub

    Private Shared Sub LoadConfiguration()
        AppDomain.CurrentDomain.SetData("RFID_COMPort", App.Configuration.RFID_COMPort)
    End Sub

End Class
