Public Class MainFormTests

    Private Const AWCTag1 As String = "444F4F522D3132333435" ' DOOR-12345
    Private Const AWCTag2 As String = "444F4F522D3637383930" ' DOOR-67890

    <Fact>
    Sub ShowsVersionOnLoad()
        Using form = OpenMainForm(NewField())
            Assert.Equal("Version: " & GetType(frmMain).Assembly.GetName().Version.ToString(), form.tsslVersion.Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Sub StatusShowsWhetherTheReaderAnswers()
        Dim field = NewField()
        Using form = OpenMainForm(field)
            ' The status text carries the reader's port name, which here is the field file's path.
            Assert.Equal("RG900: " & field, form.tsslRG900Status.Text)
            Assert.Equal(Color.LimeGreen, form.tsslRG900Status.BackColor)
            Assert.True(form.btnReadTagsStartStop.Enabled)
            form.Close()
        End Using
        ' A port file that doesn't exist leaves the reader unconnected: red status and a disabled
        ' scan button.
        Using form = OpenMainForm(field & ".missing")
            Assert.Equal(Color.Red, form.tsslRG900Status.BackColor)
            Assert.False(form.btnReadTagsStartStop.Enabled)
            form.Close()
        End Using
    End Sub

    <Fact>
    Sub ScanShowsTagDataUntilStopped()
        Dim field = NewField(AWCTag1)
        Using form = OpenMainForm(field)
            form.btnReadTagsStartStop.PerformClick()
            Assert.True(form.lblScanning.Visible)
            Assert.True(PumpUntil(Function() form.lblTagData.Text = "DOOR-12345"))

            File.WriteAllLines(field, {AWCTag1, AWCTag2})
            ' With two AWC tags in the field the label shows a count instead of either tag's data.
            Assert.True(PumpUntil(Function() form.lblTagData.Text = "2 tags detected"))

            File.WriteAllLines(field, {"E2003412B802011812345678"})
            ' An EPC with any byte outside printable ASCII carries no AWC data, so no tag data is
            ' shown.
            Assert.True(PumpUntil(Function() form.lblTagData.Text = "No AWC Data Found"))

            form.btnReadTagsStartStop.PerformClick()
            Application.DoEvents()
            Assert.Equal("", form.lblTagData.Text)
            Assert.False(form.lblScanning.Visible)
            form.Close()
        End Using
    End Sub

    <Fact>
    Sub InactivityStopsAScan()
        Using form = OpenMainForm(NewField())
            form.btnReadTagsStartStop.PerformClick()
            ' Shortened once the scan is running so the inactivity stop lands within PumpUntil's
            ' five-second bound.
            form.tmrInactive.Interval = 100
            Assert.True(PumpUntil(Function() Not form.lblScanning.Visible))
            Assert.Equal("Scan RFID" & vbCrLf & "Tags", form.btnReadTagsStartStop.Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Sub ExitWhileReadingAsksAndCancelKeepsTheWindow()
        Using form = OpenMainForm(NewField())
            form.btnReadTagsStartStop.PerformClick()
            ' Exit during a scan asks for confirmation under the program's title, and Cancel keeps
            ' the window. Once the scan is stopped, Exit closes it with no dialog left to answer.
            Using dialogs = AnswerDialogs(Sub(d) ClickButton(d, "Cancel"))
                form.mnuExit.PerformClick()
                Assert.Equal({"Door Quality Audit Station"}, dialogs.Seen)
            End Using
            Assert.True(form.Visible)
            form.btnReadTagsStartStop.PerformClick()
            form.mnuExit.PerformClick()
            Assert.False(form.Visible)
        End Using
    End Sub

End Class
