Public Class clsMasterDatabase
    ''' <summary>
    ''' Every public member reaches this object only after acquiring moMutexDataBase, so calls
    ''' from different threads run against it one at a time. The constructor is the one place it
    ''' is touched without the lock.
    ''' </summary>
    Private moDataBase As clsDatabase
    ''' <summary>
    ''' An unnamed Mutex created by this instance, so it orders threads only inside this process
    ''' and only for this one instance. A second clsMasterDatabase gets its own mutex and does
    ''' not exclude the first. A Mutex is owned by the thread that acquired it and is
    ''' re-entrant: the same thread may wait on it again, but must release it once per wait.
    ''' </summary>
    Private moMutexDataBase As System.Threading.Mutex

#Region "Adat törlése"

    ''' <summary>
    ''' Every member below has the same shape. It waits for the mutex, forwards its arguments
    ''' unchanged to the clsDatabase method of the same name, turns any failure into a new
    ''' Exception, and releases the mutex in Finally. All work on the database is therefore
    ''' serialized.
    ''' </summary>
    Public Sub TorlesSzovegesUzenet(ByVal iUzenetId As Integer)
        Try
            ' WaitOne is called with no timeout, so a caller blocks for as long as another
            ' thread holds the lock, including during the slow file exports further down.
            moMutexDataBase.WaitOne()
            moDataBase.TorlesSzovegesUzenet(iUzenetId)
        Catch oExc As Exception
            ' The new message is the full type name (ending in Evlevan.clsMasterDatabase, or a
            ' derived type's name), a dot, the method name, a closing brace, then the original
            ' message. For example, an inner message "X" becomes
            ' "...clsMasterDatabase.TorlesSzovegesUzenet}X". Callers see only a plain
            ' Exception with that text.
            Throw New Exception(Me.GetType.ToString & ".TorlesSzovegesUzenet}" & oExc.Message)
        Finally
            ' Releasing in Finally means the lock is given back whether the call returned
            ' normally or threw. Acquire and release happen in one method on one thread, which
            ' is what Mutex ownership requires.
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Same locking and wrapping as the text-message delete; only the message id is passed, and
    ''' the wrapper checks nothing about it.
    ''' </summary>
    Public Sub TorlesKepesUzenet(ByVal iUzenetId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.TorlesKepesUzenet(iUzenetId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".TorlesKepesUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a sound message by id under the shared lock; the failure text is tagged with
    ''' TorlesHangUzenet.
    ''' </summary>
    Public Sub TorlesHangUzenet(ByVal iUzenetId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.TorlesHangUzenet(iUzenetId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".TorlesHangUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Contact-card counterpart of the delete methods above; the id is forwarded as given, with
    ''' no range check in this class.
    ''' </summary>
    Public Sub TorlesNevjegyUzenet(ByVal iUzenetId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.TorlesNevjegyUzenet(iUzenetId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".TorlesNevjegyUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' General-file delete. Exported copies already written to TempKozFiles by
    ''' RetrieveKozonsegesFileUzenetFile are not touched here; that folder is cleared only by
    ''' the next export.
    ''' </summary>
    Public Sub TorlesKozonsegesFileUzenet(ByVal iUzenetId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.TorlesKozonsegesFileUzenet(iUzenetId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".TorlesKozonsegesFileUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub
#End Region

#Region "Jelentés adatok kérdezése"

    ''' <summary>
    ''' The full DateTime, time of day included, is forwarded; this wrapper does not truncate it
    ''' to a date before the lookup.
    ''' </summary>
    Public Function OsszesLatogatoSzamaAdottNapon(ByVal dtDatum As DateTime) As Integer
        Try
            moMutexDataBase.WaitOne()
            ' Returning from inside Try still runs Finally. The count is computed while the
            ' lock is held, then the mutex is released, then the value reaches the caller.
            Return moDataBase.OsszesLatogatoSzamaAdottNapon(dtDatum)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesLatogatoSzamaAdottNapon}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' The optional start-session id defaults to 0, and that 0 is passed on unchanged; this
    ''' class gives it no meaning of its own.
    ''' </summary>
    Public Function OsszesElkuldottSzovegesUzenet(Optional ByVal iBTExplorerInditasId As Integer = 0) As colBTSzovegesUzenetek
        Try
            moMutexDataBase.WaitOne()
            ' The lock covers only building the collection. The caller iterates the returned
            ' colBTSzovegesUzenetek after the mutex has been released.
            Return moDataBase.OsszesElkuldottSzovegesUzenet(iBTExplorerInditasId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesElkuldottSzovegesUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the sent-text query, returning sent picture messages for the given or
    ''' default start-session id.
    ''' </summary>
    Public Function OsszesElkuldottKepesUzenet(Optional ByVal iBTExplorerInditasId As Integer = 0) As colBTKepesUzenetek
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.OsszesElkuldottKepesUzenet(iBTExplorerInditasId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesElkuldottKepesUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function
    ''' <summary>
    ''' Sent general-file messages; the optional id follows the same default-0 rule as the other
    ''' Osszes Elkuldott queries.
    ''' </summary>
    Public Function OsszesElkuldottKozonsegesFileUzenet(Optional ByVal iBTExplorerInditasId As Integer = 0) As colBTKozonsegesFileUzenetek
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.OsszesElkuldottKozonsegesFileUzenet(iBTExplorerInditasId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesElkuldottKozonsegesFileUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function
    ''' <summary>
    ''' Sent sound messages. As with the other report queries, the result is handed over outside
    ''' the lock.
    ''' </summary>
    Public Function OsszesElkuldottHangUzenet(Optional ByVal iBTExplorerInditasId As Integer = 0) As colBTHangUzenetek
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.OsszesElkuldottHangUzenet(iBTExplorerInditasId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesElkuldottHangUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Sent contact-card messages, filtered by the same optional start-session id argument as
    ''' its siblings.
    ''' </summary>
    Public Function OsszesElkuldottNevjegyUzenet(Optional ByVal iBTExplorerInditasId As Integer = 0) As colBTNevjegyUzenetek
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.OsszesElkuldottNevjegyUzenet(iBTExplorerInditasId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesElkuldottNevjegyUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function
#End Region

#Region "Fájlok exportálása"

    ''' <summary>
    ''' Exports one stored general file to disk and returns its full path. It reads the bytes
    ''' and name from the database, empties TempKozFiles, writes the bytes there under the
    ''' stored name, and returns that path. The whole sequence runs under the database mutex, so
    ''' two exports never interleave.
    ''' </summary>
    Public Function RetrieveKozonsegesFileUzenetFile(ByVal iKozonsegesFileUzenetId As Integer) As String
        Try
            moMutexDataBase.WaitOne()
            Dim sFileName As String = ""
            ' Whatever sFileName holds after this call becomes the name of the exported file;
            ' the byte array is written out exactly as returned.
            Dim arrData As Byte() = moDataBase.RetrieveKozonsegesFileUzenetFile(iKozonsegesFileUzenetId, sFileName)

            'töröljük a temp könyvtárból a kiírt tartalmat
            Dim arrFiles As String() = System.IO.Directory.GetFiles(Application.StartupPath & "\TempKozFiles")
            Dim sFile As String
            ' Every file in the folder is deleted, not just earlier exports of this message.
            ' Directory.GetFiles lists files only, not subfolders, and throws
            ' DirectoryNotFoundException if TempKozFiles does not exist, so the folder must be
            ' present beforehand.
            For Each sFile In arrFiles
                System.IO.File.Delete(sFile)
            Next

            ' For example, a StartupPath of C:\App and a stored name of doc.pdf give
            ' C:\App\TempKozFiles\doc.pdf. The next line opens it with FileMode.CreateNew,
            ' which throws IOException if the file already exists. Clearing the folder first
            ' is what keeps that from happening on repeated exports.
            Dim uploadFileName As String = Application.StartupPath & "\TempKozFiles\" & sFileName
            'kiírjuk a file-t
            Dim fs As New System.IO.FileStream(uploadFileName, IO.FileMode.CreateNew)
            ' BinaryWriter.Write with a Byte() writes the raw bytes with no length prefix, so
            ' the file content is identical to the stored data.
            Dim w As New System.IO.BinaryWriter(fs)
            w.Write(arrData)
            ' Closing the writer also closes the FileStream under it; the fs.Close that
            ' follows has no further effect.
            w.Close()
            fs.Close()
            ' The returned path stays valid only until the next general-file export, which
            ' deletes it. Callers must finish using the file, for example by sending it,
            ' before exporting again.
            Return uploadFileName
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".RetrieveKozonsegesFileUzenetFile}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Picture counterpart of the general-file export, using its own TempPictures folder.
    ''' Exporting a picture never removes a file written to TempKozFiles or TempHangFiles.
    ''' </summary>
    Public Function RetrieveKepesUzenetImage(ByVal iKepesUzenetId As Integer) As String
        Try
            moMutexDataBase.WaitOne()
            Dim sFileName As String = ""
            ' The name returned through sFileName, not the message id, decides the file name
            ' under TempPictures.
            Dim arrData As Byte() = moDataBase.RetrieveKepesUzenetImage(iKepesUzenetId, sFileName)

            'töröljük a temp könyvtárból a kiírt tartalmat
            Dim arrFiles As String() = System.IO.Directory.GetFiles(Application.StartupPath & "\TempPictures")
            Dim sFile As String
            ' TempPictures is emptied entirely before writing. Only the most recently exported
            ' picture exists there at any time, and a missing folder raises
            ' DirectoryNotFoundException.
            For Each sFile In arrFiles
                System.IO.File.Delete(sFile)
            Next

            ' Built by plain string concatenation, so a stored name containing path separators
            ' would place the file under a subpath of TempPictures, which CreateNew does not
            ' create.
            Dim uploadFileName As String = Application.StartupPath & "\TempPictures\" & sFileName
            'kiírjuk a File-t
            Dim fs As New System.IO.FileStream(uploadFileName, IO.FileMode.CreateNew)
            Dim w As New System.IO.BinaryWriter(fs)
            ' The picture bytes are written unchanged; no image decoding or re-encoding takes
            ' place.
            w.Write(arrData)
            w.Close()
            fs.Close()
            ' The path is only good until the next picture export clears the folder.
            Return uploadFileName
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".RetrieveKepesUzenetImage}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Sound-file export with the same steps as the other two, using TempHangFiles. The mutex
    ''' is held during disk I/O, so large files delay every other database call for that time.
    ''' </summary>
    Public Function RetrieveHangUzenetFile(ByVal iHangUzenetId As Integer) As String
        Try
            moMutexDataBase.WaitOne()
            Dim sFileName As String = ""
            Dim arrData As Byte() = moDataBase.RetrieveHangUzenetFile(iHangUzenetId, sFileName)

            'töröljük a temp könyvtárból a kiírt tartalmat
            Dim arrFiles As String() = System.IO.Directory.GetFiles(Application.StartupPath & "\TempHangFiles")
            Dim sFile As String
            For Each sFile In arrFiles
                ' Clearing the folder guarantees the CreateNew below does not fail because a
                ' file with the same name is left over from an earlier export.
                System.IO.File.Delete(sFile)
            Next

            ' For example, a StartupPath of C:\App and a stored name of jingle.mp3 give
            ' C:\App\TempHangFiles\jingle.mp3, which is also the return value.
            Dim uploadFileName As String = Application.StartupPath & "\TempHangFiles\" & sFileName
            'kiírjuk a hang file-t
            Dim fs As New System.IO.FileStream(uploadFileName, IO.FileMode.CreateNew)
            Dim w As New System.IO.BinaryWriter(fs)
            w.Write(arrData)
            w.Close()
            fs.Close()
            ' The previously returned sound path is deleted by the next call to this method.
            Return uploadFileName
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".RetrieveHangUzenetFile}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function
#End Region

#Region "Kép kérdezése"

    ''' <summary>
    ''' Looks up a picture id by the device's Bluetooth address string. The address is passed as
    ''' given, with no format normalization in this class.
    ''' </summary>
    Public Function GetDevicePictureId(ByVal sBTAddress As String) As Integer
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.GetDevicePictureId(sBTAddress)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".GetDevicePictureId}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

#End Region

#Region "PC webes kérdezése"
    ''' <summary>
    ''' Single contact-card message by id. The returned object is used by the caller outside the
    ''' lock, like every other object returned here.
    ''' </summary>
    Public Function GetNevjegyUzenet(ByVal iNevjegyUzenetId As Integer) As clsBTNevjegyUzenet
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.GetNevjegyUzenet(iNevjegyUzenetId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".GetNevjegyUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Single text message by id, read under the shared mutex.
    ''' </summary>
    Public Function GetSzovegesUzenet(ByVal iSzovegesUzenetId As Integer) As clsBTSzovegesUzenet
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.GetSzovegesUzenet(iSzovegesUzenetId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".GetSzovegesUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Takes no arguments and returns nothing; any failure reaches the caller only as the
    ''' wrapped exception tagged KampanyUjrainditas.
    ''' </summary>
    Public Sub KampanyUjrainditas()
        Try
            moMutexDataBase.WaitOne()
            moDataBase.KampanyUjrainditas()
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".KampanyUjrainditas}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Single partner by id; same locking and error wrapping as the message getters.
    ''' </summary>
    Public Function GetPartner(ByVal iPartnerId As Integer) As clsBTPartner
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.GetPartner(iPartnerId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".GetPartner}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Returns the picture message object. Its image content is written to disk only through
    ''' RetrieveKepesUzenetImage.
    ''' </summary>
    Public Function GetKepesUzenet(ByVal iKepesUzenetId As Integer) As clsBTKepesUzenet
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.GetKepesUzenet(iKepesUzenetId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKepesUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Returns the general-file message object; writing its content to a file is a separate
    ''' call, RetrieveKozonsegesFileUzenetFile.
    ''' </summary>
    Public Function GetKozonsegesFileUzenet(ByVal iKozonsegesFileUzenetId As Integer) As clsBTKozonsegesFileUzenet
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.GetKozonsegesFileUzenet(iKozonsegesFileUzenetId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKozonsegesFileUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Returns the sound message object; RetrieveHangUzenetFile is the separate path that
    ''' writes its bytes out.
    ''' </summary>
    Public Function GetHangUzenet(ByVal iHangUzenetId As Integer) As clsBTHangUzenet
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.GetHangUzenet(iHangUzenetId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".GetHangUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Returns a DateTime for the given automatic-report id. The value is produced entirely by
    ''' clsDatabase, and this wrapper does not adjust it.
    ''' </summary>
    Public Function GetUtolsoElokeszitettAutomatikusJelentesIdozitese(ByVal iAutomatikusJelentesId As Integer) As DateTime
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.GetUtolsoElokeszitettAutomatikusJelentesIdozitese(iAutomatikusJelentesId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".GetUtolsoElokeszitettAutomatikusJelentesIdozitese}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Single automatic-report definition by id, fetched under the lock.
    ''' </summary>
    Public Function GetAutomatikusJelentes(ByVal iAutomatikusJelentesId As Integer) As clsBTAutomatikusJelentes
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.GetAutomatikusJelentes(iAutomatikusJelentesId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".GetAutomatikusJelentes}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' List of contact cards that are currently sendable. The Kuldheto queries take no filter
    ''' arguments, so any selection rule lives in clsDatabase.
    ''' </summary>
    Public Function OsszesKuldhetoNevjegyUzenet() As colBTNevjegyUzenetek
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.OsszesKuldhetoNevjegyUzenet()
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoNevjegyUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Sendable text messages. The collection reflects the database at the moment the lock was
    ''' held and can be stale once returned.
    ''' </summary>
    Public Function OsszesKuldhetoSzovegesUzenet() As colBTSzovegesUzenetek
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.OsszesKuldhetoSzovegesUzenet()
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoSzovegesUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' All partners; no paging or filtering is applied here.
    ''' </summary>
    Public Function OsszesPartner() As colBTPartner
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.OsszesPartner()
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesPartner}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Sendable picture messages, same pattern as the other Kuldheto lists.
    ''' </summary>
    Public Function OsszesKuldhetoKepesUzenet() As colBTKepesUzenetek
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.OsszesKuldhetoKepesUzenet()
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoKepesUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Sendable general-file messages.
    ''' </summary>
    Public Function OsszesKuldhetoKozonsegesFileUzenet() As colBTKozonsegesFileUzenetek
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.OsszesKuldhetoKozonsegesFileUzenet()
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoKozonsegesFileUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Sendable sound messages; OsszesKerhetoHangUzenet below is a separate query for the
    ''' Kerheto sound list.
    ''' </summary>
    Public Function OsszesKuldhetoHangUzenet() As colBTHangUzenetek
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.OsszesKuldhetoHangUzenet()
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoHangUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Returns the Kerheto sound messages, the list that InsertUjKerhetoHangUzenet adds to.
    ''' </summary>
    Public Function OsszesKerhetoHangUzenet() As colBTHangUzenetek
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.OsszesKerhetoHangUzenet()
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKerhetoHangUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

#End Region

#Region "PC webes insert"

    ''' <summary>
    ''' The second argument to clsDatabase is always Nothing from this class, so callers of this
    ''' wrapper cannot supply it.
    ''' </summary>
    Public Sub InsertUjNevjegyUzenet(ByVal oBTUjNevjegyUzenet As clsBTNevjegyUzenet)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.InsertUjNevjegyUzenet(oBTUjNevjegyUzenet, Nothing)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjNevjegyUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a text message; as with the other message inserts, the extra clsDatabase
    ''' argument is fixed to Nothing.
    ''' </summary>
    Public Sub InsertUjSzovegesUzenet(ByVal oBTUjSzovegesUzenet As clsBTSzovegesUzenet)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.InsertUjSzovegesUzenet(oBTUjSzovegesUzenet, Nothing)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjSzovegesUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Partner insert takes only the object; unlike the message inserts, there is no second
    ''' argument.
    ''' </summary>
    Public Sub InsertUjPartner(ByVal oBTUjPartner As clsBTPartner)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.InsertUjPartner(oBTUjPartner)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjPartner}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub
#End Region

#Region "PC webes update"

    ''' <summary>
    ''' Saves changes to an existing contact-card message. The object is passed by reference, so
    ''' the caller should not change it from another thread during the call; the mutex does not
    ''' guard it.
    ''' </summary>
    Public Sub UpdateNevjegyUzenet(ByVal oBTModositottNevjegyUzenet As clsBTNevjegyUzenet)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.UpdateNevjegyUzenet(oBTModositottNevjegyUzenet)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateNevjegyUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Text-message update under the shared lock.
    ''' </summary>
    Public Sub UpdateSzovegesUzenet(ByVal oBTModositottSzovegesUzenet As clsBTSzovegesUzenet)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.UpdateSzovegesUzenet(oBTModositottSzovegesUzenet)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateSzovegesUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Partner update; failures are tagged UpdatePartner.
    ''' </summary>
    Public Sub UpdatePartner(ByVal oBTModositottPartner As clsBTPartner)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.UpdatePartner(oBTModositottPartner)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdatePartner}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Updates an automatic-report definition. The separate queue of reports to send is filled
    ''' by InsertUjKuldendoAutomatikusJelentes.
    ''' </summary>
    Public Sub UpdateAutomatikusJelentes(ByVal oBTModositottAutomatikusJelentes As clsBTAutomatikusJelentes)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.UpdateAutomatikusJelentes(oBTModositottAutomatikusJelentes)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateAutomatikusJelentes}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Picture-message update, forwarded unchanged.
    ''' </summary>
    Public Sub UpdateKepesUzenet(ByVal oBTModositottKepesUzenet As clsBTKepesUzenet)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.UpdateKepesUzenet(oBTModositottKepesUzenet)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateKepesUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' General-file message update, forwarded unchanged.
    ''' </summary>
    Public Sub UpdateKozonsegesFileUzenet(ByVal oBTModositottKozonsegesFileUzenet As clsBTKozonsegesFileUzenet)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.UpdateKozonsegesFileUzenet(oBTModositottKozonsegesFileUzenet)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateKozonsegesFileUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Sound-message update, forwarded unchanged.
    ''' </summary>
    Public Sub UpdateHangUzenet(ByVal oBTModositottHangUzenet As clsBTHangUzenet)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.UpdateHangUzenet(oBTModositottHangUzenet)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateHangUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

#End Region

#Region "Kliens insert"

    ''' <summary>
    ''' Queues an automatic report together with the moment it is scheduled for. Both values are
    ''' passed through; the time is not validated against the current clock here.
    ''' </summary>
    Public Sub InsertUjKuldendoAutomatikusJelentes(ByVal oBTAutomatikusJelentes As clsBTAutomatikusJelentes, ByVal dtIdozitesIdopontja As DateTime)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.InsertUjKuldendoAutomatikusJelentes(oBTAutomatikusJelentes, dtIdozitesIdopontja)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjKuldendoAutomatikusJelentes}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Picture insert, with the second clsDatabase argument fixed to Nothing.
    ''' </summary>
    Public Sub InsertUjKepesUzenet(ByVal oBTUjKepesUzenet As clsBTKepesUzenet)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.InsertUjKepesUzenet(oBTUjKepesUzenet, Nothing)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjKepesUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' General-file insert, with the second argument fixed to Nothing.
    ''' </summary>
    Public Sub InsertUjKozonsegesFileUzenet(ByVal oBTUjKozonsegesFileUzenet As clsBTKozonsegesFileUzenet)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.InsertUjKozonsegesFileUzenet(oBTUjKozonsegesFileUzenet, Nothing)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjKozonsegesFileUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Sound insert with Nothing as the second argument; InsertUjKerhetoHangUzenet below is a
    ''' different call that takes only the object.
    ''' </summary>
    Public Sub InsertUjHangUzenet(ByVal oBTUjHangUzenet As clsBTHangUzenet)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.InsertUjHangUzenet(oBTUjHangUzenet, Nothing)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjHangUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Adds a sound message to the Kerheto list read by OsszesKerhetoHangUzenet.
    ''' </summary>
    Public Sub InsertUjKerhetoHangUzenet(ByVal oBTUjKerhetoHangUzenet As clsBTHangUzenet)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.InsertUjKerhetoHangUzenet(oBTUjKerhetoHangUzenet)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjKerhetoHangUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

#End Region

#Region "Eseményvezérelt log mentés"

    ''' <summary>
    ''' Records a successful contact-card send. Argument order for the Sikeres send logs is
    ''' device address, message id, then start-session id.
    ''' </summary>
    Public Sub SaveSikeresNevjegyUzenetKuldes(ByVal sBTDeviceAddress As String, ByVal iNevjegyUzenetId As Integer, ByVal iBTExplorerInditasEsemenyId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveSikeresNevjegyUzenetKuldes(sBTDeviceAddress, iNevjegyUzenetId, iBTExplorerInditasEsemenyId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresNevjegyUzenetKuldes}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Logs a successful general-file send, with the same three-argument order as the other
    ''' successful send logs.
    ''' </summary>
    Public Sub SaveSikeresKozonsegesFileUzenetKuldes(ByVal sBTDeviceAddress As String, ByVal iKozonsegesFileUzenetId As Integer, ByVal iBTExplorerInditasEsemenyId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveSikeresKozonsegesFileUzenetKuldes(sBTDeviceAddress, iKozonsegesFileUzenetId, iBTExplorerInditasEsemenyId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresKozonsegesFileUzenetKuldes}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Logs a successful picture send, device address first.
    ''' </summary>
    Public Sub SaveSikeresKepesUzenetKuldes(ByVal sBTDeviceAddress As String, ByVal iKepesUzenetId As Integer, ByVal iBTExplorerInditasEsemenyId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveSikeresKepesUzenetKuldes(sBTDeviceAddress, iKepesUzenetId, iBTExplorerInditasEsemenyId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresKepesUzenetKuldes}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Takes only the id of the received control message being answered; no device address or
    ''' session id is passed.
    ''' </summary>
    Public Sub SaveSikeresVezerloUzenetreKuldottValasz(ByVal iFogadottVezerloUzenetId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveSikeresVezerloUzenetreKuldottValasz(iFogadottVezerloUzenetId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresVezerloUzenetreKuldottValasz}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Logs a reply to a partner search, identified only by the search-result id.
    ''' </summary>
    Public Sub SaveSikeresPartnerKeresesreKuldottValasz(ByVal iPartnerKeresesiEredmenyId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveSikeresPartnerKeresesreKuldottValasz(iPartnerKeresesiEredmenyId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresPartnerKeresesreKuldottValasz}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Logs delivery of a requested sound message by the request id. The request itself is
    ''' recorded through SaveSikeresHangUzenetKeres.
    ''' </summary>
    Public Sub SaveSikeresKertHangUzenetKuldes(ByVal iHangUzenetKeresId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveSikeresKertHangUzenetKuldes(iHangUzenetKeresId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresKertHangUzenetKuldes}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Logs a successful sound send: address, sound message id, then start-session id.
    ''' </summary>
    Public Sub SaveSikeresHangUzenetKuldes(ByVal sBTDeviceAddress As String, ByVal iHangUzenetId As Integer, ByVal iBTExplorerInditasEsemenyId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveSikeresHangUzenetKuldes(sBTDeviceAddress, iHangUzenetId, iBTExplorerInditasEsemenyId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresHangUzenetKuldes}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' The rejection logs take the message id first and the device address second, the reverse
    ''' of the Sikeres logs. Positional calls must follow each method's own order.
    ''' </summary>
    Public Sub SaveElutasitottNevjegyUzenetKuldes(ByVal iNevjegyUzenetId As Integer, ByVal sDeviceAddress As String)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveElutasitottNevjegyUzenetKuldes(iNevjegyUzenetId, sDeviceAddress)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveElutasitottNevjegyUzenetKuldes}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub


    ''' <summary>
    ''' Logs a rejected sound message, with id first and address second.
    ''' </summary>
    Public Sub SaveElutasitottHangUzenetKuldes(ByVal iHangUzenetId As Integer, ByVal sDeviceAddress As String)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveElutasitottHangUzenetKuldes(iHangUzenetId, sDeviceAddress)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveElutasitottHangUzenetKuldes}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Logs a rejected general-file message, with id first and address second.
    ''' </summary>
    Public Sub SaveElutasitottKozonsegesFileUzenetKuldes(ByVal iKozonsegesFileUzenetId As Integer, ByVal sDeviceAddress As String)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveElutasitottKozonsegesFileUzenetKuldes(iKozonsegesFileUzenetId, sDeviceAddress)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveElutasitottKozonsegesFileUzenetKuldes}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Logs a rejected picture message, with id first and address second.
    ''' </summary>
    Public Sub SaveElutasitottKepesUzenetKuldes(ByVal iKepesUzenetId As Integer, ByVal sDeviceAddress As String)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveElutasitottKepesUzenetKuldes(iKepesUzenetId, sDeviceAddress)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveElutasitottKepesUzenetKuldes}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Logs a rejected text message, with id first and address second.
    ''' </summary>
    Public Sub SaveElutasitottSzovegesUzenetKuldes(ByVal iSzovegesUzenetId As Integer, ByVal sDeviceAddress As String)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveElutasitottSzovegesUzenetKuldes(iSzovegesUzenetId, sDeviceAddress)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveElutasitottSzovegesUzenetKuldes}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub
    ''' <summary>
    ''' Logs a successful text send: address, text message id, then start-session id.
    ''' </summary>
    Public Sub SaveSikeresSzovegesUzenetKuldes(ByVal sBTDeviceAddress As String, ByVal iSzovegesUzenetId As Integer, ByVal iBTExplorerInditasEsemenyId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveSikeresSzovegesUzenetKuldes(sBTDeviceAddress, iSzovegesUzenetId, iBTExplorerInditasEsemenyId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresSzovegesUzenetKuldes}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Stores a control message's text received from a device. In this and the next few
    ''' wrappers, the failure tag has no closing brace before the inner message.
    ''' </summary>
    Public Sub SaveSikeresControlMessageByBTDevice(ByVal sBTDeviceAddress As String, ByVal sSzovegesUzenet As String, ByVal iBTExplorerInditasEsemenyId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveSikeresControlMessageByBTDevice(sBTDeviceAddress, sSzovegesUzenet, iBTExplorerInditasEsemenyId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresControlMessageByBTDevice" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Logs a received text message together with its device address and start-session id.
    ''' </summary>
    Public Sub SaveSikeresSzovegesUzenetFogadas(ByVal sBTDeviceAddress As String, ByVal sSzovegesUzenet As String, ByVal iBTExplorerInditasEsemenyId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveSikeresSzovegesUzenetFogadas(sBTDeviceAddress, sSzovegesUzenet, iBTExplorerInditasEsemenyId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresSzovegesUzenetFogadas" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Marks a queued automatic report as sent, using the whole queued-report object rather
    ''' than an id.
    ''' </summary>
    Public Sub SaveSikeresKuldendoAutomatikusJelentesKuldes(ByVal oKuldendoAutomatikusJelentes As clsBTKuldendoAutomatikusJelentes)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveSikeresKuldendoAutomatikusJelentesKuldes(oKuldendoAutomatikusJelentes)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresKuldendoAutomatikusJelentesKuldes" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Records a device's request for a sound message by the requested message's id.
    ''' </summary>
    Public Sub SaveSikeresHangUzenetKeres(ByVal sBTDeviceAddress As String, ByVal iKertHangUzenetId As Integer, ByVal iBTExplorerInditasEsemenyId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveSikeresHangUzenetKeres(sBTDeviceAddress, iKertHangUzenetId, iBTExplorerInditasEsemenyId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresHangUzenetKeres" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Records a partner-search message from a device, passing the search text as given.
    ''' </summary>
    Public Sub SaveSikeresPartnerKereses(ByVal sBTDeviceAddress As String, ByVal sKeresoUzenet As String, ByVal iBTExplorerInditasEsemenyId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveSikeresPartnerKereses(sBTDeviceAddress, sKeresoUzenet, iBTExplorerInditasEsemenyId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresPartnerKereses" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

#End Region

#Region "Üzenetküldés"

    ''' <summary>
    ''' Picks a text message for the given device. The Boolean is forwarded unchanged and only
    ''' affects whether clsDatabase takes earlier rejections into account.
    ''' </summary>
    Public Function GetKuldendoSzovegesUzenet(ByVal sBTDeviceAddress As String, ByVal bUzenetElutasitasokFigyelembeVetele As Boolean) As clsBTSzovegesUzenet
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.GetKuldendoSzovegesUzenet(sBTDeviceAddress, bUzenetElutasitasokFigyelembeVetele)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKuldendoSzovegesUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Contact-card counterpart of the text selection, with the same two arguments.
    ''' </summary>
    Public Function GetKuldendoNevjegyUzenet(ByVal sBTDeviceAddress As String, ByVal bUzenetElutasitasokFigyelembeVetele As Boolean) As clsBTNevjegyUzenet
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.GetKuldendoNevjegyUzenet(sBTDeviceAddress, bUzenetElutasitasokFigyelembeVetele)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKuldendoNevjegyUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Selects a general file for the device; the rejection flag is passed through untouched.
    ''' </summary>
    Public Function GetKuldendoKozonsegesFileUzenet(ByVal sBTDeviceAddress As String, ByVal bUzenetElutasitasokFigyelembeVetele As Boolean) As clsBTKozonsegesFileUzenet
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.GetKuldendoKozonsegesFileUzenet(sBTDeviceAddress, bUzenetElutasitasokFigyelembeVetele)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKuldendoKozonsegesFileUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Selects a picture message for the device, with the same device address and
    ''' rejection-flag arguments.
    ''' </summary>
    Public Function GetKuldendoKepesUzenet(ByVal sBTDeviceAddress As String, ByVal bUzenetElutasitasokFigyelembeVetele As Boolean) As clsBTKepesUzenet
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.GetKuldendoKepesUzenet(sBTDeviceAddress, bUzenetElutasitasokFigyelembeVetele)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKuldendoKepesUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Selects a sound message for the device, with the same device address and rejection-flag
    ''' arguments.
    ''' </summary>
    Public Function GetKuldendoHangUzenet(ByVal sBTDeviceAddress As String, ByVal bUzenetElutasitasokFigyelembeVetele As Boolean) As clsBTHangUzenet
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.GetKuldendoHangUzenet(sBTDeviceAddress, bUzenetElutasitasokFigyelembeVetele)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKuldendoHangUzenet}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

#End Region

#Region "Device history kezelése"

    ''' <summary>
    ''' Passes the current device collection for the given start-session id. The mutex guards
    ''' the database, not colCurrentBTDevices, so the caller must not change that collection
    ''' from another thread while this runs.
    ''' </summary>
    Public Sub UpdateDeviceHistoryWithCurrentState(ByVal iBTExplorerInditasId As Integer, _
                                                   ByVal colCurrentBTDevices As colBTDevice)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.UpdateDeviceHistoryWithCurrentState(iBTExplorerInditasId, _
                                                           colCurrentBTDevices)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateDeviceHistoryWithCurrentState}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

#End Region


#Region "BT Explorer ki és bekapcsolásának log-olása"

    ''' <summary>
    ''' Records a start and returns its id as Long. The session id parameters of
    ''' SaveBTExplorerLeallitas and the logging methods are Integer, so the value must fit in
    ''' Integer (up to 2,147,483,647); converting a larger Long throws OverflowException.
    ''' </summary>
    Public Function SaveBTExplorerInditas() As Long
        Try
            moMutexDataBase.WaitOne()
            Return moDataBase.SaveBTExplorerInditas()
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveBTExplorerInditas}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Function

    ''' <summary>
    ''' Records the stop for the start-session id obtained from SaveBTExplorerInditas.
    ''' </summary>
    Public Sub SaveBTExplorerLeallitas(ByVal iBTExplorerInditasiEsemenyId As Integer)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.SaveBTExplorerLeallitas(iBTExplorerInditasiEsemenyId)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveBTExplorerLeallitas}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try

    End Sub
#End Region

#Region "DB Open-Close"

    ''' <summary>
    ''' The constructor never opens the database, so the caller decides when Open runs. Taking
    ''' the mutex means Open cannot overlap a call already in progress on another thread.
    ''' </summary>
    Public Sub Open(ByVal bRegisztraltVerzio As Boolean, _
                    ByVal sRendszerKulcs As String, _
                    ByVal sRegisztraciosKulcs As String, _
                    ByVal sBTRadioAzonosito As String)
        Try
            moMutexDataBase.WaitOne()
            moDataBase.Open(bRegisztraltVerzio, sRendszerKulcs, sRegisztraciosKulcs, sBTRadioAzonosito)
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".Open}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Close waits for the mutex like every other call, so it cannot run in the middle of
    ''' another thread's query or export.
    ''' </summary>
    Public Sub Close()
        Try
            moMutexDataBase.WaitOne()
            moDataBase.Close()
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".Close}" & oExc.Message)
        Finally
            moMutexDataBase.ReleaseMutex()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Builds the clsDatabase object and the lock without opening anything. If clsDatabase's
    ''' constructor throws, the mutex is never created and the wrapped New exception is raised
    ''' instead.
    ''' </summary>
    Public Sub New()
        Try
            moDataBase = New clsDatabase()
            ' A parameterless Mutex starts unowned, so the first WaitOne from any thread
            ' succeeds at once.
            moMutexDataBase = New System.Threading.Mutex()
        Catch oExc As Exception
            Throw New Exception(Me.GetType.ToString & ".New}" & oExc.Message)
        End Try
    End Sub

End Class
