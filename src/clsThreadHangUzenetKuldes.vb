Imports System.Threading
Imports System.IO
''' <summary>
''' Sends one clsBTHangUzenet to one device: Start launches a thread that writes the oHangFile bytes
''' to a temporary file, passes its path to moBTClient.SendFile and then deletes it; callers poll
''' mbHangUzenetKuldesFinished, then read Statusz and moException for the outcome.
''' </summary>
Public Class clsThreadHangUzenetKuldes
    Inherits clsThread

#Region "Class Members Of clsThreadKuldesHangUzenet"

    Private msBTDeviceAddress As String
    Private msBTDeviceName As String
    Private moHangUzenet As clsBTHangUzenet

    Private mdtStartTime As DateTime

    Private moBTClient As clsBTClient

    ''' <summary>
    ''' Result code returned by SendFile; stays 0 if the send never ran.
    ''' </summary>
    Public Statusz As Int32

    ''' <summary>
    ''' These two times bracket the SendFile call only, not the file preparation.
    ''' </summary>
    Public mdtSendStartTime As DateTime
    Public mdtSendEndTime As DateTime
    ''' <summary>
    ''' Set True on every way out of the worker, success or exception; only then are Statusz and
    ''' moException final.
    ''' </summary>
    Public mbHangUzenetKuldesFinished As Boolean
#End Region

#Region "Properties Of clsThreadKuldesHangUzenet"

    Public ReadOnly Property StartTime() As DateTime
        Get
            Return Me.mdtStartTime
        End Get
    End Property
    Public ReadOnly Property HangUzenetId() As Integer
        Get
            Return moHangUzenet.iUzenetId
        End Get
    End Property
    Public ReadOnly Property BTDeviceAddress() As String
        Get
            Return Me.msBTDeviceAddress
        End Get
    End Property
    Public ReadOnly Property BTDeviceName() As String
        Get
            Return Me.msBTDeviceName
        End Get
    End Property


    Public ReadOnly Property HangUzenetKeresId() As String
        Get
            Return moHangUzenet.iHangUzenetKeresId
        End Get
    End Property
    ''' <summary>
    ''' Key joining device address and message id, so a send with id 7 gives the address followed by
    ''' "#7".
    ''' </summary>
    Public ReadOnly Property HangUzenetKuldesId() As String
        Get
            Return msBTDeviceAddress & "#" & moHangUzenet.iUzenetId
        End Get
    End Property

#End Region

#Region "Functions Of clsThreadKuldesHangUzenet"

    Public Overrides Sub Start()
        Try
            moThread = New Thread(AddressOf Me.SendHangUzenetThreadFunction)
            moThread.Priority = ThreadPriority.Lowest
            moThread.Name = "HangUzenetKuldesThread[BTDevice:" & msBTDeviceAddress & ",UzenetId:" & moHangUzenet.iUzenetId & "]"
            ' StartTime marks the thread launch, before any file work begins.
            Me.mdtStartTime = Now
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

    Private Sub SendHangUzenetThreadFunction()
        Try
            Dim sFileNameWithPath As String
            Dim sFileExtension As String
            Dim sDirectory As String
            Dim oEx As Exception
            ' Extension including the dot, cut at the last dot, so "a.b.mp3" gives ".mp3"; a name
            ' without a dot makes LastIndexOf return -1 and Substring throw, which ends in the
            ' outer Catch.
            sFileExtension = moHangUzenet.sFileName.Substring(moHangUzenet.sFileName.LastIndexOf("."))

            ' Folder name is prefix 3, the time to the second, the device address and the message
            ' id, so each send gets its own folder under StartupPath\0.
            sDirectory = cHangUzenetPrefix & Format(Now(), "yyyyMMddHHmmss") & "_" & msBTDeviceAddress & "_" & moHangUzenet.iUzenetId

            If Not System.IO.Directory.Exists(Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sDirectory) Then
                IO.Directory.CreateDirectory(Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sDirectory)
            End If

            ' The file written and sent is named sVisibleId plus the original extension.
            sFileNameWithPath = Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sDirectory & "\" & moHangUzenet.sVisibleId & sFileExtension

            File.WriteAllBytes(sFileNameWithPath, moHangUzenet.oHangFile)
            mdtSendStartTime = Now()
            Me.Statusz = moBTClient.SendFile(Me.msBTDeviceAddress, sFileNameWithPath)
            mdtSendEndTime = Now()
            ' Cleanup errors are swallowed so the send result still stands; the folder delete only
            ' succeeds once the file is gone and the folder is empty.
            Try
                File.Delete(sFileNameWithPath)
                System.IO.Directory.Delete(Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sDirectory)
            Catch oEx
            End Try

            mbHangUzenetKuldesFinished = True
        Catch oEx As System.Exception
            ' Errors from writing or sending are kept for the caller, and the finished flag is
            ' still set so a poller does not wait forever.
            Me.moException = oEx
            Me.mbHangUzenetKuldesFinished = True
        End Try
        mbHangUzenetKuldesFinished = True
    End Sub

#End Region

    Public Sub New(ByVal sBTDeviceAddress As String, ByVal sBTDeviceName As String, ByVal oKuldendoHangUzenet As clsBTHangUzenet, ByRef oTheBTDClient As clsBTClient)
        Me.msBTDeviceAddress = sBTDeviceAddress
        Me.msBTDeviceName = sBTDeviceName
        Me.mbHangUzenetKuldesFinished = False

        Me.moHangUzenet = oKuldendoHangUzenet
        moBTClient = oTheBTDClient
    End Sub

End Class
