''' <summary>
''' Tests the explorer's device search and the main window joined to it. The environment adds phones
''' as folders, and deleting a phone's folder takes that phone out of range. The search test checks
''' what a finished search reports and the arrival and departure rows in BTDeviceHistory. The window
''' test runs the form modally, with a timer that closes every other form and then the window. It
''' then waits past one send-master report before stopping the explorer.
''' </summary>
Public Class DeviceSearchTests

    <Fact>
    Public Sub SearchReportsPhonesInRangeAndRecordsArrivalAndDeparture()
        Using oEnv As New TestEnvironment
            oEnv.AddPhone("001122334455", "Anna")
            Dim sBela As String = oEnv.AddPhone("00AA11BB22CC", "Bela")
            Dim colFound As Evlevan.colBTDevice = Nothing
            Dim oBTExplorer As Evlevan.clsBTExplorer = oEnv.StartExplorer()
            ' colFound stays Nothing until a search finishes; the wait below polls it.
            AddHandler oBTExplorer.SearchBTDevicesFinished, Sub(colBTDevices) colFound = colBTDevices
            Try
                Assert.True(TestEnvironment.WaitFor(Function() colFound IsNot Nothing))
                Dim sFound As New List(Of String)
                For Each oBTDevice As Evlevan.clsBTDevice In colFound
                    ' Id=name pairs are sorted, so the order of discovery does not matter.
                    sFound.Add(oBTDevice.BTDeviceId & "=" & oBTDevice.BTDeviceName)
                Next
                sFound.Sort()
                Assert.Equal(New String() {"001122334455=Anna", "00AA11BB22CC=Bela"}, sFound.ToArray())
                ' Each arrival opens a history row that has no leaving time yet.
                Assert.Equal(2L, oEnv.Scalar("select count(*) from BTDeviceHistory where BTDeviceKilepesIdopontja is null"))

                ' AddPhone returns the phone's folder; deleting it takes the second phone out of
                ' range, so a later search must close its row.
                Directory.Delete(sBela, True)
                Assert.True(TestEnvironment.WaitFor(Function() CLng(oEnv.Scalar("select count(*) from BTDeviceHistory where BTDeviceAddress = '00AA11BB22CC' and BTDeviceKilepesIdopontja is not null")) = 1))
                ' The first phone's row stays open.
                Assert.Equal(1L, oEnv.Scalar("select count(*) from BTDeviceHistory where BTDeviceKilepesIdopontja is null"))
                ' Both phones were seen today, the one that left too.
                Assert.Equal(2, oBTExplorer.OsszesLatogatoSzamaAdottNapon(Now))
            Finally
                oBTExplorer.StopExplorer()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The main window joined to a running explorer as clsApplication.StartApplication joins them:
    ''' the workers' events change its device list and counters on the window's own thread only;
    ''' after the window is closed they are dropped quietly and StopExplorer returns.
    ''' </summary>
    <Fact>
    Public Sub MainWindowListsPhonesOnItsOwnThreadAndStopsCleanly()
        Using oEnv As New TestEnvironment
            oEnv.AddPhone("001122334455", "Anna")
            oEnv.AddPhone("00AA11BB22CC", "Bela")
            Dim oBTExplorer As Evlevan.clsBTExplorer = oEnv.StartExplorer()
            Dim oForm As New Evlevan.MainForm
            oForm.moBTExplorer = oBTExplorer
            Dim lstBTDevices As Windows.Forms.ListView = oForm.Controls.Find("lstBTDevices", True)(0)
            ' A concurrent bag takes ids from whatever thread raises the handlers; the check below
            ' requires every one to be the test thread.
            Dim oThreads As New Collections.Concurrent.ConcurrentBag(Of Integer)
            Dim oRecord As EventHandler = Sub() oThreads.Add(Threading.Thread.CurrentThread.ManagedThreadId)
            AddHandler lstBTDevices.EnabledChanged, oRecord
            AddHandler oForm.Controls.Find("lblJelenlevoEszkozokSzama", True)(0).TextChanged, oRecord
            AddHandler oForm.Controls.Find("lblSikeresUzenetKuldesekSzama", True)(0).TextChanged, oRecord
            ' The 60-second limit closes a window that never lists both phones, so the test fails
            ' on the list check instead of hanging.
            Dim dtEnd As DateTime = Now.AddSeconds(60)
            Dim oTimer As New Windows.Forms.Timer With {.Interval = 250}
            AddHandler oTimer.Tick, Sub()
                                        ' The unregistered copy's warning is closed; the window once it lists both phones.
                                        For i As Integer = Windows.Forms.Application.OpenForms.Count - 1 To 0 Step -1
                                            If Windows.Forms.Application.OpenForms(i) IsNot oForm Then Windows.Forms.Application.OpenForms(i).Close()
                                        Next
                                        If lstBTDevices.Items.Count = 2 OrElse Now > dtEnd Then oForm.Close()
                                    End Sub
            oTimer.Start()
            ' ShowDialog runs the message loop on the test thread, which makes that thread the
            ' window's own.
            oForm.ShowDialog()
            oTimer.Stop()
            ' The send master reports every 5 seconds: its reports after the close are dropped.
            Threading.Thread.Sleep(6000)
            oBTExplorer.StopExplorer()
            ' Only item texts, the phone addresses, are compared, in sorted order.
            Assert.Equal(New String() {"001122334455", "00AA11BB22CC"}, (From oItem As Windows.Forms.ListViewItem In lstBTDevices.Items Order By oItem.Text Select oItem.Text).ToArray())
            Assert.NotEmpty(oThreads)
            Assert.All(oThreads, Sub(iThread) Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, iThread))
            ' A missing log file counts as empty, so the check passes when nothing was logged.
            Assert.DoesNotContain(",Error,", If(File.Exists("bubu.lg"), File.ReadAllText("bubu.lg"), ""))
            oForm.Dispose()
        End Using
    End Sub

End Class
