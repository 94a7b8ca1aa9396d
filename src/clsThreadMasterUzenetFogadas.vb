Imports InTheHand.Net.Sockets
Imports InTheHand.Net.Bluetooth
Imports InTheHand.Net
Imports System.Threading

Public Class clsThreadMasterUzenetFogadas
    Inherits clsThread

    Private mbRegisztraltVerzio As Boolean
    Public miBTExplorerInditasEsemenyId As Integer
    Dim moMasterDatabase As clsMasterDatabase
    ''' <summary>
    ''' Shared between the worker thread, which creates and reads it, and Stopp, which stops it from
    ''' another thread; it stays Nothing until the worker has started.
    ''' </summary>
    Private moObexListener As ObexListener
    Public Event ThreadMasterUzenetFogadasException(ByVal ex As System.Exception)
    Public Event SikeresSzovegesUzenetFogadas(ByVal sBTDeviceName As String, ByVal sSzovegesUzenet As String)
    Public Event SikeresKepesUzenetFogadas(ByVal sRemoteDeviceAddress As String, ByVal oFile() As Byte)

    ''' <summary>
    ''' Only stores the arguments; no thread or listener exists until Start is called.
    ''' </summary>
    Public Sub New(ByRef oDatabaseMaster As clsMasterDatabase, ByVal iBTExplorerInditasEsemenyId As Integer, ByVal bRegisztraltVerzio As Boolean)
        Me.moMasterDatabase = oDatabaseMaster
        Me.miBTExplorerInditasEsemenyId = iBTExplorerInditasEsemenyId
        Me.mbRegisztraltVerzio = bRegisztraltVerzio
    End Sub

    ''' <summary>
    ''' Runs the receive loop on a new lowest-priority thread, so Start returns at once; any failure
    ''' here is rethrown with the type name and method prefixed to the message.
    ''' </summary>
    Public Overrides Sub Start()
        Try
            moThread = New Thread(AddressOf BTUzenetFogadasVezerloThreadFunction)
            moThread.Priority = ThreadPriority.Lowest
            moThread.Name = "UzenetFogadasokVezerloThread"
            moThread.Start()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".Start}" & ex.Message)
        End Try
    End Sub

    Public Overrides Sub Stopp()
        Try
            bStopRequest = True
            ' Ends a GetContext that is waiting for a file, so the receive loop can see the request.
            If Not moObexListener Is Nothing Then moObexListener.Stop()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".Stopp}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the primary radio connectable, then serves OBEX pushes one at a time until a stop is
    ''' requested, sorting each file by extension into picture, command or text handling.
    ''' </summary>
    Private Sub BTUzenetFogadasVezerloThreadFunction()
        Try
            Dim primaryRadio As BluetoothRadio = BluetoothRadio.PrimaryRadio
            primaryRadio.Mode = InTheHand.Net.Bluetooth.RadioMode.Connectable
            moObexListener = New ObexListener(ObexTransport.Bluetooth)
            Dim obexListener As ObexListener = moObexListener
            obexListener.Start()
            Do While (Not bStopRequest)
                Do While (obexListener.IsListening)
                    ' GetContext blocks until a file arrives; a Nothing result leaves the inner
                    ' loop and goes back to the stop check.
                    Dim context As ObexListenerContext = obexListener.GetContext
                    If context Is Nothing Then Exit Do
                    Dim request As ObexListenerRequest = context.Request
                    Dim flen As Long = request.InputStream.Length
                    Dim fn As String = request.RawUrl
                    ' LastIndexOf is zero-based and Mid is one-based, hence +2: for "/a.jpg" the
                    ' dot is at 2, so Mid starts at 4 and gives "jpg"; with no dot it starts at 1
                    ' and returns the whole name.
                    Dim ext As String = Mid(fn, fn.LastIndexOf(".") + 2)
                    ' The buffer holds the whole stream; a length of zero gives an empty array,
                    ' and one above Integer.MaxValue makes CInt throw, which ends the thread
                    ' through the Catch.
                    Dim flbuf(CInt(flen) - 1) As Byte
                    request.InputStream.Read(flbuf, 0, CInt(flen))
                    ' Only the first three letters are compared, case-insensitively, so "jpeg"
                    ' becomes "JPE" and is skipped like any other extension.
                    Select Case Left(UCase(ext), 3)
                        Case "JPG"
                            Dim remoteEP As BluetoothEndPoint = CType(request.RemoteEndPoint, BluetoothEndPoint)
                            Dim sRemoteDeviceAddress As String = remoteEP.Address.ToString
                            RaiseEvent SikeresKepesUzenetFogadas(sRemoteDeviceAddress, flbuf)
                        Case "TXT"
                            Dim remoteEP As BluetoothEndPoint = CType(request.RemoteEndPoint, BluetoothEndPoint)
                            Dim sRemoteDeviceAddress As String = remoteEP.Address.ToString
                            Dim sSzovegesUzenet As String = ""
                            Dim iVesszoPozicio As Integer = 0
                            sSzovegesUzenet = System.Text.Encoding.UTF8.GetString(flbuf)
                            ' Drops the last two characters, so "hello!!" becomes "hello";
                            ' Math.Max stops the length from going negative for shorter texts.
                            sSzovegesUzenet = Left(sSzovegesUzenet, Math.Max(sSzovegesUzenet.Length - 2, 0))
                            sSzovegesUzenet = Trim(sSzovegesUzenet)
                            sSzovegesUzenet = Trim(sSzovegesUzenet)
                            ' Prefixes are checked in this order. For "MP3 12", Mid from 5 gives
                            ' "12", which is saved as the index; a non-numeric rest is dropped.
                            If UCase(Left(sSzovegesUzenet, 3)) = "MP3" Then
                                'mp3 lejatszas kerelem
                                Dim sMp3Index As String = Mid(sSzovegesUzenet, 5)
                                If IsNumeric(sMp3Index) Then
                                    moMasterDatabase.SaveSikeresHangUzenetKeres(sRemoteDeviceAddress, CInt(sMp3Index), miBTExplorerInditasEsemenyId)
                                End If
                            ElseIf UCase(Left(sSzovegesUzenet, 8)) = "KERESEK:" Then
                                'partner kereses valasz uzenet
                                moMasterDatabase.SaveSikeresPartnerKereses(sRemoteDeviceAddress, UCase(sSzovegesUzenet), miBTExplorerInditasEsemenyId)
                            ElseIf UCase(Left(sSzovegesUzenet, 4)) = "CMD:" Then
                                'prime hazas vezerlo controll message
                                moMasterDatabase.SaveSikeresControlMessageByBTDevice(sRemoteDeviceAddress, UCase(sSzovegesUzenet), miBTExplorerInditasEsemenyId)
                            Else
                                ' Only plain text raises an event, and it passes an empty device
                                ' name, not the sender's address.
                                moMasterDatabase.SaveSikeresSzovegesUzenetFogadas(sRemoteDeviceAddress, sSzovegesUzenet, miBTExplorerInditasEsemenyId)
                                RaiseEvent SikeresSzovegesUzenetFogadas("", sSzovegesUzenet)
                            End If
                    End Select
                Loop
            Loop
            obexListener.Stop()
        Catch ex As Exception
            ' The exception is stored and reported but not rethrown, so the thread ends here;
            ' stopping the listener lets the radio accept no further pushes.
            moException = ex
            If Not moObexListener Is Nothing Then moObexListener.Stop()
            RaiseEvent ThreadMasterUzenetFogadasException(New Exception(Me.GetType.ToString & ".BTUzenetFogadasVezerloThreadFunction}" & ex.Message))
        End Try
    End Sub
End Class
