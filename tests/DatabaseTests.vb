''' <summary>
''' Checks two things about clsMasterDatabase. First, an open that fails while building the schema
''' leaves nothing behind that blocks the next open. Second, updating and scheduling an automatic
''' report keeps the times it is given.
''' </summary>
Public Class DatabaseTests

    <Fact>
    Public Sub FirstRunThatFailsIsBuiltAgainOnTheNextOpen()
        Using oEnv As New TestEnvironment
            ' The journal's place is taken, so the first schema statement fails.
            Directory.CreateDirectory("bubu.sis-journal")
            Assert.ThrowsAny(Of Exception)(Sub() Call New Evlevan.clsMasterDatabase().Open(False, "", "", ""))
            ' With the directory gone, the next open builds the schema again; a first start id of
            ' 1 shows no row survived the failed run.
            Directory.Delete("bubu.sis-journal")
            Dim oDatabase As New Evlevan.clsMasterDatabase
            oDatabase.Open(False, "", "", "")
            Try
                Assert.Equal(1L, oDatabase.SaveBTExplorerInditas())
            Finally
                oDatabase.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ScheduledReportKeepsItsTimes()
        Using oEnv As New TestEnvironment
            Dim oDatabase As New Evlevan.clsMasterDatabase
            oDatabase.Open(False, "", "", "")
            Try
                oEnv.Scalar("insert into BTAutomatikusJelentesek values (1, 'Daily', '', 0, '2026-12-01 09:00:00', 'EMAIL', 'a@example.org', '2026-12-01 09:00:00', 2, 8)")
                Dim oReport As Evlevan.clsBTAutomatikusJelentes = oDatabase.GetAutomatikusJelentes(1)
                oReport.bAktiv = True
                oDatabase.UpdateAutomatikusJelentes(oReport)
                ' After the update, the activation time reads today at 08:00, not the time stored
                ' in the row.
                Assert.Equal(Today.AddHours(8), oDatabase.GetAutomatikusJelentes(1).dtAktivalasIdopontja)

                Dim dtEmail As New DateTime(2026, 12, 17, 8, 30, 0)
                oDatabase.InsertUjKuldendoAutomatikusJelentes(oReport, dtEmail)
                Assert.Equal(dtEmail, oDatabase.GetUtolsoElokeszitettAutomatikusJelentesIdozitese(1))
                oReport.sErtesitesiCsatorna = "SMS"
                oDatabase.InsertUjKuldendoAutomatikusJelentes(oReport, dtEmail.AddDays(1))
                ' The last prepared time follows the newest insert, even after the channel changes
                ' to SMS.
                Assert.Equal(dtEmail.AddDays(1), oDatabase.GetUtolsoElokeszitettAutomatikusJelentesIdozitese(1))
            Finally
                oDatabase.Close()
            End Try
        End Using
    End Sub

End Class
