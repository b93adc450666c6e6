Imports System.IO

''' <summary>
''' Writes the program's log file in its data folder; nothing shows it.
''' </summary>
Public Class Form_Log

    ''' <summary>
    ''' The program's data folder, made when missing.
    ''' </summary>
    Public Shared Function GetPath() As String
        Dim p As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "WinSpectrumIII")
        Directory.CreateDirectory(p)
        Return p
    End Function

    ''' <summary>
    ''' Appends a dated line with text and, when ex is given, its message and where it happened.
    ''' </summary>
    Public Shared Sub logfile(ex As Exception, text As String)
        Try
            Dim s As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & text
            If ex IsNot Nothing Then s &= " " & ex.Message & " " & ex.StackTrace
            SyncLock "logfile"
                File.AppendAllText(Path.Combine(GetPath(), "log.txt"), s & Environment.NewLine)
            End SyncLock
        Catch
        End Try
    End Sub
End Class
