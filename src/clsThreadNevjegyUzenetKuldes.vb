Option Explicit On
Option Strict On


Imports System.ComponentModel


''' <summary>
''' Sends one business-card text to one device on its own low-priority thread. The constructor
''' stores the target and the text, and Start launches the worker. The worker writes the text to a
''' .vcf file in a fresh folder, sends it through the shared client and deletes it again. Callers
''' poll the public finished flag, Statusz, the two send times and the inherited exception field to
''' learn the outcome.
''' </summary>
Public Class clsThreadNevjegyUzenetKuldes
    Inherits clsThread

    Private msBTDeviceAddress As String     'Az eszköz cím, amelyik számára a küldés történik
    Private msBTDeviceName As String        'Az eszköz neve, amelyik számára a küldés történik
    Private miNevjegyUzenetId As Integer    'Az üzenet azonosítója: most éppen ez a cserélendő üzenet azonosítója
    Private msNevjegyUzenetVisibleId As String 'Az üzenet azonosítója (szöveges): most éppen ez a creélendő üzenet azonosítója
    Private msNevjegyUzenetSzovege As String    'Az üzenet szövege
    Private mdtStartTime As Date            'Ez a thréd inditásának időpontja
    Private moBTClient As clsBTClient       'Ez a kliens oldal, ez küldi az fájlt

    ''' <summary>
    ''' Holds whatever moBTClient.SendFile returned; it stays 0 if the worker failed before reaching
    ''' the send.
    ''' </summary>
    Public Statusz As Integer
    Public mdtSendStartTime As Date         'Ez a fájl küldés kezdési időpontja
    Public mdtSendEndTime As Date           'Ez a fájl küldés lezárulásának időpontja
    ''' <summary>
    ''' Becomes True on both success and failure, so it only marks the end of the work; the
    ''' inherited exception field tells the two cases apart.
    ''' </summary>
    Public mbNevjegyUzenetKuldesFinished As Boolean  'Ez 'true', ha kész a üzenetcsere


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
    Public ReadOnly Property NevjegyUzenetId() As Integer
        Get
            Return miNevjegyUzenetId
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
    Public ReadOnly Property NevjegyUzenetKuldesId() As String
        Get
            ' Key of the form address#id, e.g. device address A and message id 7 give "A#7". The
            ' same device and message always give the same key, which is what lookups in the
            ' running-send lists rely on.
            Return msBTDeviceAddress & "#" & CType(miNevjegyUzenetId, String)
        End Get
    End Property

    '
    'A start
    '
    Public Overrides Sub Start()
        Try
            moThread = New System.Threading.Thread(AddressOf SendNevjegyUzenetThreadFunction)
            ' Lowest priority lets the send run behind the process's other threads.
            moThread.Priority = System.Threading.ThreadPriority.Lowest
            moThread.Name = "NevjegyUzenetKuldesThread[BTDevice:" & msBTDeviceAddress & ",UzenetId:" & CType(miNevjegyUzenetId, String) & "]"
            ' Taken just before the thread starts, so StartTime is already set when the worker
            ' runs. It is earlier than mdtSendStartTime, which is taken only after the file has
            ' been written.
            mdtStartTime = Now
            moThread.Start()
        Catch ex As Exception
            ' The rethrown exception keeps only the message, prefixed with the type name and
            ' ".Start}"; the original exception type and stack trace are not carried over.
            Throw New Exception(Me.GetType.ToString & ".Start}" & ex.Message)
        End Try
    End Sub

    '
    'A stop
    '
    Public Overrides Sub Stopp()
        Try
            ' Only sets the inherited stop flag and returns at once; it does not join or abort the
            ' thread.
            bStopRequest = True
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".Stopp}" & ex.Message)
        End Try
    End Sub

    '
    'Az üzenet kiírása: egy fájlt hozunk létre
    '
    Private Sub SendNevjegyUzenetThreadFunction()
        Try
            Dim sFileName As String
            Dim sSegedkonyvtar As String
            ' The folder name is "3", a 14-digit local timestamp to the second, "_", the device
            ' address, "_" and the message id. Its leading digit differs from the "1" used by the
            ' text-message sender, so the two kinds of send never share a folder name.
            sSegedkonyvtar = "3" & Format(Now, "yyyyMMddHHmmss") & "_" & msBTDeviceAddress & "_" & CType(miNevjegyUzenetId, String)
            ' The Exists check guards CreateDirectory; the name only repeats for the same device
            ' and message within the same second.
            If Not System.IO.Directory.Exists(Windows.Forms.Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sSegedkonyvtar) Then
                System.IO.Directory.CreateDirectory(Windows.Forms.Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sSegedkonyvtar)
            End If

            ' The file is named after the visible id with a .vcf extension. The stored text is
            ' written as given, and WriteAllText replaces any file of the same name.
            sFileName = Windows.Forms.Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sSegedkonyvtar & "\" & msNevjegyUzenetVisibleId & ".vcf"
            System.IO.File.WriteAllText(sFileName, msNevjegyUzenetSzovege)
            ' The start and end times bracket only SendFile, so mdtSendEndTime minus
            ' mdtSendStartTime is the transfer time without the file writing.
            mdtSendStartTime = Now
            Statusz = moBTClient.SendFile(msBTDeviceAddress, sFileName)
            mdtSendEndTime = Now
            'A fájlok, könyvtárak törlése
            Try
                ' Cleanup errors are swallowed in their own Try, so a failed delete neither sets
                ' moException nor changes Statusz. The non-recursive Directory.Delete needs an
                ' empty folder, which holds once its single file is gone.
                System.IO.File.Delete(sFileName)
                System.IO.Directory.Delete(Windows.Forms.Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sSegedkonyvtar)
            Catch ex As Exception
            End Try

            'Thread statusz adatok
            mbNevjegyUzenetKuldesFinished = True
        Catch ex As Exception
            ' Any exception above is kept for the caller instead of escaping the thread. The
            ' cleanup step is then skipped, so the folder and file stay on disk.
            moException = ex
            mbNevjegyUzenetKuldesFinished = True
        End Try
    End Sub


    '
    'Konstruktor
    '
    Public Sub New(ByVal sBTDeviceAddress As String, sBTDeviceName As String, ByVal iNevjegyUzenetId As Integer, ByVal sKuldendoNevjegySzoveg As String, ByRef oTheBTDClient As clsBTClient, sNevjegyUzenetVisibleId As String)
        'Thread statusz adatok
        msBTDeviceAddress = sBTDeviceAddress
        msBTDeviceName = sBTDeviceName
        miNevjegyUzenetId = iNevjegyUzenetId
        msNevjegyUzenetSzovege = sKuldendoNevjegySzoveg
        mbNevjegyUzenetKuldesFinished = False
        ' The client is passed ByRef but only its reference is stored, so every send built with
        ' the same client object goes through that one instance.
        moBTClient = oTheBTDClient
        msNevjegyUzenetVisibleId = sNevjegyUzenetVisibleId

    End Sub

End Class
