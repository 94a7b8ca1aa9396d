Imports InTheHand.Net.Bluetooth
Imports InTheHand.Net.Sockets
Imports InTheHand.Net
''' <summary>
''' Wraps a 32feet.NET BluetoothClient to discover nearby devices into a colBTDevice collection, to
''' read the primary radio's name and address, and to push one file over OBEX. The radio queries
''' return an empty string on failure, SendFile returns -1, and discovery rethrows with a prefixed
''' message.
''' </summary>
Public Class clsBTClient
    Private moBTClient As BluetoothClient

    ''' <summary>
    ''' Construction errors are swallowed, so moBTClient can stay Nothing; DiscoverBTDevices then
    ''' returns an empty collection instead of searching.
    ''' </summary>
    Public Sub New()
        Try
            '*************************A program .NET osztályait meghívó újabb objektum létrehozása; a konstruktor inicializálja az osztályt
            moBTClient = New InTheHand.Net.Sockets.BluetoothClient
        Catch ex As Exception
            'Hibakezelés

        End Try
    End Sub

    Public Function GetPrimaryRadioName() As String
        Try
            '*************************A PC PRIMARY-RADIO interfészének neve (adapter neve az Eszközkezelőből)
            Return BluetoothRadio.PrimaryRadio.Name
        Catch ex As Exception
            ' Any failure, such as having no radio present, is reported as an empty name rather
            ' than an exception.
            Return ""
        End Try
    End Function

    Public Function GetPrimaryRadioId() As String
        Try
            Return BluetoothRadio.PrimaryRadio.LocalAddress.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Sub SetPrimaryRadioName(ByVal sRadioName As String)
        Try
            '*************************Az interfész átnevezése
            '*************************Nem lehet .NET frameworkkel !
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SetPrimaryRadioName}" & ex.Message)
        End Try
    End Sub

    '*************************Lekérdezi a jelenlevő Bluetooth-kompatibilis eszközöket (types - class 'BTDevice')
    Public Function DiscoverBTDevices() As colBTDevice
        Try
            Dim colBTDevices As New colBTDevice
            Dim oPhones As BluetoothDeviceInfo()
            Dim oBTDeviceInfo As InTheHand.Net.Sockets.BluetoothDeviceInfo
            Dim sBTDeviceAddress As String
            Dim sBTDeviceName As String
            Dim bBTObexPushEnabled As Boolean
            Dim uBluetooth As New Guid

            Dim oBTDevice As clsBTDevice

            If Not moBTClient Is Nothing Then
                '*************************Eszközök lekérdezése
                oPhones = moBTClient.DiscoverDevices

                '*************************colBTDevices feltöltése megtalált eszközök adataival (type='clsBTDevice')
                For Each oBTDeviceInfo In oPhones
                    sBTDeviceAddress = oBTDeviceInfo.DeviceAddress.ToString
                    sBTDeviceName = oBTDeviceInfo.DeviceName
                    ' Colons are stripped so that clsBTDevice can blank names that merely repeat
                    ' the address. For example, the name "00:11:22:33:44:55" becomes
                    ' "001122334455", which matches the address text.
                    sBTDeviceName = Replace(sBTDeviceName, ":", "")
                    ' Every found device is marked as supporting OBEX push, without any service
                    ' query.
                    bBTObexPushEnabled = True
                    oBTDevice = New Evlevan.clsBTDevice(oBTDeviceInfo.DeviceAddress.ToString, sBTDeviceName, bBTObexPushEnabled)
                    colBTDevices.Add(oBTDevice, "")
                    oBTDevice = Nothing
                Next
            End If
            Return colBTDevices
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".DiscoverBTDevices}" & ex.Message)
        End Try
    End Function

    Public Function SendFile(ByVal BTDeviceAddress As String, ByVal FilePath As String) As Integer
        Dim status As Integer
        Try
            status = clsThread.enuThreadStatusz.AtmenetiHiba
            Dim uri As New Uri("obex://" & BTDeviceAddress & "/" & System.IO.Path.GetFileName(FilePath))
            Dim request As New ObexWebRequest(uri)
            ' The file is read into the request body here; the transfer itself happens in
            ' GetResponse.
            request.ReadFile(FilePath)

            'the next line actually sends the complete file to the
            'bluetooth device connected !
            Dim response As ObexWebResponse = request.GetResponse()
            ' StatusCode is an ObexStatusCode value cast to an integer, which is the result the
            ' caller receives.
            status = CInt(response.StatusCode)
            response.Close()
            Return status
        Catch ex As Exception
            ' A failure before the response arrives returns -1; a failure while closing the
            ' response returns the status already read.
            Return status
        End Try
    End Function

End Class
