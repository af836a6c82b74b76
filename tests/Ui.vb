' Drives the program's forms as the operator would: a tag field file for the reader stand-in,
' a message pump with a time bound, and answers to modal dialogs given from a timer.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Ui

    ''' <summary>
    ''' A new tag field file holding these EPCs (hex), one a line.
    ''' </summary>
    Function NewField(ParamArray epcs As String()) As String
        Dim path = IO.Path.GetTempFileName()
        File.WriteAllLines(path, epcs)
        Return path
    End Function

    ''' <summary>
    ''' Opens frmMain as the program shows it, with the reader on this port.
    ''' </summary>
    Function OpenMainForm(port As String) As frmMain
        App.Configuration.SettingsUpgraded = True
        App.Configuration.RFID_COMPort = port
        Dim form As New frmMain()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Function PumpUntil(condition As Func(Of Boolean)) As Boolean
        Dim watch = Stopwatch.StartNew()
        Do Until condition() OrElse watch.ElapsedMilliseconds > 5000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    ''' <summary>
    ''' Answers each dialog (a shown form other than frmMain) as it opens, in order, until disposed;
    ''' one beyond the answers is closed. Seen lists their titles.
    ''' </summary>
    Function AnswerDialogs(ParamArray answers As Action(Of Form)()) As DialogAnswers
        Return New DialogAnswers(answers)
    End Function

    Class DialogAnswers
        Implements IDisposable

        Public ReadOnly Seen As New List(Of String)
        Private ReadOnly _Timer As New Timer() With {.Interval = 200}

        Sub New(answers As Action(Of Form)())
            AddHandler _Timer.Tick,
                Sub()
                    Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) Not TypeOf f Is frmMain AndAlso f.Visible)
                    If (dialog Is Nothing) Then Return
                    Seen.Add(dialog.Text)
                    If (Seen.Count <= answers.Length) Then answers(Seen.Count - 1)(dialog) Else dialog.Close()
                End Sub
            _Timer.Start()
        End Sub

        Sub Dispose() Implements IDisposable.Dispose
            _Timer.Dispose()
        End Sub

    End Class

    Sub ClickButton(dialog As Form, text As String)
        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = text).PerformClick()
    End Sub

End Module
