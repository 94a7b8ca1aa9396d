Imports System.Data.SQLite

Partial Public Class clsDatabase

    ''' <summary>
    ''' Stores one contact-card message in BTKuldhetoNevjegyUzenetek under a newly computed id.
    ''' bBuiltInMessage only matters when the table is still empty. In that case it makes the
    ''' first id 0 instead of 1.
    ''' </summary>
    Public Sub InsertUjNevjegyUzenet(ByVal oBTUjNevjegyUzenet As clsBTNevjegyUzenet, ByVal bBuiltInMessage As Boolean)
        Try
            Dim oSQLiteCommand As SQLiteCommand = moConnection.CreateCommand
            Dim oSQLiteParameter As SQLiteParameter
            Dim nLastNevjegyUzenetId As Int32
            Dim oLastNevjegyUzenetId As Object
            Dim nRowsAffected As Integer
            Dim sSQL As String

            ' The key comes from max+1 of the existing ids rather than from the database, so
            ' the select and the insert below must run in this order on the same command.
            sSQL = "select max(NevjegyUzenetId) from BTKuldhetoNevjegyUzenetek"
            oSQLiteCommand.CommandText = sSQL
            'Parameterek :
            'Táblanév : BTKuldhetoNevjegyUzenetek
            ' NevjegyUzenetId -> NULLA
            ' VisibleId  -> ""
            ' Title -> ""
            ' FirstName -> ""
            ' MiddleName -> ""
            ' LastName -> ""
            ' Suffix -> ""
            ' Company -> ""
            ' JobTitle -> ""
            ' BusinessPhoneCountryCode -> ""
            ' BusinessPhoneAreaCode -> ""
            ' BusinessPhoneLocalNumber -> ""
            ' BusinessPhoneExtension -> ""
            ' HomePhoneCountryCode -> ""
            ' HomePhoneAreaCode -> ""
            ' HomePhoneLocalNumber -> ""
            ' HomePhoneExtension -> ""
            ' FaxPhoneCountryCode -> ""
            ' FaxPhoneAreaCode -> ""
            ' FaxPhoneLocalNumber -> ""
            ' FaxPhoneExtension -> ""
            ' MobilePhoneCountryCode -> ""
            ' MobilePhoneAreaCode -> ""
            ' MobilePhoneLocalNumber -> ""
            ' MobilePhoneExtension-> ""
            ' AddressStreet -> ""
            ' AddressCity -> ""
            ' AddressCountry -> ""
            ' AddressState -> ""
            ' AddressZIP -> ""
            ' EmailAddress -> ""
            ' WebPageAddress -> ""
            ' ErvenyessegKezdete -> NOW
            ' ErvenyessegVege -> NOW
            ' Aktiv -> NULLA ... VAGY EGY

            oLastNevjegyUzenetId = oSQLiteCommand.ExecuteScalar   'NUMERIC tipusu, ezert int64-be kerul be a ToDB()-ben meg jo konverzió OK
            ' max() over an empty table returns NULL, which arrives as DBNull rather than
            ' Nothing, so this test is what detects the first row.
            If TypeOf (oLastNevjegyUzenetId) Is System.DBNull Then
                ' The start value is chosen so that the increment below gives the first id: a
                ' built-in message gets -1+1 = 0, any other message gets 0+1 = 1. Once the
                ' table has rows this flag has no effect, e.g. a current max of 7 gives 8
                ' either way.
                If bBuiltInMessage Then
                    nLastNevjegyUzenetId = -1
                Else
                    nLastNevjegyUzenetId = 0
                End If
            Else
                ' ExecuteScalar returns a 64-bit value here, and the narrowing to Int32 throws
                ' an overflow error if the stored max exceeds Int32.MaxValue; the Catch below
                ' then wraps that error.
                nLastNevjegyUzenetId = CType(oLastNevjegyUzenetId, Int32)
            End If
            nLastNevjegyUzenetId += 1

            Dim sErvenyessegKezdete As String
            Dim sErvenyessegVege As String
            ' Only year, month and day are kept, so any time of day in the input is dropped
            ' and both bounds fall on midnight.
            Dim dtErvenyessegKezdete As New DateTime(oBTUjNevjegyUzenet.dtErvenyessegKezdete.Year, oBTUjNevjegyUzenet.dtErvenyessegKezdete.Month, oBTUjNevjegyUzenet.dtErvenyessegKezdete.Day)
            Dim dtErvenyessegVege As New DateTime(oBTUjNevjegyUzenet.dtErvenyessegVege.Year, oBTUjNevjegyUzenet.dtErvenyessegVege.Month, oBTUjNevjegyUzenet.dtErvenyessegVege.Day)
            ' Because the date is at midnight, ToOADate yields a whole day number. The
            ' implicit Double-to-String conversion follows the current culture, and any comma
            ' decimal separator it produces is turned into a dot.
            sErvenyessegKezdete = Replace(dtErvenyessegKezdete.ToOADate, ",", ".")
            ' The end bound is moved to the following midnight so the whole last day falls
            ' inside the range. For example, start and end on the same day with serial 42000
            ' store 42000 and 42001.
            sErvenyessegVege = Replace(dtErvenyessegVege.AddDays(1).ToOADate, ",", ".")

            ' Parameters are bound by name, so their order of addition does not matter; only
            ' the placeholder order in the insert text decides which column gets which value.
            oSQLiteParameter = New SQLiteParameter("@LastNevjegyUzenetId", DbType.Int32)
            oSQLiteParameter.Value = nLastNevjegyUzenetId
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@VisibleId", DbType.String)
            ' In Visual Basic a Nothing string compares equal to "", so this IIf stores an
            ' empty string instead of NULL when the property was never set. A filled value
            ' passes through unchanged. The same pattern repeats for the other text fields
            ' below.
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sVisibleId = "", "", oBTUjNevjegyUzenet.sVisibleId)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@Title", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sTitle = "", "", oBTUjNevjegyUzenet.sTitle)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@FirstName", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sFirstName = "", "", oBTUjNevjegyUzenet.sFirstName)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@MiddleName", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sMiddleName = "", "", oBTUjNevjegyUzenet.sMiddleName)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@LastName", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sLastName = "", "", oBTUjNevjegyUzenet.sLastName)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@Suffix", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sSuffix = "", "", oBTUjNevjegyUzenet.sSuffix)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@Company", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sCompany = "", "", oBTUjNevjegyUzenet.sCompany)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@JobTitle", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sJobTitle = "", "", oBTUjNevjegyUzenet.sJobTitle)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@BusinessPhoneCountryCode", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sBusinessPhoneCountryCode = "", "", oBTUjNevjegyUzenet.sBusinessPhoneCountryCode)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@BusinessPhoneAreaCode", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sBusinessPhoneAreaCode = "", "", oBTUjNevjegyUzenet.sBusinessPhoneAreaCode)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@BusinessPhoneLocalNumber", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sBusinessPhoneLocalNumber = "", "", oBTUjNevjegyUzenet.sBusinessPhoneLocalNumber)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@BusinessPhoneExtension", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sBusinessPhoneExtension = "", "", oBTUjNevjegyUzenet.sBusinessPhoneExtension)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@HomePhoneCountryCode", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sHomePhoneCountryCode = "", "", oBTUjNevjegyUzenet.sHomePhoneCountryCode)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@HomePhoneAreaCode", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sHomePhoneAreaCode = "", "", oBTUjNevjegyUzenet.sHomePhoneAreaCode)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@HomePhoneLocalNumber", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sHomePhoneLocalNumber = "", "", oBTUjNevjegyUzenet.sHomePhoneLocalNumber)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@HomePhoneExtension", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sHomePhoneExtension = "", "", oBTUjNevjegyUzenet.sHomePhoneExtension)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@FaxPhoneCountryCode", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sFaxPhoneCountryCode = "", "", oBTUjNevjegyUzenet.sFaxPhoneCountryCode)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@FaxPhoneAreaCode", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sFaxPhoneAreaCode = "", "", oBTUjNevjegyUzenet.sFaxPhoneAreaCode)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@FaxPhoneLocalNumber", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sFaxPhoneLocalNumber = "", "", oBTUjNevjegyUzenet.sFaxPhoneLocalNumber)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@FaxPhoneExtension", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sFaxPhoneExtension = "", "", oBTUjNevjegyUzenet.sFaxPhoneExtension)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@MobilePhoneCountryCode", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sMobilePhoneCountryCode = "", "", oBTUjNevjegyUzenet.sMobilePhoneCountryCode)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@MobilePhoneAreaCode", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sMobilePhoneAreaCode = "", "", oBTUjNevjegyUzenet.sMobilePhoneAreaCode)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@MobilePhoneLocalNumber", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sMobilePhoneLocalNumber = "", "", oBTUjNevjegyUzenet.sMobilePhoneLocalNumber)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@MobilePhoneExtension", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sMobilePhoneExtension = "", "", oBTUjNevjegyUzenet.sMobilePhoneExtension)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@AddressStreet", DbType.String)
            ' The five address columns always receive empty strings, whatever the passed-in
            ' object holds.
            oSQLiteParameter.Value = ""
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@AddressCity", DbType.String)
            oSQLiteParameter.Value = ""
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@AddressCountry", DbType.String)
            oSQLiteParameter.Value = ""
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@AddressState", DbType.String)
            oSQLiteParameter.Value = ""
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@AddressZIP", DbType.String)
            oSQLiteParameter.Value = ""
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@EmailAddress", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sEmailAddress = "", "", oBTUjNevjegyUzenet.sEmailAddress)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@WebPageAddress", DbType.String)
            oSQLiteParameter.Value = IIf(oBTUjNevjegyUzenet.sWebPageAddress = "", "", oBTUjNevjegyUzenet.sWebPageAddress)
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            ' The parameter is typed Double but given the dot-formatted string built above, so
            ' the provider converts it when the command runs.
            oSQLiteParameter = New SQLiteParameter("@ErvenyessegKezdete", DbType.Double)
            oSQLiteParameter.Value = sErvenyessegKezdete
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@ErvenyessegVege", DbType.Double)
            oSQLiteParameter.Value = sErvenyessegVege
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@Aktiv", DbType.Int32)
            ' A Boolean is bound to an Int32 parameter here, so the provider performs the
            ' conversion when binding.
            oSQLiteParameter.Value = oBTUjNevjegyUzenet.bAktiv
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)

            ' The insert lists no column names. Its 35 placeholders and the trailing literal 0
            ' make 36 values, which must line up one for one with the table's columns in their
            ' defined order. The last column of every new row is always 0.
            sSQL = "insert into BTKuldhetoNevjegyUzenetek Values " & _
                "( @LastNevjegyUzenetId , " & _
                " @VisibleId , " & _
                " @Title , " & _
                " @FirstName , " & _
                " @MiddleName , " & _
                " @LastName , " & _
                " @Suffix , " & _
                " @Company , " & _
                " @JobTitle , " & _
                " @BusinessPhoneCountryCode , " & _
                " @BusinessPhoneAreaCode , " & _
                " @BusinessPhoneLocalNumber , " & _
                " @BusinessPhoneExtension , " & _
                " @HomePhoneCountryCode , " & _
                " @HomePhoneAreaCode , " & _
                " @HomePhoneLocalNumber , " & _
                " @HomePhoneExtension , " & _
                " @FaxPhoneCountryCode , " & _
                " @FaxPhoneAreaCode , " & _
                " @FaxPhoneLocalNumber , " & _
                " @FaxPhoneExtension , " & _
                " @MobilePhoneCountryCode , " & _
                " @MobilePhoneAreaCode , " & _
                " @MobilePhoneLocalNumber , " & _
                " @MobilePhoneExtension , " & _
                " @AddressStreet , " & _
                " @AddressCity , " & _
                " @AddressCountry , " & _
                " @AddressState , " & _
                " @AddressZIP , " & _
                " @EmailAddress , " & _
                " @WebPageAddress , " & _
                " @ErvenyessegKezdete , " & _
                " @ErvenyessegVege , " & _
                " @Aktiv ,0)"

            oSQLiteCommand.CommandText = sSQL
            ' The command still holds the parameters added above; only its text changes from
            ' the select to the insert.
            nRowsAffected = oSQLiteCommand.ExecuteNonQuery()
            oSQLiteCommand = Nothing
        Catch e As Exception
            ' Only the message text of the original exception is carried into the new one,
            ' prefixed with the class type name and the method name.
            Throw New Exception(Me.GetType.ToString & ".InsertUjNevjegyUzenet}" & e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores one text message in BTKuldhetoSzovegesUzenetek. The steps match
    ''' InsertUjNevjegyUzenet: id from max+1, where an empty table gives 0 for a built-in
    ''' message and 1 otherwise, whole-day validity bounds with the end on the next midnight,
    ''' and a positional insert. This table also has an optional partner reference.
    ''' </summary>
    Public Sub InsertUjSzovegesUzenet(ByVal oBTUjSzovegesUzenet As clsBTSzovegesUzenet, ByVal bBuiltInMessage As Boolean)
        Try
            Dim oSQLiteCommand As SQLiteCommand = moConnection.CreateCommand
            Dim oSQLiteParameter As SQLiteParameter
            Dim nLastSzovegesUzenetId As Int32
            Dim oLastSzovegesUzenetId As Object
            Dim nRowsAffected As Integer
            Dim sSQL As String

            sSQL = "select max(SzovegesUzenetId) from BTKuldhetoSzovegesUzenetek"
            oSQLiteCommand.CommandText = sSQL
            'Parameterek :
            'Táblanév:BTKuldhetoSzovegesUzenetek
            'SzovegesUzenetId-> NULLA
            'VisibleId-> ""
            'UzenetSzovege->""
            'ErvenyessegKezdete->NOW

            oLastSzovegesUzenetId = oSQLiteCommand.ExecuteScalar   'NUMERIC tipusu, ezert int64-be kerul be a ToDB()-ben meg jo konverzió OK
            ' An empty table gives DBNull, and the id then starts from -1 or 0 depending on
            ' bBuiltInMessage, so the first stored id is 0 or 1.
            If TypeOf (oLastSzovegesUzenetId) Is System.DBNull Then
                If bBuiltInMessage Then
                    nLastSzovegesUzenetId = -1
                Else
                    nLastSzovegesUzenetId = 0
                End If
            Else
                nLastSzovegesUzenetId = CType(oLastSzovegesUzenetId, Int32)
            End If
            nLastSzovegesUzenetId += 1

            Dim sErvenyessegKezdete As String
            Dim sErvenyessegVege As String
            Dim dtErvenyessegKezdete As New DateTime(oBTUjSzovegesUzenet.dtErvenyessegKezdete.Year, oBTUjSzovegesUzenet.dtErvenyessegKezdete.Month, oBTUjSzovegesUzenet.dtErvenyessegKezdete.Day)
            Dim dtErvenyessegVege As New DateTime(oBTUjSzovegesUzenet.dtErvenyessegVege.Year, oBTUjSzovegesUzenet.dtErvenyessegVege.Month, oBTUjSzovegesUzenet.dtErvenyessegVege.Day)
            sErvenyessegKezdete = Replace(dtErvenyessegKezdete.ToOADate, ",", ".")
            sErvenyessegVege = Replace(dtErvenyessegVege.AddDays(1).ToOADate, ",", ".")

            oSQLiteParameter = New SQLiteParameter("@LastSzovegesUzenetId", DbType.Int32)
            oSQLiteParameter.Value = nLastSzovegesUzenetId
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@VisibleId", DbType.String)
            ' Unlike the contact-card insert, VisibleId and the message text are bound as they
            ' stand, with no conversion of a Nothing value to an empty string.
            oSQLiteParameter.Value = oBTUjSzovegesUzenet.sVisibleId
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@UzenetSzovege", DbType.String)
            oSQLiteParameter.Value = oBTUjSzovegesUzenet.sUzenetSzovege
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@ErvenyessegKezdete", DbType.Double)
            oSQLiteParameter.Value = sErvenyessegKezdete
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@ErvenyessegVege", DbType.Double)
            oSQLiteParameter.Value = sErvenyessegVege
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@Aktiv", DbType.Int32)
            oSQLiteParameter.Value = oBTUjSzovegesUzenet.bAktiv
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@PartnerId", DbType.Int32)
            ' A partner id of 0 means no partner, and it is stored as NULL rather than 0. Any
            ' other value is stored as given, e.g. 5 stays 5.
            If oBTUjSzovegesUzenet.iPartnerId = 0 Then
                oSQLiteParameter.Value = DBNull.Value
            Else
                oSQLiteParameter.Value = oBTUjSzovegesUzenet.iPartnerId
            End If
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)

            ' Seven placeholders plus the literal 0 make eight values in table column order.
            ' PartnerId is the seventh, and the final column is always written as 0 for a new
            ' row.
            sSQL = "insert into BTKuldhetoSzovegesUzenetek " & _
                "Values( @LastSzovegesUzenetId , " & _
                "@VisibleId , " & _
                "@UzenetSzovege , " & _
                "@ErvenyessegKezdete , " & _
                "@ErvenyessegVege , " & _
                "@Aktiv , " & _
                "@PartnerId, 0)"

            oSQLiteCommand.CommandText = sSQL
            nRowsAffected = oSQLiteCommand.ExecuteNonQuery()
            oSQLiteCommand = Nothing
        Catch e As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjSzovegesUzenet}" & e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Serializes a whole DataSet to XML text and stores it as one new row in
    ''' BTWebServicenekKuldendoDataSetek. Its id comes from max+1 of the existing ids and starts
    ''' at 1 on an empty table.
    ''' </summary>
    Public Sub InsertUjKuldendoDataSet(ByVal oKuldendoDataSet As DataSet)
        Try
            Dim oSQLiteCommand As SQLiteCommand = moConnection.CreateCommand
            Dim oSQLiteParameter As SQLiteParameter
            Dim nLastBTDataSetId As Int32
            Dim oLastBTDataSetId As Object
            Dim nRowsAffected As Integer
            Dim sSQL As String

            ' This table has no built-in case, so an empty table always gives the first id 1.
            sSQL = "select max(BTDataSetId) from BTWebServicenekKuldendoDataSetek"
            oSQLiteCommand.CommandText = sSQL

            oLastBTDataSetId = oSQLiteCommand.ExecuteScalar   'NUMERIC tipusu, ezert int64-be kerul be a ToDB()-ben meg jo konverzió OK
            If TypeOf (oLastBTDataSetId) Is System.DBNull Then
                nLastBTDataSetId = 0
            Else
                nLastBTDataSetId = CType(oLastBTDataSetId, Int32)
            End If
            nLastBTDataSetId += 1

            oSQLiteParameter = New SQLiteParameter("@BTDataSetId", DbType.Int32)
            oSQLiteParameter.Value = nLastBTDataSetId
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)
            oSQLiteParameter = New SQLiteParameter("@BTKuldendoDataSet", DbType.String)
            ' The XML is written into memory as a string so it can be bound as a single text
            ' parameter.
            Dim sw As New IO.StringWriter
            ' WriteSchema puts the table and column definitions in front of the data. A reader
            ' can then rebuild the DataSet with its structure and types from the stored text
            ' alone.
            oKuldendoDataSet.WriteXml(sw, XmlWriteMode.WriteSchema)
            oSQLiteParameter.Value = sw.ToString()
            oSQLiteCommand.Parameters.Add(oSQLiteParameter)


            ' Three values in column order: the new id, the XML text, and a literal 0 in the
            ' last column for every new row.
            sSQL = "insert into BTWebServicenekKuldendoDataSetek " & _
                "Values( @BTDataSetId , " & _
                "@BTKuldendoDataSet , " & _
                "0)"

            oSQLiteCommand.CommandText = sSQL
            nRowsAffected = oSQLiteCommand.ExecuteNonQuery()
            oSQLiteCommand = Nothing
        Catch e As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjKuldendoDataSet}" & e.Message)
        End Try
    End Sub

