Imports System.Security.Cryptography
Imports System.Text

Public Class clsBTExplorer

    ''' <summary>
    ''' Database id of this run's start record, filled by StartExplorer from SaveBTExplorerInditas.
    ''' Until then it holds 0, and the constructor passes that value to the send and receive
    ''' masters.
    ''' </summary>
    Public miInditasiEsemenyId As Integer
    Private WithEvents moThreadMasterBTUzenetKuldes As clsThreadMasterUzenetKuldes
    Private WithEvents moThreadMasterBTUzenetFogadas As clsThreadMasterUzenetFogadas
    Private WithEvents moThreadMasterSearchBTRadios As clsThreadMasterSearchBTRadios
    Private WithEvents moThreadMasterSearchBTDevices As clsThreadMasterSearchBTDevices
    Private WithEvents moThreadFogadottSzovegesUzenetekFutoText As clsThreadFogadottSzovegesUzenetekFutoText
    ''' <summary>
    ''' Created in the constructor and opened only in StartExplorer. StopExplorer sets it to
    ''' Nothing, so any later wrapper call fails.
    ''' </summary>
    Private moMasterDatabase As clsMasterDatabase
    Private moMasterBeallitasok As clsMasterBeallitasok
    ''' <summary>
    ''' One client instance is shared by the device search master, the send master and the radio id
    ''' lookups, so all of them work with the same radio.
    ''' </summary>
    Private moBTClient As clsBTClient
    Public oBTExplorerLogger As clsEventLogger
    Public Event SearchBTRadiosFinished(ByVal colBTRadios As colBTRadio)
    Public Event SearchBTDevicesStarting()
    Public Event SearchBTDevicesFinished(ByVal colBTDevices As colBTDevice)
    Public Event SikeresSzovegesUzenetFogadas()
    Public Event SikeresKepesUzenetFogadas(ByVal sRemoteDeviceAddress As String, ByVal oFile() As Byte)
    Public Event FogadottSzovegesUzenetFutoTextChanged(ByVal sNewText As String)
    Public Event SearchBTRadiosException(ByVal ex As Exception)
    Public Event SearchBTDevicesException(ByVal ex As Exception)
    Public Event UzenetKuldesekUpdated(ByVal oFolyamatbanLevoSzovegesUzenetKuldesek As colThreadSzovegesUzenetKuldesek, ByVal oFolyamatbanLevoKepesUzenetKuldesek As colThreadKepesUzenetKuldesek, ByVal oFolyamatbanLevoHangUzenetKuldesek As colThreadHangUzenetKuldesek, ByVal oFolyamatbanLevoNevjegyUzenetKuldesek As colThreadNevjegyUzenetKuldesek, ByVal oFolyamatbanLevoKozonsegesFileUzenetKuldesek As colThreadKozonsegesFileUzenetKuldesek, ByVal oEddigiSzovegesUzenetKuldesek As colBTSzovegesUzenetek, ByVal oEddigiKepesUzenetKuldesek As colBTKepesUzenetek, ByVal oEddigiHangUzenetKuldesek As colBTHangUzenetek, ByVal oEddigiNevjegyUzenetKuldesek As colBTNevjegyUzenetek, ByVal oEddigiKozonsegesFileUzenetKuldesek As colBTKozonsegesFileUzenetek)

    ''' <summary>
    ''' Created empty here and filled by callers. Nothing in this class reads it.
    ''' </summary>
    Public moDeviceImageList As ImageList

    ''' <summary>
    ''' Cached machine key. RendszerKey fills it on first access and returns the cached value after
    ''' that.
    ''' </summary>
    Private msRendszerKulcs As String
    Private msRegisztraciosKulcs As String
    ''' <summary>
    ''' Set once in the constructor and handed to the send and receive masters, so a product key
    ''' changed later through SetBeallitasok takes effect only in a new instance.
    ''' </summary>
    Private mbRegisztraltVerzio As Boolean

    Public oApplicationIcon As Drawing.Icon

    ''' <summary>
    ''' The order matters: the Bluetooth client must exist before RendszerKey runs, because the key
    ''' includes the primary radio id, and the registration flag must be known before the masters
    ''' are built, because they receive it as a constructor argument.
    ''' </summary>
    Public Sub New()
        Try
            moBTClient = New clsBTClient
            moMasterDatabase = New clsMasterDatabase
            moMasterBeallitasok = New clsMasterBeallitasok

            ' Reading the property computes and caches the key. Assigning the result back stores
            ' the same value again.
            msRendszerKulcs = RendszerKey
            msRegisztraciosKulcs = moMasterBeallitasok.GetBeallitasok.ProductKey

            ' Each known product name has its own fixed declaration text. Because it goes into the
            ' hash, a product key issued for one product never matches under the other. Unknown
            ' product names add nothing.
            Dim sBTExplorerVersionDeclaration As String
            Select Case Application.ProductName
                Case "BlueLightHouse"
                    sBTExplorerVersionDeclaration = "Harmadik parancsolat: Tartózkodj a tömegtől!"
                Case "PalmTrafficBlaster"
                    sBTExplorerVersionDeclaration = "Harmadik parancsolat: Tartózkodj a tömegtől![PalmTrafficBlaster]"
                Case Else
                    sBTExplorerVersionDeclaration = ""
            End Select

            ' Registered only when the stored key equals the hash of the machine key joined with
            ' the declaration. The machine key is already a hash, so for example the hash H1
            ' becomes ComputeHash(H1 & declaration), and that string is compared exactly,
            ' including case.
            If msRegisztraciosKulcs = ComputeHash(msRendszerKulcs & sBTExplorerVersionDeclaration) Then
                mbRegisztraltVerzio = True
            Else
                mbRegisztraltVerzio = False
            End If

            ' Device search gets this instance and the shared client. The send master also gets
            ' the search master, the database, the run id (still 0 here) and the registration
            ' flag.
            moThreadMasterSearchBTRadios = New clsThreadMasterSearchBTRadios
            moThreadMasterSearchBTDevices = New clsThreadMasterSearchBTDevices(Me, moBTClient)
            moThreadFogadottSzovegesUzenetekFutoText = New clsThreadFogadottSzovegesUzenetekFutoText(Me)
            moThreadMasterBTUzenetKuldes = New clsThreadMasterUzenetKuldes(moMasterDatabase, moThreadMasterSearchBTDevices, miInditasiEsemenyId, moBTClient, mbRegisztraltVerzio, Me)
            moThreadMasterBTUzenetFogadas = New clsThreadMasterUzenetFogadas(moMasterDatabase, miInditasiEsemenyId, mbRegisztraltVerzio)

            moDeviceImageList = New ImageList

            ' An unknown product name matches neither case, so oApplicationIcon stays Nothing. The
            ' icons are read from resources embedded in the executing assembly.
            Select Case Application.ProductName
                Case "BlueLightHouse"
                    oApplicationIcon = New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("Evlevan.BlueLightHouseApplication.ico"))
                Case "PalmTrafficBlaster"
                    oApplicationIcon = New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("Evlevan.PalmTrafficBlasterApplication.ico"))
            End Select


        Catch ex As Exception
            ' The inner exception is not kept, so the original stack trace is lost. Only its
            ' message survives after the ".New}" marker.
            Throw New Exception(Me.GetType.ToString & ".New}" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the stored product key. When that key is empty, the field is overwritten with the
    ''' fixed placeholder "TSZ" and that is returned.
    ''' </summary>
    Public ReadOnly Property RegisztraciosKey() As String
        Get
            ' Evaluated only to make sure the machine key is computed and cached. The local
            ' variable is not used.
            Dim sSys As String = RendszerKey
            If msRegisztraciosKulcs = "" Then
                msRegisztraciosKulcs = "TSZ"
            End If
            Return msRegisztraciosKulcs
        End Get
    End Property

    ''' <summary>
    ''' Uses the Scripting.FileSystemObject COM object through late binding. An empty letter selects
    ''' the drive that holds the application's startup folder.
    ''' </summary>
    Public Function GetDriveSerialNumber(Optional ByVal DriveLetter As String = "") As Long
        Dim Drive As Object
        Dim DriveObject As Object
        Try
            DriveObject = CreateObject("Scripting.FileSystemObject")
            If DriveLetter <> "" Then
                Drive = DriveObject.GetDrive(DriveLetter)
            Else
                Drive = DriveObject.GetDrive(DriveObject.GetDriveName(Application.StartupPath))
            End If

            ' The volume serial can come back as a negative signed number from COM, so its
            ' absolute value is returned. For example, -123456 becomes 123456.
            GetDriveSerialNumber = Math.Abs(Drive.SerialNumber)
            Drive = Nothing
            DriveObject = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetDriveSerialNumber}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Appends the first character of the input to the input itself, encodes the result as UTF-8,
    ''' hashes it with SHA-1 and returns the 20-byte digest as a 28-character Base64 string. For
    ''' example, "ABC" is hashed as "ABCA". Empty input gains nothing, because Left returns "".
    ''' </summary>
    Private Function ComputeHash(ByVal sInputText As String) As String
        Dim hashedBytes() As Byte
        Try
            Dim encoder As New UTF8Encoding
            ' This extra character changes every digest, so a plain SHA-1 of the same text never
            ' matches these keys.
            sInputText &= Left(sInputText, 1)
            Dim textBytes() As Byte = encoder.GetBytes(sInputText)
            Dim sha1Hasher As New SHA1CryptoServiceProvider
            hashedBytes = sha1Hasher.ComputeHash(textBytes)
            Return System.Convert.ToBase64String(hashedBytes)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".ComputeHash}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Computed only while the cache is empty. Afterwards the cached hash is returned without
    ''' reading the hardware again.
    ''' </summary>
    Public ReadOnly Property RendszerKey() As String
        Get
            Try
                Dim sFileSystenType As String
                Dim sPlatformDriveName As String
                Dim sDriveType As String
                Dim sDriveTotalSize As String
                Dim sVolumeLabel As String
                Dim sDriveSerialNumber As String
                Dim sRadioId As String

                If msRendszerKulcs = "" Then
                    ' Every part comes from drive C: whatever drive the program runs from: its
                    ' format, type, root name, total size, label and serial. Reformatting,
                    ' resizing or relabelling C:, or changing the primary radio, produces a
                    ' different key and so breaks a product key issued earlier.
                    sFileSystenType = My.Computer.FileSystem.GetDriveInfo("C").DriveFormat
                    sDriveType = CType(My.Computer.FileSystem.GetDriveInfo("C").DriveType, String)
                    sPlatformDriveName = My.Computer.FileSystem.GetDriveInfo("C").Name
                    sDriveTotalSize = My.Computer.FileSystem.GetDriveInfo("C").TotalSize.ToString
                    sVolumeLabel = My.Computer.FileSystem.GetDriveInfo("C").VolumeLabel
                    sDriveSerialNumber = CStr(GetDriveSerialNumber("C"))
                    sRadioId = moBTClient.GetPrimaryRadioId

                    ' The parts are joined with no separator, so different splits of the same
                    ' characters produce the same key.
                    msRendszerKulcs = sFileSystenType & sDriveType & sPlatformDriveName & sDriveTotalSize & sVolumeLabel & sDriveSerialNumber & sRadioId

                    ' Upper-casing makes the key independent of the letter case of the file system
                    ' name, the label and the radio id before hashing.
                    msRendszerKulcs = UCase(msRendszerKulcs)

                    msRendszerKulcs = ComputeHash(msRendszerKulcs)
                End If

                Return msRendszerKulcs

            Catch ex As Exception
                Throw New Exception(Me.GetType.ToString & ".RendszerKey}" & ex.Message)
            End Try
        End Get
    End Property


    ''' <summary>
    ''' Unlike RendszerKey, this asks the client each time and caches nothing.
    ''' </summary>
    Public ReadOnly Property BTRadioId() As String
        Get
            Return moBTClient.GetPrimaryRadioId
        End Get
    End Property

    ''' <summary>
    ''' The folders are prepared first, so leftover temporary files are gone before any worker
    ''' writes new ones. A folder or file error aborts the start before the database is opened.
    ''' </summary>
    Public Sub StartExplorer()

        Try

            RunTimeKonyvtarStrukturaLetrehozasa()

            Dim sRadioId As String = moBTClient.GetPrimaryRadioId
            ' The database receives the registration state, both keys and the current radio id.
            moMasterDatabase.Open(mbRegisztraltVerzio, msRendszerKulcs, msRegisztraciosKulcs, sRadioId)
            miInditasiEsemenyId = moMasterDatabase.SaveBTExplorerInditas

            moThreadMasterSearchBTDevices.Start()

            ' The run id must be assigned before Start, so everything the send master records
            ' belongs to this run and not to id 0.
            moThreadMasterBTUzenetKuldes.miBTExplorerInditasEsemenyId = miInditasiEsemenyId
            moThreadMasterBTUzenetKuldes.Start()
            moThreadMasterBTUzenetFogadas.miBTExplorerInditasEsemenyId = miInditasiEsemenyId
            moThreadMasterBTUzenetFogadas.Start()
            moThreadFogadottSzovegesUzenetekFutoText.Start()

        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".StartExplorer}" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Stops the workers one at a time, in the order receiving, sending, device search, running
    ''' text. Each is polled every 100 ms until it reports Stopped or Unstarted, and only then is
    ''' the next one told to stop. The Unstarted check lets the loop end for a worker that was never
    ''' started; without it the wait would never finish.
    ''' </summary>
    Public Function StopExplorer() As Boolean

        Try

            moThreadMasterBTUzenetFogadas.Stopp()
            While moThreadMasterBTUzenetFogadas.ThreadState <> Threading.ThreadState.Stopped And moThreadMasterBTUzenetFogadas.ThreadState <> Threading.ThreadState.Unstarted
                Threading.Thread.Sleep(100)
            End While

            moThreadMasterBTUzenetKuldes.Stopp()
            While moThreadMasterBTUzenetKuldes.ThreadState <> Threading.ThreadState.Stopped And moThreadMasterBTUzenetKuldes.ThreadState <> Threading.ThreadState.Unstarted
                Threading.Thread.Sleep(100)
            End While

            moThreadMasterSearchBTDevices.Stopp()
            While moThreadMasterSearchBTDevices.ThreadState <> Threading.ThreadState.Stopped And moThreadMasterSearchBTDevices.ThreadState <> Threading.ThreadState.Unstarted
                Threading.Thread.Sleep(100)
            End While

            moThreadFogadottSzovegesUzenetekFutoText.Stopp()
            While moThreadFogadottSzovegesUzenetekFutoText.ThreadState <> Threading.ThreadState.Stopped And moThreadFogadottSzovegesUzenetekFutoText.ThreadState <> Threading.ThreadState.Unstarted
                Threading.Thread.Sleep(100)
            End While


            ' The shutdown is recorded only after all workers have finished, so none of them can
            ' write to the database after it is closed.
            moMasterDatabase.SaveBTExplorerLeallitas(miInditasiEsemenyId)
            moMasterDatabase.Close()
            moMasterDatabase = Nothing
            ' After this point the wrapper methods fail with a null reference, which the wrapper
            ' reports inside its own message. A new start needs a new instance.
            moMasterBeallitasok = Nothing
            Return True

        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".StopExplorer}" & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' This and the wrappers below pass the call straight to the database and add only the type and
    ''' method name to any error message.
    ''' </summary>
    Public Sub InsertUjNevjegyUzenet(ByVal oBTUjNevjegyUzenet As clsBTNevjegyUzenet)

        Try
            moMasterDatabase.InsertUjNevjegyUzenet(oBTUjNevjegyUzenet)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjNevjegyUzenet}" & ex.Message)
        End Try

    End Sub


    Public Sub InsertUjSzovegesUzenet(ByVal oBTUjSzovegesUzenet As clsBTSzovegesUzenet)

        Try
            moMasterDatabase.InsertUjSzovegesUzenet(oBTUjSzovegesUzenet)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjSzovegesUzenet}" & ex.Message)
        End Try

    End Sub

    Public Sub InsertUjPartner(ByVal oBTUjPartner As clsBTPartner)

        Try
            moMasterDatabase.InsertUjPartner(oBTUjPartner)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjPartner}" & ex.Message)
        End Try

    End Sub

    Public Sub UpdateNevjegyUzenet(ByVal oBTModositottNevjegyUzenet As clsBTNevjegyUzenet)

        Try
            moMasterDatabase.UpdateNevjegyUzenet(oBTModositottNevjegyUzenet)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateNevjegyUzenet}" & ex.Message)
        End Try

    End Sub

    Public Sub UpdateSzovegesUzenet(ByVal oBTModositottSzovegesUzenet As clsBTSzovegesUzenet)

        Try
            moMasterDatabase.UpdateSzovegesUzenet(oBTModositottSzovegesUzenet)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateSzovegesUzenet}" & ex.Message)
        End Try

    End Sub

    Public Sub UpdatePartner(ByVal oBTModositottPartner As clsBTPartner)

        Try
            moMasterDatabase.UpdatePartner(oBTModositottPartner)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdatePartner}" & ex.Message)
        End Try

    End Sub

    Public Sub UpdateAutomatikusJelentes(ByVal oBTModositottAutomatikusJelentes As clsBTAutomatikusJelentes)

        Try
            moMasterDatabase.UpdateAutomatikusJelentes(oBTModositottAutomatikusJelentes)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateAutomatikusJelentes}" & ex.Message)
        End Try

    End Sub

    Public Sub UpdateKepesUzenet(ByVal oBTModositottKepesUzenet As clsBTKepesUzenet)

        Try
            moMasterDatabase.UpdateKepesUzenet(oBTModositottKepesUzenet)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateKepesUzenet}" & ex.Message)
        End Try

    End Sub

    Public Sub UpdateKozonsegesFileUzenet(ByVal oBTModositottKozonsegesFileUzenet As clsBTKozonsegesFileUzenet)

        Try
            moMasterDatabase.UpdateKozonsegesFileUzenet(oBTModositottKozonsegesFileUzenet)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateKozonsegesFileUzenet}" & ex.Message)
        End Try

    End Sub

    Public Sub UpdateHangUzenet(ByVal oBTModositottHangUzenet As clsBTHangUzenet)

        Try
            moMasterDatabase.UpdateHangUzenet(oBTModositottHangUzenet)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateHangUzenet}" & ex.Message)
        End Try

    End Sub

    Public Sub InsertUjKepesUzenet(ByVal oBTUjKepesUzenet As clsBTKepesUzenet)
        Try
            moMasterDatabase.InsertUjKepesUzenet(oBTUjKepesUzenet)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjKepesUzenet}" & ex.Message)
        End Try
    End Sub

    Public Sub InsertUjKozonsegesFileUzenet(ByVal oBTUjKozonsegesFileUzenet As clsBTKozonsegesFileUzenet)
        Try
            moMasterDatabase.InsertUjKozonsegesFileUzenet(oBTUjKozonsegesFileUzenet)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjKozonsegesFileUzenet}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The report and the time it is scheduled for are stored together as one entry to be sent.
    ''' </summary>
    Public Sub InsertUjKuldendoAutomatikusJelentes(ByVal oBTAutomatikusJelentes As clsBTAutomatikusJelentes, ByVal dtIdozitesIdopontja As DateTime)
        Try
            moMasterDatabase.InsertUjKuldendoAutomatikusJelentes(oBTAutomatikusJelentes, dtIdozitesIdopontja)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjKuldendoAutomatikusJelentes}" & ex.Message)
        End Try
    End Sub


    Public Sub InsertUjHangUzenet(ByVal oBTUjHangUzenet As clsBTHangUzenet)
        Try
            moMasterDatabase.InsertUjHangUzenet(oBTUjHangUzenet)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjHangUzenet}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores a sound message as a requestable one, the same kind that OsszesKerhetoHangUzenet
    ''' lists, and not in the plain sound-message queue.
    ''' </summary>
    Public Sub InsertUjKerhetoHangUzenet(ByVal oBTUjKerhetoHangUzenet As clsBTHangUzenet)
        Try
            moMasterDatabase.InsertUjKerhetoHangUzenet(oBTUjKerhetoHangUzenet)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjKerhetoHangUzenet}" & ex.Message)
        End Try
    End Sub

    Public Function GetDevicePictureId(ByVal sBTAddress As String) As Integer
        Try
            Return moMasterDatabase.GetDevicePictureId(sBTAddress)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetDevicePictureId}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns the number of visitors that the database counts for the day of the given date.
    ''' </summary>
    Public Function OsszesLatogatoSzamaAdottNapon(ByVal dtDatum As DateTime) As Integer
        Try
            Return moMasterDatabase.OsszesLatogatoSzamaAdottNapon(dtDatum)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesLatogatoSzamaAdottNapon}" & ex.Message)
        End Try
    End Function

    Public Function GetNevjegyUzenet(ByVal iNevjegyUzenetId As Integer) As clsBTNevjegyUzenet
        Try
            Return moMasterDatabase.GetNevjegyUzenet(iNevjegyUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetNevjegyUzenet}" & ex.Message)
        End Try
    End Function

    Public Function GetSzovegesUzenet(ByVal iSzovegesUzenetId As Integer) As clsBTSzovegesUzenet
        Try
            Return moMasterDatabase.GetSzovegesUzenet(iSzovegesUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetSzovegesUzenet}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Asks the database to restart the campaign. This class changes no state of its own for it.
    ''' </summary>
    Public Sub KampanyUjrainditas()
        Try
            moMasterDatabase.KampanyUjrainditas()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".KampanyUjrainditas}" & ex.Message)
        End Try
    End Sub

    Public Function GetPartner(ByVal iPartnerId As Integer) As clsBTPartner
        Try
            Return moMasterDatabase.GetPartner(iPartnerId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetPartner}" & ex.Message)
        End Try
    End Function

    Public Function GetKepesUzenet(ByVal iKepesUzenetId As Integer) As clsBTKepesUzenet
        Try
            Return moMasterDatabase.GetKepesUzenet(iKepesUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKepesUzenet}" & ex.Message)
        End Try
    End Function

    Public Function GetKozonsegesFileUzenet(ByVal iKozonsegesFileUzenetId As Integer) As clsBTKozonsegesFileUzenet
        Try
            Return moMasterDatabase.GetKozonsegesFileUzenet(iKozonsegesFileUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKozonsegesFileUzenet}" & ex.Message)
        End Try
    End Function

    Public Function GetHangUzenet(ByVal iHangUzenetId As Integer) As clsBTHangUzenet
        Try
            Return moMasterDatabase.GetHangUzenet(iHangUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetHangUzenet}" & ex.Message)
        End Try
    End Function

    Public Function GetUtolsoElokeszitettAutomatikusJelentesIdozitese(ByVal iAutomatikusJelentesId As Integer) As DateTime
        Try
            Return moMasterDatabase.GetUtolsoElokeszitettAutomatikusJelentesIdozitese(iAutomatikusJelentesId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetUtolsoElokeszitettAutomatikusJelentesIdozitese}" & ex.Message)
        End Try
    End Function

    Public Function GetAutomatikusJelentes(ByVal iAutomatikusJelentesId As Integer) As clsBTAutomatikusJelentes
        Try
            Return moMasterDatabase.GetAutomatikusJelentes(iAutomatikusJelentesId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetAutomatikusJelentes}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The Osszes... lookups return collections built by the database from its current contents at
    ''' the time of the call.
    ''' </summary>
    Public Function OsszesKuldhetoNevjegyUzenet() As colBTNevjegyUzenetek
        Try
            Return moMasterDatabase.OsszesKuldhetoNevjegyUzenet()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoNevjegyUzenet}" & ex.Message)
        End Try
    End Function

    Public Function OsszesKuldhetoSzovegesUzenet() As colBTSzovegesUzenetek
        Try
            Return moMasterDatabase.OsszesKuldhetoSzovegesUzenet
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoSzovegesUzenet}" & ex.Message)
        End Try
    End Function

    Public Function OsszesPartner() As colBTPartner
        Try
            Return moMasterDatabase.OsszesPartner()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesPartner}" & ex.Message)
        End Try
    End Function

    Public Function OsszesKuldhetoKepesUzenet() As colBTKepesUzenetek
        Try
            Return moMasterDatabase.OsszesKuldhetoKepesUzenet
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoKepesUzenet}" & ex.Message)
        End Try
    End Function

    Public Function OsszesKuldhetoKozonsegesFileUzenet() As colBTKozonsegesFileUzenetek
        Try
            Return moMasterDatabase.OsszesKuldhetoKozonsegesFileUzenet
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoKozonsegesFileUzenet}" & ex.Message)
        End Try
    End Function

    Public Function OsszesKuldhetoHangUzenet() As colBTHangUzenetek
        Try
            Return moMasterDatabase.OsszesKuldhetoHangUzenet
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoHangUzenet}" & ex.Message)
        End Try
    End Function

    Public Function OsszesKerhetoHangUzenet() As colBTHangUzenetek
        Try
            Return moMasterDatabase.OsszesKerhetoHangUzenet()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKerhetoHangUzenet}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' These Retrieve... calls return a string produced by the database for the given message id.
    ''' </summary>
    Public Function RetrieveKozonsegesFileUzenetFile(ByVal iKozonsegesFileUzenetId As Integer) As String
        Try
            Return moMasterDatabase.RetrieveKozonsegesFileUzenetFile(iKozonsegesFileUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".RetrieveKozonsegesFileUzenetFile}" & ex.Message)
        End Try
    End Function

    Public Function RetrieveKepesUzenetImage(ByVal iKepesUzenetId As Integer) As String
        Try
            Return moMasterDatabase.RetrieveKepesUzenetImage(iKepesUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".RetrieveKepesUzenetImage}" & ex.Message)
        End Try
    End Function

    Public Sub SaveSikeresKuldendoAutomatikusJelentesKuldes(ByVal oKuldendoAutomatikusJelentes As clsBTKuldendoAutomatikusJelentes)
        Try
            moMasterDatabase.SaveSikeresKuldendoAutomatikusJelentesKuldes(oKuldendoAutomatikusJelentes)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresKuldendoAutomatikusJelentesKuldes}" & ex.Message)
        End Try
    End Sub

    Public Function RetrieveHangUzenetFile(ByVal iHangUzenetId As Integer) As String
        Try
            Return moMasterDatabase.RetrieveHangUzenetFile(iHangUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".RetrieveHangUzenetFile}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Runs on whichever thread raised the event. The device history is saved under this run's id
    ''' before listeners are told, so a listener that reads the database already sees the new state.
    ''' If saving fails, the event is not raised and the handler throws.
    ''' </summary>
    Private Sub moThreadMasterSearchBTDevices_SearchBTDevicesFinished(ByVal colBTdevices As colBTDevice) Handles moThreadMasterSearchBTDevices.SearchBTDevicesFinished

        Try
            moMasterDatabase.UpdateDeviceHistoryWithCurrentState(miInditasiEsemenyId, colBTdevices)
            RaiseEvent SearchBTDevicesFinished(colBTdevices)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SearchBTDevicesFinished}" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Search, send, receive and running-text errors are only logged here, so a worker failure
    ''' never reaches the user interface as an exception. oBTExplorerLogger must be assigned from
    ''' outside before the workers start.
    ''' </summary>
    Private Sub moThreadMasterSearchBTDevices_SearchBTDevicesException(ByVal ex As Exception) Handles moThreadMasterSearchBTDevices.SearchBTDevicesException
        oBTExplorerLogger.LogError(ex)
    End Sub

    Private Sub moBTUzenetKuldesek_BTUzenetKuldesVezerloThreadFunctionException(ByVal ex As System.Exception) Handles moThreadMasterBTUzenetKuldes.ThreadMasterUzenetKuldesException
        oBTExplorerLogger.LogError(ex)
    End Sub

    ''' <summary>
    ''' Passes on the sender's address and the received bytes without storing them here.
    ''' </summary>
    Private Sub moThreadMasterBTUzenetFogadas_SikeresKepesUzenetFogadas(ByVal sRemoteDeviceAddress As String, ByVal oFile() As Byte) Handles moThreadMasterBTUzenetFogadas.SikeresKepesUzenetFogadas
        RaiseEvent SikeresKepesUzenetFogadas(sRemoteDeviceAddress, oFile)
    End Sub

    ''' <summary>
    ''' A message that starts with "MP3", in any letter case, stays out of the running text. For
    ''' example, "mp3 hello" is skipped and "hello" is shown. A message shorter than three
    ''' characters is compared whole. The listener event is raised in both cases.
    ''' </summary>
    Private Sub moThreadMasterBTUzenetFogadas_SikeresSzovegesUzenetFogadas1(ByVal sBTDeviceName As String, ByVal sSzovegesUzenet As String) Handles moThreadMasterBTUzenetFogadas.SikeresSzovegesUzenetFogadas

        If UCase(Left(sSzovegesUzenet, 3)) <> "MP3" Then
            moThreadFogadottSzovegesUzenetekFutoText.AddFogadottSzovegesUzenet(sSzovegesUzenet)
        End If

        RaiseEvent SikeresSzovegesUzenetFogadas()
    End Sub

    Private Sub moBTUzenetFogadasok_BTUzenetFogadasVezerloThreadFunctionException(ByVal ex As System.Exception) Handles moThreadMasterBTUzenetFogadas.ThreadMasterUzenetFogadasException
        oBTExplorerLogger.LogError(ex)
    End Sub

    ''' <summary>
    ''' Creates the runtime folders under the startup path if they are missing. It empties Temp,
    ''' TempPictures, TempHangFiles and ReceivedPictures, while TempKozFiles and the folder named 0
    ''' are only created. Only files at the top level are deleted, and subfolders are left as they
    ''' are.
    ''' </summary>
    Private Sub RunTimeKonyvtarStrukturaLetrehozasa()

        Try

            Dim sTempDirectoryName As String = Application.StartupPath & "\Temp"
            Dim sTemp0DirectoryName As String
            Dim sTempFileName As String
            Dim asTempFileNames() As String
            Dim sTempPictureDirectoryName As String = Application.StartupPath & "\TempPictures"
            Dim sTempPictureFileName As String
            Dim asTempPictureFileNames() As String
            Dim sTempHangDirectoryName As String = Application.StartupPath & "\TempHangFiles"
            Dim sTempKozDirectoryName As String = Application.StartupPath & "\TempKozFiles"
            Dim sReceivedPicturesDirectoryName As String = Application.StartupPath & "\ReceivedPictures"
            Dim sReceivedPicturesFileName As String
            Dim asReceivedPicturesFileNames() As String

            If Not IO.Directory.Exists(sTempDirectoryName) Then
                IO.Directory.CreateDirectory(sTempDirectoryName)
            End If

            ' A locked file makes Delete throw, which stops StartExplorer before the database is
            ' opened.
            asTempFileNames = IO.Directory.GetFiles(sTempDirectoryName)
            For Each sTempFileName In asTempFileNames
                IO.File.Delete(sTempFileName)
            Next

            If Not IO.Directory.Exists(sTempPictureDirectoryName) Then
                IO.Directory.CreateDirectory(sTempPictureDirectoryName)
            End If

            asTempPictureFileNames = IO.Directory.GetFiles(sTempPictureDirectoryName)
            For Each sTempPictureFileName In asTempPictureFileNames
                IO.File.Delete(sTempPictureFileName)
            Next

            If Not IO.Directory.Exists(sTempHangDirectoryName) Then
                IO.Directory.CreateDirectory(sTempHangDirectoryName)
            End If

            If Not IO.Directory.Exists(sTempKozDirectoryName) Then
                IO.Directory.CreateDirectory(sTempKozDirectoryName)
            End If

            asTempFileNames = IO.Directory.GetFiles(sTempHangDirectoryName)
            For Each sTempFileName In asTempFileNames
                IO.File.Delete(sTempFileName)
            Next

            If Not IO.Directory.Exists(sReceivedPicturesDirectoryName) Then
                IO.Directory.CreateDirectory(sReceivedPicturesDirectoryName)
            End If

            ' Received pictures from earlier runs are deleted here too, so they do not last from
            ' one start to the next.
            asReceivedPicturesFileNames = IO.Directory.GetFiles(sReceivedPicturesDirectoryName)
            For Each sReceivedPicturesFileName In asReceivedPicturesFileNames
                IO.File.Delete(sReceivedPicturesFileName)
            Next

            sTemp0DirectoryName = Application.StartupPath & "\0"
            If Not IO.Directory.Exists(sTemp0DirectoryName) Then
                IO.Directory.CreateDirectory(sTemp0DirectoryName)
            End If

        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".RunTimeKonyvtarStrukturaLetrehozasa}" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Adds to the send master's in-progress collections the messages already sent in this run, in
    ''' five database queries made each time the event fires. That is why the run id must already be
    ''' set.
    ''' </summary>
    Private Sub moThreadMasterBTUzenetKuldes_ThreadMasterUzenetKuldesekUpdated(ByVal oSzovegesUzenetKuldesek As colThreadSzovegesUzenetKuldesek, ByVal oKepesUzenetKuldesek As colThreadKepesUzenetKuldesek, ByVal oHangUzenetKuldesek As colThreadHangUzenetKuldesek, ByVal oNevjegyUzenetKuldesek As colThreadNevjegyUzenetKuldesek, ByVal oKozonsegesFileUzenetKuldesek As colThreadKozonsegesFileUzenetKuldesek) Handles moThreadMasterBTUzenetKuldes.ThreadMasterUzenetKuldesekUpdated
        RaiseEvent UzenetKuldesekUpdated(oSzovegesUzenetKuldesek, oKepesUzenetKuldesek, oHangUzenetKuldesek, oNevjegyUzenetKuldesek, oKozonsegesFileUzenetKuldesek, moMasterDatabase.OsszesElkuldottSzovegesUzenet(miInditasiEsemenyId), moMasterDatabase.OsszesElkuldottKepesUzenet(miInditasiEsemenyId), moMasterDatabase.OsszesElkuldottHangUzenet(miInditasiEsemenyId), moMasterDatabase.OsszesElkuldottNevjegyUzenet(miInditasiEsemenyId), moMasterDatabase.OsszesElkuldottKozonsegesFileUzenet(miInditasiEsemenyId))
    End Sub

    ''' <summary>
    ''' Holds the result of the check made in the constructor. Later changes to the settings do not
    ''' change it.
    ''' </summary>
    Public ReadOnly Property RegisztraltVerzio() As Boolean
        Get
            Return mbRegisztraltVerzio
        End Get
    End Property

    Public Function GetPrimaryRadioName() As String

        Try
            Return moBTClient.GetPrimaryRadioName
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetPrimaryRadioName}" & ex.Message)
        End Try

    End Function

    Public Function GetBeallitasok() As clsBeallitasok
        Try
            Return moMasterBeallitasok.GetBeallitasok
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetBeallitasok}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The settings object is passed ByRef, but only its contents are handed to the store. The
    ''' stored product key is read again only by a new instance's constructor.
    ''' </summary>
    Public Sub SetBeallitasok(ByRef oUjBeallitasok As clsBeallitasok)
        Try
            moMasterBeallitasok.SetBeallitasok(oUjBeallitasok)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SetBeallitasok}" & ex.Message)
        End Try
    End Sub

    Private Sub moThreadFogadottSzovegesUzenetekFutoText_FutoSzovegVezerlesThreadFunctionException(ByVal ex As System.Exception) Handles moThreadFogadottSzovegesUzenetekFutoText.FutoSzovegVezerlesThreadFunctionException
        oBTExplorerLogger.LogError(ex)
    End Sub

    ''' <summary>
    ''' Forwards each new state of the running text of received messages unchanged.
    ''' </summary>
    Private Sub moThreadFogadottSzovegesUzenetekFutoText_FutoTextChanged(ByVal sNewText As String) Handles moThreadFogadottSzovegesUzenetekFutoText.FutoTextChanged
        RaiseEvent FogadottSzovegesUzenetFutoTextChanged(sNewText)
    End Sub

    ''' <summary>
    ''' Lets the interface react before a device search round begins. The finished event above comes
    ''' after the history is saved.
    ''' </summary>
    Private Sub moThreadMasterSearchBTDevices_SearchBTDevicesStarting() Handles moThreadMasterSearchBTDevices.SearchBTDevicesStarting
        RaiseEvent SearchBTDevicesStarting()
    End Sub

    ''' <summary>
    ''' The Torles... methods delete a message of the given kind by id through the database and add
    ''' nothing to the call except the error context.
    ''' </summary>
    Public Sub TorlesSzovegesUzenet(ByVal iUzenetId As Integer)
        Try
            moMasterDatabase.TorlesSzovegesUzenet(iUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".TorlesSzovegesUzenet}" & ex.Message)
        End Try
    End Sub

    Public Sub TorlesKepesUzenet(ByVal iUzenetId As Integer)
        Try
            moMasterDatabase.TorlesKepesUzenet(iUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".TorlesKepesUzenet}" & ex.Message)
        End Try
    End Sub

    Public Sub TorlesHangUzenet(ByVal iUzenetId As Integer)
        Try
            moMasterDatabase.TorlesHangUzenet(iUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".TorlesHangUzenet}" & ex.Message)
        End Try
    End Sub

    Public Sub TorlesNevjegyUzenet(ByVal iUzenetId As Integer)
        Try
            moMasterDatabase.TorlesNevjegyUzenet(iUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".TorlesNevjegyUzenet}" & ex.Message)
        End Try
    End Sub

    Public Sub TorlesKozonsegesFileUzenet(ByVal iUzenetId As Integer)
        Try
            moMasterDatabase.TorlesKozonsegesFileUzenet(iUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".TorlesKozonsegesFileUzenet}" & ex.Message)
        End Try
    End Sub

End Class
