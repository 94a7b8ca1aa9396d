Imports System.Threading
''' <summary>
''' Repeats Bluetooth discovery on a background thread: each round raises SearchBTDevicesStarting,
''' calls moBTClient.DiscoverBTDevices, raises SearchBTDevicesFinished with the result, then sleeps
''' for the period read from the moBTExplorer settings.
''' </summary>
Public Class clsThreadMasterSearchBTDevices
    Inherits clsThread

#Region "Class Members Of MasterSearchBTDevices"

    Private moBTExplorer As clsBTExplorer
    Private moBTClient As clsBTClient

#End Region

#Region "Functions Of MasterSearchBTDevices"

    Public Overrides Sub Start()
        Try
            moThread = New Thread(AddressOf Me.SearchBTDevicesThreadFunction)
            moThread.Priority = ThreadPriority.Lowest
            moThread.Name = "SearchBTDevicesThread"
            moThread.Start()
        Catch oEx As System.Exception
            Throw New Exception(Me.GetType.ToString() & ".Start}" & oEx.Message)
        End Try
    End Sub

    Public Overrides Sub Stopp()
        Try
            Me.bStopRequest = True
        Catch oEx As System.Exception
            Throw New Exception(Me.GetType.ToString() & ".Stopp}" & oEx.Message)
        End Try
    End Sub

    Private Sub SearchBTDevicesThreadFunction()
        Try
            Dim oActBTDevice As clsBTDevice
            Dim iJelenlevokKeresesiPeriodusa As Integer
            Dim colBTdevices As colBTDevice

            ' Waits 10 seconds before the first search.
            System.Threading.Thread.Sleep(cApplicationStartDelay)

            ' Stop is checked only between rounds, so after Stopp a running discovery and the full
            ' sleep still complete before the loop ends.
            Do While Me.bStopRequest = False
                colBTdevices = New colBTDevice
                RaiseEvent SearchBTDevicesStarting()
                colBTdevices = moBTClient.DiscoverBTDevices()
                For Each oActBTDevice In colBTdevices
                Next
                ' Handlers run on this worker thread; the local reference is dropped right after,
                ' so a handler that keeps the collection owns it.
                RaiseEvent SearchBTDevicesFinished(colBTdevices)
                colBTdevices = Nothing
                ' Read again every round, so a changed period applies from the next sleep;
                ' Thread.Sleep takes it as milliseconds.
                iJelenlevokKeresesiPeriodusa = moBTExplorer.GetBeallitasok().JelenlevokKeresesiPeriodusa
                System.Threading.Thread.Sleep(iJelenlevokKeresesiPeriodusa)
            Loop

        Catch oEx As System.Exception
            ' Any exception ends searching for good; it is stored and raised with the type and
            ' method name prefixed.
            Me.moException = oEx
            RaiseEvent SearchBTDevicesException(New Exception(Me.GetType.ToString() & ".SearchBTDevicesThreadFunction}" & oEx.Message))

        End Try
    End Sub

#End Region

    Public Event SearchBTDevicesStarting()
    Public Event SearchBTDevicesFinished(ByVal colBTdevices As colBTDevice)
    Public Event SearchBTDevicesException(ByVal ex As System.Exception)

    Public Sub New(ByRef oBTExplorer As clsBTExplorer, ByRef oTheBTDClient As clsBTClient)
        Try
            Me.moBTExplorer = oBTExplorer
            Me.moBTClient = oTheBTDClient
        Catch oEx As System.Exception
            Throw New Exception(Me.GetType.ToString() & ".New}" & oEx.Message)
        End Try

    End Sub

End Class
