Imports System.Data.SQLite
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test runs in a fresh folder: the database bubu.sis and the log are written in the current
''' folder, and the Bluetooth stand-in reads the phones in range from its phones folder.
''' </summary>
Public Class TestEnvironment
    Implements IDisposable

    Public ReadOnly sFolder As String
    Public ReadOnly sPhones As String
    Private ReadOnly msOldFolder As String

    Public Sub New(Optional ByVal bRadio As Boolean = True)
        msOldFolder = Environment.CurrentDirectory
        sFolder = Path.Combine(Path.GetTempPath(), "evlevan-test-" & Guid.NewGuid.ToString("N"))
        sPhones = Path.Combine(sFolder, "phones")
        Directory.CreateDirectory(sPhones)
        Environment.CurrentDirectory = sFolder
        Environment.SetEnvironmentVariable("EVLEVAN_PHONES", sPhones)
        If bRadio Then File.WriteAllLines(Path.Combine(sPhones, "radio.txt"), New String() {"PC radio", "00AABBCCDDEE"})
    End Sub

    ''' <summary>The explorer, joined and started as clsApplication.StartApplication does.</summary>
    Public Function StartExplorer() As Evlevan.clsBTExplorer
        Dim oBTExplorer As New Evlevan.clsBTExplorer
        oBTExplorer.oBTExplorerLogger = New Evlevan.clsEventLogger
        oBTExplorer.StartExplorer()
        Return oBTExplorer
    End Function

    ''' <summary>Puts a phone in range: its folder named by its address, with its name.</summary>
    Public Function AddPhone(ByVal sAddress As String, ByVal sName As String) As String
        Dim sPhone As String = Path.Combine(sPhones, sAddress)
        Directory.CreateDirectory(sPhone)
        File.WriteAllText(Path.Combine(sPhone, "name.txt"), sName)
        Return sPhone
    End Function

    ''' <summary>The phone sends a file to the PC.</summary>
    Public Sub PhoneSends(ByVal sAddress As String, ByVal sFileName As String, ByVal oData As Byte())
        Dim sOutbox As String = Path.Combine(sPhones, sAddress, "outbox")
        Directory.CreateDirectory(sOutbox)
        File.WriteAllBytes(Path.Combine(sOutbox, sFileName), oData)
    End Sub

    Public Function Inbox(ByVal sAddress As String) As String()
        Dim sInbox As String = Path.Combine(sPhones, sAddress, "inbox")
        If Not Directory.Exists(sInbox) Then Return New String() {}
        Return Directory.GetFiles(sInbox)
    End Function

    ''' <summary>A value read from the program's database in this folder.</summary>
    Public Function Scalar(ByVal sSql As String) As Object
        Using oConnection As New SQLiteConnection("Data Source=" & Path.Combine(sFolder, "bubu.sis"))
            oConnection.Open()
            Using oCommand As New SQLiteCommand(sSql, oConnection)
                Return oCommand.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Shared Function WaitFor(ByVal fCondition As Func(Of Boolean), Optional ByVal iSeconds As Integer = 60) As Boolean
        Dim dtEnd As DateTime = Now.AddSeconds(iSeconds)
        Do Until fCondition()
            If Now > dtEnd Then Return False
            Thread.Sleep(250)
        Loop
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = msOldFolder
        Try
            Directory.Delete(sFolder, True)
        Catch
        End Try
    End Sub
End Class
