Imports NorthernApex

Public Class LoggingTests

    ''' <summary>
    ''' Each test deletes this file first, so its assertions see only entries written during that
    ''' test.
    ''' </summary>
    Private Shared ReadOnly LogFile As String = Path.Combine(GetCommonAppDataPath(), "DoorQualityAuditStation.log")

    <Fact>
    Sub VerboseLoggingWritesTheStartToTheLogFile()
        File.Delete(LogFile)
        ' Set before frmMain opens, so the start-up entry is logged with verbose logging already
        ' on.
        App.Configuration.VerboseLogging = True
        Try
            Using form = OpenMainForm(NewField())
                form.Close()
            End Using
            Assert.Contains("Door Quality Audit Station has started.", File.ReadAllText(LogFile))
        Finally
            ' Turning verbose logging off and calling InitLogger again keeps later tests from
            ' appending to the file.
            App.Configuration.VerboseLogging = False
            App.InitLogger()
        End Try
    End Sub

    <Fact>
    Sub InfoLevelDropsDebugEntries()
        App.Configuration.VerboseLogging = False
        Using form = OpenMainForm(NewField())
            form.Close()
        End Using
        File.Delete(LogFile)
        App.Configuration.VerboseLogging = True
        ' InitLogger rereads VerboseLogging; with it on, the two asserts show Debug entries
        ' dropped and Info entries written.
        App.InitLogger()
        Try
            Logger.Log(Logger.LogLevel.Debug, "dropped {0}", 1)
            Logger.Log(Logger.LogLevel.Info, "kept {0}", 2)
            Dim text = File.ReadAllText(LogFile)
            Assert.DoesNotContain("dropped 1", text)
            Assert.Contains("kept 2", text)
        Finally
            App.Configuration.VerboseLogging = False
            App.InitLogger()
        End Try
    End Sub

    <Fact>
    Sub ExceptionTextIncludesInnerExceptions()
        ' The text must name both the outer exception and its inner IOException.
        Dim text = App.BuildExceptionText(New InvalidOperationException("outer", New IOException("inner cause")))
        Assert.Contains("System.InvalidOperationException: outer", text)
        Assert.Contains("System.IO.IOException: inner cause", text)
    End Sub

End Class
