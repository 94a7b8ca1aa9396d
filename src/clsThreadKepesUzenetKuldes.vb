Imports System.Threading
Imports System.IO
''' <summary>
''' Sends one clsBTKepesUzenet to one device on its own thread: the oImage bytes go to a temporary
''' file, that path is handed to moBTClient.SendFile, and the file and its folder are then removed;
''' callers watch mbKepesUzenetKuldesFinished and read Statusz and moException.
''' </summary>
Public Class clsThreadKepesUzenetKuldes
    Inherits clsThread

#Region "Class Members Of clsThreadKuldesKepesUzenet"

    Private msBTDeviceAddress As String
    Private msBTDeviceName As String
    Private moKepesUzenet As clsBTKepesUzenet

    Private mdtStartTime As DateTime

    Private moBTClient As clsBTClient

    ''' <summary>
    ''' Code returned by SendFile; keeps its default 0 when sending never happened.
    ''' </summary>
    Public Statusz As Int32

    ''' <summary>
    ''' Set just before and just after SendFile, so their difference is the transfer time alone.
    ''' </summary>
    Public mdtSendStartTime As DateTime
    Public mdtSendEndTime As DateTime
    ''' <summary>
    ''' Becomes True whether the send succeeded or threw, so it marks the end of the worker rather
    ''' than success.
    ''' </summary>
    Public mbKepesUzenetKuldesFinished As Boolean
#End Region

#Region "Properties Of clsThreadKuldesKepesUzenet"

    Public ReadOnly Property StartTime() As DateTime
        Get
            Return Me.mdtStartTime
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


    ''' <summary>
    ''' Combines device address and message id with "#", so id 12 yields the address followed by
    ''' "#12".
    ''' </summary>
    Public ReadOnly Property KepesUzenetKuldesId() As String
        Get
            Return msBTDeviceAddress & "#" & moKepesUzenet.iUzenetId
        End Get
    End Property

    Public ReadOnly Property KepesUzenetId() As Integer
        Get
            Return moKepesUzenet.iUzenetId
        End Get
    End Property

#End Region

#Region "Functions Of clsThreadKuldesKepesUzenet"

    Public Overrides Sub Start()
        Try
            moThread = New Thread(AddressOf Me.SendKepesUzenetThreadFunction)
            moThread.Priority = ThreadPriority.Lowest
            moThread.Name = "KepesUzenetKuldesThread[BTDevice:" & msBTDeviceAddress & ",UzenetId:" & moKepesUzenet.iUzenetId & "]"
            ' Taken as the thread is launched, before the file is written.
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

    Private Sub SendKepesUzenetThreadFunction()
        Try
            Dim sFileNameWithPath As String
            Dim sFileExtension As String
            Dim sDirectory As String
            Dim oEx As Exception
            ' Extension with its dot, from the last dot of sFileName, so "photo.v2.jpg" gives
            ' ".jpg"; with no dot Substring gets -1 and throws into the outer Catch.
            sFileExtension = moKepesUzenet.sFileName.Substring(moKepesUzenet.sFileName.LastIndexOf("."))

            ' Prefix 2, time to the second, address and id form a folder per send under
            ' StartupPath\0.
            sDirectory = cKepesUzenetPrefix & Format(Now(), "yyyyMMddHHmmss") & "_" & msBTDeviceAddress & "_" & moKepesUzenet.iUzenetId

            If Not System.IO.Directory.Exists(Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sDirectory) Then
                IO.Directory.CreateDirectory(Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sDirectory)
            End If

            ' The file on disk, and so the one sent, is named sVisibleId with the original
            ' extension.
            sFileNameWithPath = Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sDirectory & "\" & moKepesUzenet.sVisibleId & sFileExtension

            File.WriteAllBytes(sFileNameWithPath, moKepesUzenet.oImage)
            mdtSendStartTime = Now()
            Me.Statusz = moBTClient.SendFile(Me.msBTDeviceAddress, sFileNameWithPath)
            mdtSendEndTime = Now()
            ' Removing the file and folder may fail without affecting the result already in
            ' Statusz; the folder delete needs the folder to be empty.
            Try
                File.Delete(sFileNameWithPath)
                System.IO.Directory.Delete(Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sDirectory)
            Catch oEx
            End Try

            mbKepesUzenetKuldesFinished = True
        Catch oEx As System.Exception
            ' The error stays available to the caller, and the finished flag is set as well.
            Me.moException = oEx
            Me.mbKepesUzenetKuldesFinished = True
        End Try
        mbKepesUzenetKuldesFinished = True
    End Sub

#End Region

    Public Sub New(ByVal sBTDeviceAddress As String, ByVal sBTDeviceName As String, ByVal oKuldendoKepesUzenet As clsBTKepesUzenet, ByRef oTheBTDClient As clsBTClient)
        Me.msBTDeviceAddress = sBTDeviceAddress
        Me.msBTDeviceName = sBTDeviceName
        Me.mbKepesUzenetKuldesFinished = False

        Me.moKepesUzenet = oKuldendoKepesUzenet
        moBTClient = oTheBTDClient
    End Sub

End Class
