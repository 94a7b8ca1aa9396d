''' <summary>
''' Tests the sending campaign from end to end, and the choice of the next due text message. The
''' first test starts the explorer with one phone present and inserts one message of each of the
''' five kinds. It waits until every sent-message table has a row, lets two more send rounds pass,
''' and then checks three things: the phone's inbox holds one file per message with the source bytes
''' or text, each table recorded the phone exactly once, and the stored picture and sound can be
''' read back. The second test works on clsMasterDatabase alone and walks GetKuldendoSzovegesUzenet
''' through skipped, delivered, refused and restarted messages.
''' </summary>
Public Class CampaignTests

    ''' <summary>
    ''' The phone's address is used twice: to add the phone, and to filter the sent-message tables
    ''' by BTDeviceAddress.
    ''' </summary>
    Private Const csPhone As String = "001122334455"

    ''' <summary>
    ''' Builds an active text message whose text is "Text " plus its visible id, so "hello" gives
    ''' "Text hello", which the inbox check expects. Validity starts and ends at Now, and the
    ''' selection test below shows such a message is still picked as due.
    ''' </summary>
    Private Shared Function NewText(ByVal sVisibleId As String) As Evlevan.clsBTSzovegesUzenet
        Dim oUzenet As New Evlevan.clsBTSzovegesUzenet
        oUzenet.sVisibleId = sVisibleId
        oUzenet.sUzenetSzovege = "Text " & sVisibleId
        oUzenet.bAktiv = True
        oUzenet.dtErvenyessegKezdete = Now
        oUzenet.dtErvenyessegVege = Now
        Return oUzenet
    End Function

    <Fact>
    Public Sub EachActiveMessageReachesThePhoneOnceAndIsRecorded()
        Using oEnv As New TestEnvironment
            oEnv.AddPhone(csPhone, "Anna")
            Dim sSource As String = Path.Combine(oEnv.sFolder, "source")
            Directory.CreateDirectory(sSource)
            ' The byte patterns differ, so each inbox file can be matched to its own source file.
            Dim oPicture As Byte() = {1, 2, 3, 4, 5}
            Dim oSound As Byte() = {9, 8, 7}
            Dim oCommon As Byte() = {42, 0, 42, 0}
            File.WriteAllBytes(Path.Combine(sSource, "p.jpg"), oPicture)
            File.WriteAllBytes(Path.Combine(sSource, "s.mp3"), oSound)
            File.WriteAllBytes(Path.Combine(sSource, "c.pdf"), oCommon)

            ' StopExplorer sits in Finally so the explorer's workers are stopped before the
            ' environment is disposed, even when an assertion fails.
            Dim oBTExplorer As Evlevan.clsBTExplorer = oEnv.StartExplorer()
            Try
                oBTExplorer.InsertUjSzovegesUzenet(NewText("hello"))
                ' The phone file's name comes from the visible id plus the source file's
                ' extension, as the expected inbox names show: "picture" with p.jpg arrives as
                ' picture.jpg.
                Dim oKep As New Evlevan.clsBTKepesUzenet With {.sVisibleId = "picture", .sKepesUzenetMegjegyzes = "", .sImageFilePath = Path.Combine(sSource, "p.jpg"), .bAktiv = True, .dtErvenyessegKezdete = Now, .dtErvenyessegVege = Now}
                oBTExplorer.InsertUjKepesUzenet(oKep)
                Dim oHang As New Evlevan.clsBTHangUzenet With {.sVisibleId = "sound", .sHangUzenetMegjegyzes = "", .sHangFilePath = Path.Combine(sSource, "s.mp3"), .bAktiv = True, .dtErvenyessegKezdete = Now, .dtErvenyessegVege = Now}
                oBTExplorer.InsertUjHangUzenet(oHang)
                ' The contact card has no source file; it arrives as card.vcf, and its text must
                ' contain the last name.
                Dim oNevjegy As New Evlevan.clsBTNevjegyUzenet With {.sVisibleId = "card", .sFirstName = "Anna", .sLastName = "Kiss", .sCompany = "Evlevan", .bAktiv = True, .dtErvenyessegKezdete = Now, .dtErvenyessegVege = Now}
                oBTExplorer.InsertUjNevjegyUzenet(oNevjegy)
                Dim oKoz As New Evlevan.clsBTKozonsegesFileUzenet With {.sVisibleId = "leaflet", .sKozonsegesFileUzenetMegjegyzes = "", .sKozonsegesFilePath = Path.Combine(sSource, "c.pdf"), .bAktiv = True, .dtErvenyessegKezdete = Now, .dtErvenyessegVege = Now}
                oBTExplorer.InsertUjKozonsegesFileUzenet(oKoz)

                Dim sTables As String() = {"BTElkuldottSzovegesUzenetek", "BTElkuldottKepesUzenetek", "BTElkuldottHangUzenetek", "BTElkuldottNevjegyUzenetek", "BTElkuldottKozonsegesFileUzenetek"}
                ' Polls until every sent table holds at least one row, so each of the five kinds
                ' went out at least once. count(*) comes back boxed, hence CLng.
                Assert.True(TestEnvironment.WaitFor(Function() Array.TrueForAll(sTables, Function(sTable) CLng(oEnv.Scalar("select count(*) from " & sTable)) > 0), 180))
                ' Two more rounds of the send master: nothing is sent again.
                Threading.Thread.Sleep(12000)

                ' Only sorted file names are compared, so the order of sending does not matter;
                ' exactly five names shows nothing arrived twice.
                Dim sInbox As String() = Array.ConvertAll(oEnv.Inbox(csPhone), Function(s) Path.GetFileName(s))
                Array.Sort(sInbox)
                Assert.Equal(New String() {"card.vcf", "hello.txt", "leaflet.pdf", "picture.jpg", "sound.mp3"}, sInbox)
                Dim sInboxFolder As String = Path.Combine(oEnv.sPhones, csPhone, "inbox")
                ' Trim lets line ends around the message text in the file pass.
                Assert.Equal("Text hello", File.ReadAllText(Path.Combine(sInboxFolder, "hello.txt")).Trim())
                Assert.Equal(oPicture, File.ReadAllBytes(Path.Combine(sInboxFolder, "picture.jpg")))
                Assert.Equal(oSound, File.ReadAllBytes(Path.Combine(sInboxFolder, "sound.mp3")))
                Assert.Equal(oCommon, File.ReadAllBytes(Path.Combine(sInboxFolder, "leaflet.pdf")))
                Assert.Contains("Kiss", File.ReadAllText(Path.Combine(sInboxFolder, "card.vcf")))
                For Each sTable As String In sTables
                    ' One row per table for this phone; a second row would mean a resend in the
                    ' extra rounds. Scalar returns a Long here, so the expected value is 1L.
                    Assert.Equal(1L, oEnv.Scalar("select count(*) from " & sTable & " where BTDeviceAddress = '" & csPhone & "'"))
                Next
                ' The picture preview and the sound player get the stored files back.
                Assert.Equal(oPicture, File.ReadAllBytes(oBTExplorer.RetrieveKepesUzenetImage(1)))
                ' Id 1 is the only picture and the only sound message inserted into the fresh
                ' database.
                Assert.Equal(oSound, File.ReadAllBytes(oBTExplorer.RetrieveHangUzenetFile(1)))
            Finally
                oBTExplorer.StopExplorer()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SelectionSkipsInactiveDeletedExpiredDeliveredAndRefusedMessages()
        Using oEnv As New TestEnvironment
            Dim oDatabase As New Evlevan.clsMasterDatabase
            ' The database is opened without a running explorer, so no send round interferes with
            ' the selection checks.
            oDatabase.Open(False, "", "", "")
            Try
                Dim oInactive As Evlevan.clsBTSzovegesUzenet = NewText("inactive")
                oInactive.bAktiv = False
                oDatabase.InsertUjSzovegesUzenet(oInactive)
                Dim oExpired As Evlevan.clsBTSzovegesUzenet = NewText("expired")
                oExpired.dtErvenyessegKezdete = Now.AddDays(-5)
                oExpired.dtErvenyessegVege = Now.AddDays(-2)
                oDatabase.InsertUjSzovegesUzenet(oExpired)
                Dim oFuture As Evlevan.clsBTSzovegesUzenet = NewText("future")
                oFuture.dtErvenyessegKezdete = Now.AddDays(2)
                oFuture.dtErvenyessegVege = Now.AddDays(5)
                oDatabase.InsertUjSzovegesUzenet(oFuture)
                oDatabase.InsertUjSzovegesUzenet(NewText("deleted"))
                oDatabase.InsertUjSzovegesUzenet(NewText("first"))
                oDatabase.InsertUjSzovegesUzenet(NewText("second"))
                ' The id is read back by visible id because the test keeps no id from the insert.
                Dim iDeleted As Integer = CInt(oEnv.Scalar("select SzovegesUzenetId from BTKuldhetoSzovegesUzenetek where SzovegesUzenetVisibleId = 'deleted'"))
                oDatabase.TorlesSzovegesUzenet(iDeleted)

                ' Inactive, expired, not-yet-valid and deleted messages are skipped, which leaves
                ' "first" as the earliest due message.
                Dim oDue As Evlevan.clsBTSzovegesUzenet = oDatabase.GetKuldendoSzovegesUzenet(csPhone, True)
                Assert.Equal("first", oDue.sVisibleId)
                Assert.Equal("Text first", oDue.sUzenetSzovege)

                ' Delivered to this phone: the next one is due; another phone still gets the first.
                oDatabase.SaveSikeresSzovegesUzenetKuldes(csPhone, oDue.iUzenetId, 1)
                ' A delivery is recorded per phone, so "second" is now due for this phone.
                Assert.Equal("second", oDatabase.GetKuldendoSzovegesUzenet(csPhone, True).sVisibleId)
                ' The other address has no delivery, so it still gets "first".
                Assert.Equal("first", oDatabase.GetKuldendoSzovegesUzenet("00AA11BB22CC", True).sVisibleId)

                ' Refused: skipped only while refusals count.
                Dim iSecond As Integer = oDatabase.GetKuldendoSzovegesUzenet(csPhone, True).iUzenetId
                ' Unlike the success record, the arguments here are the message id first, then the
                ' phone.
                oDatabase.SaveElutasitottSzovegesUzenetKuldes(iSecond, csPhone)
                ' With refusals counted, nothing is left: "first" was delivered and "second" was
                ' refused.
                Assert.Null(oDatabase.GetKuldendoSzovegesUzenet(csPhone, True))
                ' With False, the refusal is ignored and "second" is due again.
                Assert.Equal("second", oDatabase.GetKuldendoSzovegesUzenet(csPhone, False).sVisibleId)

                ' Restarting the campaign makes the delivered message due again.
                oDatabase.KampanyUjrainditas()
                ' After the restart "first" is due again, and it comes before "second".
                Assert.Equal("first", oDatabase.GetKuldendoSzovegesUzenet(csPhone, True).sVisibleId)
            Finally
                oDatabase.Close()
            End Try
        End Using
    End Sub

End Class
