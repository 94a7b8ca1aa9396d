Option Strict Off
Option Explicit On 

Imports System.Threading
Imports InTheHand.Net
Imports System.Web

Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Drives the sending of five kinds of Bluetooth messages from one low-priority worker thread. Each
''' kind keeps its own collection of per-transfer child threads, and each collection has its own
''' mutex. On every pass it first retires finished children into the database, then starts at most
''' one new transfer per available device. The device list is replaced wholesale whenever the device
''' searcher raises SearchBTDevicesFinished.
''' </summary>
Public Class clsThreadMasterUzenetKuldes
    Inherits clsThread

    ''' <summary>
    ''' Declared WithEvents so that assigning it in the constructor attaches the
    ''' SearchBTDevicesFinished handler at the end of the file; the device list is refreshed only
    ''' through that handler.
    ''' </summary>
    Private WithEvents moThreadMasterSearchBTDevices As clsThreadMasterSearchBTDevices

    ''' <summary>
    ''' Stored from the constructor argument; nothing in this class reads it afterwards.
    ''' </summary>
    Private mbRegisztraltVerzio As Boolean

    ''' <summary>
    ''' Passed to every Save...Sikeres... call for ordinary sends, so each successful send row is
    ''' tied to this explorer run.
    ''' </summary>
    Public miBTExplorerInditasEsemenyId As Integer

    ''' <summary>
    ''' Its GetBeallitasok() is read once per device on every pass, so a settings change takes
    ''' effect from the next device onward.
    ''' </summary>
    Private moBTExplorer As clsBTExplorer
    ''' <summary>
    ''' Shared by every child transfer thread created here; each child receives this same client
    ''' instance.
    ''' </summary>
    Private moBTClient As clsBTClient

    ''' <summary>
    ''' Devices found by the last search, keyed by BTDeviceId; it is rebuilt by the search handler
    ''' and read by every sending pass.
    ''' </summary>
    Private mcolElerhetoBTDeviceok As colBTDevice
    ''' <summary>
    ''' Guards mcolElerhetoBTDeviceok between the search handler, which swaps in a new collection,
    ''' and the worker's For Each loops. Mutex is owned by a thread, so it must be released by the
    ''' thread that took it, and the same thread may take it again.
    ''' </summary>
    Private moMutexElerhetoBTDeviceok As System.Threading.Mutex

    ''' <summary>
    ''' All success and rejection records go through this object, and each pass asks it which
    ''' message a given device should receive next.
    ''' </summary>
    Private moMasterDatabase As clsMasterDatabase

    ''' <summary>
    ''' Running and finished text transfers keyed as "deviceId#messageId"; the four collections
    ''' below follow the same pattern for the other message kinds.
    ''' </summary>
    Private mcolSzovegesUzenetKuldesek As colThreadSzovegesUzenetKuldesek
    ''' <summary>
    ''' Each of the five sender mutexes is held while its collection is scanned, pruned or handed to
    ''' the Updated event; the start phase holds all five together.
    ''' </summary>
    Private moMutexSzovegesUzenetKuldesek As System.Threading.Mutex

    Private mcolKepesUzenetKuldesek As colThreadKepesUzenetKuldesek
    Private moMutexKepesUzenetKuldesek As System.Threading.Mutex

    Private mcolHangUzenetKuldesek As colThreadHangUzenetKuldesek
    Private moMutexHangUzenetKuldesek As System.Threading.Mutex

    Private mcolNevjegyUzenetKuldesek As colThreadNevjegyUzenetKuldesek
    Private moMutexNevjegyUzenetKuldesek As System.Threading.Mutex

    Private mcolKozonsegesFileUzenetKuldesek As colThreadKozonsegesFileUzenetKuldesek
    Private moMutexKozonsegesFileUzenetKuldesek As System.Threading.Mutex

    ''' <summary>
    ''' Raised for every exception a finished child carries, and once more if the worker loop itself
    ''' fails; it is raised on the worker thread.
    ''' </summary>
    Event ThreadMasterUzenetKuldesException(ByVal ex As System.Exception)
    ''' <summary>
    ''' Raised once per pass while all five sender mutexes are held, so handlers see the live
    ''' collections on the worker thread and block every other user of these locks until they
    ''' return.
    ''' </summary>
    Event ThreadMasterUzenetKuldesekUpdated(ByVal oSzovegesUzenetKuldesek As colThreadSzovegesUzenetKuldesek, _
                                            ByVal oKepesUzenetKuldesek As colThreadKepesUzenetKuldesek, _
                                            ByVal oHangUzenetKuldesek As colThreadHangUzenetKuldesek, _
                                            ByVal oNevjegyUzenetKuldesek As colThreadNevjegyUzenetKuldesek, _
                                            ByVal oKozonsegesFileUzenetKuldesek As colThreadKozonsegesFileUzenetKuldesek)

    ''' <summary>
    ''' Only stores references and builds the empty collections and mutexes; no thread runs until
    ''' Start is called.
    ''' </summary>
    Public Sub New(ByRef oDatabaseMaster As clsMasterDatabase, _
                   ByRef oMasterSearchBTDevices As clsThreadMasterSearchBTDevices, _
                   ByVal iBTExplorerInditasEsemenyId As Integer, _
                   ByRef oTheBTDClient As clsBTClient, _
                   ByVal bRegisztraltVerzio As Boolean, _
                   ByRef oTheBTExplorer As clsBTExplorer)

        moBTExplorer = oTheBTExplorer

        moBTClient = oTheBTDClient

        moMasterDatabase = oDatabaseMaster
        moThreadMasterSearchBTDevices = oMasterSearchBTDevices

        ' Starts empty, so no transfer can begin until the first SearchBTDevicesFinished delivers
        ' devices.
        mcolElerhetoBTDeviceok = New colBTDevice()
        moMutexElerhetoBTDeviceok = New System.Threading.Mutex()

        mcolSzovegesUzenetKuldesek = New colThreadSzovegesUzenetKuldesek()
        moMutexSzovegesUzenetKuldesek = New System.Threading.Mutex()

        mcolKepesUzenetKuldesek = New colThreadKepesUzenetKuldesek()
        moMutexKepesUzenetKuldesek = New System.Threading.Mutex()

        mcolHangUzenetKuldesek = New colThreadHangUzenetKuldesek()
        moMutexHangUzenetKuldesek = New System.Threading.Mutex()

        mcolNevjegyUzenetKuldesek = New colThreadNevjegyUzenetKuldesek()
        moMutexNevjegyUzenetKuldesek = New System.Threading.Mutex()

        mcolKozonsegesFileUzenetKuldesek = New colThreadKozonsegesFileUzenetKuldesek()
        moMutexKozonsegesFileUzenetKuldesek = New System.Threading.Mutex()

        ' Public so other code can read the run id that success records are linked to.
        miBTExplorerInditasEsemenyId = iBTExplorerInditasEsemenyId

        mbRegisztraltVerzio = bRegisztraltVerzio
    End Sub

    ''' <summary>
    ''' Creates a new dedicated thread on each call and starts it; the thread waits 10 seconds
    ''' before its first pass.
    ''' </summary>
    Public Overrides Sub Start()
        Try
            moThread = New System.Threading.Thread(AddressOf BTUzenetKuldesVezerloThreadFunction)
            ' Lowest priority keeps the polling loop from competing with the UI thread; the
            ' transfers themselves run on the children's own threads.
            moThread.Priority = ThreadPriority.Lowest
            moThread.Name = "UzenetKuldesekVezerloThread"
            moThread.Start()
        Catch ex As Exception
            ' Error messages throughout use the pattern type name, "." method name, "}", original
            ' message; only the message text travels on, not the original exception object.
            Throw New System.Exception(Me.GetType.ToString & ".Start}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only raises the flag; the loop sees it at its next check, so stopping can take up to the
    ''' 5-second sleep plus one full pass, after which the children are asked to stop.
    ''' </summary>
    Public Overrides Sub Stopp()
        Try
            bStopRequest = True
        Catch ex As Exception
            Throw New System.Exception(Me.GetType.ToString & ".Stopp}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Text pass in two phases. Phase one retires finished text transfers under the text mutex
    ''' alone. Phase two walks the device list and may start one new text transfer per device. All
    ''' five sender mutexes are held for the check-and-add so the one-transfer-per-phone rule covers
    ''' every message kind.
    ''' </summary>
    Private Sub BTSzovegesUzenetKuldesekVezerlese()
        Try
            Dim i As Integer
            Dim oBTSzovegesUzenet As clsBTSzovegesUzenet

            Try
                ' Held across the whole prune loop so the Updated event handler never sees a
                ' half-removed collection.
                Me.moMutexSzovegesUzenetKuldesek.WaitOne()

                ' Walks indexes from Count down to 1 so Remove(i) only shifts items already
                ' visited; with three items, removing item 3 and then item 1 still reaches item 2.
                For i = Me.mcolSzovegesUzenetKuldesek.Count To 1 Step -1
                    ' Transfers still running are left in place, and their key keeps blocking both
                    ' a duplicate send and any other send to that device.
                    If (Me.mcolSzovegesUzenetKuldesek.Item(i).mbSzovegesUzenetKuldesFinished) Then
                        Select Case Me.mcolSzovegesUzenetKuldesek.Item(i).Statusz
                            Case clsThread.enuThreadStatusz.AtmenetiHiba
                                ' A transient error that ended within 5 seconds of starting is
                                ' stored as a rejection by the phone. Example: start at t and end
                                ' at t+3s gives t+5s > t+3s, so it is saved. An end at t+7s is not
                                ' saved and leaves no record.
                                If (Me.mcolSzovegesUzenetKuldesek.Item(i).mdtSendStartTime.AddSeconds(cMessageVisszautasitasDelay) > Me.mcolSzovegesUzenetKuldesek.Item(i).mdtSendEndTime) Then
                                    ' Only this branch records a rejection. The
                                    ' UzenetElutasitasFigyelembeVetel setting then decides whether
                                    ' GetKuldendoSzovegesUzenet takes such rejections into
                                    ' account.
                                    moMasterDatabase.SaveElutasitottSzovegesUzenetKuldes(Me.mcolSzovegesUzenetKuldesek.Item(i).SzovegesUzenetId, _
                                                                                              Me.mcolSzovegesUzenetKuldesek.Item(i).BTDeviceAddress)

                                End If

                            Case clsThread.enuThreadStatusz.OK
                                ' Reply routing is checked in a fixed order: a partner-search
                                ' result id wins, then a received control-message id. Only when
                                ' both are 0 is the send recorded as an ordinary broadcast with
                                ' the explorer run id.
                                If (Me.mcolSzovegesUzenetKuldesek.Item(i).PartnerKeresesEredmenyId <> 0) Then
                                    moMasterDatabase.SaveSikeresPartnerKeresesreKuldottValasz(CInt(Me.mcolSzovegesUzenetKuldesek.Item(i).PartnerKeresesEredmenyId))
                                ElseIf (Me.mcolSzovegesUzenetKuldesek.Item(i).FogadottVezerloUzenetId <> 0) Then
                                    moMasterDatabase.SaveSikeresVezerloUzenetreKuldottValasz(CInt(Me.mcolSzovegesUzenetKuldesek.Item(i).FogadottVezerloUzenetId))
                                Else
                                    moMasterDatabase.SaveSikeresSzovegesUzenetKuldes(Me.mcolSzovegesUzenetKuldesek.Item(i).BTDeviceAddress, _
                                                                                                     Me.mcolSzovegesUzenetKuldesek.Item(i).SzovegesUzenetId, Me.miBTExplorerInditasEsemenyId)
                                End If
                                Debug.WriteLine("Sikerült : " & Me.mcolSzovegesUzenetKuldesek.Item(i).SzovegesUzenetKuldesId)
                            ' Any other status writes nothing to the database; whether the message
                            ' is offered again is decided by the next GetKuldendoSzovegesUzenet
                            ' call.
                            Case Else
                                Debug.WriteLine("Nem sikerült : " & Me.mcolSzovegesUzenetKuldesek.Item(i).SzovegesUzenetKuldesId)
                        End Select
                        ' A child's exception is forwarded whatever its status, after the database
                        ' write, so an OK transfer that still stored an exception is both saved
                        ' and reported.
                        If (Not (Me.mcolSzovegesUzenetKuldesek.Item(i).moException Is Nothing)) Then
                            RaiseEvent ThreadMasterUzenetKuldesException(Me.mcolSzovegesUzenetKuldesek.Item(i).moException)
                        End If
                        ' Removing the finished child frees both its "device#message" key and the
                        ' device for the start phase below.
                        Me.mcolSzovegesUzenetKuldesek.Remove(i)
                    End If
                Next i

            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".BTSzovegesUzenetKuldesekVezerlese}" & ex.Message)
            Finally
                ' Runs even if the loop throws, so the text mutex is never left owned by the
                ' worker; the outer Catch then wraps the already-wrapped message, which repeats
                ' the prefix.
                Me.moMutexSzovegesUzenetKuldesek.ReleaseMutex()
            End Try

            Try
                ' Held for the whole device loop, so a new search result cannot replace the
                ' collection mid-enumeration; the search handler waits here until this pass ends.
                Me.moMutexElerhetoBTDeviceok.WaitOne()

                For Each oBTDevice As clsBTDevice In mcolElerhetoBTDeviceok
                    If True Or False And (oBTDevice.BTDeviceId = "0011AABBCCDD") Then

                        ' The database is queried while only the device mutex is held, so a slow
                        ' query delays the search handler but none of the sender collections.
                        oBTSzovegesUzenet = Me.moMasterDatabase.GetKuldendoSzovegesUzenet(oBTDevice.BTDeviceId, moBTExplorer.GetBeallitasok().UzenetElutasitasFigyelembeVetel)

                        ' Nothing returned means this device has no text message due, and no
                        ' sender lock is taken for it.
                        If Not oBTSzovegesUzenet Is Nothing Then
                            Try
                                ' All five sender locks are taken so that the busy check across
                                ' every kind and the Add below happen as one step for this device.
                                moMutexSzovegesUzenetKuldesek.WaitOne()
                                moMutexKepesUzenetKuldesek.WaitOne()
                                moMutexHangUzenetKuldesek.WaitOne()
                                moMutexNevjegyUzenetKuldesek.WaitOne()
                                moMutexKozonsegesFileUzenetKuldesek.WaitOne()

                                ' A device gets a new transfer only if no collection, of any kind,
                                ' reports it through BTDeviceUzenetkuldesFolyamatban; this keeps
                                ' the rule of one transfer per phone at a time.
                                If Not Me.mcolSzovegesUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolKepesUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolHangUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolNevjegyUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolKozonsegesFileUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) Then
                                    ' The key joins device and message, e.g. device "A1" with
                                    ' message 7 gives "A1#7", so the same message is never queued
                                    ' twice for one phone while its entry remains.
                                    If Not Me.mcolSzovegesUzenetKuldesek.IsItem(oBTDevice.BTDeviceId & "#" & oBTSzovegesUzenet.iUzenetId) Then
                                        ' Receives every field the child needs to send and to be
                                        ' recorded later, including both reply ids that the prune
                                        ' phase checks, and the shared client.
                                        Dim oSzovegesUzenetKuldes As clsThreadSzovegesUzenetKuldes = New clsThreadSzovegesUzenetKuldes(oBTDevice.BTDeviceId, oBTDevice.BTDeviceName, oBTSzovegesUzenet.iUzenetId, oBTSzovegesUzenet.sUzenetSzovege, oBTSzovegesUzenet.iPartnerKeresesEredmenyId, Me.moBTClient, oBTSzovegesUzenet.iFogadottVezerloUzenetId, oBTSzovegesUzenet.sVisibleId)

                                        ' Added before Start so the busy check and the prune loop
                                        ' can see the transfer from the moment its thread runs.
                                        mcolSzovegesUzenetKuldesek.Add(oSzovegesUzenetKuldes, oBTDevice.BTDeviceId & "#" & oBTSzovegesUzenet.iUzenetId)
                                        ' Returns after launching the child's own thread;
                                        ' completion is noticed only on a later pass through
                                        ' mbSzovegesUzenetKuldesFinished.
                                        oSzovegesUzenetKuldes.Start()
                                        Debug.WriteLine("Üzenet küldés: " & oBTDevice.BTDeviceId & "     ÜzenetId: " & oBTSzovegesUzenet.iUzenetId)
                                        ' The collection still holds the child; clearing the local
                                        ' only drops this method's reference.
                                        oSzovegesUzenetKuldes = Nothing
                                    End If
                                End If

                            Catch ex As Exception
                                Throw New System.Exception(Me.GetType.ToString & ".BTSzovegesUzenetKuldesekVezerlese}" & ex.Message)
                            Finally
                                ' Each WaitOne above is matched by one release here, whether the
                                ' check passed, failed or threw.
                                moMutexKozonsegesFileUzenetKuldesek.ReleaseMutex()
                                moMutexNevjegyUzenetKuldesek.ReleaseMutex()
                                moMutexHangUzenetKuldesek.ReleaseMutex()
                                moMutexKepesUzenetKuldesek.ReleaseMutex()
                                moMutexSzovegesUzenetKuldesek.ReleaseMutex()
                            End Try

                        End If
                    End If
                Next

            Catch ex As Exception
                ' Any failure in the device loop ends the pass for all remaining devices; the
                ' wrapped exception leaves the method and, in the worker, stops the loop.
                Throw New System.Exception(Me.GetType.ToString & ".BTSzovegesUzenetKuldesekVezerlese}" & ex.Message)
            Finally
                ' Releases the device list so a waiting search handler can install the new device
                ' set.
                Me.moMutexElerhetoBTDeviceok.ReleaseMutex()
            End Try

        Catch ex As Exception
            ' Outermost wrap for this method, so a failure from either phase reaches the worker
            ' with the method name prefixed again.
            Throw New System.Exception(Me.GetType.ToString & ".BTSzovegesUzenetKuldesekVezerlese}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same two-phase pattern as the text pass, applied to plain files. The success record has no
    ''' reply routing, and the whole message object from the database is handed to the child.
    ''' </summary>
    Private Sub BTKozonsegesFileUzenetKuldesekVezerlese()
        Try
            Dim i As Integer
            Dim oBTKozonsegesFileUzenet As clsBTKozonsegesFileUzenet

            Try
                Me.moMutexKozonsegesFileUzenetKuldesek.WaitOne()

                ' Reverse index walk so Remove(i) does not skip the next unvisited entry.
                For i = Me.mcolKozonsegesFileUzenetKuldesek.Count To 1 Step -1
                    If (Me.mcolKozonsegesFileUzenetKuldesek.Item(i).mbKozonsegesFileUzenetKuldesFinished) Then
                        Select Case Me.mcolKozonsegesFileUzenetKuldesek.Item(i).Statusz
                            Case clsThread.enuThreadStatusz.AtmenetiHiba
                                ' The same 5-second rule as for text decides whether a transient
                                ' failure is stored as a rejection of this file message.
                                If (Me.mcolKozonsegesFileUzenetKuldesek.Item(i).mdtSendStartTime.AddSeconds(cMessageVisszautasitasDelay) > Me.mcolKozonsegesFileUzenetKuldesek.Item(i).mdtSendEndTime) Then
                                    Me.moMasterDatabase.SaveElutasitottKozonsegesFileUzenetKuldes(Me.mcolKozonsegesFileUzenetKuldesek.Item(i).KozonsegesFileUzenetId, _
                                                                                              Me.mcolKozonsegesFileUzenetKuldesek.Item(i).BTDeviceAddress)
                                End If

                            Case clsThread.enuThreadStatusz.OK
                                ' Every OK file transfer is recorded as an ordinary send linked to
                                ' this explorer run.
                                Me.moMasterDatabase.SaveSikeresKozonsegesFileUzenetKuldes(Me.mcolKozonsegesFileUzenetKuldesek.Item(i).BTDeviceAddress, _
                                                                                Me.mcolKozonsegesFileUzenetKuldesek.Item(i).KozonsegesFileUzenetId, Me.miBTExplorerInditasEsemenyId)
                                Debug.WriteLine("Sikerült : " & Me.mcolKozonsegesFileUzenetKuldesek.Item(i).KozonsegesFileUzenetId)
                            ' Other outcomes leave the database untouched and only log the message
                            ' id.
                            Case Else
                                Debug.WriteLine("Nem sikerült : " & Me.mcolKozonsegesFileUzenetKuldesek.Item(i).KozonsegesFileUzenetId)
                        End Select
                        ' The child's exception is reported even after a successful save.
                        If (Not (Me.mcolKozonsegesFileUzenetKuldesek.Item(i).moException Is Nothing)) Then
                            RaiseEvent ThreadMasterUzenetKuldesException(Me.mcolKozonsegesFileUzenetKuldesek.Item(i).moException)
                        End If
                        ' Freeing the entry lets the start phase below give this device a new
                        ' transfer in the same pass.
                        Me.mcolKozonsegesFileUzenetKuldesek.Remove(i)
                    End If
                Next i

            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".BTKozonsegesFileUzenetKuldesekVezerlese}" & ex.Message)
            Finally
                Me.moMutexKozonsegesFileUzenetKuldesek.ReleaseMutex()
            End Try

            Try
                Me.moMutexElerhetoBTDeviceok.WaitOne()

                For Each oBTDevice As clsBTDevice In mcolElerhetoBTDeviceok
                    If True Or False And (oBTDevice.BTDeviceId = "0011AABBCCDD") Then

                        ' Read per device, so each phone gets whatever file message the database
                        ' selects for it at that moment.
                        oBTKozonsegesFileUzenet = Me.moMasterDatabase.GetKuldendoKozonsegesFileUzenet(oBTDevice.BTDeviceId, moBTExplorer.GetBeallitasok().UzenetElutasitasFigyelembeVetel)

                        If Not oBTKozonsegesFileUzenet Is Nothing Then
                            Try
                                ' Same lock order as the text pass, so the five-way busy check and
                                ' the Add are one step.
                                moMutexSzovegesUzenetKuldesek.WaitOne()
                                moMutexKepesUzenetKuldesek.WaitOne()
                                moMutexHangUzenetKuldesek.WaitOne()
                                moMutexNevjegyUzenetKuldesek.WaitOne()
                                moMutexKozonsegesFileUzenetKuldesek.WaitOne()

                                ' Any transfer of any kind already running to this device
                                ' postpones the file send to a later pass.
                                If Not Me.mcolSzovegesUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolKepesUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolHangUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolNevjegyUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolKozonsegesFileUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) Then

                                    ' Stops a second copy of the same file message to the same
                                    ' phone while its previous transfer is still listed.
                                    If Not Me.mcolKozonsegesFileUzenetKuldesek.IsItem(oBTDevice.BTDeviceId & "#" & oBTKozonsegesFileUzenet.iUzenetId) Then

                                        ' The child gets the whole message object rather than
                                        ' single fields, so what it sends depends on that object.
                                        Dim oKozonsegesFileUzenetKuldes As clsThreadKozonsegesFileUzenetKuldes = New clsThreadKozonsegesFileUzenetKuldes(oBTDevice.BTDeviceId, oBTDevice.BTDeviceName, oBTKozonsegesFileUzenet, Me.moBTClient)

                                        ' Registered under the same "device#message" key format
                                        ' used by the IsItem check above.
                                        mcolKozonsegesFileUzenetKuldesek.Add(oKozonsegesFileUzenetKuldes, oBTDevice.BTDeviceId & "#" & oBTKozonsegesFileUzenet.iUzenetId)
                                        ' Launches the child's thread; its outcome is collected by
                                        ' the prune phase of a later pass.
                                        oKozonsegesFileUzenetKuldes.Start()
                                        Debug.WriteLine("Üzenet küldés: " & oBTDevice.BTDeviceId & "     ÜzenetId: " & oBTKozonsegesFileUzenet.iUzenetId)
                                        oKozonsegesFileUzenetKuldes = Nothing
                                    End If
                                End If


                            Catch ex As Exception
                                Throw New System.Exception(Me.GetType.ToString & ".BTKozonsegesFileUzenetKuldesekVezerlese}" & ex.Message)
                            Finally
                                moMutexKozonsegesFileUzenetKuldesek.ReleaseMutex()
                                moMutexNevjegyUzenetKuldesek.ReleaseMutex()
                                moMutexHangUzenetKuldesek.ReleaseMutex()
                                moMutexKepesUzenetKuldesek.ReleaseMutex()
                                moMutexSzovegesUzenetKuldesek.ReleaseMutex()
                            End Try

                        End If
                    End If
                Next

            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".BTKozonsegesFileUzenetKuldesekVezerlese}" & ex.Message)
            Finally
                Me.moMutexElerhetoBTDeviceok.ReleaseMutex()
            End Try

        Catch ex As Exception
            Throw New System.Exception(Me.GetType.ToString & ".BTKozonsegesFileUzenetKuldesekVezerlese}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Contact-card pass with the same two phases. The child gets the card text produced by
    ''' GetKuldendoNevjegySzoveg, and success is always recorded as an ordinary send.
    ''' </summary>
    Private Sub BTNevjegyUzenetKuldesekVezerlese()
        Try
            Dim i As Integer
            Dim oBTNevjegyUzenet As clsBTNevjegyUzenet

            Try
                Me.moMutexNevjegyUzenetKuldesek.WaitOne()

                ' Reverse index walk keeps Remove(i) from shifting unvisited items.
                For i = Me.mcolNevjegyUzenetKuldesek.Count To 1 Step -1
                    If (mcolNevjegyUzenetKuldesek.Item(i).mbNevjegyUzenetKuldesFinished) Then
                        Select Case mcolNevjegyUzenetKuldesek.Item(i).Statusz
                            Case clsThread.enuThreadStatusz.AtmenetiHiba
                                ' The 5-second rule again separates a quick failure, stored as a
                                ' rejection, from a slow one, which is not stored.
                                If (Me.mcolNevjegyUzenetKuldesek.Item(i).mdtSendStartTime.AddSeconds(cMessageVisszautasitasDelay) > Me.mcolNevjegyUzenetKuldesek.Item(i).mdtSendEndTime) Then
                                    Me.moMasterDatabase.SaveElutasitottNevjegyUzenetKuldes(Me.mcolNevjegyUzenetKuldesek.Item(i).NevjegyUzenetId, _
                                                                                              Me.mcolNevjegyUzenetKuldesek.Item(i).BTDeviceAddress)
                                End If

                            Case clsThread.enuThreadStatusz.OK
                                ' No reply ids exist for contact cards, so every success goes to
                                ' the ordinary send record with the run id.
                                Me.moMasterDatabase.SaveSikeresNevjegyUzenetKuldes(mcolNevjegyUzenetKuldesek.Item(i).BTDeviceAddress, _
                                                                                Me.mcolNevjegyUzenetKuldesek.Item(i).NevjegyUzenetId, Me.miBTExplorerInditasEsemenyId)
                                Debug.WriteLine("Sikerült : " & Me.mcolNevjegyUzenetKuldesek.Item(i).NevjegyUzenetKuldesId)
                            Case Else
                                Debug.WriteLine("Nem sikerült : " & Me.mcolNevjegyUzenetKuldesek.Item(i).NevjegyUzenetKuldesId)
                        End Select
                        If (Not (Me.mcolNevjegyUzenetKuldesek.Item(i).moException Is Nothing)) Then
                            RaiseEvent ThreadMasterUzenetKuldesException(Me.mcolNevjegyUzenetKuldesek.Item(i).moException)
                        End If
                        Me.mcolNevjegyUzenetKuldesek.Remove(i)
                    End If
                Next i
            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".BTNevjegyUzenetKuldesekVezerlese}" & ex.Message)
            Finally
                Me.moMutexNevjegyUzenetKuldesek.ReleaseMutex()
            End Try

            Try
                Me.moMutexElerhetoBTDeviceok.WaitOne()

                For Each oBTDevice As clsBTDevice In mcolElerhetoBTDeviceok
                    If True Or False And (oBTDevice.BTDeviceId = "0011AABBCCDD") Then

                        ' The rejection setting is passed on every call, so the database decides
                        ' per device whether earlier rejections block this card.
                        oBTNevjegyUzenet = Me.moMasterDatabase.GetKuldendoNevjegyUzenet(oBTDevice.BTDeviceId, moBTExplorer.GetBeallitasok().UzenetElutasitasFigyelembeVetel)

                        If Not oBTNevjegyUzenet Is Nothing Then
                            Try
                                moMutexSzovegesUzenetKuldesek.WaitOne()
                                moMutexKepesUzenetKuldesek.WaitOne()
                                moMutexHangUzenetKuldesek.WaitOne()
                                moMutexNevjegyUzenetKuldesek.WaitOne()
                                moMutexKozonsegesFileUzenetKuldesek.WaitOne()

                                If Not Me.mcolSzovegesUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolKepesUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolHangUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolNevjegyUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolKozonsegesFileUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) Then

                                    ' Guards against the same card being queued twice for the same
                                    ' phone.
                                    If Not Me.mcolNevjegyUzenetKuldesek.IsItem(oBTDevice.BTDeviceId & "#" & oBTNevjegyUzenet.iUzenetId) Then

                                        ' GetKuldendoNevjegySzoveg is evaluated here, once, and
                                        ' its result is what the child sends, together with the
                                        ' visible id.
                                        Dim oNevjegyUzenetKuldes As clsThreadNevjegyUzenetKuldes = New clsThreadNevjegyUzenetKuldes(oBTDevice.BTDeviceId, oBTDevice.BTDeviceName, oBTNevjegyUzenet.iUzenetId, oBTNevjegyUzenet.GetKuldendoNevjegySzoveg, Me.moBTClient, oBTNevjegyUzenet.sVisibleId)
                                        mcolNevjegyUzenetKuldesek.Add(oNevjegyUzenetKuldes, oBTDevice.BTDeviceId & "#" & oBTNevjegyUzenet.iUzenetId)
                                        oNevjegyUzenetKuldes.Start()
                                        Debug.WriteLine("Üzenet küldés: " & oBTDevice.BTDeviceId & "     ÜzenetId: " & oBTNevjegyUzenet.iUzenetId)
                                        oNevjegyUzenetKuldes = Nothing
                                    End If
                                End If

                            Catch ex As Exception
                                Throw New System.Exception(Me.GetType.ToString & ".BTNevjegyUzenetKuldesekVezerlese}" & ex.Message)
                            Finally
                                moMutexKozonsegesFileUzenetKuldesek.ReleaseMutex()
                                moMutexNevjegyUzenetKuldesek.ReleaseMutex()
                                moMutexHangUzenetKuldesek.ReleaseMutex()
                                moMutexKepesUzenetKuldesek.ReleaseMutex()
                                moMutexSzovegesUzenetKuldesek.ReleaseMutex()
                            End Try

                        End If
                    End If
                Next

            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".BTNevjegyUzenetKuldesekVezerlese}" & ex.Message)
            Finally
                Me.moMutexElerhetoBTDeviceok.ReleaseMutex()
            End Try
        Catch ex As Exception
            Throw New System.Exception(Me.GetType.ToString & ".BTNevjegyUzenetKuldesekVezerlese}" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Picture pass with the same two phases. Its start phase takes the picture mutex before the
    ''' text mutex, unlike the other passes. The child gets the whole picture message object.
    ''' </summary>
    Private Sub BTKepesUzenetKuldesekVezerlese()

        Try
            Dim i As Integer
            Dim oBTKepesUzenet As clsBTKepesUzenet

            Try
                Me.moMutexKepesUzenetKuldesek.WaitOne()

                ' Reverse index walk keeps Remove(i) from shifting unvisited items.
                For i = Me.mcolKepesUzenetKuldesek.Count To 1 Step -1
                    If (mcolKepesUzenetKuldesek.Item(i).mbKepesUzenetKuldesFinished) Then
                        Select Case mcolKepesUzenetKuldesek.Item(i).Statusz
                            Case clsThread.enuThreadStatusz.AtmenetiHiba
                                ' A transient failure ending within 5 seconds of its start is
                                ' saved as a rejection of this picture; later failures are not
                                ' recorded.
                                If (Me.mcolKepesUzenetKuldesek.Item(i).mdtSendStartTime.AddSeconds(cMessageVisszautasitasDelay) > Me.mcolKepesUzenetKuldesek.Item(i).mdtSendEndTime) Then
                                    Me.moMasterDatabase.SaveElutasitottKepesUzenetKuldes(Me.mcolKepesUzenetKuldesek.Item(i).KepesUzenetId, _
                                                                                              Me.mcolKepesUzenetKuldesek.Item(i).BTDeviceAddress)
                                End If

                            Case clsThread.enuThreadStatusz.OK
                                ' Successful picture sends are always recorded as ordinary sends
                                ' for this explorer run.
                                Me.moMasterDatabase.SaveSikeresKepesUzenetKuldes(mcolKepesUzenetKuldesek.Item(i).BTDeviceAddress, _
                                                                                Me.mcolKepesUzenetKuldesek.Item(i).KepesUzenetId, Me.miBTExplorerInditasEsemenyId)
                                Debug.WriteLine("Sikerült : " & Me.mcolKepesUzenetKuldesek.Item(i).KepesUzenetKuldesId)
                            Case Else
                                Debug.WriteLine("Nem sikerült : " & Me.mcolKepesUzenetKuldesek.Item(i).KepesUzenetKuldesId)
                        End Select
                        If (Not (Me.mcolKepesUzenetKuldesek.Item(i).moException Is Nothing)) Then
                            RaiseEvent ThreadMasterUzenetKuldesException(Me.mcolKepesUzenetKuldesek.Item(i).moException)
                        End If
                        Me.mcolKepesUzenetKuldesek.Remove(i)
                    End If
                Next i
            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".BTKepesUzenetKuldesekVezerlese}" & ex.Message)
            Finally
                Me.moMutexKepesUzenetKuldesek.ReleaseMutex()
            End Try

            Try
                Me.moMutexElerhetoBTDeviceok.WaitOne()

                For Each oBTDevice As clsBTDevice In mcolElerhetoBTDeviceok
                    If True Or False And (oBTDevice.BTDeviceId = "0011AABBCCDD") Then
                        ' Asks the database for the next picture due for this phone under the
                        ' current rejection setting.
                        oBTKepesUzenet = Me.moMasterDatabase.GetKuldendoKepesUzenet(oBTDevice.BTDeviceId, moBTExplorer.GetBeallitasok().UzenetElutasitasFigyelembeVetel)

                        If Not oBTKepesUzenet Is Nothing Then
                            Try
                                ' The locks are taken here with picture first and text second; the
                                ' release below frees all five.
                                moMutexKepesUzenetKuldesek.WaitOne()
                                moMutexSzovegesUzenetKuldesek.WaitOne()
                                moMutexHangUzenetKuldesek.WaitOne()
                                moMutexNevjegyUzenetKuldesek.WaitOne()
                                moMutexKozonsegesFileUzenetKuldesek.WaitOne()

                                ' The picture is started only if the device has no transfer of any
                                ' kind running.
                                If Not Me.mcolKepesUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolSzovegesUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolHangUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolNevjegyUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolKozonsegesFileUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) Then

                                    ' Prevents a duplicate picture transfer under the same
                                    ' "device#message" key.
                                    If Not Me.mcolKepesUzenetKuldesek.IsItem(oBTDevice.BTDeviceId & "#" & oBTKepesUzenet.iUzenetId) Then

                                        ' The full picture message object and the shared client
                                        ' are handed to the child.
                                        Dim oKepesUzenetKuldes As clsThreadKepesUzenetKuldes = New clsThreadKepesUzenetKuldes(oBTDevice.BTDeviceId, oBTDevice.BTDeviceName, oBTKepesUzenet, Me.moBTClient)

                                        mcolKepesUzenetKuldesek.Add(oKepesUzenetKuldes, oBTDevice.BTDeviceId & "#" & oBTKepesUzenet.iUzenetId)
                                        oKepesUzenetKuldes.Start()
                                        Debug.WriteLine("Üzenet küldés: " & oBTDevice.BTDeviceId & "     ÜzenetId: " & oBTKepesUzenet.iUzenetId)
                                        oKepesUzenetKuldes = Nothing

                                    End If

                                End If


                            Catch ex As Exception
                                Throw New System.Exception(Me.GetType.ToString & ".BTKepesUzenetKuldesekVezerlese}" & ex.Message)
                            Finally
                                moMutexKozonsegesFileUzenetKuldesek.ReleaseMutex()
                                moMutexNevjegyUzenetKuldesek.ReleaseMutex()
                                moMutexHangUzenetKuldesek.ReleaseMutex()
                                moMutexKepesUzenetKuldesek.ReleaseMutex()
                                moMutexSzovegesUzenetKuldesek.ReleaseMutex()
                            End Try

                        End If
                    End If
                Next

            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".BTKepesUzenetKuldesekVezerlese}" & ex.Message)
            Finally
                Me.moMutexElerhetoBTDeviceok.ReleaseMutex()
            End Try
        Catch ex As Exception
            Throw New System.Exception(Me.GetType.ToString & ".BTKepesUzenetKuldesekVezerlese}" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Audio pass with the same two phases. On success it routes to a requested-audio record when a
    ''' request id is present, otherwise to the ordinary send record.
    ''' </summary>
    Private Sub BTHangUzenetKuldesekVezerlese()
        Try
            Dim i As Integer
            Dim oBTHangUzenet As clsBTHangUzenet

            Try
                Me.moMutexHangUzenetKuldesek.WaitOne()

                ' Reverse index walk keeps Remove(i) from shifting unvisited items.
                For i = Me.mcolHangUzenetKuldesek.Count To 1 Step -1
                    If (Me.mcolHangUzenetKuldesek.Item(i).mbHangUzenetKuldesFinished) Then
                        Select Case mcolHangUzenetKuldesek.Item(i).Statusz
                            Case clsThread.enuThreadStatusz.AtmenetiHiba
                                ' The 5-second rule again decides whether a transient failure is
                                ' stored as a rejection of this audio message.
                                If (Me.mcolHangUzenetKuldesek.Item(i).mdtSendStartTime.AddSeconds(cMessageVisszautasitasDelay) > Me.mcolHangUzenetKuldesek.Item(i).mdtSendEndTime) Then
                                    Me.moMasterDatabase.SaveElutasitottHangUzenetKuldes(Me.mcolHangUzenetKuldesek.Item(i).HangUzenetId, _
                                                                                              Me.mcolHangUzenetKuldesek.Item(i).BTDeviceAddress)
                                End If

                            Case clsThread.enuThreadStatusz.OK
                                ' A non-zero HangUzenetKeresId marks an audio sent in answer to a
                                ' request, and only the request is marked done; 0 means an
                                ' ordinary broadcast.
                                If (Me.mcolHangUzenetKuldesek.Item(i).HangUzenetKeresId <> 0) Then
                                    Me.moMasterDatabase.SaveSikeresKertHangUzenetKuldes(CInt(mcolHangUzenetKuldesek.Item(i).HangUzenetKeresId))
                                Else
                                    ' Ordinary audio sends are recorded with the device address,
                                    ' the message id and this run's id.
                                    Me.moMasterDatabase.SaveSikeresHangUzenetKuldes(Me.mcolHangUzenetKuldesek.Item(i).BTDeviceAddress, _
                                                                                Me.mcolHangUzenetKuldesek.Item(i).HangUzenetId, Me.miBTExplorerInditasEsemenyId)
                                End If

                                Debug.WriteLine("Sikerült : " & Me.mcolHangUzenetKuldesek.Item(i).HangUzenetKuldesId)
                            Case Else
                                Debug.WriteLine("Nem sikerült : " & Me.mcolHangUzenetKuldesek.Item(i).HangUzenetKuldesId)
                        End Select
                        If (Not (Me.mcolHangUzenetKuldesek.Item(i).moException Is Nothing)) Then
                            RaiseEvent ThreadMasterUzenetKuldesException(Me.mcolHangUzenetKuldesek.Item(i).moException)
                        End If
                        Me.mcolHangUzenetKuldesek.Remove(i)
                    End If
                Next i

            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".BTHangUzenetKuldesekVezerlese}" & ex.Message)
            Finally
                Me.moMutexHangUzenetKuldesek.ReleaseMutex()
            End Try

            Try
                Me.moMutexElerhetoBTDeviceok.WaitOne()

                For Each oBTDevice As clsBTDevice In Me.mcolElerhetoBTDeviceok
                    If True Or False And (oBTDevice.BTDeviceId = "0011AABBCCDD") Then

                        ' Asks the database for the next audio message due for this phone.
                        oBTHangUzenet = Me.moMasterDatabase.GetKuldendoHangUzenet(oBTDevice.BTDeviceId, moBTExplorer.GetBeallitasok().UzenetElutasitasFigyelembeVetel)

                        If Not oBTHangUzenet Is Nothing Then
                            Try
                                moMutexSzovegesUzenetKuldesek.WaitOne()
                                moMutexKepesUzenetKuldesek.WaitOne()
                                moMutexHangUzenetKuldesek.WaitOne()
                                moMutexNevjegyUzenetKuldesek.WaitOne()
                                moMutexKozonsegesFileUzenetKuldesek.WaitOne()

                                ' One transfer per phone across all kinds applies here as in the
                                ' other passes.
                                If Not Me.mcolSzovegesUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolKepesUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolHangUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolNevjegyUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) And _
                                   Not Me.mcolKozonsegesFileUzenetKuldesek.BTDeviceUzenetkuldesFolyamatban(oBTDevice.BTDeviceId) Then

                                    If Not Me.mcolHangUzenetKuldesek.IsItem(oBTDevice.BTDeviceId & "#" & oBTHangUzenet.iUzenetId) Then

                                        ' The whole audio message object is passed, so the child
                                        ' can read the request id that the prune phase checks.
                                        Dim oHangUzenetKuldes As clsThreadHangUzenetKuldes = New clsThreadHangUzenetKuldes(oBTDevice.BTDeviceId, oBTDevice.BTDeviceName, oBTHangUzenet, Me.moBTClient)

                                        ' Registered under "device#message" in the audio
                                        ' collection, which is the collection the busy check and
                                        ' the prune loop read.
                                        mcolHangUzenetKuldesek.Add(oHangUzenetKuldes, oBTDevice.BTDeviceId & "#" & oBTHangUzenet.iUzenetId)
                                        oHangUzenetKuldes.Start()
                                        Debug.WriteLine("Üzenet küldés: " & oBTDevice.BTDeviceId & "     ÜzenetId: " & oBTHangUzenet.iUzenetId)
                                        oHangUzenetKuldes = Nothing
                                    End If
                                End If

                            Catch ex As Exception
                                Throw New System.Exception(Me.GetType.ToString & ".BTHangUzenetKuldesekVezerlese}" & ex.Message)
                            Finally
                                moMutexKozonsegesFileUzenetKuldesek.ReleaseMutex()
                                moMutexNevjegyUzenetKuldesek.ReleaseMutex()
                                moMutexHangUzenetKuldesek.ReleaseMutex()
                                moMutexKepesUzenetKuldesek.ReleaseMutex()
                                moMutexSzovegesUzenetKuldesek.ReleaseMutex()
                            End Try

                        End If
                    End If
                Next
            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".BTHangUzenetKuldesekVezerlese}" & ex.Message)
            Finally
                Me.moMutexElerhetoBTDeviceok.ReleaseMutex()
            End Try
        Catch ex As Exception
            Throw New System.Exception(Me.GetType.ToString & ".BTHangUzenetKuldesekVezerlese}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks every listed text child to stop while the text mutex is held. It neither waits for the
    ''' children nor removes them, so their final status is never saved.
    ''' </summary>
    Private Sub BTSzovegesUzenetKuldesekLeallitasa()
        Try
            Dim oSzovegesUzenetKuldes As clsThreadSzovegesUzenetKuldes

            Try
                ' Taken inside the inner Try; the outer Finally releases it whatever happens
                ' inside.
                Me.moMutexSzovegesUzenetKuldesek.WaitOne()

                ' Covers running and finished children alike; the Stopp of a finished child only
                ' affects that child.
                For Each oSzovegesUzenetKuldes In Me.mcolSzovegesUzenetKuldesek
                    oSzovegesUzenetKuldes.Stopp()
                Next

            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".BTSzovegesUzenetKuldesekLeallitasa}" & ex.Message)
            End Try
        Finally
            ' Releases the text mutex on every exit from this method.
            Me.moMutexSzovegesUzenetKuldesek.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Same stop sweep for plain-file children under the file mutex; nothing is saved or removed.
    ''' </summary>
    Private Sub BTKozonsegesFileUzenetKuldesekLeallitasa()
        Try
            Dim oKozonsegesFileUzenetKuldes As clsThreadKozonsegesFileUzenetKuldes

            Try
                Me.moMutexKozonsegesFileUzenetKuldesek.WaitOne()

                For Each oKozonsegesFileUzenetKuldes In Me.mcolKozonsegesFileUzenetKuldesek
                    oKozonsegesFileUzenetKuldes.Stopp()
                Next

            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".BTKozonsegesFileUzenetKuldesekLeallitasa}" & ex.Message)
            End Try
        Finally
            Me.moMutexKozonsegesFileUzenetKuldesek.ReleaseMutex()
        End Try

    End Sub

    ''' <summary>
    ''' Same stop sweep for contact-card children under their own mutex.
    ''' </summary>
    Private Sub BTNevjegyUzenetKuldesekLeallitasa()
        Try
            Dim oNevjegyUzenetKuldes As clsThreadNevjegyUzenetKuldes

            Try
                Me.moMutexNevjegyUzenetKuldesek.WaitOne()

                For Each oNevjegyUzenetKuldes In Me.mcolNevjegyUzenetKuldesek
                    oNevjegyUzenetKuldes.Stopp()
                Next

            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".BTNevjegyUzenetKuldesekLeallitasa}" & ex.Message)
            End Try
        Finally
            Me.moMutexNevjegyUzenetKuldesek.ReleaseMutex()
        End Try

    End Sub

    ''' <summary>
    ''' Same stop sweep for picture children under the picture mutex.
    ''' </summary>
    Private Sub BTKepesUzenetKuldesekLeallitasa()
        Try
            Dim oKepesUzenetKuldes As clsThreadKepesUzenetKuldes

            Try
                Me.moMutexKepesUzenetKuldesek.WaitOne()

                For Each oKepesUzenetKuldes In Me.mcolKepesUzenetKuldesek
                    oKepesUzenetKuldes.Stopp()
                Next

            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".BTKepesUzenetKuldesekLeallitasa}" & ex.Message)
            End Try
        Finally
            Me.moMutexKepesUzenetKuldesek.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Same stop sweep for audio children under the audio mutex.
    ''' </summary>
    Private Sub BTHangUzenetKuldesekLeallitasa()
        Try
            Dim oHangUzenetKuldes As clsThreadHangUzenetKuldes

            Try
                Me.moMutexHangUzenetKuldesek.WaitOne()

                For Each oHangUzenetKuldes In Me.mcolHangUzenetKuldesek
                    oHangUzenetKuldes.Stopp()
                Next

            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".BTHangUzenetKuldesekLeallitasa}" & ex.Message)
            End Try
        Finally
            Me.moMutexHangUzenetKuldesek.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Body of the worker thread. Passes repeat every 5 seconds until Stopp sets the flag, and then
    ''' every child is asked to stop. An exception from any pass ends the thread without the stop
    ''' sweep.
    ''' </summary>
    Private Sub BTUzenetKuldesVezerloThreadFunction()
        Try
            ' Gives the device search 10 seconds before the first pass; until a search finishes,
            ' the device list is empty and no transfer starts.
            Thread.Sleep(cApplicationStartDelay)

            ' Checked only here, so a Stopp during a pass still lets all five passes and the
            ' Updated event finish.
            Do Until Me.bStopRequest
                ' Text is handled first, so within one pass a phone that is due both a text and
                ' another kind gets the text, and the later passes find it busy.
                BTSzovegesUzenetKuldesekVezerlese()
                BTKepesUzenetKuldesekVezerlese()
                BTHangUzenetKuldesekVezerlese()
                BTNevjegyUzenetKuldesekVezerlese()
                BTKozonsegesFileUzenetKuldesekVezerlese()

                ' All five locks are held together so the Updated handlers see every collection in
                ' one consistent state.
                Me.moMutexKepesUzenetKuldesek.WaitOne()
                Me.moMutexSzovegesUzenetKuldesek.WaitOne()
                Me.moMutexHangUzenetKuldesek.WaitOne()
                Me.moMutexNevjegyUzenetKuldesek.WaitOne()
                Me.moMutexKozonsegesFileUzenetKuldesek.WaitOne()

                ' Hands over the live collections, not copies; anything a handler keeps after
                ' returning is no longer protected by these locks.
                RaiseEvent ThreadMasterUzenetKuldesekUpdated(Me.mcolSzovegesUzenetKuldesek, Me.mcolKepesUzenetKuldesek, Me.mcolHangUzenetKuldesek, Me.mcolNevjegyUzenetKuldesek, Me.mcolKozonsegesFileUzenetKuldesek)

                Me.moMutexKozonsegesFileUzenetKuldesek.ReleaseMutex()
                Me.moMutexNevjegyUzenetKuldesek.ReleaseMutex()
                Me.moMutexHangUzenetKuldesek.ReleaseMutex()
                Me.moMutexSzovegesUzenetKuldesek.ReleaseMutex()
                Me.moMutexKepesUzenetKuldesek.ReleaseMutex()

                ' The wait between passes. The completion of a child is noticed at the earliest on
                ' the next pass.
                Thread.Sleep(5000)
            Loop
            ' Reached only after a normal stop. It stops the children kind by kind in a fixed
            ' order; each call takes only its own mutex.
            BTKozonsegesFileUzenetKuldesekLeallitasa()
            BTNevjegyUzenetKuldesekLeallitasa()
            BTSzovegesUzenetKuldesekLeallitasa()
            BTKepesUzenetKuldesekLeallitasa()
            BTHangUzenetKuldesekLeallitasa()
        Catch ex As Exception
            ' Kept on the instance so callers can read the cause after the thread has ended.
            moException = ex
            ' The wrapped message carries the whole chain of method prefixes added by the passes.
            RaiseEvent ThreadMasterUzenetKuldesException(New System.Exception(Me.GetType.ToString & ".BTUzenetKuldesVezerloThreadFunction}" & ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Runs on whatever thread raises SearchBTDevicesFinished. It waits for any sending pass to
    ''' finish with the device list, then swaps in a fresh collection.
    ''' </summary>
    Private Sub moThreadMasterSearchBTDevices_SearchBTDevicesFinished(ByVal colBTdevices As colBTDevice) Handles moThreadMasterSearchBTDevices.SearchBTDevicesFinished
        Try
            Dim oBTDevice As clsBTDevice
            Try
                ' While the worker holds this mutex for a device loop, the handler blocks here
                ' until that pass's start phase ends.
                Me.moMutexElerhetoBTDeviceok.WaitOne()
                ' A new collection replaces the old one, so devices missing from the latest search
                ' stop receiving new transfers; transfers already running are unaffected.
                mcolElerhetoBTDeviceok = New colBTDevice()

                For Each oBTDevice In colBTdevices
                    ' Each entry is stored as the value GetCopy returns, keyed by BTDeviceId, the
                    ' same id used in every "device#message" key.
                    Me.mcolElerhetoBTDeviceok.Add(oBTDevice.GetCopy(), oBTDevice.BTDeviceId)
                Next

            Catch ex As Exception
                Throw New System.Exception(Me.GetType.ToString & ".SearchBTDevicesFinished}" & ex.Message)
            End Try
        Finally
            ' Released in the outer Finally, so the device mutex is freed even when building the
            ' list fails.
            Me.moMutexElerhetoBTDeviceok.ReleaseMutex()
        End Try
    End Sub


End Class
