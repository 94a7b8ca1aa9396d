Option Strict Off
Option Explicit On

Imports System.Data.SQLite
Imports System.IO

Partial Public Class clsDatabase


#Region " Update utasitasok "

    ''' <summary>
    ''' Overwrites every column of one business-card row, found by iUzenetId, with the object's
    ''' current values. If no row has that key, ExecuteNonQuery changes zero rows and no error is
    ''' raised.
    ''' </summary>
    Public Sub UpdateNevjegyUzenet(ByVal oBTModositottNevjegyUzenet As clsBTNevjegyUzenet)

        Dim iRows As Integer

        Try

            ' The command is created on the shared connection, so it runs inside any transaction
            ' the caller has opened on that connection.
            Dim oCommand As SQLiteCommand = moConnection.CreateCommand

            Dim sErvenyessegKezdete As String
            Dim sErvenyessegVege As String

            ' The start is rebuilt from Year, Month and Day only, so any time of day is dropped
            ' and ToOADate returns a whole day number. Double-to-string conversion follows the
            ' current culture, so any decimal comma is turned into a point before the value is
            ' bound.
            sErvenyessegKezdete = Replace(New DateTime( _
                                            oBTModositottNevjegyUzenet.dtErvenyessegKezdete.Year, _
                                            oBTModositottNevjegyUzenet.dtErvenyessegKezdete.Month, _
                                            oBTModositottNevjegyUzenet.dtErvenyessegKezdete.Day _
                                        ).ToOADate, ",", ".")

            ' AddDays(1) makes the stored end exclusive: if the chosen last day has serial 45010,
            ' the value stored is 45011, so every moment of that last day (45010.0 up to 45010.99)
            ' still falls below the end.
            sErvenyessegVege = Replace(New DateTime( _
                                            oBTModositottNevjegyUzenet.dtErvenyessegVege.Year, _
                                            oBTModositottNevjegyUzenet.dtErvenyessegVege.Month, _
                                            oBTModositottNevjegyUzenet.dtErvenyessegVege.Day _
                                        ).AddDays(1).ToOADate, ",", ".")

            Dim oParam As SQLiteParameter

            ' A kuldendo hir adatai
            oParam = New SQLiteParameter("@VisibleId", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sVisibleId
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@Title", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sTitle
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@FirstName", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sFirstName
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@MiddleName", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sMiddleName
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@LastName", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sLastName
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@Suffix", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sSuffix
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@Company", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sCompany
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@JobTitle", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sJobTitle
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@BusinessPhoneCountryCode", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sBusinessPhoneCountryCode
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@BusinessPhoneAreaCode", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sBusinessPhoneAreaCode
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@BusinessPhoneLocalNumber", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sBusinessPhoneLocalNumber
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@BusinessPhoneExtension", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sBusinessPhoneExtension
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@HomePhoneCountryCode", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sHomePhoneCountryCode
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@HomePhoneAreaCode", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sHomePhoneAreaCode
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@HomePhoneLocalNumber", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sHomePhoneLocalNumber
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@HomePhoneExtension", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sHomePhoneExtension
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@FaxPhoneCountryCode", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sFaxPhoneCountryCode
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@FaxPhoneAreaCode", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sFaxPhoneAreaCode
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@FaxPhoneLocalNumber", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sFaxPhoneLocalNumber
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@FaxPhoneExtension", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sFaxPhoneExtension
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@MobilePhoneCountryCode", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sMobilePhoneCountryCode
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@MobilePhoneAreaCode", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sMobilePhoneAreaCode
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@MobilePhoneLocalNumber", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sMobilePhoneLocalNumber
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@MobilePhoneExtension", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sMobilePhoneExtension
            oCommand.Parameters.Add(oParam)

            ' The five address columns are always overwritten with empty strings, whatever the row
            ' held before, because this update takes no address from the object.
            oParam = New SQLiteParameter("@AddressStreet", DbType.String)
            oParam.Value = ""
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@AddressCity", DbType.String)
            oParam.Value = ""
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@AddressCountry", DbType.String)
            oParam.Value = ""
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@AddressState", DbType.String)
            oParam.Value = ""
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@AddressZIP", DbType.String)
            oParam.Value = ""
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@EmailAddress", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sEmailAddress
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@WebPageAddress", DbType.String)
            oParam.Value = oBTModositottNevjegyUzenet.sWebPageAddress
            oCommand.Parameters.Add(oParam)

            ' The start and end are handed to Double-typed parameters as the point-separated
            ' strings built above, so both columns receive the same day-number encoding that the
            ' other message tables use.
            oParam = New SQLiteParameter("@ErvenyessegKezdete", DbType.Double)
            oParam.Value = sErvenyessegKezdete
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@ErvenyessegVege", DbType.Double)
            oParam.Value = sErvenyessegVege
            oCommand.Parameters.Add(oParam)

            ' bAktiv is bound through an Int32 parameter, so the Aktiv column receives the flag in
            ' numeric form.
            oParam = New SQLiteParameter("@Aktiv", DbType.Int32)
            oParam.Value = oBTModositottNevjegyUzenet.bAktiv
            oCommand.Parameters.Add(oParam)


            ' Every assignment uses a named parameter bound above, and only the key is
            ' concatenated. A parameter that is added but has no matching name in this text has no
            ' effect on the row.
            Dim sSQL As String = "Update BTKuldhetoNevjegyUzenetek set " & _
                    "NevjegyUzenetVisibleId = @VisibleId , " & _
                    "Title = @Title , " & _
                    "FirstName = @FirstName , " & _
                    "MiddleName = @MiddleName , " & _
                    "LastName = @LastName , " & _
                    "Suffix = @Suffix , " & _
                    "Company = @Company , " & _
                    "JobTitle = @JobTitle , " & _
                    "BusinessPhoneCountryCode = @BusinessPhoneCountryCode , " & _
                    "BusinessPhoneAreaCode = @BusinessPhoneAreaCode , " & _
                    "BusinessPhoneLocalNumber = @BusinessPhoneLocalNumber , " & _
                    "BusinessPhoneExtension = @BusinessPhoneExtension , " & _
                    "HomePhoneCountryCode = @HomePhoneCountryCode , " & _
                    "HomePhoneAreaCode = @HomePhoneAreaCode , " & _
                    "HomePhoneLocalNumber = @HomePhoneLocalNumber , " & _
                    "HomePhoneExtension = @HomePhoneExtension , " & _
                    "FaxPhoneCountryCode = @FaxPhoneCountryCode , " & _
                    "FaxPhoneAreaCode = @FaxPhoneAreaCode , " & _
                    "FaxPhoneLocalNumber = @FaxPhoneLocalNumber , " & _
                    "FaxPhoneExtension = @FaxPhoneExtension , " & _
                    "MobilePhoneCountryCode = @MobilePhoneCountryCode , " & _
                    "MobilePhoneAreaCode = @MobilePhoneAreaCode , " & _
                    "MobilePhoneLocalNumber = @MobilePhoneLocalNumber , " & _
                    "MobilePhoneExtension = @MobilePhoneExtension , " & _
                    "AddressStreet = @AddressStreet , " & _
                    "AddressCity = @AddressCity , " & _
                    "AddressCountry = @AddressCountry , " & _
                    "AddressState = @AddressState , " & _
                    "AddressZIP = @AddressZIP , " & _
                    "EmailAddress = @EmailAddress , " & _
                    "WebPageAddress = @WebPageAddress , " & _
                    "ErvenyessegKezdete = @ErvenyessegKezdete , " & _
                    "ErvenyessegVege = @ErvenyessegVege , " & _
                    "Aktiv = @Aktiv " & _
                "where NevjegyUzenetId = " & CType(oBTModositottNevjegyUzenet.iUzenetId, String)


            oCommand.CommandText = sSQL

            ' The affected-row count is kept in iRows but is not returned to the caller.
            iRows = oCommand.ExecuteNonQuery

            oCommand = Nothing

        Catch oException As Exception
            ' Only the message text of the original exception is copied into the new one, after
            ' the type name and method tag.
            Throw New Exception(Me.GetType.ToString & ".UpdateNevjegyUzenet}" & oException.Message)

        End Try


    End Sub

    ''' <summary>
    ''' Updates one text-message row, found by iUzenetId: its visible id, text, validity period,
    ''' active flag and partner link.
    ''' </summary>
    Public Sub UpdateSzovegesUzenet(ByVal oBTModositottSzovegesUzenet As clsBTSzovegesUzenet)

        Dim iRows As Integer

        Try

            Dim oCommand As SQLiteCommand = moConnection.CreateCommand

            Dim sErvenyessegKezdete As String
            Dim sErvenyessegVege As String

            ' This uses the same whole-day conversion as the business-card update: time of day is
            ' removed, and any decimal comma becomes a point.
            sErvenyessegKezdete = Replace(New DateTime( _
                                            oBTModositottSzovegesUzenet.dtErvenyessegKezdete.Year, _
                                            oBTModositottSzovegesUzenet.dtErvenyessegKezdete.Month, _
                                            oBTModositottSzovegesUzenet.dtErvenyessegKezdete.Day _
                                        ).ToOADate, ",", ".")

            ' The stored end is the day after the chosen last day, so the whole last day stays
            ' inside the period.
            sErvenyessegVege = Replace(New DateTime( _
                                            oBTModositottSzovegesUzenet.dtErvenyessegVege.Year, _
                                            oBTModositottSzovegesUzenet.dtErvenyessegVege.Month, _
                                            oBTModositottSzovegesUzenet.dtErvenyessegVege.Day _
                                        ).AddDays(1).ToOADate, ",", ".")

            Dim oParam As SQLiteParameter

            ' A kuldendo hir adatai
            oParam = New SQLiteParameter("@SzovegesUzenetVisibleId", DbType.String)
            oParam.Value = oBTModositottSzovegesUzenet.sVisibleId
            oCommand.Parameters.Add(oParam)

            ' The parameter is named @UzenetSzovege, but it feeds the SzovegesUzenet column in the
            ' statement below.
            oParam = New SQLiteParameter("@UzenetSzovege", DbType.String)
            oParam.Value = oBTModositottSzovegesUzenet.sUzenetSzovege
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@ErvenyessegKezdete", DbType.Double)
            oParam.Value = sErvenyessegKezdete
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@ErvenyessegVege", DbType.Double)
            oParam.Value = sErvenyessegVege
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@Aktiv", DbType.Int32)
            oParam.Value = oBTModositottSzovegesUzenet.bAktiv
            oCommand.Parameters.Add(oParam)

            ' A partner id of 0 is written as NULL, so the message row is left with no partner.
            ' Any other value is stored as it is.
            oParam = New SQLiteParameter("@PartnerId", DbType.Int32)
            If oBTModositottSzovegesUzenet.iPartnerId = 0 Then
                oParam.Value = System.DBNull.Value
            Else
                oParam.Value = oBTModositottSzovegesUzenet.iPartnerId
            End If
            oCommand.Parameters.Add(oParam)


            ' The key is added to the text as a number from iUzenetId. All other values travel as
            ' parameters, so quotes in the message text need no escaping.
            Dim sSQL As String = "Update BTKuldhetoSzovegesUzenetek set " & _
                    "SzovegesUzenetVisibleId = @SzovegesUzenetVisibleId , " & _
                    "SzovegesUzenet = @UzenetSzovege , " & _
                    "ErvenyessegKezdete = @ErvenyessegKezdete , " & _
                    "ErvenyessegVege = @ErvenyessegVege , " & _
                    "Aktiv = @Aktiv , " & _
                    "PartnerId = @PartnerId " & _
                "where SzovegesUzenetId = " & CType(oBTModositottSzovegesUzenet.iUzenetId, String)

            oCommand.CommandText = sSQL

            ' The statement either changes the one keyed row or, when the key does not exist,
            ' changes nothing and raises no error.
            iRows = oCommand.ExecuteNonQuery

            oCommand = Nothing

        Catch oException As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateSzovegesUzenet}" & oException.Message)

        End Try


    End Sub

    ''' <summary>
    ''' Updates the contact fields and search keywords of one partner row, found by iPartnerId.
    ''' </summary>
    Public Sub UpdatePartner(ByVal oBTModositottPartner As clsBTPartner)

        Dim iRows As Integer

        Try

            Dim oCommand As SQLiteCommand = moConnection.CreateCommand
            Dim oParam As SQLiteParameter

            oParam = New SQLiteParameter("@PartnerNev", DbType.String)
            ' If() with two arguments turns a Nothing field into an empty string, so these five
            ' columns are never set to NULL by this method.
            oParam.Value = If(oBTModositottPartner.sPartnerNev, "")
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@PartnerCim", DbType.String)
            oParam.Value = If(oBTModositottPartner.sPartnerCim, "")
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@PartnerTelefonszam", DbType.String)
            oParam.Value = If(oBTModositottPartner.sPartnerTelefonszam, "")
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@PartnerEmailCim", DbType.String)
            oParam.Value = If(oBTModositottPartner.sPartnerEmailCim, "")
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@PartnerKapcsolattarto", DbType.String)
            oParam.Value = If(oBTModositottPartner.sPartnerKapcsolattarto, "")
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@PartnerKeresoSzavak", DbType.String)
            ' In Visual Basic, = "" is also True for Nothing, so both a missing and an empty
            ' keyword string store NULL in PartnerKeresoSzavak.
            If oBTModositottPartner.sPartnerKeresoSzavak = "" Then
                oParam.Value = System.DBNull.Value
            Else
                ' Non-empty keywords are stored in upper case by UCase, so "kave bolt" is saved as
                ' "KAVE BOLT".
                oParam.Value = UCase(oBTModositottPartner.sPartnerKeresoSzavak)
            End If
            oCommand.Parameters.Add(oParam)

            ' Here the key is concatenated from iPartnerId, and the six contact and keyword
            ' columns come from the parameters above.
            Dim sSQL As String = "Update BTPartnerek set " & _
                                                    "PartnerNev = @PartnerNev, " & _
                                                    "PartnerCim = @PartnerCim, " & _
                                                    "PartnerTelefonszam = @PartnerTelefonszam, " & _
                                                    "PartnerEmailCim = @PartnerEmailCim, " & _
                                                    "PartnerKapcsolattarto = @PartnerKapcsolattarto, " & _
                                                    "PartnerKeresoSzavak = @PartnerKeresoSzavak" & _
                                                    " where PartnerId = " & CType(oBTModositottPartner.iPartnerId, String)

            oCommand.CommandText = sSQL

            iRows = oCommand.ExecuteNonQuery

            oCommand = Nothing

        Catch oException As Exception
            ' Only the message text of the failure is kept, tagged with this method's name.
            Throw New Exception(Me.GetType.ToString & ".UpdatePartner}" & oException.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Updates a scheduled report's notification address and active flag. It first reads the active
    ''' flag currently stored, and the statement it then runs depends on whether the flag stays on,
    ''' is newly switched on, or is switched off.
    ''' </summary>
    Public Sub UpdateAutomatikusJelentes(ByVal oBTModositottAutomatikusJelentes As clsBTAutomatikusJelentes)

        ' logAktiv holds the flag as it is stored now. dtAktiv starts as the DateTime default and
        ' is replaced only in the branch that sets an activation time.
        Dim logAktiv As Boolean
        Dim dtAktiv As New DateTime
        Dim iRows As Integer

        Try

            Dim oCommand As SQLiteCommand = moConnection.CreateCommand
            Dim sSQL As String

            sSQL = "SELECT BTAktiv FROM BTAutomatikusJelentesek WHERE BTAutomatikusJelentesId = " & CType(oBTModositottAutomatikusJelentes.iAutomatikusJelentesId, String)

            oCommand.CommandText = sSQL

            ' ExecuteScalar returns the first column of the first row. When no row matches, it
            ' returns Nothing, which CType turns into False, so a missing report is treated as
            ' inactive.
            logAktiv = CType(oCommand.ExecuteScalar, Boolean)

            ' The three outcomes: still active changes only the address, newly active also writes
            ' the activation time and sets BTAktiv to 1, and inactive writes the address and sets
            ' BTAktiv to 0.
            If oBTModositottAutomatikusJelentes.bAktiv = True Then
                If logAktiv = True Then
                    ' Nem valtozott az Aktivitas flag erteke, de valtozhatott a Bluetooth-nak cimzett email cime
                    sSQL = "Update BTAutomatikusJelentesek set " & _
                                "BTErtesitesiCim = @ErtesitesiCim " & _
                                " where BTAutomatikusJelentesId = " & CType(oBTModositottAutomatikusJelentes.iAutomatikusJelentesId, String)
                Else
                    ' iRendszeresseg chooses how the activation time is worked out; only value 2
                    ' assigns dtAktiv here.
                    Select Case oBTModositottAutomatikusJelentes.iRendszeresseg
                        Case 1
                        Case 2
                            ' For value 2, the activation time is today at the whole hour
                            ' iIdozites: iIdozites 8 gives today at 08:00:00. An hour outside 0 to
                            ' 23 makes the DateTime constructor throw, and the catch below wraps
                            ' that error.
                            dtAktiv = New DateTime(Now.Year, Now.Month, Now.Day, oBTModositottAutomatikusJelentes.iIdozites, 0, 0)
                        Case 3
                        Case 4
                        Case 5
                    End Select

                    ' The activation time goes in as @AktivalasIdopontja, like the address
                    ' through @ErtesitesiCim.
                    sSQL = "Update BTAutomatikusJelentesek set " & _
                                "BTAktivalasIdopontja = @AktivalasIdopontja " & _
                                ", BTErtesitesiCim = @ErtesitesiCim " & _
                                ", BTAktiv = 1" & _
                                " where BTAutomatikusJelentesId = " & CType(oBTModositottAutomatikusJelentes.iAutomatikusJelentesId, String)
                    Dim oAktivalasParam As New SQLiteParameter("@AktivalasIdopontja", DbType.DateTime)
                    oAktivalasParam.Value = dtAktiv
                    oCommand.Parameters.Add(oAktivalasParam)

                End If
            Else
                ' In the off branch, the address is saved as well, so an address edited while
                ' switching the report off is not lost.
                sSQL = "Update BTAutomatikusJelentesek set " & _
                            "BTErtesitesiCim = @ErtesitesiCim , BTAktiv = 0" & _
                            " where BTAutomatikusJelentesId = " & CType(oBTModositottAutomatikusJelentes.iAutomatikusJelentesId, String)
            End If

            ' Every branch uses @ErtesitesiCim, so the parameter is added once, after the branch
            ' is chosen. A Nothing address is stored as an empty string.
            Dim oParam As New SQLiteParameter("@ErtesitesiCim", DbType.String)
            oParam.Value = If(oBTModositottAutomatikusJelentes.sErtesitesiCim, "")
            oCommand.Parameters.Add(oParam)

            ' The same command that ran the SELECT is reused here: the new text replaces it, and
            ' the parameters added above are bound.
            oCommand.CommandText = sSQL

            iRows = oCommand.ExecuteNonQuery

            oCommand = Nothing

        Catch oException As Exception
            ' Failures in the read, in the building of the time, or in the update all arrive here
            ' and leave with this method's tag.
            Throw New Exception(Me.GetType.ToString & ".UpdateAutomatikusJelentes}" & oException.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Updates one image-message row, found by iUzenetId. It loads the image file named by
    ''' sImageFilePath again and stores its bytes, its size and its bare file name along with the
    ''' text, the validity period and the partner fields.
    ''' </summary>
    Public Sub UpdateKepesUzenet(ByVal oBTModositottKepesUzenet As clsBTKepesUzenet)

        Dim iRows As Integer
        Dim lFileSize As Long
        Dim aFileData() As Byte
        Dim oFileInfo As FileInfo
        Dim oFileStream As FileStream

        Try

            Dim sErvenyessegKezdete As String
            Dim sErvenyessegVege As String

            ' This uses the same whole-day conversion as the other message updates: time is
            ' dropped and any decimal comma becomes a point.
            sErvenyessegKezdete = Replace(New DateTime( _
                                            oBTModositottKepesUzenet.dtErvenyessegKezdete.Year, _
                                            oBTModositottKepesUzenet.dtErvenyessegKezdete.Month, _
                                            oBTModositottKepesUzenet.dtErvenyessegKezdete.Day _
                                        ).ToOADate, ",", ".")

            ' The stored end is one day past the chosen last day, which keeps the last day inside
            ' the validity period.
            sErvenyessegVege = Replace(New DateTime( _
                                            oBTModositottKepesUzenet.dtErvenyessegVege.Year, _
                                            oBTModositottKepesUzenet.dtErvenyessegVege.Month, _
                                            oBTModositottKepesUzenet.dtErvenyessegVege.Day _
                                        ).AddDays(1).ToOADate, ",", ".")

            ' The file must exist and be readable when the edit is saved. If it is missing or
            ' locked, OpenRead throws, and the catch below reports it as an UpdateKepesUzenet
            ' failure.
            oFileInfo = New FileInfo(oBTModositottKepesUzenet.sImageFilePath)
            oFileStream = oFileInfo.OpenRead()
            lFileSize = oFileInfo.Length
            ' The buffer is sized from the file length: a 2048-byte file gives indexes 0 to 2047,
            ' and an empty file gives an empty array. CInt throws an overflow for lengths beyond
            ' the Int32 range.
            aFileData = New Byte(CInt(lFileSize) - 1) {}
            oFileStream.Read(aFileData, 0, CInt(lFileSize))
            oFileStream.Close()

            ' The file name is the text after the last backslash or slash. With neither, LastIndexOfAny
            ' returns -1, so the whole path is kept as the name.
            Dim sFileName As String = oBTModositottKepesUzenet.sImageFilePath.Substring(oBTModositottKepesUzenet.sImageFilePath.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)

            Dim oCommand As SQLiteCommand = moConnection.CreateCommand

            ' The statement text is built before the parameters are added, which is allowed
            ' because the names are only matched when the command runs.
            Dim sSQL As String = "Update BTKuldhetoKepesUzenetek set " & _
                    "KepesUzenetVisibleId =  @KepesUzenetVisibleId, " & _
                    "KepesUzenetMegjegyzes = @KepesUzenetMegjegyzes , " & _
                    "FileName = @FileName , " & _
                    "FileSize = @FileSize , " & _
                    "ImageFile = @FileData , " & _
                    "ErvenyessegKezdete = @ErvenyessegKezdete , " & _
                    "ErvenyessegVege = @ErvenyessegVege , " & _
                    "Aktiv = @Aktiv, " & _
                    "PartnerId = @PartnerId " & _
                " where KepesUzenetId = " & CType(oBTModositottKepesUzenet.iUzenetId, String)

            Dim oParam As SQLiteParameter

            oParam = New SQLiteParameter("@KepesUzenetVisibleId", DbType.String)
            oParam.Value = oBTModositottKepesUzenet.sVisibleId
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@KepesUzenetMegjegyzes", DbType.String)
            oParam.Value = oBTModositottKepesUzenet.sKepesUzenetMegjegyzes
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@FileName", DbType.String)
            oParam.Value = sFileName
            oCommand.Parameters.Add(oParam)

            ' lFileSize is a Long but is bound through an Int32-typed parameter, which fits
            ' whenever the CInt calls above have succeeded.
            oParam = New SQLiteParameter("@FileSize", DbType.Int32)
            oParam.Value = lFileSize
            oCommand.Parameters.Add(oParam)

            ' The byte array goes in through a parameter, so the ImageFile column receives the raw
            ' file bytes rather than text.
            oParam = New SQLiteParameter("@FileData", DbType.Object)
            oParam.Value = aFileData
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@ErvenyessegKezdete", DbType.Double)
            oParam.Value = sErvenyessegKezdete
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@ErvenyessegVege", DbType.Double)
            oParam.Value = sErvenyessegVege
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@Aktiv", DbType.Int32)
            oParam.Value = oBTModositottKepesUzenet.bAktiv
            oCommand.Parameters.Add(oParam)

            ' A partner id of 0 stores NULL, leaving the image message with no partner.
            oParam = New SQLiteParameter("@PartnerId", DbType.Int32)
            If oBTModositottKepesUzenet.iPartnerId = 0 Then
                oParam.Value = System.DBNull.Value
            Else
                oParam.Value = oBTModositottKepesUzenet.iPartnerId
            End If
            oCommand.Parameters.Add(oParam)

            oCommand.CommandText = sSQL

            iRows = oCommand.ExecuteNonQuery

            oCommand = Nothing

        Catch oException As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateKepesUzenet}" & oException.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Updates one general-file message row, found by iUzenetId. It follows the same steps as the
    ''' image update but reads from sKozonsegesFilePath and writes to the KozonsegesFile column.
    ''' </summary>
    Public Sub UpdateKozonsegesFileUzenet(ByVal oBTModositottKozonsegesFileUzenet As clsBTKozonsegesFileUzenet)

        Dim iRows As Integer
        Dim lFileSize As Long
        Dim aFileData() As Byte
        Dim oFileInfo As FileInfo
        Dim oFileStream As FileStream

        Try

            Dim sErvenyessegKezdete As String
            Dim sErvenyessegVege As String

            ' This uses the same whole-day, point-separated conversion as the other message
            ' updates.
            sErvenyessegKezdete = Replace(New DateTime( _
                                            oBTModositottKozonsegesFileUzenet.dtErvenyessegKezdete.Year, _
                                            oBTModositottKozonsegesFileUzenet.dtErvenyessegKezdete.Month, _
                                            oBTModositottKozonsegesFileUzenet.dtErvenyessegKezdete.Day _
                                        ).ToOADate, ",", ".")

            ' The end is moved one day forward, so the chosen last day is fully valid.
            sErvenyessegVege = Replace(New DateTime( _
                                            oBTModositottKozonsegesFileUzenet.dtErvenyessegVege.Year, _
                                            oBTModositottKozonsegesFileUzenet.dtErvenyessegVege.Month, _
                                            oBTModositottKozonsegesFileUzenet.dtErvenyessegVege.Day _
                                        ).AddDays(1).ToOADate, ",", ".")

            ' The file is read in full on every save, so it must still exist at its path. A
            ' missing or locked file fails here and is reported under this method's name.
            oFileInfo = New FileInfo(oBTModositottKozonsegesFileUzenet.sKozonsegesFilePath)
            oFileStream = oFileInfo.OpenRead()
            lFileSize = oFileInfo.Length
            ' The buffer holds the whole file, and its length comes from FileInfo. An empty file
            ' gives an empty array, and a file past the Int32 range makes CInt throw.
            aFileData = New Byte(CInt(lFileSize) - 1) {}
            oFileStream.Read(aFileData, 0, CInt(lFileSize))
            oFileStream.Close()

            ' Only the part after the last backslash or slash is stored as FileName. A path with neither
            ' is kept whole.
            Dim sFileName As String = oBTModositottKozonsegesFileUzenet.sKozonsegesFilePath.Substring(oBTModositottKozonsegesFileUzenet.sKozonsegesFilePath.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)

            Dim oCommand As SQLiteCommand = moConnection.CreateCommand

            ' The table, the file column and the key column differ from the image update, but the
            ' parameter names match those bound below.
            Dim sSQL As String = "Update BTKuldhetoKozonsegesFileUzenetek set " & _
                    "KozonsegesFileUzenetVisibleId =  @KozonsegesFileUzenetVisibleId, " & _
                    "KozonsegesFileUzenetMegjegyzes = @KozonsegesFileUzenetMegjegyzes , " & _
                    "FileName = @FileName , " & _
                    "FileSize = @FileSize , " & _
                    "KozonsegesFile = @FileData , " & _
                    "ErvenyessegKezdete = @ErvenyessegKezdete , " & _
                    "ErvenyessegVege = @ErvenyessegVege , " & _
                    "Aktiv = @Aktiv, " & _
                    "PartnerId = @PartnerId " & _
                " where KozonsegesFileUzenetId = " & CType(oBTModositottKozonsegesFileUzenet.iUzenetId, String)

            Dim oParam As SQLiteParameter

            oParam = New SQLiteParameter("@KozonsegesFileUzenetVisibleId", DbType.String)
            oParam.Value = oBTModositottKozonsegesFileUzenet.sVisibleId
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@KozonsegesFileUzenetMegjegyzes", DbType.String)
            oParam.Value = oBTModositottKozonsegesFileUzenet.sKozonsegesFileUzenetMegjegyzes
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@FileName", DbType.String)
            oParam.Value = sFileName
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@FileSize", DbType.Int32)
            oParam.Value = lFileSize
            oCommand.Parameters.Add(oParam)

            ' The file bytes are bound as an object parameter, so they are stored as binary
            ' content in KozonsegesFile.
            oParam = New SQLiteParameter("@FileData", DbType.Object)
            oParam.Value = aFileData
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@ErvenyessegKezdete", DbType.Double)
            oParam.Value = sErvenyessegKezdete
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@ErvenyessegVege", DbType.Double)
            oParam.Value = sErvenyessegVege
            oCommand.Parameters.Add(oParam)

            oParam = New SQLiteParameter("@Aktiv", DbType.Int32)
            oParam.Value = oBTModositottKozonsegesFileUzenet.bAktiv
            oCommand.Parameters.Add(oParam)

            ' 0 means no partner and is stored as NULL. Any other id is written as it is.
            oParam = New SQLiteParameter("@PartnerId", DbType.Int32)
            If oBTModositottKozonsegesFileUzenet.iPartnerId = 0 Then
                oParam.Value = System.DBNull.Value
            Else
                oParam.Value = oBTModositottKozonsegesFileUzenet.iPartnerId
            End If
            oCommand.Parameters.Add(oParam)

            oCommand.CommandText = sSQL

            iRows = oCommand.ExecuteNonQuery

            oCommand = Nothing

        Catch oException As Exception
            ' Errors from reading the file or running the update are reported here with only their
            ' message text, prefixed by this method's tag.
            Throw New Exception(Me.GetType.ToString & ".UpdateKozonsegesFileUzenet}" & oException.Message)

        End Try

    End Sub

#End Region

End Class
