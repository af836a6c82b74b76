''' <summary>
''' Options is reached through a password check against RFID_OptionsPassword. A wrong password shows
''' Login Failed and no Options window. The right one opens frmOptions, whose OK saves the settings
''' and leads frmMain to reconnect on the new port.
''' </summary>
Public Class OptionsTests

    Private Shared Sub EnterPassword(dialog As Form, password As String)
        CType(dialog, frmEnterPassword).txtPassword.Text = password
        ClickButton(dialog, "OK")
    End Sub

    <Fact>
    Sub WrongPasswordOpensNoOptions()
        App.Configuration.RFID_OptionsPassword = "secret"
        Using form = OpenMainForm(NewField())
            ' The second answer clicks OK on Login Failed; an Options window would have appeared
            ' in Seen as a third title.
            Using dialogs = AnswerDialogs(Sub(d) EnterPassword(d, "wrong"), Sub(d) ClickButton(d, "OK"))
                form.mnuOptions.PerformClick()
                Assert.Equal({"Enter Password", "Login Failed"}, dialogs.Seen)
            End Using
            form.Close()
        End Using
    End Sub

    <Fact>
    Sub RightPasswordAndNewPortReconnectTheReader()
        Dim logFile = Path.Combine(GetCommonAppDataPath(), "DoorQualityAuditStation.log")
        File.Delete(logFile)
        App.Configuration.RFID_OptionsPassword = "secret"
        App.Configuration.VerboseLogging = False
        Dim newPort = NewField()
        ' Starting on a missing port shows that the green status afterwards comes from
        ' reconnecting on the new one.
        Using form = OpenMainForm(newPort & ".missing")
            Using dialogs = AnswerDialogs(Sub(d) EnterPassword(d, "secret"),
                                          Sub(d)
                                              Dim options = CType(d, frmOptions)
                                              options.txtCOMPort.Text = newPort
                                              options.chkLogToFile.Checked = True
                                              options.btnOK.PerformClick()
                                          End Sub)
                form.mnuOptions.PerformClick()
                Assert.Equal({"Enter Password", "Options"}, dialogs.Seen)
            End Using
            Assert.Equal("RG900: " & newPort, form.tsslRG900Status.Text)
            Assert.Equal(Color.LimeGreen, form.tsslRG900Status.BackColor)
            form.Close()
        End Using
        ' A fresh instance reads the saved file, showing that OK wrote the port and logging choice
        ' to disk.
        Dim saved = AppConfig.GetInstance()
        saved.Initialize()
        Assert.Equal(newPort, saved.RFID_COMPort)
        Assert.True(saved.VerboseLogging)
        Assert.Contains("[Info]", File.ReadAllText(logFile))
        App.Configuration.VerboseLogging = False
        App.InitLogger()
    End Sub

End Class
