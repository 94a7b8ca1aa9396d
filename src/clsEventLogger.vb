Imports System
Imports System.Threading
Imports System.Data.SQLite
Imports System.IO

Public Class clsEventLogger
    ''' <summary>
    ''' An unnamed Mutex is local to this process and shared only by calls on the same logger
    ''' instance; it keeps one call's file append and web report from interleaving with another's.
    ''' </summary>
    Private moMutexEventLog As Mutex
    Private cApplicationLogFile As String = "bubu.lg"

    Public Sub LogError(ByVal ex As Exception)
        Try
            moMutexEventLog.WaitOne()
            ' Writes one line of timestamp, level and message. Commas are stripped from the
            ' message so each line keeps exactly three comma-separated fields; a message of "disk,
            ' full" is written as "disk full".
            File.AppendAllText(cApplicationLogFile, Format(Now, "yyyy.MM.dd HH:mm:ss") & "," & "Error" & "," & Replace(ex.Message, ",", "") & vbCrLf)

            Dim oSelreTixWebService As New Evlevan.SelreTixWebService.SelreTixWebService
            oSelreTixWebService.Timeout = 15000
            ' A failed web report is swallowed here, and a failed file write by the outer Catch,
            ' so logging an error never throws to the caller; the release in Finally runs on every
            ' path.
            Try
                oSelreTixWebService.SelreTixProductErrorLogging(System.Windows.Forms.Application.ProductName & "[" & System.Windows.Forms.Application.ProductVersion & "]", ex.Message, "YOUR_ERROR_LOGGING_PASSWORD")
            Catch ex1 As Exception

            End Try
        Catch ex2 As Exception

        Finally
            moMutexEventLog.ReleaseMutex()
        End Try
    End Sub
    Public Sub LogInformation(ByVal sInformation As String)
        Try
            moMutexEventLog.WaitOne()
            File.AppendAllText(cApplicationLogFile, Format(Now, "yyyy.MM.dd HH:mm:ss") & "," & "Information" & "," & Replace(sInformation, ",", "") & vbCrLf)
        Catch ex2 As Exception
        Finally
            moMutexEventLog.ReleaseMutex()
        End Try
    End Sub
    Public Sub New()
        Try
            moMutexEventLog = New Mutex

        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".New}" & ex.Message)
        End Try
    End Sub
End Class
