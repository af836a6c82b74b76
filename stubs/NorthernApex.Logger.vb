' Replacement for NorthernApex's logger library, which can't be had here: only the members that
' App.vb and frmMain call. It keeps this run's entries and appends each to the log file, if one is set.
Imports System.IO
Imports System.Windows.Forms

Namespace NorthernApex

    Public Class Logger

        Public Enum LogLevel
            Debug
            Info
            [Error]
        End Enum

        Private Shared ReadOnly _Entries As New List(Of String)
        Private Shared _Level As LogLevel = LogLevel.Debug
        Private Shared _LogFile As String

        Public Shared Sub SetLogLevel(ByVal level As LogLevel)
            _Level = level
        End Sub

        ''' <summary>
        ''' Sets the file each entry is appended to; Nothing keeps entries in memory only.
        ''' </summary>
        Public Shared Sub SetLogFile(ByVal path As String)
            _LogFile = path
        End Sub

        ''' <summary>
        ''' Entries below the level set by SetLogLevel are dropped.
        ''' </summary>
        Public Shared Sub Log(ByVal level As LogLevel, ByVal format As String, ByVal ParamArray args As Object())
            If (level < _Level) Then Return
            Dim entry = String.Format("{0:yyyy-MM-dd HH:mm:ss} [{1}] {2}", Date.Now, level, String.Format(format, args))
            SyncLock _Entries
                _Entries.Add(entry)
                If (_LogFile IsNot Nothing) Then
                    File.AppendAllText(_LogFile, entry & Environment.NewLine)
                End If
            End SyncLock
        End Sub

        Public Shared Sub CBLog(ByVal level As LogLevel, ByVal format As String, ByVal ParamArray args As Object())
            Log(level, format, args)
        End Sub

        Public Class CBErrorLogger

            Public Shared Sub Log(ByVal ex As Exception)
                Logger.Log(LogLevel.Error, "{0}", ex)
            End Sub

            ''' <summary>
            ''' Opens a window listing this run's entries, without waiting for it to close.
            ''' </summary>
            Public Shared Sub ShowLogViewer()
                Dim viewer As New Form() With {.Text = "Log Viewer", .Width = 800, .Height = 400}
                Dim list As New ListBox() With {.Dock = DockStyle.Fill, .HorizontalScrollbar = True}
                SyncLock _Entries
                    list.Items.AddRange(_Entries.ToArray())
                End SyncLock
                viewer.Controls.Add(list)
                viewer.Show()
            End Sub

        End Class

    End Class

End Namespace
