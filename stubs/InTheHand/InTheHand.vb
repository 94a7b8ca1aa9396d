' STAND-IN for the 32feet.NET Bluetooth and OBEX library (InTheHand.Net), which no registry
' serves and which needs a Bluetooth radio. Only the members Evlevan calls are here.
' The phones "in range" are a folder: the environment variable EVLEVAN_PHONES, else "phones"
' under the current folder. Layout:
'   radio.txt            line 1 the radio's name, line 2 its 12 hex digit address (no file = no radio)
'   <ADDRESS>\name.txt   one phone in range, its folder named by its 12 hex digit address
'   <ADDRESS>\refuse     present: the phone refuses every OBEX push
'   <ADDRESS>\inbox\     what the PC pushed to the phone
'   <ADDRESS>\outbox\    a file put here is sent by the phone to the PC (ObexListener)
Imports System.Net
Imports System.Threading

Namespace InTheHand.Net

    Friend Module modPhoneFolder
        Public Function PhonesFolder() As String
            Dim sFolder As String = Environment.GetEnvironmentVariable("EVLEVAN_PHONES")
            If String.IsNullOrEmpty(sFolder) Then sFolder = Path.Combine(Directory.GetCurrentDirectory(), "phones")
            Return sFolder
        End Function

        Public Function PhoneFolders() As String()
            If Not Directory.Exists(PhonesFolder()) Then Return New String() {}
            Return Array.FindAll(Directory.GetDirectories(PhonesFolder()), Function(s) BluetoothAddress.IsAddress(Path.GetFileName(s)))
        End Function
    End Module

    Public Class BluetoothAddress
        Private ReadOnly msAddress As String

        Public Sub New(ByVal sAddress As String)
            msAddress = sAddress.Replace(":", "").ToUpperInvariant()
        End Sub

        Friend Shared Function IsAddress(ByVal sText As String) As Boolean
            Return sText.Length = 12 AndAlso Array.TrueForAll(sText.ToCharArray(), Function(c) Uri.IsHexDigit(c))
        End Function

        Public Overrides Function ToString() As String
            Return msAddress
        End Function
    End Class

    Public Class BluetoothEndPoint
        Inherits EndPoint
        Private ReadOnly moAddress As BluetoothAddress

        Public Sub New(ByVal oAddress As BluetoothAddress)
            moAddress = oAddress
        End Sub

        Public ReadOnly Property Address() As BluetoothAddress
            Get
                Return moAddress
            End Get
        End Property
    End Class

    Public Enum ObexTransport
        Bluetooth
    End Enum

    Public Class ObexWebResponse
        Inherits WebResponse
        Private ReadOnly miStatusCode As Integer

        Friend Sub New(ByVal iStatusCode As Integer)
            miStatusCode = iStatusCode
        End Sub

        ''' <summary>The OBEX response code; &amp;HA0 is a finished push.</summary>
        Public ReadOnly Property StatusCode() As Integer
            Get
                Return miStatusCode
            End Get
        End Property

        Public Overrides Sub Close()
        End Sub
    End Class

    ''' <summary>An OBEX push to obex://ADDRESS/name: GetResponse stores the file in that phone's inbox.</summary>
    Public Class ObexWebRequest
        Inherits WebRequest
        Private ReadOnly moUri As Uri
        Private moData As Byte() = New Byte() {}

        Public Sub New(ByVal oUri As Uri)
            moUri = oUri
        End Sub

        Public Sub ReadFile(ByVal sFileName As String)
            moData = File.ReadAllBytes(sFileName)
        End Sub

        Public Overrides Function GetResponse() As WebResponse
            Dim sPhone As String = Path.Combine(PhonesFolder(), moUri.Host.ToUpperInvariant())
            If Not Directory.Exists(sPhone) Then Throw New WebException("OBEX push failed: device " & moUri.Host & " is not in range")
            If File.Exists(Path.Combine(sPhone, "refuse")) Then Throw New WebException("OBEX push refused by " & moUri.Host)
            Dim sInbox As String = Path.Combine(sPhone, "inbox")
            Directory.CreateDirectory(sInbox)
            ' The pushed bytes are written to the phone's inbox folder instead of being sent over
            ' a Bluetooth OBEX connection as 32feet.NET does.
            File.WriteAllBytes(Path.Combine(sInbox, Path.GetFileName(Uri.UnescapeDataString(moUri.AbsolutePath))), moData)
            Return New ObexWebResponse(&HA0)
        End Function
    End Class

    Public Class ObexListenerRequest
        Private ReadOnly msRawUrl As String
        Private ReadOnly moInputStream As Stream
        Private ReadOnly moRemoteEndPoint As EndPoint

        Friend Sub New(ByVal sRawUrl As String, ByVal oData As Byte(), ByVal oRemoteEndPoint As EndPoint)
            msRawUrl = sRawUrl
            moInputStream = New MemoryStream(oData)
            moRemoteEndPoint = oRemoteEndPoint
        End Sub

        Public ReadOnly Property RawUrl() As String
            Get
                Return msRawUrl
            End Get
        End Property

        Public ReadOnly Property InputStream() As Stream
            Get
                Return moInputStream
            End Get
        End Property

        Public ReadOnly Property RemoteEndPoint() As EndPoint
            Get
                Return moRemoteEndPoint
            End Get
        End Property
    End Class

    Public Class ObexListenerContext
        Private ReadOnly moRequest As ObexListenerRequest

        Friend Sub New(ByVal oRequest As ObexListenerRequest)
            moRequest = oRequest
        End Sub

        Public ReadOnly Property Request() As ObexListenerRequest
            Get
                Return moRequest
            End Get
        End Property
    End Class

    ''' <summary>Receives the files that phones put in their outbox folders, one at a time.</summary>
    Public Class ObexListener
        Private mbListening As Boolean

        ''' <summary>
        ''' The transport argument is ignored in this stub; 32feet.NET's ObexListener uses it to
        ''' choose the transport it listens on.
        ''' </summary>
        Public Sub New(ByVal eTransport As ObexTransport)
        End Sub

        Public Sub Start()
            mbListening = True
        End Sub

        Public Sub [Stop]()
            mbListening = False
        End Sub

        Public ReadOnly Property IsListening() As Boolean
            Get
                Return mbListening
            End Get
        End Property

        ''' <summary>Waits for a file in some phone's outbox, hands it over and removes it; Nothing once stopped.</summary>
        Public Function GetContext() As ObexListenerContext
            Do While mbListening
                For Each sPhone As String In PhoneFolders()
                    Dim sOutbox As String = Path.Combine(sPhone, "outbox")
                    If Directory.Exists(sOutbox) Then
                        For Each sFile As String In Directory.GetFiles(sOutbox)
                            Dim oData As Byte() = File.ReadAllBytes(sFile)
                            File.Delete(sFile)
                            Dim oEndPoint As New BluetoothEndPoint(New BluetoothAddress(Path.GetFileName(sPhone)))
                            Return New ObexListenerContext(New ObexListenerRequest("/" & Path.GetFileName(sFile), oData, oEndPoint))
                        Next
                    End If
                Next
                Thread.Sleep(200)
            Loop
            Return Nothing
        End Function
    End Class

