''' <summary>
''' Checks two host paths. A made-up product key is saved and read back by a new clsBTExplorer but
''' leaves the copy unregistered. A logged error reaches both bubu.lg and the vendor service's call
''' log.
''' </summary>
Public Class HostStandInTests

    <Fact>
    Public Sub WrongProductKeyLeavesTheCopyUnregistered()
        Using oEnv As New TestEnvironment
            Dim oBTExplorer As New Evlevan.clsBTExplorer
            Dim oBeallitasok As Evlevan.clsBeallitasok = oBTExplorer.GetBeallitasok()
            Assert.False(oBTExplorer.RegisztraltVerzio)
            oBeallitasok.ProductKey = "0123456789ABCDEF0123456789ABCDEF"
            oBTExplorer.SetBeallitasok(oBeallitasok)
            Try
                Dim oRestarted As New Evlevan.clsBTExplorer
                Assert.Equal("0123456789ABCDEF0123456789ABCDEF", oRestarted.RegisztraciosKey)
                Assert.NotEqual("", oRestarted.RendszerKey)
                Assert.False(oRestarted.RegisztraltVerzio)
            Finally
                ' The empty key is restored so later tests start unregistered.
                oBeallitasok.ProductKey = ""
                oBTExplorer.SetBeallitasok(oBeallitasok)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LoggedErrorReachesLogFileAndVendorService()
        Using oEnv As New TestEnvironment
            Dim oLogger As New Evlevan.clsEventLogger
            oLogger.LogError(New Exception("disk, full"))
            ' bubu.lg loses the message's comma, the field separator there; the service log keeps
            ' the original text.
            Assert.Contains(",Error,disk full", File.ReadAllText("bubu.lg"))
            Assert.Contains("disk, full", File.ReadAllText(Environment.GetEnvironmentVariable("SELRETIX_LOG")))
        End Using
    End Sub

End Class