#Region "Partnerek"
    ''' <summary>
    ''' Adds one business partner to BTPartnerek under a max+1 id, which starts at 1 on an empty
    ''' table. Text fields are never stored as NULL, except the search words, which are either
    ''' NULL or upper-case.
    ''' </summary>
    Public Sub InsertUjPartner(ByVal oBTUjPartner As clsBTPartner)
        Try
            Dim oSQLiteCommand As SQLiteCommand = moConnection.CreateCommand
            Dim nLastPartnerId As Int32
            Dim oLastPartnerId As Object
            Dim nRowsAffected As Integer
            Dim sSQL As String

            ' The same max+1 pattern as the message tables, with no built-in case: an empty
            ' table gives 1, and a max of 12 gives 13.
            sSQL = "select max(PartnerId) from BTPartnerek"
            oSQLiteCommand.CommandText = sSQL

            oLastPartnerId = oSQLiteCommand.ExecuteScalar
            If TypeOf (oLastPartnerId) Is System.DBNull Then
                nLastPartnerId = 0
            Else
                nLastPartnerId = CType(oLastPartnerId, Int32)
            End If
            nLastPartnerId += 1

            Dim oPartnerKeresoSzavak As Object
            ' An empty or unset search-word string is stored as NULL, because Nothing also
            ' compares equal to "" here.
            If oBTUjPartner.sPartnerKeresoSzavak = "" Then
                oPartnerKeresoSzavak = DBNull.Value
            Else
                ' Search words are stored in upper case, using the current culture's casing
                ' rules.
                oPartnerKeresoSzavak = UCase(oBTUjPartner.sPartnerKeresoSzavak)
            End If
            ' AddWithValue takes each parameter's type from the value it is given: an Int32
            ' for the id, strings for the text fields, and DBNull for missing search words.
            oSQLiteCommand.Parameters.AddWithValue("@PartnerId", nLastPartnerId)
            ' Appending "" turns a Nothing property into an empty string, so these columns get
            ' "" rather than NULL.
            oSQLiteCommand.Parameters.AddWithValue("@PartnerNev", oBTUjPartner.sPartnerNev & "")
            oSQLiteCommand.Parameters.AddWithValue("@PartnerCim", oBTUjPartner.sPartnerCim & "")
            oSQLiteCommand.Parameters.AddWithValue("@PartnerTelefonszam", oBTUjPartner.sPartnerTelefonszam & "")
            oSQLiteCommand.Parameters.AddWithValue("@PartnerEmailCim", oBTUjPartner.sPartnerEmailCim & "")
            oSQLiteCommand.Parameters.AddWithValue("@PartnerKapcsolattarto", oBTUjPartner.sPartnerKapcsolattarto & "")
            oSQLiteCommand.Parameters.AddWithValue("@PartnerKeresoSzavak", oPartnerKeresoSzavak)
            ' Seven positional values with no trailing literal, so BTPartnerek must have
            ' exactly these columns in this order.
            sSQL = "insert into BTPartnerek Values(@PartnerId, " & _
                   "@PartnerNev, " & _
                   "@PartnerCim, " & _
                   "@PartnerTelefonszam, " & _
                   "@PartnerEmailCim, " & _
                   "@PartnerKapcsolattarto, " & _
                   "@PartnerKeresoSzavak)"

            oSQLiteCommand.CommandText = sSQL
            nRowsAffected = oSQLiteCommand.ExecuteNonQuery()
            oSQLiteCommand = Nothing
        Catch e As Exception
            Throw New Exception(Me.GetType.ToString & ".InsertUjPartner}" & e.Message)
        End Try
    End Sub
#End Region


End Class
