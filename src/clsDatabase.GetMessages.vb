Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Data.SQLite

Partial Public Class clsDatabase

    ''' <summary>
    ''' Loads one text message by id together with its partner's name. Returns Nothing when no row
    ''' has that id.
    ''' </summary>
    Public Function GetSzovegesUzenet(ByVal iSzovegesUzenetId As Integer) As clsBTSzovegesUzenet
        Try
            Dim retBTSzovegesUzenet As clsBTSzovegesUzenet = Nothing
            ' The LEFT OUTER JOIN keeps the message even when it has no partner, or when its
            ' PartnerId matches no partner row. In that case columns 5 and 6 come back NULL and
            ' are mapped below. The order of this SELECT list fixes the ordinals the reader uses,
            ' so adding or moving a column means renumbering every GetValue call.
            Dim sSQL As String = "SELECT BTKuldhetoSzovegesUzenetek.SzovegesUzenetId, " & _
                                        "BTKuldhetoSzovegesUzenetek.SzovegesUzenet, " & _
                                        "BTKuldhetoSzovegesUzenetek.ErvenyessegKezdete, " & _
                                        "BTKuldhetoSzovegesUzenetek.ErvenyessegVege, " & _
                                        "BTKuldhetoSzovegesUzenetek.Aktiv, " & _
                                        "BTKuldhetoSzovegesUzenetek.PartnerId, " & _
                                        "BTPartnerek.PartnerNev , " & _
                                        "BTKuldhetoSzovegesUzenetek.SzovegesUzenetVisibleId " & _
                                "FROM BTKuldhetoSzovegesUzenetek LEFT OUTER JOIN BTPartnerek " & _
                                        "ON BTKuldhetoSzovegesUzenetek.PartnerId = BTPartnerek.PartnerId " & _
                                "WHERE BTKuldhetoSzovegesUzenetek.SzovegesUzenetId = " & iSzovegesUzenetId

            ' The id is an Integer, so it is appended to the WHERE clause as plain digits: id 42
            ' gives "... SzovegesUzenetId = 42".
            Dim oCommand As SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = sSQL
            Dim oReader As SQLiteDataReader = oCommand.ExecuteReader()
            ' The id is expected to match at most one row. If several rows matched, each pass
            ' would build a fresh object and only the last row's values would be returned. With no
            ' match the loop never runs, and the Nothing set above is returned.
            While oReader.Read
                retBTSzovegesUzenet = New clsBTSzovegesUzenet
                retBTSzovegesUzenet.iUzenetId = oReader.GetInt32(0)
                retBTSzovegesUzenet.sUzenetSzovege = oReader.GetString(1)
                ' Validity dates are stored as OLE Automation day numbers: whole days since the
                ' base date, with the fraction as the time of day. CDbl must succeed on the stored
                ' value; for example, 2.5 becomes noon two days after the base.
                retBTSzovegesUzenet.dtErvenyessegKezdete = Date.FromOADate(CDbl(oReader.GetValue(2)))
                ' The stored end is moved one day earlier, so a stored end of 10.0 (midnight)
                ' becomes 9.0, midnight of the day before. The value held in dtErvenyessegVege is
                ' therefore always one day before what the table holds.
                retBTSzovegesUzenet.dtErvenyessegVege = Date.FromOADate(CDbl(oReader.GetValue(3))).AddDays(-1)
                ' CBool turns any non-zero stored value into True and zero into False.
                retBTSzovegesUzenet.bAktiv = CBool(oReader.GetValue(4))
                ' A NULL PartnerId, meaning no partner, becomes 0, so the object never carries a
                ' missing partner id.
                If TypeOf (oReader.GetValue(5)) Is DBNull Then
                    retBTSzovegesUzenet.iPartnerId = 0
                Else
                    retBTSzovegesUzenet.iPartnerId = CInt(oReader.GetValue(5))
                End If
                ' A missing partner name becomes an empty string. This covers both a NULL column
                ' and a join that found no partner.
                If TypeOf (oReader.GetValue(6)) Is DBNull Then
                    retBTSzovegesUzenet.sPartnerNev = ""
                Else
                    retBTSzovegesUzenet.sPartnerNev = CStr(oReader.GetValue(6))
                End If
                retBTSzovegesUzenet.sVisibleId = CStr(oReader.GetValue(7))
            End While
            oReader.Close()
            GetSzovegesUzenet = retBTSzovegesUzenet
            retBTSzovegesUzenet = Nothing
        Catch ex As Exception
            ' Any failure, including a failed cast while mapping, is rethrown as a plain
            ' Exception. Its message is the runtime type name, the method name and the original
            ' message. The original exception's type and stack trace are not carried over.
            Throw New Exception(Me.GetType.ToString & ".GetSzovegesUzenet}" & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Loads one partner's contact record by id, or returns Nothing when absent. Every text column
    ''' except the search keywords is read with GetString and no NULL check, so those columns are
    ''' expected to hold text.
    ''' </summary>
    Public Function GetPartner(ByVal iPartnerId As Integer) As clsBTPartner
        Try
            Dim retBTPartner As clsBTPartner = Nothing
            Dim sSQL As String = "SELECT PartnerId, " & _
                                        "PartnerNev, " & _
                                        "PartnerCim, " & _
                                        "PartnerTelefonszam, " & _
                                        "PartnerEmailCim, " & _
                                        "PartnerKapcsolattarto, " & _
                                        "PartnerKeresoSzavak  " & _
                                "FROM BTPartnerek " & _
                                "WHERE PartnerId = " & iPartnerId

            Dim oCommand As SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = sSQL
            Dim oReader As SQLiteDataReader = oCommand.ExecuteReader()
            ' PartnerId is the lookup key, so at most one row is expected. If there were more, the
            ' last one read would win.
            While oReader.Read
                retBTPartner = New clsBTPartner
                retBTPartner.iPartnerId = oReader.GetInt32(0)
                retBTPartner.sPartnerNev = oReader.GetString(1)
                retBTPartner.sPartnerCim = oReader.GetString(2)
                retBTPartner.sPartnerTelefonszam = oReader.GetString(3)
                retBTPartner.sPartnerEmailCim = oReader.GetString(4)
                retBTPartner.sPartnerKapcsolattarto = oReader.GetString(5)
                ' Only the keyword column is tested for NULL, through Item rather than GetValue. A
                ' NULL becomes an empty string, so callers can search or display the keywords
                ' without a null test.
                If TypeOf (oReader.Item(6)) Is DBNull Then
                    retBTPartner.sPartnerKeresoSzavak = ""
                Else
                    retBTPartner.sPartnerKeresoSzavak = oReader.GetString(6)
                End If
            End While
            oReader.Close()
            GetPartner = retBTPartner
            retBTPartner = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetPartner}" & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Resets a campaign by emptying the sent and the rejected logs for all five message kinds. The
    ''' sendable message tables and the partners are not touched, so the same messages can be sent
    ''' again afterwards.
    ''' </summary>
    Public Sub KampanyUjrainditas()
        Try
            ' One command object is reused for all ten statements, and each step only swaps
            ' CommandText. The values returned by ExecuteScalar for the DELETEs are assigned but
            ' never read.
            Dim oCommand As SQLiteCommand = moConnection.CreateCommand()
            Dim oRetObject As Object

            ' Each DELETE is a separate statement with no transaction around the sequence. If one
            ' fails, the tables already emptied stay empty, the remaining ones are left as they
            ' were, and the wrapped exception names this method.
            oCommand.CommandText = "DELETE FROM BTElkuldottHangUzenetek"
            oRetObject = oCommand.ExecuteScalar()

            oCommand.CommandText = "DELETE FROM BTElkuldottKepesUzenetek"
            oRetObject = oCommand.ExecuteScalar()

            oCommand.CommandText = "DELETE FROM BTElkuldottSzovegesUzenetek"
            oRetObject = oCommand.ExecuteScalar()

            oCommand.CommandText = "DELETE FROM BTElkuldottNevjegyUzenetek"
            oRetObject = oCommand.ExecuteScalar()

            oCommand.CommandText = "DELETE FROM BTElkuldottKozonsegesFileUzenetek"
            oRetObject = oCommand.ExecuteScalar()

            ' The rejected logs are cleared after all five sent logs, in the same kind-by-kind
            ' manner.
            oCommand.CommandText = "DELETE FROM BTVisszaUtasitottSzovegesUzenetek"
            oRetObject = oCommand.ExecuteScalar()

            oCommand.CommandText = "DELETE FROM BTVisszaUtasitottKepesUzenetek"
            oRetObject = oCommand.ExecuteScalar()

            oCommand.CommandText = "DELETE FROM BTVisszaUtasitottHangUzenetek"
            oRetObject = oCommand.ExecuteScalar()

            oCommand.CommandText = "DELETE FROM BTVisszaUtasitottNevjegyUzenetek"
            oRetObject = oCommand.ExecuteScalar()

            oCommand.CommandText = "DELETE FROM BTVisszaUtasitottKozonsegesFileUzenetek"
            oRetObject = oCommand.ExecuteScalar()



            ' Only the local command reference is dropped. The shared connection stays open for
            ' later calls.
            oCommand = Nothing

        Catch exc As Exception
            Throw New Exception(Me.GetType.ToString & ".KampanyUjrainditas}" & exc.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads one picture message by id, including the image bytes. Partner handling and date
    ''' conversion are the same as in the text message loader, but the ordinals are shifted because
    ''' of the extra file columns.
    ''' </summary>
    Public Function GetKepesUzenet(ByVal iKepesUzenetId As Integer) As clsBTKepesUzenet
        Try
            Dim retBTKepesUzenet As clsBTKepesUzenet = Nothing
            Dim sSQL As String = "SELECT BTKuldhetoKepesUzenetek.KepesUzenetId, " & _
                                        "BTKuldhetoKepesUzenetek.KepesUzenetMegjegyzes, " & _
                                        "BTKuldhetoKepesUzenetek.FileName, " & _
                                        "BTKuldhetoKepesUzenetek.FileSize, " & _
                                        "BTKuldhetoKepesUzenetek.ImageFile, " & _
                                        "BTKuldhetoKepesUzenetek.ErvenyessegKezdete, " & _
                                        "BTKuldhetoKepesUzenetek.ErvenyessegVege, " & _
                                        "BTKuldhetoKepesUzenetek.Aktiv, " & _
                                        "BTKuldhetoKepesUzenetek.PartnerId, " & _
                                        "BTPartnerek.PartnerNev, " & _
                                        "BTKuldhetoKepesUzenetek.KepesUzenetVisibleId " & _
                                "FROM BTKuldhetoKepesUzenetek LEFT OUTER JOIN BTPartnerek " & _
                                        "ON BTKuldhetoKepesUzenetek.PartnerId = BTPartnerek.PartnerId " & _
                                "WHERE BTKuldhetoKepesUzenetek.KepesUzenetId = " & iKepesUzenetId

            Dim oCommand As SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = sSQL
            Dim oReader As SQLiteDataReader = oCommand.ExecuteReader()
            While oReader.Read
                retBTKepesUzenet = New clsBTKepesUzenet
                retBTKepesUzenet.iUzenetId = oReader.GetInt32(0)
                retBTKepesUzenet.sKepesUzenetMegjegyzes = oReader.GetString(1)
                retBTKepesUzenet.sFileName = oReader.GetString(2)
                retBTKepesUzenet.lFileSize = oReader.GetInt32(3)
                ' The BLOB column is cast straight to a byte array holding the picture content.
                ' lFileSize comes from its own column and is not recomputed from this array.
                retBTKepesUzenet.oImage = CType(oReader.GetValue(4), Byte())
                retBTKepesUzenet.dtErvenyessegKezdete = Date.FromOADate(CDbl(oReader.GetValue(5)))
                ' The same one-day-earlier shift as for text messages: a stored end of 10.0
                ' becomes 9.0.
                retBTKepesUzenet.dtErvenyessegVege = Date.FromOADate(CDbl(oReader.GetValue(6))).AddDays(-1)
                retBTKepesUzenet.bAktiv = CBool(oReader.GetValue(7))
                If TypeOf (oReader.GetValue(8)) Is DBNull Then
                    retBTKepesUzenet.iPartnerId = 0
                Else
                    retBTKepesUzenet.iPartnerId = CInt(oReader.GetValue(8))
                End If
                If TypeOf (oReader.GetValue(9)) Is DBNull Then
                    retBTKepesUzenet.sPartnerNev = ""
                Else
                    retBTKepesUzenet.sPartnerNev = CStr(oReader.GetValue(9))
                End If
                retBTKepesUzenet.sVisibleId = CStr(oReader.GetValue(10))
                ' Only the path is composed here, from the startup folder, the TempPictures
                ' subfolder and the stored file name; for example, a startup folder C:\App and the
                ' name a.jpg give C:\App\TempPictures\a.jpg. This method writes no file to that
                ' path.
                retBTKepesUzenet.sImageFilePath = Application.StartupPath & "\TempPictures\" & retBTKepesUzenet.sFileName
            End While
            oReader.Close()
            GetKepesUzenet = retBTKepesUzenet
            retBTKepesUzenet = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKepesUzenet}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Loads one plain file message by id, with its content bytes. The column layout and ordinals
    ''' match the picture loader; only the table and column names differ.
    ''' </summary>
    Public Function GetKozonsegesFileUzenet(ByVal iKozonsegesFileUzenetId As Integer) As clsBTKozonsegesFileUzenet
        Try
            Dim retBTKozonsegesFileUzenet As clsBTKozonsegesFileUzenet = Nothing
            Dim sSQL As String = "SELECT BTKuldhetoKozonsegesFileUzenetek.KozonsegesFileUzenetId, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.KozonsegesFileUzenetMegjegyzes, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.FileName, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.FileSize, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.KozonsegesFile, " & _
                                         "BTKuldhetoKozonsegesFileUzenetek.ErvenyessegKezdete, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.ErvenyessegVege, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.Aktiv, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.PartnerId, " & _
                                        "BTPartnerek.PartnerNev, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.KozonsegesFileUzenetVisibleId " & _
                                "FROM BTKuldhetoKozonsegesFileUzenetek LEFT OUTER JOIN BTPartnerek " & _
                                        "ON BTKuldhetoKozonsegesFileUzenetek.PartnerId = BTPartnerek.PartnerId " & _
                                "WHERE BTKuldhetoKozonsegesFileUzenetek.KozonsegesFileUzenetId = " & iKozonsegesFileUzenetId

            Dim oCommand As SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = sSQL
            Dim oReader As SQLiteDataReader = oCommand.ExecuteReader()
            While oReader.Read
                retBTKozonsegesFileUzenet = New clsBTKozonsegesFileUzenet
                retBTKozonsegesFileUzenet.iUzenetId = oReader.GetInt32(0)
                retBTKozonsegesFileUzenet.sKozonsegesFileUzenetMegjegyzes = oReader.GetString(1)
                retBTKozonsegesFileUzenet.sFileName = oReader.GetString(2)
                retBTKozonsegesFileUzenet.lFileSize = oReader.GetInt32(3)
                ' The file's content bytes go into oKozonsegesFile. The cast requires the stored column to
                ' hold a BLOB.
                retBTKozonsegesFileUzenet.oKozonsegesFile = CType(oReader.GetValue(4), Byte())
                retBTKozonsegesFileUzenet.dtErvenyessegKezdete = Date.FromOADate(CDbl(oReader.GetValue(5)))
                ' The end date gets the same one-day-earlier shift as the picture and text
                ' loaders.
                retBTKozonsegesFileUzenet.dtErvenyessegVege = Date.FromOADate(CDbl(oReader.GetValue(6))).AddDays(-1)
                retBTKozonsegesFileUzenet.bAktiv = CBool(oReader.GetValue(7))
                If TypeOf (oReader.GetValue(8)) Is DBNull Then
                    retBTKozonsegesFileUzenet.iPartnerId = 0
                Else
                    retBTKozonsegesFileUzenet.iPartnerId = CInt(oReader.GetValue(8))
                End If
                If TypeOf (oReader.GetValue(9)) Is DBNull Then
                    retBTKozonsegesFileUzenet.sPartnerNev = ""
                Else
                    retBTKozonsegesFileUzenet.sPartnerNev = CStr(oReader.GetValue(9))
                End If
                retBTKozonsegesFileUzenet.sVisibleId = CStr(oReader.GetValue(10))
                ' The path is built under the TempKozFiles subfolder in the same way as the
                ' picture path. No file is written here.
                retBTKozonsegesFileUzenet.sKozonsegesFilePath = Application.StartupPath & "\TempKozFiles\" & retBTKozonsegesFileUzenet.sFileName
            End While
            oReader.Close()
            GetKozonsegesFileUzenet = retBTKozonsegesFileUzenet
            retBTKozonsegesFileUzenet = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKozonsegesFileUzenet}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Loads one sound message by id. The sound bytes go into oHangFile and the path is built under
    ''' TempHangFiles. Otherwise the mapping follows the picture loader.
    ''' </summary>
    Public Function GetHangUzenet(ByVal iHangUzenetId As Integer) As clsBTHangUzenet
        Try
            Dim retBTHangUzenet As clsBTHangUzenet = Nothing
            Dim sSQL As String = "SELECT BTKuldhetoHangUzenetek.HangUzenetId, " & _
                                        "BTKuldhetoHangUzenetek.HangUzenetMegjegyzes, " & _
                                        "BTKuldhetoHangUzenetek.FileName, " & _
                                        "BTKuldhetoHangUzenetek.FileSize, " & _
                                        "BTKuldhetoHangUzenetek.HangFile, " & _
                                        "BTKuldhetoHangUzenetek.ErvenyessegKezdete, " & _
                                        "BTKuldhetoHangUzenetek.ErvenyessegVege, " & _
                                        "BTKuldhetoHangUzenetek.Aktiv, " & _
                                        "BTKuldhetoHangUzenetek.PartnerId, " & _
                                        "BTPartnerek.PartnerNev, " & _
                                        "BTKuldhetoHangUzenetek.HangUzenetVisibleId " & _
                                "FROM  BTKuldhetoHangUzenetek LEFT OUTER JOIN BTPartnerek " & _
                                        "ON BTKuldhetoHangUzenetek.PartnerId = BTPartnerek.PartnerId " & _
                                "WHERE BTKuldhetoHangUzenetek.HangUzenetId = " & iHangUzenetId

            Dim oCommand As SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = sSQL
            Dim oReader As SQLiteDataReader = oCommand.ExecuteReader()
            While oReader.Read
                retBTHangUzenet = New clsBTHangUzenet
                retBTHangUzenet.iUzenetId = oReader.GetInt32(0)
                retBTHangUzenet.sHangUzenetMegjegyzes = oReader.GetString(1)
                retBTHangUzenet.sFileName = oReader.GetString(2)
                retBTHangUzenet.lFileSize = oReader.GetInt32(3)
                retBTHangUzenet.oHangFile = CType(oReader.GetValue(4), Byte())
                retBTHangUzenet.dtErvenyessegKezdete = Date.FromOADate(CDbl(oReader.GetValue(5)))
                ' The same one-day-earlier shift as the other message loaders: a stored 10.0
                ' becomes 9.0. OsszesKuldhetoHangUzenet applies the same -1.
                retBTHangUzenet.dtErvenyessegVege = Date.FromOADate(CDbl(oReader.GetValue(6))).AddDays(-1)
                retBTHangUzenet.bAktiv = CBool(oReader.GetValue(7))
                If TypeOf (oReader.GetValue(8)) Is DBNull Then
                    retBTHangUzenet.iPartnerId = 0
                Else
                    retBTHangUzenet.iPartnerId = CInt(oReader.GetValue(8))
                End If
                If TypeOf (oReader.GetValue(9)) Is DBNull Then
                    retBTHangUzenet.sPartnerNev = ""
                Else
                    retBTHangUzenet.sPartnerNev = CStr(oReader.GetValue(9))
                End If
                retBTHangUzenet.sVisibleId = CStr(oReader.GetValue(10))
                ' The path is composed from the startup folder, TempHangFiles and the stored file
                ' name. Nothing is written to disk here.
                retBTHangUzenet.sHangFilePath = Application.StartupPath & "\TempHangFiles\" & retBTHangUzenet.sFileName
            End While
            oReader.Close()
            GetHangUzenet = retBTHangUzenet
            retBTHangUzenet = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetHangUzenet}" & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Returns the scheduling value of the most recently added prepared entry for one automatic
    ''' report. Returns Date.MinValue when that report has no prepared entry yet.
    ''' </summary>
    Public Function GetUtolsoElokeszitettAutomatikusJelentesIdozitese(ByVal iAutomatikusJelentesId As Integer) As Date
        Try

            ' Ordering by the prepared-entry id descending with LIMIT 1 picks the row with the
            ' highest id. For example, ids 3, 7 and 5 for the same report give the BTIdozites of
            ' row 7.
            Dim sSQL As String = "SELECT BTIdozites " & _
                                " FROM BTKuldendoAutomatikusJelentesek" & _
                                " WHERE (BTAutomatikusJelentesId = " & iAutomatikusJelentesId & ")" & _
                                " ORDER BY BTKuldendoAutomatikusJelentesId DESC" & _
                                " LIMIT 1"
            Dim oCommand As SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = sSQL
            Dim oRetObj As Object
            ' ExecuteScalar returns the first column of the first row, or Nothing when the query
            ' yields no rows.
            oRetObj = oCommand.ExecuteScalar()

            ' An empty result maps to Date.MinValue, which is the only value that signals "no
            ' entry" to the caller.
            If oRetObj Is Nothing Then
                Return Date.MinValue
            Else
                ' CDate converts whatever the provider returned for BTIdozites. A value that
                ' cannot be read as a date fails here and is wrapped below.
                Return CDate(oRetObj)
            End If

        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetUtolsoElokeszitettAutomatikusJelentesIdozitese}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Loads one automatic report definition by id, or returns Nothing when absent. Unlike the
    ''' message loaders, booleans and dates are read with the provider's typed getters rather than
    ''' as OLE Automation numbers, and no column is checked for NULL.
    ''' </summary>
    Public Function GetAutomatikusJelentes(ByVal iAutomatikusJelentesId As Integer) As clsBTAutomatikusJelentes
        Try
            Dim retBTAutomatikusJelentes As clsBTAutomatikusJelentes = Nothing
            Dim sSQL As String = "SELECT BTAutomatikusJelentesId, BTMegnevezes, BTLeiras, BTAktiv, BTAktivalasIdopontja, " & _
                                    "BTErtesitesiCsatorna, BTErtesitesiCim, BTUtolsoJelentesIdopontja, BTRendszeresseg, " & _
                                    "BTIdozites " & _
                                        "FROM BTAutomatikusJelentesek " & _
                                            "WHERE BTAutomatikusJelentesId = " & iAutomatikusJelentesId
            Dim oCommand As SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = sSQL
            Dim oReader As SQLiteDataReader = oCommand.ExecuteReader()
            While oReader.Read
                retBTAutomatikusJelentes = New clsBTAutomatikusJelentes
                retBTAutomatikusJelentes.iAutomatikusJelentesId = oReader.GetInt32(0)
                retBTAutomatikusJelentes.sMegnevezes = oReader.GetString(1)
                retBTAutomatikusJelentes.sLeiras = oReader.GetString(2)
                ' GetBoolean and GetDateTime rely on System.Data.SQLite converting the stored
                ' values. These report dates are taken as stored, with no one-day shift.
                retBTAutomatikusJelentes.bAktiv = oReader.GetBoolean(3)
                retBTAutomatikusJelentes.dtAktivalasIdopontja = oReader.GetDateTime(4)
                retBTAutomatikusJelentes.sErtesitesiCsatorna = oReader.GetString(5)
                retBTAutomatikusJelentes.sErtesitesiCim = oReader.GetString(6)
                retBTAutomatikusJelentes.dtUtolsoJelentesIdopontja = oReader.GetDateTime(7)
                retBTAutomatikusJelentes.iRendszeresseg = oReader.GetInt32(8)
                ' BTIdozites is read here from the definition table as an Integer.
                ' GetUtolsoElokeszitettAutomatikusJelentesIdozitese reads a column of the same
                ' name from the prepared-entry table as a date.
                retBTAutomatikusJelentes.iIdozites = oReader.GetInt32(9)

            End While
            oReader.Close()
            GetAutomatikusJelentes = retBTAutomatikusJelentes
            retBTAutomatikusJelentes = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetAutomatikusJelentes}" & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Lists the picture messages not flagged as deleted, without their image bytes. The BLOB
    ''' column and the visible id are not selected, so oImage, sVisibleId and sImageFilePath stay
    ''' unset on the returned objects. GetKepesUzenet gives the full record.
    ''' </summary>
    Public Function OsszesKuldhetoKepesUzenet() As colBTKepesUzenetek
        Try
            Dim oColBTKepesUzenetek As New colBTKepesUzenetek
            ' The filter drops id 0 and rows with Torolt = 1. By SQL rules a NULL Torolt makes
            ' "Torolt <> 1" unknown, so those rows are dropped too. There is no Aktiv or date
            ' filter, so inactive and expired messages are included.
            Dim sSQL As String = "SELECT BTKuldhetoKepesUzenetek.KepesUzenetId, " & _
                                        "BTKuldhetoKepesUzenetek.KepesUzenetMegjegyzes, " & _
                                        "BTKuldhetoKepesUzenetek.FileName, " & _
                                        "BTKuldhetoKepesUzenetek.FileSize, " & _
                                        "BTKuldhetoKepesUzenetek.ErvenyessegKezdete, " & _
                                        "BTKuldhetoKepesUzenetek.ErvenyessegVege, " & _
                                        "BTKuldhetoKepesUzenetek.Aktiv, " & _
                                        "BTKuldhetoKepesUzenetek.PartnerId, " & _
                                        "BTPartnerek.PartnerNev " & _
                                "FROM BTKuldhetoKepesUzenetek LEFT OUTER JOIN BTPartnerek " & _
                                        "ON BTKuldhetoKepesUzenetek.PartnerId = BTPartnerek.PartnerId " & _
                                "WHERE BTKuldhetoKepesUzenetek.KepesUzenetId <> 0 AND Torolt <> 1"
            Dim oCommand As SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = sSQL
            Dim oReader As SQLiteDataReader = oCommand.ExecuteReader()
            Dim oBTKepesUzenet As clsBTKepesUzenet
            While oReader.Read
                oBTKepesUzenet = New clsBTKepesUzenet
                oBTKepesUzenet.iUzenetId = oReader.GetInt32(0)
                oBTKepesUzenet.sKepesUzenetMegjegyzes = oReader.GetString(1)
                oBTKepesUzenet.sFileName = oReader.GetString(2)
                oBTKepesUzenet.lFileSize = oReader.GetInt32(3)
                ' Without the BLOB column, the dates sit at ordinals 4 and 5 instead of 5 and 6.
                ' Any change to the SELECT list must shift these numbers with it.
                oBTKepesUzenet.dtErvenyessegKezdete = Date.FromOADate(CDbl(oReader.GetValue(4)))
                oBTKepesUzenet.dtErvenyessegVege = Date.FromOADate(CDbl(oReader.GetValue(5))).AddDays(-1)
                oBTKepesUzenet.bAktiv = CBool(oReader.GetValue(6))
                If TypeOf (oReader.GetValue(7)) Is DBNull Then
                    oBTKepesUzenet.iPartnerId = 0
                Else
                    oBTKepesUzenet.iPartnerId = CInt(oReader.GetValue(7))
                End If
                If TypeOf (oReader.GetValue(8)) Is DBNull Then
                    oBTKepesUzenet.sPartnerNev = ""
                Else
                    oBTKepesUzenet.sPartnerNev = CStr(oReader.GetValue(8))
                End If


                ' Each object is added under a string key made from "#" and its id, so id 12 is
                ' stored as "#12".
                oColBTKepesUzenetek.Add(oBTKepesUzenet, "#" & oBTKepesUzenet.iUzenetId)
                oBTKepesUzenet = Nothing
            End While
            oReader.Close()
            ' With no matching rows the loop never runs, and an empty collection is returned
            ' rather than Nothing.
            OsszesKuldhetoKepesUzenet = oColBTKepesUzenetek
            oBTKepesUzenet = Nothing
            oColBTKepesUzenetek = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoKepesUzenet}" & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Lists the plain file messages not flagged as deleted, using the same filter as the picture
    ''' list. Content bytes, visible id and file path are not loaded.
    ''' </summary>
    Public Function OsszesKuldhetoKozonsegesFileUzenet() As colBTKozonsegesFileUzenetek
        Try
            Dim oColBTKozonsegesFileUzenetek As New colBTKozonsegesFileUzenetek
            Dim sSQL As String = "SELECT BTKuldhetoKozonsegesFileUzenetek.KozonsegesFileUzenetId, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.KozonsegesFileUzenetMegjegyzes, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.FileName, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.FileSize, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.ErvenyessegKezdete, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.ErvenyessegVege, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.Aktiv, " & _
                                        "BTKuldhetoKozonsegesFileUzenetek.PartnerId, " & _
                                        "BTPartnerek.PartnerNev " & _
                                "FROM BTKuldhetoKozonsegesFileUzenetek LEFT OUTER JOIN BTPartnerek " & _
                                        "ON BTKuldhetoKozonsegesFileUzenetek.PartnerId = BTPartnerek.PartnerId " & _
                                "WHERE BTKuldhetoKozonsegesFileUzenetek.KozonsegesFileUzenetId <> 0 AND Torolt <> 1"
            Dim oCommand As SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = sSQL
            Dim oReader As SQLiteDataReader = oCommand.ExecuteReader()
            Dim oBTKozonsegesFileUzenet As clsBTKozonsegesFileUzenet
            While oReader.Read
                oBTKozonsegesFileUzenet = New clsBTKozonsegesFileUzenet
                oBTKozonsegesFileUzenet.iUzenetId = oReader.GetInt32(0)
                oBTKozonsegesFileUzenet.sKozonsegesFileUzenetMegjegyzes = oReader.GetString(1)
                oBTKozonsegesFileUzenet.sFileName = oReader.GetString(2)
                oBTKozonsegesFileUzenet.lFileSize = oReader.GetInt32(3)
                oBTKozonsegesFileUzenet.dtErvenyessegKezdete = Date.FromOADate(CDbl(oReader.GetValue(4)))
                ' The end date gets the one-day-earlier shift, matching GetKozonsegesFileUzenet.
                oBTKozonsegesFileUzenet.dtErvenyessegVege = Date.FromOADate(CDbl(oReader.GetValue(5))).AddDays(-1)
                oBTKozonsegesFileUzenet.bAktiv = CBool(oReader.GetValue(6))
                If TypeOf (oReader.GetValue(7)) Is DBNull Then
                    oBTKozonsegesFileUzenet.iPartnerId = 0
                Else
                    oBTKozonsegesFileUzenet.iPartnerId = CInt(oReader.GetValue(7))
                End If
                If TypeOf (oReader.GetValue(8)) Is DBNull Then
                    oBTKozonsegesFileUzenet.sPartnerNev = ""
                Else
                    oBTKozonsegesFileUzenet.sPartnerNev = CStr(oReader.GetValue(8))
                End If


                ' Keyed like the picture list: "#" followed by the id, so id 5 becomes "#5".
                oColBTKozonsegesFileUzenetek.Add(oBTKozonsegesFileUzenet, "#" & oBTKozonsegesFileUzenet.iUzenetId)
                oBTKozonsegesFileUzenet = Nothing
            End While
            oReader.Close()
            ' An empty result still yields a new, empty collection.
            OsszesKuldhetoKozonsegesFileUzenet = oColBTKozonsegesFileUzenetek
            oBTKozonsegesFileUzenet = Nothing
            oColBTKozonsegesFileUzenetek = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoKozonsegesFileUzenet}" & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Lists the sound messages not flagged as deleted, with the same id 0 and Torolt filtering.
    ''' The sound bytes, visible id and path are not loaded; GetHangUzenet gives the full record.
    ''' </summary>
    Public Function OsszesKuldhetoHangUzenet() As colBTHangUzenetek
        Try
            Dim oColBTHangUzenetek As New colBTHangUzenetek
            Dim sSQL As String = "SELECT BTKuldhetoHangUzenetek.HangUzenetId, " & _
                                        "BTKuldhetoHangUzenetek.HangUzenetMegjegyzes, " & _
                                        "BTKuldhetoHangUzenetek.FileName, " & _
                                        "BTKuldhetoHangUzenetek.FileSize, " & _
                                        "BTKuldhetoHangUzenetek.ErvenyessegKezdete, " & _
                                        "BTKuldhetoHangUzenetek.ErvenyessegVege, " & _
                                        "BTKuldhetoHangUzenetek.Aktiv, " & _
                                        "BTKuldhetoHangUzenetek.PartnerId, " & _
                                        "BTPartnerek.PartnerNev " & _
                                "FROM BTKuldhetoHangUzenetek LEFT OUTER JOIN BTPartnerek " & _
                                        "ON BTKuldhetoHangUzenetek.PartnerId = BTPartnerek.PartnerId " & _
                                "WHERE BTKuldhetoHangUzenetek.HangUzenetId <> 0 AND Torolt <> 1"
            Dim oCommand As SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = sSQL
            Dim oReader As SQLiteDataReader = oCommand.ExecuteReader()
            Dim oBTHangUzenet As clsBTHangUzenet
            While oReader.Read
                oBTHangUzenet = New clsBTHangUzenet
                oBTHangUzenet.iUzenetId = oReader.GetInt32(0)
                oBTHangUzenet.sHangUzenetMegjegyzes = oReader.GetString(1)
                oBTHangUzenet.sFileName = oReader.GetString(2)
                oBTHangUzenet.lFileSize = oReader.GetInt32(3)
                oBTHangUzenet.dtErvenyessegKezdete = Date.FromOADate(CDbl(oReader.GetValue(4)))
                ' The end date is moved one day earlier, as in GetHangUzenet: a stored 20.25
                ' becomes 19.25, keeping the time of day.
                oBTHangUzenet.dtErvenyessegVege = Date.FromOADate(CDbl(oReader.GetValue(5))).AddDays(-1)
                oBTHangUzenet.bAktiv = CBool(oReader.GetValue(6))
                If TypeOf (oReader.GetValue(7)) Is DBNull Then
                    oBTHangUzenet.iPartnerId = 0
                Else
                    oBTHangUzenet.iPartnerId = CInt(oReader.GetValue(7))
                End If
                If TypeOf (oReader.GetValue(8)) Is DBNull Then
                    oBTHangUzenet.sPartnerNev = ""
                Else
                    oBTHangUzenet.sPartnerNev = CStr(oReader.GetValue(8))
                End If


                ' Each sound message is keyed by "#" plus its id, the same scheme as the other two
                ' lists.
                oColBTHangUzenetek.Add(oBTHangUzenet, "#" & oBTHangUzenet.iUzenetId)
                oBTHangUzenet = Nothing
            End While
            oReader.Close()
            ' The collection is returned whether or not any row matched, so callers can iterate it
            ' without a null test.
            OsszesKuldhetoHangUzenet = oColBTHangUzenetek
            oBTHangUzenet = Nothing
            oColBTHangUzenetek = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoHangUzenet}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Lists the requestable sounds (BTKerhetoHangUzenetek, filled by InsertUjKerhetoHangUzenet),
    ''' read as OsszesKuldhetoHangUzenet reads the sendable ones; that table has no partner,
    ''' visible id or Torolt column. The id is the number a phone asks for with "MP3 n".
    ''' </summary>
    Public Function OsszesKerhetoHangUzenet() As colBTHangUzenetek
        Try
            Dim oColBTHangUzenetek As New colBTHangUzenetek
            Dim oCommand As SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = "SELECT HangUzenetId, HangUzenetMegjegyzes, FileName, FileSize, ErvenyessegKezdete, ErvenyessegVege, Aktiv FROM BTKerhetoHangUzenetek"
            Dim oReader As SQLiteDataReader = oCommand.ExecuteReader()
            Dim oBTHangUzenet As clsBTHangUzenet
            While oReader.Read
                oBTHangUzenet = New clsBTHangUzenet
                oBTHangUzenet.iUzenetId = oReader.GetInt32(0)
                oBTHangUzenet.sHangUzenetMegjegyzes = oReader.GetString(1)
                oBTHangUzenet.sFileName = oReader.GetString(2)
                oBTHangUzenet.lFileSize = oReader.GetInt32(3)
                oBTHangUzenet.dtErvenyessegKezdete = Date.FromOADate(CDbl(oReader.GetValue(4)))
                oBTHangUzenet.dtErvenyessegVege = Date.FromOADate(CDbl(oReader.GetValue(5))).AddDays(-1)
                oBTHangUzenet.bAktiv = CBool(oReader.GetValue(6))
                oColBTHangUzenetek.Add(oBTHangUzenet, "#" & oBTHangUzenet.iUzenetId)
            End While
            oReader.Close()
            OsszesKerhetoHangUzenet = oColBTHangUzenetek
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".OsszesKerhetoHangUzenet}" & ex.Message)
        End Try
    End Function

End Class
