Imports System.Text

''' <summary>What phones send to the PC, through their outbox in the Bluetooth stand-in.</summary>
Public Class ReceiveTests

    ''' <summary>
    ''' The same address names the phone's folder under the phones folder and is matched as
    ''' BTDeviceAddress in the database checks.
    ''' </summary>
    Private Const csPhone As String = "001122334455"

    Private Shared Sub SendText(ByVal oEnv As TestEnvironment, ByVal sText As String)
        ' File.WriteAllBytes overwrites, so a second send under the fixed name msg.txt replaces a
        ' message the explorer has not yet taken.
        oEnv.PhoneSends(csPhone, "msg.txt", Encoding.UTF8.GetBytes(sText & vbCrLf))
    End Sub

    ''' <summary>Waits for one file in the phone's inbox, then two more send rounds that must add none.</summary>
    Private Shared Function OnlyAnswer(ByVal oEnv As TestEnvironment) As String
        Assert.True(TestEnvironment.WaitFor(Function() oEnv.Inbox(csPhone).Length > 0))
        ' If a second answer arrives during this sleep, Assert.Single fails, so the sleep must
        ' stay longer than the explorer's send rounds.
        Threading.Thread.Sleep(12000)
        Assert.Single(oEnv.Inbox(csPhone))
        ' The full path is returned, so callers can read the file's bytes or take its name.
        Return oEnv.Inbox(csPhone)(0)
    End Function

    <Fact>
    Public Sub TextIsStoredWithThePhoneNameAndRunsInTheTicker()
        Using oEnv As New TestEnvironment
            oEnv.AddPhone(csPhone, "Anna")
            Dim oBTExplorer As Evlevan.clsBTExplorer = oEnv.StartExplorer()
            Dim sTicker As String = ""
            ' Every ticker change is appended to sTicker, so the later Contains check passes even
            ' when other text is shown along with the message.
            AddHandler oBTExplorer.FogadottSzovegesUzenetFutoTextChanged, Sub(sNewText) sTicker &= sNewText
            Try
                ' The name comes from the device search, so the phone is seen before it sends.
                Assert.True(TestEnvironment.WaitFor(Function() CLng(oEnv.Scalar("select count(*) from BTDeviceHistory")) = 1))
                ' An empty text first: receiving goes on after it.
                oEnv.PhoneSends(csPhone, "empty.txt", New Byte() {})
                ' The outbox empties once the explorer has taken the empty file, so waiting here
                ' makes sure it is handled before "hello" is sent.
                Assert.True(TestEnvironment.WaitFor(Function() Directory.GetFiles(Path.Combine(oEnv.sPhones, csPhone, "outbox")).Length = 0))
                SendText(oEnv, "hello")
                ' The wait allows 150 seconds instead of the default 60.
                Assert.True(TestEnvironment.WaitFor(Function() sTicker.Contains("hello"), 150))
                ' The empty text is stored as its own row, so group_concat joins an empty string
                ' and "hello" with the separator, giving "" & "|" & "hello" = "|hello".
                Assert.Equal("|hello", oEnv.Scalar("select group_concat(SzovegesUzenet, '|') from BTFogadottSzovegesUzenetek where BTDeviceAddress = '" & csPhone & "' and BTDeviceName = 'Anna'"))
            Finally
                oBTExplorer.StopExplorer()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RequestedSoundIsSentOnce()
        Using oEnv As New TestEnvironment
            oEnv.AddPhone(csPhone, "Anna")
            ' The current folder is the test folder, so the relative sHangFilePath resolves there
            ' and the file is removed with the folder.
            File.WriteAllBytes("tune.mp3", New Byte() {7, 7, 7})
            Dim oBTExplorer As Evlevan.clsBTExplorer = oEnv.StartExplorer()
            Try
                Dim oHang As New Evlevan.clsBTHangUzenet With {.sHangUzenetMegjegyzes = "tune", .sHangFilePath = "tune.mp3", .bAktiv = True, .dtErvenyessegKezdete = Now, .dtErvenyessegVege = Now}
                oBTExplorer.InsertUjKerhetoHangUzenet(oHang)
                SendText(oEnv, "MP3 1")
                Dim sAnswer As String = OnlyAnswer(oEnv)
                Assert.Equal("tune.mp3", Path.GetFileName(sAnswer))
                Assert.Equal(New Byte() {7, 7, 7}, File.ReadAllBytes(sAnswer))
                ' The database is new, so the inserted sound is expected to get id 1, the number
                ' the phone asked for in "MP3 1".
                Assert.Equal(1L, oEnv.Scalar("select count(*) from BTKertHangUzenetek where KertHangUzenetId = 1 and BTDeviceAddress = '" & csPhone & "'"))
            Finally
                oBTExplorer.StopExplorer()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PartnerSearchIsAnsweredOnce()
        Using oEnv As New TestEnvironment
            oEnv.AddPhone(csPhone, "Anna")
            Dim oBTExplorer As Evlevan.clsBTExplorer = oEnv.StartExplorer()
            Try
                ' Only sPartnerKeresoSzavak holds the word pizza, so the match can only come from
                ' the search words.
                oBTExplorer.InsertUjPartner(New Evlevan.clsBTPartner With {.sPartnerNev = "Pizzeria Roma", .sPartnerCim = "", .sPartnerTelefonszam = "", .sPartnerEmailCim = "", .sPartnerKapcsolattarto = "", .sPartnerKeresoSzavak = "pizza etterem"})
                SendText(oEnv, "KERESEK: pizza sushi")
                Dim sAnswer As String = File.ReadAllText(OnlyAnswer(oEnv))
                Assert.Contains("[PIZZA] - Pizzeria Roma", sAnswer)
                ' Each search word comes back upper-cased in brackets, and a word with no partner
                ' gets "Nincs eredmény.", so one answer covers both words.
                Assert.Contains("[SUSHI] - Nincs eredmény.", sAnswer)
            Finally
                oBTExplorer.StopExplorer()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ControlMessageIsStoredAndAnsweredOnce()
        Using oEnv As New TestEnvironment
            oEnv.AddPhone(csPhone, "Anna")
            Dim oBTExplorer As Evlevan.clsBTExplorer = oEnv.StartExplorer()
            Try
                SendText(oEnv, "cmd:lampa on")
                ' The phone sends the command in lower case, but both the answer and the stored
                ' row hold it in upper case.
                Assert.Contains("CMD:LAMPA ON", File.ReadAllText(OnlyAnswer(oEnv)))
                Assert.Equal("CMD:LAMPA ON", oEnv.Scalar("select VezerloUzenet from BTFogadottVezerloUzenetek where BTDeviceAddress = '" & csPhone & "'"))
            Finally
                oBTExplorer.StopExplorer()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PictureIsHandedOnWithSenderAndBytes()
        Using oEnv As New TestEnvironment
            oEnv.AddPhone(csPhone, "Anna")
            Dim oBTExplorer As Evlevan.clsBTExplorer = oEnv.StartExplorer()
            Dim sSender As String = Nothing
            Dim oReceived As Byte() = Nothing
            AddHandler oBTExplorer.SikeresKepesUzenetFogadas, Sub(sAddress, oFile)
                                                                  ' The bytes are set before the sender, so once the
                                                                  ' wait sees sSender, oReceived is already filled.
                                                                  oReceived = oFile
                                                                  sSender = sAddress
                                                              End Sub
            Try
                oEnv.PhoneSends(csPhone, "photo.jpg", New Byte() {255, 216, 1, 2})
                Assert.True(TestEnvironment.WaitFor(Function() sSender IsNot Nothing))
                Assert.Equal(csPhone, sSender)
                Assert.Equal(New Byte() {255, 216, 1, 2}, oReceived)
            Finally
                oBTExplorer.StopExplorer()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub StopEndsAWaitingReceiveWithoutAnError()
        Using oEnv As New TestEnvironment
            ' No phone is added, so the explorer has nothing to receive when it is stopped.
            Dim oBTExplorer As Evlevan.clsBTExplorer = oEnv.StartExplorer()
            Threading.Thread.Sleep(1000)
            ' StopExplorer runs on a task, so a stop that hangs fails the Wait after 60 seconds
            ' instead of blocking the test run.
            Dim oStop As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() oBTExplorer.StopExplorer())
            Assert.True(oStop.Wait(60000))
            ' The log bubu.lg is written in the test folder. The check passes when there is no
            ' log, or when the log has no ",Error," entry.
            Assert.False(File.Exists("bubu.lg") AndAlso File.ReadAllText("bubu.lg").Contains(",Error,"))
        End Using
    End Sub

End Class