End Namespace

Namespace InTheHand.Net.Bluetooth

    Public Enum RadioMode
        PowerOff
        Connectable
        Discoverable
    End Enum

    ''' <summary>The PC's radio, read from radio.txt in the phones folder.</summary>
    Public Class BluetoothRadio
        Private ReadOnly msName As String
        Private ReadOnly moLocalAddress As BluetoothAddress
        Private meMode As RadioMode = RadioMode.Connectable

        Private Sub New(ByVal sName As String, ByVal oLocalAddress As BluetoothAddress)
            msName = sName
            moLocalAddress = oLocalAddress
        End Sub

        Public Shared ReadOnly Property PrimaryRadio() As BluetoothRadio
            Get
                Dim sFile As String = Path.Combine(PhonesFolder(), "radio.txt")
                If Not File.Exists(sFile) Then Return Nothing
                Dim sLines As String() = File.ReadAllLines(sFile)
                Return New BluetoothRadio(sLines(0).Trim(), New BluetoothAddress(sLines(1).Trim()))
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return msName
            End Get
        End Property

        Public ReadOnly Property LocalAddress() As BluetoothAddress
            Get
                Return moLocalAddress
            End Get
        End Property

        Public Property Mode() As RadioMode
            Get
                Return meMode
            End Get
            Set(ByVal value As RadioMode)
                ' Setting Mode only stores the value in this stub, unlike 32feet.NET, where
                ' setting it changes the mode of the PC's Bluetooth radio.
                meMode = value
            End Set
        End Property
    End Class

End Namespace

Namespace InTheHand.Net.Sockets

    Public Class BluetoothDeviceInfo
        Private ReadOnly moDeviceAddress As BluetoothAddress
        Private ReadOnly msDeviceName As String

        Friend Sub New(ByVal oDeviceAddress As BluetoothAddress, ByVal sDeviceName As String)
            moDeviceAddress = oDeviceAddress
            msDeviceName = sDeviceName
        End Sub

        Public ReadOnly Property DeviceAddress() As BluetoothAddress
            Get
                Return moDeviceAddress
            End Get
        End Property

        Public ReadOnly Property DeviceName() As String
            Get
                Return msDeviceName
            End Get
        End Property
    End Class

    Public Class BluetoothClient
        ''' <summary>One device per phone folder in range; the name from its name.txt.</summary>
        Public Function DiscoverDevices() As BluetoothDeviceInfo()
            ' Discovery here only lists the phone folders and returns at once, unlike 32feet.NET,
            ' which runs a device inquiry over the radio.
            Return Array.ConvertAll(PhoneFolders(), Function(sPhone) New BluetoothDeviceInfo(New BluetoothAddress(Path.GetFileName(sPhone)), ReadName(sPhone)))
        End Function

        Private Shared Function ReadName(ByVal sPhone As String) As String
            Dim sFile As String = Path.Combine(sPhone, "name.txt")
            If File.Exists(sFile) Then Return File.ReadAllText(sFile).Trim()
            Return ""
        End Function
    End Class

End Namespace
