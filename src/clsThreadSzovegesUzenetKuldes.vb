Option Explicit On
Option Strict On


Imports System.ComponentModel


''' <summary>
''' Sends one plain text message to one device on its own low-priority thread. The constructor
''' stores the target, the text and two extra ids, and Start launches the worker. The worker writes
''' the text to a .txt file in a fresh folder, sends it through the shared client and deletes it
''' again. The search-result id and the received-message id are never used for sending; they are
''' only handed back as strings. Callers poll the finished flag, Statusz, the send times and the
''' inherited exception field for the outcome.
''' </summary>
Public Class clsThreadSzovegesUzenetKuldes
    Inherits clsThread

    Private msBTDeviceAddress As String     'Az eszköz cím, amelyik számára a küldés történik
    Private msBTDeviceName As String        'Az eszköz neve, amelyik számára a küldés történik
    Private miSzovegesUzenetId As Integer      'Az üzenet azonosítója
    Private msSzovegesUzenetSzovege As String    'Az üzenet szövege
    Private mdtStartTime As Date            'Ez a thréd inditásának időpontja
    Private moBTClient As clsBTClient       'Ez a kliens oldal, ez küldi az fájlt
    Private miPartnerKeresesEredmenyId As Integer      'Partnerkeresési üzenethez kapcsolt keresési eredmény azonosító (szegélyezés miatt)
    Private miFogadottVezerloUzenetId As Integer 'Az üzenet azonosítója (szöveges): 
    Private msSzovegesUzenetVisibleId As String 'Az kimenő üzenet azonosítója 
    ''' <summary>
    ''' Return value of moBTClient.SendFile; it stays 0 if the worker failed before the send.
    ''' </summary>
    Public Statusz As Integer
    Public mdtSendStartTime As Date         'Ez a fájl küldés kezdési időpontja
    Public mdtSendEndTime As Date           'Ez a fájl küldés lezárulásának időpontja
    ''' <summary>
    ''' Set True after success and after failure alike; only the inherited exception field shows
    ''' which one happened.
    ''' </summary>
    Public mbSzovegesUzenetKuldesFinished As Boolean  'Ez 'true', ha kész a üzenetcsere


    '
    'Ez a thréd inditásának időpontja
    '
    Public ReadOnly Property StartTime() As Date
        Get
            Return mdtStartTime
        End Get
    End Property

    '
    'Az üzenet azonosítója: most éppen ez a creélendő üzenet azonosítója
    '
    Public ReadOnly Property SzovegesUzenetId() As Integer
        Get
            Return miSzovegesUzenetId
        End Get
    End Property

    '
    'Az eszköz cím, amelyik számára a küldés történik
    '
    Public ReadOnly Property BTDeviceAddress() As String
        Get
            Return msBTDeviceAddress
        End Get
    End Property


    '
    'Az eszköz neve, amelyik számára a küldés történik
    '
    Public ReadOnly Property BTDeviceName() As String
        Get
            Return msBTDeviceName
        End Get
    End Property


    '
    'Az üzenet kódja, amivel a thréd folyamata hivatkozható
    '
    Public ReadOnly Property SzovegesUzenetKuldesId() As String
        Get
            ' Built as address#id, e.g. device address A and message id 12 give "A#12". The
            ' business-card sender uses the same form, so the key alone does not tell the two
            ' kinds of send apart.
            Return msBTDeviceAddress & "#" & CType(miSzovegesUzenetId, String)
        End Get
    End Property

    '
    'A partnerkeresési eredmény id meghívott azonosítója (Szegélyezés miatt)
    '
    Public ReadOnly Property PartnerKeresesEredmenyId() As String
        Get
            ' CType gives the decimal text of the stored integer, e.g. 42 becomes "42"; the
            ' sending code itself never reads this value.
            Return CType(miPartnerKeresesEredmenyId, String)
        End Get
    End Property

    '
    'A fogadott üzenet belső azonosítója
    '
    Public ReadOnly Property FogadottVezerloUzenetId() As String
        Get
            ' Converted the same way, e.g. 5 becomes "5", and likewise only kept for the caller.
            Return CType(miFogadottVezerloUzenetId, String)
        End Get
    End Property

    '
    'A start
    '
    Public Overrides Sub Start()
        Try
            moThread = New System.Threading.Thread(AddressOf SendSzovegesUzenetThreadFunction)
            ' Lowest priority lets the send run behind the process's other threads; the thread
            ' name carries the address and id so the thread can be told apart from others.
            moThread.Priority = System.Threading.ThreadPriority.Lowest
            moThread.Name = "SzovegesUzenetKuldesThread[BTDevice:" & msBTDeviceAddress & ",UzenetId:" & CType(miSzovegesUzenetId, String) & "]"
            ' Set right before the thread starts, so it is valid as soon as the worker runs;
            ' mdtSendStartTime is taken later, after the file is written.
            mdtStartTime = Now
            moThread.Start()
        Catch ex As Exception
            ' Only the message survives, prefixed with the type name and ".Start}"; the inner
            ' exception and stack trace are not kept.
            Throw New Exception(Me.GetType.ToString & ".Start}" & ex.Message)
        End Try
    End Sub

    '
    'A stop
    '
    Public Overrides Sub Stopp()
        Try
            ' Only sets the inherited stop flag; it neither waits for nor aborts the running
            ' thread.
            bStopRequest = True
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".Stopp}" & ex.Message)
        End Try
    End Sub

    '
    'Az üzenet kiírása: egy fájlt hozunk létre
    '
    Private Sub SendSzovegesUzenetThreadFunction()
        Try
            Dim sFileName As String
            Dim sSegedkonyvtar As String
            'Üzenetkülődés előkészítése: 
            'Az üzenet maga
            sSegedkonyvtar = cSzovegesUzenetPrefix & Format(Now, "yyyyMMddHHmmss") & "_" & msBTDeviceAddress & "_" & CType(miSzovegesUzenetId, String)
            ' The folder name built above is "1", a 14-digit local timestamp to the second, "_",
            ' the address, "_" and the message id. The leading "1" differs from the business-card
            ' sender's "3", so the two kinds of send never collide; the name only repeats for the
            ' same device and message within one second.
            If Not System.IO.Directory.Exists(Windows.Forms.Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sSegedkonyvtar) Then
                System.IO.Directory.CreateDirectory(Windows.Forms.Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sSegedkonyvtar)
            End If

            ' The file name is the visible id plus .txt. WriteAllText replaces an existing file of
            ' that name.
            sFileName = Windows.Forms.Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sSegedkonyvtar & "\" & msSzovegesUzenetVisibleId & ".txt"
            System.IO.File.WriteAllText(sFileName, msSzovegesUzenetSzovege)
            ' These two times bracket only SendFile, so their difference is the transfer time
            ' alone.
            mdtSendStartTime = Now
            ' Statusz is the only result of the send kept here; its meaning comes from
            ' clsBTClient.
            Statusz = moBTClient.SendFile(msBTDeviceAddress, sFileName)
            mdtSendEndTime = Now
            'A fájlok, könyvtárak törlése
            Try
                ' Delete errors are swallowed, so the send still counts as finished with its
                ' Statusz. Deleting the file first leaves the folder empty, which the
                ' non-recursive Directory.Delete requires.
                System.IO.File.Delete(sFileName)
                System.IO.Directory.Delete(Windows.Forms.Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sSegedkonyvtar)
            Catch ex As Exception
            End Try

            'Thread statusz adatok
            mbSzovegesUzenetKuldesFinished = True
        Catch ex As Exception
            ' A failure here skips the cleanup above, so the folder stays; the exception waits in
            ' moException for the caller.
            moException = ex
            mbSzovegesUzenetKuldesFinished = True
        End Try
    End Sub


    '
    'Konstruktor
    '
    Public Sub New(ByVal sBTDeviceAddress As String, ByVal sBTDeviceName As String, ByVal iSzovegesUzenetId As Integer, ByVal sSzovegesUzenetSzovege As String, ByVal iPartnerKeresesEredmenyId As Integer, ByRef oTheBTDClient As clsBTClient, iFogadottVezerloUzenetId As Integer, ByVal sSzovegesUzenetVisibleId As String)
        'Thread statusz adatok
        msBTDeviceAddress = sBTDeviceAddress
        msBTDeviceName = sBTDeviceName
        miSzovegesUzenetId = iSzovegesUzenetId
        mbSzovegesUzenetKuldesFinished = False
        msSzovegesUzenetSzovege = sSzovegesUzenetSzovege
        ' Only the reference is kept despite ByRef, so all sends built with one client object
        ' share that instance.
        moBTClient = oTheBTDClient
        ' Stored only so the read-only properties can return it later.
        miPartnerKeresesEredmenyId = iPartnerKeresesEredmenyId
        miFogadottVezerloUzenetId = iFogadottVezerloUzenetId
        msSzovegesUzenetVisibleId = sSzovegesUzenetVisibleId

    End Sub


End Class
