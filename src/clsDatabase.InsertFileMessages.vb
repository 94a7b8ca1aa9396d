Imports System.Data.SQLite
Imports System.IO

Partial Public Class clsDatabase

    ''' <summary>
    ''' Queues one outgoing automatic report for the report identified by
    ''' iAutomatikusJelentesId, scheduled for dtIdozitesIdopontja. The row is written with
    ''' status 0, the current time as the request time and a null completion time. Only the
    ''' "EMAIL" and "SMS" channel values insert a row; any other value falls through the Select
    ''' without inserting anything and without raising an error.
    ''' </summary>
    Public Sub InsertUjKuldendoAutomatikusJelentes(ByVal oBTAutomatikusJelentes As clsBTAutomatikusJelentes, ByVal dtIdozitesIdopontja As DateTime)
        Dim oCommand As SQLiteCommand
        Dim oParameter As SQLiteParameter
        Dim sCommand As String
        Dim iNextKuldendoAutomatikusJelentesId As Integer
        Dim iCount As Integer
        Dim oCurrent As Object

        Try
            oCommand = moConnection.CreateCommand
            ' The next queue id is taken as the current maximum plus one. The read and the
            ' later insert are separate statements on one command, with no lock between them.
            sCommand = "select max(BTKuldendoAutomatikusJelentesId) from BTKuldendoAutomatikusJelentesek"
            oCommand.CommandText = sCommand
            oCurrent = oCommand.ExecuteScalar()

            ' An empty table makes max() return DBNull rather than a number, so the id base
            ' starts at 0. The first queued report then gets id 1.
            If TypeOf oCurrent Is DBNull Then
                iNextKuldendoAutomatikusJelentesId = 0
            Else
                iNextKuldendoAutomatikusJelentesId = CType(oCurrent, Integer)
            End If

            ' Worked example: if the highest existing id is 41, the new row gets 42.
            iNextKuldendoAutomatikusJelentesId += 1
            ' The scheduled time goes in as a parameter on both channels.
            oParameter = New SQLiteParameter("@Idozites", DbType.DateTime)
            oParameter.Value = dtIdozitesIdopontja
            oCommand.Parameters.Add(oParameter)

            ' The channel string is compared exactly, so "email" or "Sms" match neither case
            ' and nothing is queued.
            Select Case oBTAutomatikusJelentes.sErtesitesiCsatorna
                Case "EMAIL"
                    ' A missing attachment is stored as NULL rather than an empty value, so
                    ' readers of BTEmailAttachments must handle NULL.
                    oParameter = New SQLiteParameter("@Attachments", SqlDbType.Image)
                    If oBTAutomatikusJelentes.oEmailAttachment Is Nothing = True Then
                        oParameter.Value = System.DBNull.Value
                    Else
                        oParameter.Value = oBTAutomatikusJelentes.oEmailAttachment
                    End If
                    oCommand.Parameters.Add(oParameter)

                    oParameter = New SQLiteParameter("@ErtesitesiCsatorna", DbType.String)
                    ' Appending "" turns a Nothing string into an empty string, so these text
                    ' columns receive "" instead of NULL.
                    oParameter.Value = oBTAutomatikusJelentes.sErtesitesiCsatorna & ""
                    oCommand.Parameters.Add(oParameter)

                    oParameter = New SQLiteParameter("@ErtesitesiCim", DbType.String)
                    oParameter.Value = oBTAutomatikusJelentes.sErtesitesiCim & ""
                    oCommand.Parameters.Add(oParameter)

                    oParameter = New SQLiteParameter("@EmailSubject", DbType.String)
                    oParameter.Value = oBTAutomatikusJelentes.sEmailSubject & ""
                    oCommand.Parameters.Add(oParameter)

                    oParameter = New SQLiteParameter("@EmailMessageBody", DbType.String)
                    oParameter.Value = oBTAutomatikusJelentes.sEmailMessageBody & ""
                    oCommand.Parameters.Add(oParameter)

                    ' The new id, the report id and the request time are written into the SQL
                    ' text itself. The scheduled time, channel, address, subject, body and
                    ' attachment go in as parameters. BTSms is null for email rows. The request
                    ' time is stored as plain "yyyy.MM.dd HH:mm:ss" text.
                    sCommand = "insert into BTKuldendoAutomatikusJelentesek (BTKuldendoAutomatikusJelentesId,BTAutomatikusJelentesId,BTIdozites,BTStatusz,BTErtesitesiCsatorna,BTErtesitesiCim,BTSms,BTEmailSubject,BTEmailMessageBody,BTEmailAttachments,BTAutomatikusJelentesKuldesKeresIdopontja,BTAutomatikusJelentesKuldesTeljesitesIdopontja) " + _
                               "Values(" + iNextKuldendoAutomatikusJelentesId.ToString + "," + _
                               oBTAutomatikusJelentes.iAutomatikusJelentesId.ToString + ",@Idozites,0," + _
                               "@ErtesitesiCsatorna," + _
                               "@ErtesitesiCim,null," + _
                               "@EmailSubject," + _
                               "@EmailMessageBody,@Attachments,'" + _
                               Format(Now, "yyyy.MM.dd HH:mm:ss") + "',null)"
                    oCommand.CommandText = sCommand
                    iCount = oCommand.ExecuteNonQuery

                ' SMS rows carry the message text in BTSms and leave the email subject, body
                ' and attachment columns null. No attachment parameter is added on this path.
                Case "SMS"
                    oParameter = New SQLiteParameter("@ErtesitesiCsatorna", DbType.String)
                    oParameter.Value = oBTAutomatikusJelentes.sErtesitesiCsatorna & ""
                    oCommand.Parameters.Add(oParameter)

                    oParameter = New SQLiteParameter("@ErtesitesiCim", DbType.String)
                    oParameter.Value = oBTAutomatikusJelentes.sErtesitesiCim & ""
                    oCommand.Parameters.Add(oParameter)

                    oParameter = New SQLiteParameter("@Sms", DbType.String)
                    oParameter.Value = oBTAutomatikusJelentes.sSMS & ""
                    oCommand.Parameters.Add(oParameter)

                    ' Same column list as the email insert, so both channels share one row
                    ' layout. Only the order of nulls and parameters differs.
                    sCommand = "insert into BTKuldendoAutomatikusJelentesek (BTKuldendoAutomatikusJelentesId,BTAutomatikusJelentesId,BTIdozites,BTStatusz,BTErtesitesiCsatorna,BTErtesitesiCim,BTSms,BTEmailSubject,BTEmailMessageBody,BTEmailAttachments,BTAutomatikusJelentesKuldesKeresIdopontja,BTAutomatikusJelentesKuldesTeljesitesIdopontja) " + _
                               "Values(" + iNextKuldendoAutomatikusJelentesId.ToString + "," + _
                               oBTAutomatikusJelentes.iAutomatikusJelentesId.ToString + ",@Idozites,0," + _
                               "@ErtesitesiCsatorna," + _
                               "@ErtesitesiCim," + _
                               "@Sms,null,null,null,'" + _
                               Format(Now, "yyyy.MM.dd HH:mm:ss") + "',null)"
                    oCommand.CommandText = sCommand
                    iCount = oCommand.ExecuteNonQuery

            End Select

            ' Reaching this point means the insert statement ran without throwing. The
            ' returned row count in iCount is not inspected.
            oCommand = Nothing

        Catch ex As Exception
            ' Any failure is rethrown as a new exception whose message is the class name, the
            ' method name and the original message. Only the message text is carried over, not
            ' the original exception type or inner exception.
            Throw (New Exception(Me.GetType.ToString & ".InsertUjKuldendoAutomatikusJelentes}" & ex.Message))
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites every stored field of an existing voice message row, matched on HangUzenetId
    ''' = iUzenetId. This includes the audio blob, which is always reread from sHangFilePath, so
    ''' that path must point to a readable file even when only the note or dates changed. If no
    ''' row has that id, the update affects zero rows and no error is raised.
    ''' </summary>
    Public Sub UpdateHangUzenet(ByVal oBTModositottHangUzenet As clsBTHangUzenet)

        Dim iCount As Integer
        Dim oParameter As SQLiteParameter
        Dim dtErvenyessegKezdete As DateTime
        Dim dtErvenyessegVege As DateTime
        Dim sErvenyessegKezdete As String
        Dim sErvenyessegVege As String
        Dim oCommand As SQLiteCommand
        Dim sCommand As String
        Dim oFileInfo As FileInfo
        Dim oFileStream As FileStream
        Dim iFileLength As Long
        Dim oFileData() As Byte
        Dim sFileName As String

        Try
            ' Rebuilding the DateTime from year, month and day drops the time of day. The
            ' validity start therefore always falls at midnight.
            dtErvenyessegKezdete = New DateTime(oBTModositottHangUzenet.dtErvenyessegKezdete.Year, _
                                            oBTModositottHangUzenet.dtErvenyessegKezdete.Month, _
                                            oBTModositottHangUzenet.dtErvenyessegKezdete.Day)
            ' ToOADate gives days as a double, and its implicit string form follows the
            ' current culture. Replacing a comma with a dot keeps the text in dot-decimal form
            ' where the culture uses a comma separator.
            sErvenyessegKezdete = Replace(dtErvenyessegKezdete.ToOADate, ",", ".")

            dtErvenyessegVege = New DateTime(oBTModositottHangUzenet.dtErvenyessegVege.Year, _
                                             oBTModositottHangUzenet.dtErvenyessegVege.Month, _
                                             oBTModositottHangUzenet.dtErvenyessegVege.Day)
            ' The end date is moved to midnight of the following day, so the last chosen day
            ' is fully included. Example: an end day whose midnight OADate is 45010 is stored
            ' as 45011, and a start at 45000 gives the range 45000 up to 45011.
            sErvenyessegVege = Replace(dtErvenyessegVege.AddDays(1).ToOADate, ",", ".")

            ' The whole file is read into memory before any SQL runs. A missing or locked file
            ' therefore fails the call before the database is touched.
            oFileInfo = New FileInfo(oBTModositottHangUzenet.sHangFilePath)
            oFileStream = oFileInfo.OpenRead
            iFileLength = oFileInfo.Length
            ReDim oFileData(iFileLength - 1)
            oFileStream.Read(oFileData, 0, iFileLength)
            oFileStream.Close()
            ' The stored name is the text after the last backslash or slash. For "dir\sub\msg.wav" it
            ' is "msg.wav". A path with neither gives LastIndexOfAny -1, index 0, so the
            ' whole string is kept.
            sFileName = oBTModositottHangUzenet.sHangFilePath.Substring(oBTModositottHangUzenet.sHangFilePath.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)

            oCommand = moConnection.CreateCommand

            ' Only the row id is concatenated into the SQL text. All edited values are bound
            ' as parameters.
            sCommand = "Update BTKuldhetoHangUzenetek set HangUzenetVisibleId = @HangUzenetVisibleId , HangUzenetMegjegyzes = @HangUzenetMegjegyzes , FileName = @FileName , FileSize = @FileSize , HangFile = @FileData , ErvenyessegKezdete = @ErvenyessegKezdete , ErvenyessegVege = @ErvenyessegVege , Aktiv = @Aktiv, PartnerId = @PartnerId  where HangUzenetId = " + _
                                oBTModositottHangUzenet.iUzenetId.ToString

            oParameter = New SQLiteParameter("@HangUzenetVisibleId", DbType.String)
            oParameter.Value = oBTModositottHangUzenet.sVisibleId
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@HangUzenetMegjegyzes", DbType.String)
            oParameter.Value = oBTModositottHangUzenet.sHangUzenetMegjegyzes
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@FileName", DbType.String)
            oParameter.Value = sFileName
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@FileSize", DbType.Int32)
            oParameter.Value = iFileLength
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@FileData", DbType.Object)
            oParameter.Value = oFileData
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@ErvenyessegKezdete", DbType.Double)
            oParameter.Value = sErvenyessegKezdete
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@ErvenyessegVege", DbType.Double)
            oParameter.Value = sErvenyessegVege
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@Aktiv", DbType.Int32)
            ' The Boolean active flag goes through an Int32 parameter into Aktiv.
            oParameter.Value = oBTModositottHangUzenet.bAktiv
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@PartnerId", DbType.Int32)
            ' A partner id of 0 means no partner, so PartnerId is written as NULL instead of
            ' 0.
            If oBTModositottHangUzenet.iPartnerId = 0 Then
                oParameter.Value = System.DBNull.Value
            Else
                oParameter.Value = oBTModositottHangUzenet.iPartnerId
            End If
            oCommand.Parameters.Add(oParameter)

            oCommand.CommandText = sCommand
            ' The update runs as a single statement, so all columns change together or the
            ' call throws.
            iCount = oCommand.ExecuteNonQuery


            oCommand = Nothing

        Catch ex As Exception
            ' Failures are rewrapped with the class and method name, the same way as the other
            ' methods here.
            Throw (New Exception(Me.GetType.ToString & ".UpdateHangUzenet}" & ex.Message))
        End Try

    End Sub

    ''' <summary>
    ''' Adds a new picture message with the next free KepesUzenetId. The image file is read into
    ''' a blob, the validity dates are normalised to whole days, and the row is inserted with
    ''' Torolt set to 0. bBuiltInMessage only matters when the table is empty: then the first id
    ''' becomes 0 instead of 1.
    ''' </summary>
    Public Sub InsertUjKepesUzenet(ByVal oBTUjKepesUzenet As clsBTKepesUzenet, ByVal bBuiltInMessage As Boolean)

        Dim oCommand As SQLiteCommand
        Dim oParameter As SQLiteParameter

        Dim oCurrent As Object
        Dim sCommand As String
        Dim iLastKepesUzenetId As Integer
        Dim iCount As Integer

        Dim oFileInfo As FileInfo
        Dim oFileStream As FileStream
        Dim iFileLength As Long
        Dim oFileData() As Byte

        Dim dtErvenyessegKezdete As DateTime
        Dim dtErvenyessegVege As DateTime
        Dim sErvenyessegKezdete As String
        Dim sErvenyessegVege As String

        Dim sFileName As String

        Try
            oCommand = moConnection.CreateCommand
            sCommand = "select max(KepesUzenetId) from BTKuldhetoKepesUzenetek"

            oCommand.CommandText = sCommand
            ' The same command object is reused for the max query and then the insert. The
            ' parameters below are added only after the query has run.
            oCurrent = oCommand.ExecuteScalar()

            If TypeOf oCurrent Is DBNull Then
                ' With an empty table the base is -1 for a built-in message and 0 otherwise.
                ' After the +1 below, the first built-in picture gets id 0 and the first
                ' ordinary one gets id 1. Once rows exist, both kinds simply continue from the
                ' maximum.
                If bBuiltInMessage = True Then
                    iLastKepesUzenetId = -1
                Else
                    iLastKepesUzenetId = 0
                End If
            Else
                iLastKepesUzenetId = CType(oCurrent, Integer)
            End If

            ' The file is read in full before the insert. An unreadable path aborts the call
            ' without inserting anything.
            oFileInfo = New FileInfo(oBTUjKepesUzenet.sImageFilePath)
            oFileStream = oFileInfo.OpenRead
            iFileLength = oFileInfo.Length
            ReDim oFileData(iFileLength - 1)
            oFileStream.Read(oFileData, 0, iFileLength)
            oFileStream.Close()
            ' Only the bare file name is stored, taken after the last backslash or slash. For
            ' "pics\logo.png" this gives "logo.png".
            sFileName = oBTUjKepesUzenet.sImageFilePath.Substring(oBTUjKepesUzenet.sImageFilePath.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)


            oParameter = New SQLiteParameter("@KepesUzenetId", DbType.Int32)
            ' The +1 is applied here rather than above. Example: max 12 gives id 13, and an
            ' empty table with bBuiltInMessage True gives id 0.
            oParameter.Value = iLastKepesUzenetId + 1
            oCommand.Parameters.Add(oParameter)


            oParameter = New SQLiteParameter("@KepesUzenetVisibleId", DbType.String)
            oParameter.Value = oBTUjKepesUzenet.sVisibleId
            oCommand.Parameters.Add(oParameter)


            oParameter = New SQLiteParameter("@KepesUzenetMegjegyzes", DbType.String)
            ' Both branches end with the same value for a non-empty note. A Nothing or empty
            ' note compares equal to "" in VB, so it is stored as an empty string, not NULL.
            If oBTUjKepesUzenet.sKepesUzenetMegjegyzes <> "" Then
                oParameter.Value = oBTUjKepesUzenet.sKepesUzenetMegjegyzes
            Else
                oParameter.Value = ""
            End If
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@FileName", DbType.String)
            oParameter.Value = sFileName
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@FileSize", DbType.Int32)
            oParameter.Value = iFileLength
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@FileData", DbType.Object)
            oParameter.Value = oFileData
            oCommand.Parameters.Add(oParameter)

            ' Validity start and end are cut to whole days and shifted the same way as in
            ' UpdateHangUzenet. This keeps picture rows comparable with voice rows.
            dtErvenyessegKezdete = New DateTime(oBTUjKepesUzenet.dtErvenyessegKezdete.Year, _
                                            oBTUjKepesUzenet.dtErvenyessegKezdete.Month, _
                                            oBTUjKepesUzenet.dtErvenyessegKezdete.Day)
            sErvenyessegKezdete = Replace(dtErvenyessegKezdete.ToOADate, ",", ".")

            oParameter = New SQLiteParameter("@ErvenyessegKezdete", DbType.Double)
            oParameter.Value = sErvenyessegKezdete
            oCommand.Parameters.Add(oParameter)


            dtErvenyessegVege = New DateTime(oBTUjKepesUzenet.dtErvenyessegVege.Year, _
                                             oBTUjKepesUzenet.dtErvenyessegVege.Month, _
                                             oBTUjKepesUzenet.dtErvenyessegVege.Day)
            ' The end is stored as midnight of the day after the chosen end day, so
            ' comparisons against it should use "less than".
            sErvenyessegVege = Replace(dtErvenyessegVege.AddDays(1).ToOADate, ",", ".")

            oParameter = New SQLiteParameter("@ErvenyessegVege", DbType.Double)
            oParameter.Value = sErvenyessegVege
            oCommand.Parameters.Add(oParameter)


            oParameter = New SQLiteParameter("@Aktiv", DbType.Int32)
            ' The active flag is stored through an Int32 parameter.
            oParameter.Value = oBTUjKepesUzenet.bAktiv
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@PartnerId", DbType.Int32)
            ' A partner id of 0 is stored as NULL, meaning the message is tied to no partner.
            If oBTUjKepesUzenet.iPartnerId = 0 Then
                oParameter.Value = System.DBNull.Value
            Else
                oParameter.Value = oBTUjKepesUzenet.iPartnerId
            End If
            oCommand.Parameters.Add(oParameter)

            ' New rows always start with Torolt = 0. The blob goes into ImageFile through the
            ' shared @FileData parameter name.
            sCommand = "INSERT INTO BTKuldhetoKepesUzenetek(KepesUzenetId, KepesUzenetVisibleId , KepesUzenetMegjegyzes, FileName, FileSize, ImageFile, ErvenyessegKezdete, ErvenyessegVege, Aktiv, PartnerId, Torolt) VALUES (@KepesUzenetId,@KepesUzenetVisibleId,@KepesUzenetMegjegyzes,@FileName,@FileSize,@FileData,@ErvenyessegKezdete,@ErvenyessegVege,@Aktiv,@PartnerId,0)"

            oCommand.CommandText = sCommand
            iCount = oCommand.ExecuteNonQuery
            oCommand = Nothing

            ' Clearing these locals lets the file bytes be collected once the call ends. The
            ' stream was already closed right after reading.
            oFileData = Nothing
            oFileInfo = Nothing
            oFileStream = Nothing

        Catch ex As Exception
            ' Rewraps any error with the class and method name. Only the original message text
            ' is kept.
            Throw (New Exception(Me.GetType.ToString & ".InsertUjKepesUzenet}" & ex.Message))
        End Try

    End Sub
    ''' <summary>
    ''' Adds a general file message with the same steps as the picture insert: next id from max
    ''' plus one, file read into a blob, day-normalised validity, partner 0 as NULL, and Torolt
    ''' set to 0. It works against BTKuldhetoKozonsegesFileUzenetek and KozonsegesFile.
    ''' </summary>
    Public Sub InsertUjKozonsegesFileUzenet(ByVal oBTUjKozonsegesFileUzenet As clsBTKozonsegesFileUzenet, ByVal bBuiltInMessage As Boolean)

        Dim oCommand As SQLiteCommand
        Dim oParameter As SQLiteParameter

        Dim oCurrent As Object
        Dim sCommand As String
        Dim iLastKozonsegesFileUzenetId As Integer
        Dim iCount As Integer

        Dim oFileInfo As FileInfo
        Dim oFileStream As FileStream
        Dim iFileLength As Long
        Dim oFileData() As Byte

        Dim dtErvenyessegKezdete As DateTime
        Dim dtErvenyessegVege As DateTime
        Dim sErvenyessegKezdete As String
        Dim sErvenyessegVege As String

        Dim sFileName As String

        Try
            oCommand = moConnection.CreateCommand
            sCommand = "select max(KozonsegesFileUzenetId) from BTKuldhetoKozonsegesFileUzenetek"

            oCommand.CommandText = sCommand
            oCurrent = oCommand.ExecuteScalar()

            ' Empty table: a built-in message gets base -1, so id 0 after the increment, and
            ' an ordinary message gets id 1.
            If TypeOf oCurrent Is DBNull Then
                If bBuiltInMessage = True Then
                    iLastKozonsegesFileUzenetId = -1
                Else
                    iLastKozonsegesFileUzenetId = 0
                End If
            Else
                ' Otherwise the id continues from the stored maximum whatever bBuiltInMessage
                ' says. Example: max 5 gives id 6.
                iLastKozonsegesFileUzenetId = CType(oCurrent, Integer)
            End If

            oFileInfo = New FileInfo(oBTUjKozonsegesFileUzenet.sKozonsegesFilePath)
            oFileStream = oFileInfo.OpenRead
            iFileLength = oFileInfo.Length
            ReDim oFileData(iFileLength - 1)
            oFileStream.Read(oFileData, 0, iFileLength)
            oFileStream.Close()
            sFileName = oBTUjKozonsegesFileUzenet.sKozonsegesFilePath.Substring(oBTUjKozonsegesFileUzenet.sKozonsegesFilePath.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)


            oParameter = New SQLiteParameter("@KozonsegesFileUzenetId", DbType.Int32)
            ' The increment is applied when binding. The id is computed, not left to the
            ' database.
            oParameter.Value = iLastKozonsegesFileUzenetId + 1
            oCommand.Parameters.Add(oParameter)


            oParameter = New SQLiteParameter("@KozonsegesFileUzenetVisibleId", DbType.String)
            oParameter.Value = oBTUjKozonsegesFileUzenet.sVisibleId
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@KozonsegesFileUzenetMegjegyzes", DbType.String)
            ' A Nothing note becomes an empty string here, so KozonsegesFileUzenetMegjegyzes
            ' is never NULL from this method.
            If oBTUjKozonsegesFileUzenet.sKozonsegesFileUzenetMegjegyzes <> "" Then
                oParameter.Value = oBTUjKozonsegesFileUzenet.sKozonsegesFileUzenetMegjegyzes
            Else
                oParameter.Value = ""
            End If
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@FileName", DbType.String)
            oParameter.Value = sFileName
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@FileSize", DbType.Int32)
            oParameter.Value = iFileLength
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@FileData", DbType.Object)
            oParameter.Value = oFileData
            oCommand.Parameters.Add(oParameter)

            dtErvenyessegKezdete = New DateTime(oBTUjKozonsegesFileUzenet.dtErvenyessegKezdete.Year, _
                                            oBTUjKozonsegesFileUzenet.dtErvenyessegKezdete.Month, _
                                            oBTUjKozonsegesFileUzenet.dtErvenyessegKezdete.Day)
            sErvenyessegKezdete = Replace(dtErvenyessegKezdete.ToOADate, ",", ".")

            oParameter = New SQLiteParameter("@ErvenyessegKezdete", DbType.Double)
            oParameter.Value = sErvenyessegKezdete
            oCommand.Parameters.Add(oParameter)


            dtErvenyessegVege = New DateTime(oBTUjKozonsegesFileUzenet.dtErvenyessegVege.Year, _
                                             oBTUjKozonsegesFileUzenet.dtErvenyessegVege.Month, _
                                             oBTUjKozonsegesFileUzenet.dtErvenyessegVege.Day)
            ' End of validity is the midnight after the chosen day. An end of day D is stored
            ' as D+1, as in the other message inserts.
            sErvenyessegVege = Replace(dtErvenyessegVege.AddDays(1).ToOADate, ",", ".")

            oParameter = New SQLiteParameter("@ErvenyessegVege", DbType.Double)
            oParameter.Value = sErvenyessegVege
            oCommand.Parameters.Add(oParameter)


            oParameter = New SQLiteParameter("@Aktiv", DbType.Int32)
            oParameter.Value = oBTUjKozonsegesFileUzenet.bAktiv
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@PartnerId", DbType.Int32)
            If oBTUjKozonsegesFileUzenet.iPartnerId = 0 Then
                oParameter.Value = System.DBNull.Value
            Else
                oParameter.Value = oBTUjKozonsegesFileUzenet.iPartnerId
            End If
            oCommand.Parameters.Add(oParameter)

            ' Column order matches the picture insert. Only the table, id, visible-id, note
            ' and blob column names differ.
            sCommand = "INSERT INTO BTKuldhetoKozonsegesFileUzenetek( KozonsegesFileUzenetId, KozonsegesFileUzenetVisibleId , KozonsegesFileUzenetMegjegyzes, FileName, FileSize, KozonsegesFile, ErvenyessegKezdete, ErvenyessegVege, Aktiv, PartnerId, Torolt) VALUES (@KozonsegesFileUzenetId,@KozonsegesFileUzenetVisibleId,@KozonsegesFileUzenetMegjegyzes,@FileName,@FileSize,@FileData,@ErvenyessegKezdete,@ErvenyessegVege,@Aktiv,@PartnerId,0)"

            oCommand.CommandText = sCommand
            iCount = oCommand.ExecuteNonQuery
            oCommand = Nothing

            oFileData = Nothing
            oFileInfo = Nothing
            oFileStream = Nothing

        Catch ex As Exception
            ' Error rewrapping, same as the other methods.
            Throw (New Exception(Me.GetType.ToString & ".InsertUjKozonsegesFileUzenet}" & ex.Message))
        End Try

    End Sub

    ''' <summary>
    ''' Adds a new sendable voice message to BTKuldhetoHangUzenetek, following the picture and
    ''' general-file inserts step for step. This includes the built-in id rule on an empty
    ''' table, day-normalised validity stored as OADate text, and Torolt set to 0.
    ''' UpdateHangUzenet later rewrites the same columns except the id and Torolt.
    ''' </summary>
    Public Sub InsertUjHangUzenet(ByVal oBTUjHangUzenet As clsBTHangUzenet, ByVal bBuiltInMessage As Boolean)

        Dim oCommand As SQLiteCommand
        Dim oParameter As SQLiteParameter

        Dim oCurrent As Object
        Dim sCommand As String
        Dim iLastHangUzenetId As Integer
        Dim iCount As Integer

        Dim oFileInfo As FileInfo
        Dim oFileStream As FileStream
        Dim iFileLength As Long
        Dim oFileData() As Byte

        Dim dtErvenyessegKezdete As DateTime
        Dim dtErvenyessegVege As DateTime
        Dim sErvenyessegKezdete As String
        Dim sErvenyessegVege As String

        Dim sFileName As String

        Try
            oCommand = moConnection.CreateCommand
            sCommand = "select max(HangUzenetId) from BTKuldhetoHangUzenetek"

            oCommand.CommandText = sCommand
            oCurrent = oCommand.ExecuteScalar()

            ' The first built-in voice message gets id 0 and the first ordinary one gets id 1.
            ' After that, ids continue from the maximum.
            If TypeOf oCurrent Is DBNull Then
                If bBuiltInMessage = True Then
                    iLastHangUzenetId = -1
                Else
                    iLastHangUzenetId = 0
                End If
            Else
                iLastHangUzenetId = CType(oCurrent, Integer)
            End If

            oFileInfo = New FileInfo(oBTUjHangUzenet.sHangFilePath)
            oFileStream = oFileInfo.OpenRead
            iFileLength = oFileInfo.Length
            ReDim oFileData(iFileLength - 1)
            oFileStream.Read(oFileData, 0, iFileLength)
            oFileStream.Close()
            sFileName = oBTUjHangUzenet.sHangFilePath.Substring(oBTUjHangUzenet.sHangFilePath.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)


            oParameter = New SQLiteParameter("@HangUzenetId", DbType.Int32)
            ' Example: max HangUzenetId 20 gives 21.
            oParameter.Value = iLastHangUzenetId + 1
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@HangUzenetVisibleId", DbType.String)
            oParameter.Value = oBTUjHangUzenet.sVisibleId
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@HangUzenetMegjegyzes", DbType.String)
            oParameter.Value = oBTUjHangUzenet.sHangUzenetMegjegyzes
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@FileName", DbType.String)
            oParameter.Value = sFileName
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@FileSize", DbType.Int32)
            oParameter.Value = iFileLength
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@FileData", DbType.Object)
            oParameter.Value = oFileData
            oCommand.Parameters.Add(oParameter)

            dtErvenyessegKezdete = New DateTime(oBTUjHangUzenet.dtErvenyessegKezdete.Year, _
                                            oBTUjHangUzenet.dtErvenyessegKezdete.Month, _
                                            oBTUjHangUzenet.dtErvenyessegKezdete.Day)
            ' Start of validity at midnight of the chosen day, as dot-decimal OADate text.
            sErvenyessegKezdete = Replace(dtErvenyessegKezdete.ToOADate, ",", ".")

            oParameter = New SQLiteParameter("@ErvenyessegKezdete", DbType.Double)
            oParameter.Value = sErvenyessegKezdete
            oCommand.Parameters.Add(oParameter)


            dtErvenyessegVege = New DateTime(oBTUjHangUzenet.dtErvenyessegVege.Year, _
                                             oBTUjHangUzenet.dtErvenyessegVege.Month, _
                                             oBTUjHangUzenet.dtErvenyessegVege.Day)
            ' Validity end moved to the next midnight so the whole end day counts. An end day
            ' of 45010 is stored as 45011.
            sErvenyessegVege = Replace(dtErvenyessegVege.AddDays(1).ToOADate, ",", ".")

            oParameter = New SQLiteParameter("@ErvenyessegVege", DbType.Double)
            oParameter.Value = sErvenyessegVege
            oCommand.Parameters.Add(oParameter)


            oParameter = New SQLiteParameter("@Aktiv", DbType.Int32)
            oParameter.Value = oBTUjHangUzenet.bAktiv
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@PartnerId", DbType.Int32)
            If oBTUjHangUzenet.iPartnerId = 0 Then
                oParameter.Value = System.DBNull.Value
            Else
                oParameter.Value = oBTUjHangUzenet.iPartnerId
            End If
            oCommand.Parameters.Add(oParameter)

            ' The note is bound without a Nothing check here, unlike the picture and
            ' general-file inserts. Torolt is fixed at 0.
            sCommand = "INSERT INTO BTKuldhetoHangUzenetek(HangUzenetId, HangUzenetVisibleId, HangUzenetMegjegyzes, FileName, FileSize, HangFile, ErvenyessegKezdete, ErvenyessegVege, Aktiv, PartnerId, Torolt) VALUES (@HangUzenetId,@HangUzenetVisibleId,@HangUzenetMegjegyzes,@FileName,@FileSize,@FileData,@ErvenyessegKezdete,@ErvenyessegVege,@Aktiv,@PartnerId,0)"

            oCommand.CommandText = sCommand
            iCount = oCommand.ExecuteNonQuery
            oCommand = Nothing

            oFileData = Nothing
            oFileInfo = Nothing
            oFileStream = Nothing

        Catch ex As Exception
            ' Failures lose their original type and keep only the message, prefixed with the
            ' class and method name.
            Throw (New Exception(Me.GetType.ToString & ".InsertUjHangUzenet}" & ex.Message))
        End Try

    End Sub

    ''' <summary>
    ''' Adds a voice message to BTKerhetoHangUzenetek, a different table from the sendable ones.
    ''' It has no visible id, partner or Torolt column and no built-in flag. Its validity dates
    ''' are stored as in the other inserts: whole days as OADate numbers, the end exclusive.
    ''' </summary>
    Public Sub InsertUjKerhetoHangUzenet(ByVal oBTUjKerhetoHangUzenet As clsBTHangUzenet)

        Dim oCommand As SQLiteCommand
        Dim oParameter As SQLiteParameter

        Dim oCurrent As Object
        Dim sCommand As String
        Dim iLastHangUzenetId As Integer
        Dim iCount As Integer

        Dim oFileInfo As FileInfo
        Dim oFileStream As FileStream
        Dim iFileLength As Long
        Dim oFileData() As Byte

        Dim sFileName As String

        Try
            oCommand = moConnection.CreateCommand
            sCommand = "select max(HangUzenetId) from BTKerhetoHangUzenetek"

            oCommand.CommandText = sCommand
            oCurrent = oCommand.ExecuteScalar()

            ' An empty table always gives id 1 here, since there is no built-in case for this
            ' table.
            If TypeOf oCurrent Is DBNull Then
                iLastHangUzenetId = 0
            Else
                iLastHangUzenetId = CType(oCurrent, Integer)
            End If

            oFileInfo = New FileInfo(oBTUjKerhetoHangUzenet.sHangFilePath)
            oFileStream = oFileInfo.OpenRead
            iFileLength = oFileInfo.Length
            ReDim oFileData(iFileLength - 1)
            oFileStream.Read(oFileData, 0, iFileLength)
            oFileStream.Close()
            sFileName = oBTUjKerhetoHangUzenet.sHangFilePath.Substring(oBTUjKerhetoHangUzenet.sHangFilePath.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)


            ' The values are bound as the other inserts bind theirs, with DbType parameter types.
            oParameter = New SQLiteParameter("@HangUzenetId", DbType.Int32)
            oParameter.Value = iLastHangUzenetId + 1
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@HangUzenetMegjegyzes", DbType.String)
            oParameter.Value = oBTUjKerhetoHangUzenet.sHangUzenetMegjegyzes
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@FileName", DbType.String)
            oParameter.Value = sFileName
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@FileSize", DbType.Int32)
            oParameter.Value = iFileLength
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@HangFile", DbType.Object)
            oParameter.Value = oFileData
            oCommand.Parameters.Add(oParameter)

            ' As in the other inserts, the start is midnight of its day and the end the midnight
            ' after the chosen last day, both as OADate numbers.
            oParameter = New SQLiteParameter("@ErvenyessegKezdete", DbType.Double)
            oParameter.Value = oBTUjKerhetoHangUzenet.dtErvenyessegKezdete.Date.ToOADate
            oCommand.Parameters.Add(oParameter)

            oParameter = New SQLiteParameter("@ErvenyessegVege", DbType.Double)
            oParameter.Value = oBTUjKerhetoHangUzenet.dtErvenyessegVege.Date.AddDays(1).ToOADate
            oCommand.Parameters.Add(oParameter)

            ' The active flag is bound directly from the Boolean.
            oParameter = New SQLiteParameter("@Aktiv", DbType.Int32)
            oParameter.Value = oBTUjKerhetoHangUzenet.bAktiv
            oCommand.Parameters.Add(oParameter)

            ' No Torolt column is written, and the blob is bound under its own @HangFile name
            ' rather than @FileData.
            sCommand = "INSERT INTO BTKerhetoHangUzenetek(HangUzenetId, HangUzenetMegjegyzes, FileName, FileSize, HangFile, ErvenyessegKezdete, ErvenyessegVege, Aktiv) VALUES (@HangUzenetId,@HangUzenetMegjegyzes,@FileName,@FileSize,@HangFile,@ErvenyessegKezdete,@ErvenyessegVege,@Aktiv)"

            oCommand.CommandText = sCommand
            iCount = oCommand.ExecuteNonQuery
            oCommand = Nothing

            oFileData = Nothing
            oFileInfo = Nothing
            oFileStream = Nothing

        Catch ex As Exception
            ' Any error is rewrapped with the class and method name, keeping only the original
            ' message.
            Throw (New Exception(Me.GetType.ToString & ".InsertUjKerhetoHangUzenet}" & ex.Message))
        End Try

    End Sub

End Class
