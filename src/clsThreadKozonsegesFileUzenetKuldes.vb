Imports System.Threading
Imports System.IO
''' <summary>
''' Sends one clsBTKozonsegesFileUzenet to a single device in the background: the message bytes from
''' oKozonsegesFile are written to a temporary file, moBTClient.SendFile transmits that path, and the
''' temporary file and folder are deleted afterwards; the result surfaces through Statusz,
''' moException and mbKozonsegesFileUzenetKuldesFinished.
''' </summary>
Public Class clsThreadKozonsegesFileUzenetKuldes
    Inherits clsThread

#Region "Class Members Of clsThreadKuldesKozonsegesFileUzenet"

    Private msBTDeviceAddress As String
    Private msBTDeviceName As String
    Private moKozonsegesFileUzenet As clsBTKozonsegesFileUzenet

    Private mdtStartTime As DateTime

    Private moBTClient As clsBTClient

    ''' <summary>
    ''' The value SendFile returned; remains 0 if the worker failed before calling it.
    ''' </summary>
    Public Statusz As Int32

    ''' <summary>
    ''' Start and end of the SendFile call only, excluding the time spent writing the file.
    ''' </summary>
    Public mdtSendStartTime As DateTime
    Public mdtSendEndTime As DateTime
    ''' <summary>
    ''' Turns True on both the normal and the exception path, so pollers use it to know the worker
    ''' is done, not that it succeeded.
    ''' </summary>
    Public mbKozonsegesFileUzenetKuldesFinished As Boolean
#End Region

#Region "Properties Of clsThreadKuldesKozonsegesFileUzenet"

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
    ''' Address and message id joined by "#", for example id 3 gives the address followed by "#3".
    ''' </summary>
    Public ReadOnly Property KozonsegesFileUzenetKuldesId() As String
        Get
            Return msBTDeviceAddress & "#" & moKozonsegesFileUzenet.iUzenetId
        End Get
    End Property

    Public ReadOnly Property KozonsegesFileUzenetId() As Integer
        Get
            Return moKozonsegesFileUzenet.iUzenetId
        End Get
    End Property

#End Region

#Region "Functions Of clsThreadKuldesKozonsegesFileUzenet"

    Public Overrides Sub Start()
        Try
            moThread = New Thread(AddressOf Me.SendKozonsegesFileUzenetThreadFunction)
            moThread.Priority = ThreadPriority.Lowest
            moThread.Name = "KozonsegesFileUzenetKuldesThread[BTDevice:" & msBTDeviceAddress & ",UzenetId:" & moKozonsegesFileUzenet.iUzenetId & "]"
            ' Launch time of the thread, recorded before any disk or Bluetooth work.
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

    Private Sub SendKozonsegesFileUzenetThreadFunction()
        Try
            Dim sFileNameWithPath As String
            Dim sFileExtension As String
            Dim sDirectory As String
            Dim oEx As Exception
            ' Extension keeps its dot and comes from the last dot, so "report.final.pdf" gives
            ' ".pdf"; a name with no dot passes -1 to Substring, which throws and lands in the
            ' outer Catch.
            sFileExtension = moKozonsegesFileUzenet.sFileName.Substring(moKozonsegesFileUzenet.sFileName.LastIndexOf("."))

            ' Prefix 4, the current time to the second, the address and the id give each send a
            ' separate folder below StartupPath\0.
            sDirectory = cKozonsegesFileUzenetPrefix & Format(Now(), "yyyyMMddHHmmss") & "_" & msBTDeviceAddress & "_" & moKozonsegesFileUzenet.iUzenetId

            If Not System.IO.Directory.Exists(Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sDirectory) Then
                IO.Directory.CreateDirectory(Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sDirectory)
            End If

            ' Name on disk is sVisibleId followed by the original extension, and SendFile gets
            ' this full path.
            sFileNameWithPath = Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sDirectory & "\" & moKozonsegesFileUzenet.sVisibleId & sFileExtension

            File.WriteAllBytes(sFileNameWithPath, moKozonsegesFileUzenet.oKozonsegesFile)
            mdtSendStartTime = Now()
            Me.Statusz = moBTClient.SendFile(Me.msBTDeviceAddress, sFileNameWithPath)
            mdtSendEndTime = Now()
            ' A failed delete is ignored so the send outcome is kept; the folder delete works only
            ' after the file has been removed and the folder is empty.
            Try
                File.Delete(sFileNameWithPath)
                System.IO.Directory.Delete(Application.StartupPath & "\" & cKuldottUzenetekRootFolder & "\" & sDirectory)
            Catch oEx
            End Try

            mbKozonsegesFileUzenetKuldesFinished = True
        Catch oEx As System.Exception
            ' Keeps the exception for the caller and still marks the worker as finished.
            Me.moException = oEx
            Me.mbKozonsegesFileUzenetKuldesFinished = True
        End Try
        mbKozonsegesFileUzenetKuldesFinished = True
    End Sub

#End Region

    Public Sub New(ByVal sBTDeviceAddress As String, ByVal sBTDeviceName As String, ByVal oKuldendoKozonsegesFileUzenet As clsBTKozonsegesFileUzenet, ByRef oTheBTDClient As clsBTClient)
        Me.msBTDeviceAddress = sBTDeviceAddress
        Me.msBTDeviceName = sBTDeviceName
        Me.mbKozonsegesFileUzenetKuldesFinished = False

        Me.moKozonsegesFileUzenet = oKuldendoKozonsegesFileUzenet
        moBTClient = oTheBTDClient
    End Sub

End Class
