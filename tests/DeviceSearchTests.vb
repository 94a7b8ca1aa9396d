Public Class DeviceSearchTests

    <Fact>
    Public Sub SearchReportsPhonesInRangeAndRecordsArrivalAndDeparture()
        Using oEnv As New TestEnvironment
            oEnv.AddPhone("001122334455", "Anna")
            Dim sBela As String = oEnv.AddPhone("00AA11BB22CC", "Bela")
            Dim colFound As Evlevan.colBTDevice = Nothing
            Dim oBTExplorer As Evlevan.clsBTExplorer = oEnv.StartExplorer()
            AddHandler oBTExplorer.SearchBTDevicesFinished, Sub(colBTDevices) colFound = colBTDevices
            Try
                Assert.True(TestEnvironment.WaitFor(Function() colFound IsNot Nothing))
                Dim sFound As New List(Of String)
                For Each oBTDevice As Evlevan.clsBTDevice In colFound
                    sFound.Add(oBTDevice.BTDeviceId & "=" & oBTDevice.BTDeviceName)
                Next
                sFound.Sort()
                Assert.Equal(New String() {"001122334455=Anna", "00AA11BB22CC=Bela"}, sFound.ToArray())
                Assert.Equal(2L, oEnv.Scalar("select count(*) from BTDeviceHistory where BTDeviceKilepesIdopontja is null"))

                Directory.Delete(sBela, True)
                Assert.True(TestEnvironment.WaitFor(Function() CLng(oEnv.Scalar("select count(*) from BTDeviceHistory where BTDeviceAddress = '00AA11BB22CC' and BTDeviceKilepesIdopontja is not null")) = 1))
                Assert.Equal(1L, oEnv.Scalar("select count(*) from BTDeviceHistory where BTDeviceKilepesIdopontja is null"))
                ' Both phones were seen today, the one that left too.
                Assert.Equal(2, oBTExplorer.OsszesLatogatoSzamaAdottNapon(Now))
            Finally
                oBTExplorer.StopExplorer()
            End Try
        End Using
    End Sub

End Class
