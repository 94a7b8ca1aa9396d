Option Explicit On

Imports System
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Reflection
Imports System.IO
Imports System.Data.SQLite

Partial Public Class clsDatabase
    ''' <summary>
    ''' Starts a session record. It takes the highest EsemenyId in BTExplorerHistory, adds one, and
    ''' inserts a row with the current time as the start and a null stop time. It returns the new id
    ''' so the caller can later pass it to SaveBTExplorerLeallitas.
    ''' </summary>
    Public Function SaveBTExplorerInditas() As Long
        Try
            Dim RowCount As Integer
            Dim iBTExplorerInditasiEsemenyId As Integer
            Dim ResultValue As Object

            Dim oCommand As SQLiteCommand = moConnection.CreateCommand
            Dim cCommandText As String

            cCommandText = "select max(EsemenyId) from BTExplorerHistory"
            oCommand.CommandText = cCommandText
            ' On an empty table, max() still returns one row holding NULL, which arrives as DBNull
            ' rather than Nothing.
            ResultValue = oCommand.ExecuteScalar()
            If TypeOf ResultValue Is DBNull Then
                iBTExplorerInditasiEsemenyId = 0
            Else
                iBTExplorerInditasiEsemenyId = CInt(ResultValue)
            End If

            ' With no rows, the first session gets 1; if the largest existing id is 7, the new one
            ' is 8.
            iBTExplorerInditasiEsemenyId = iBTExplorerInditasiEsemenyId + 1

            ' ToOADate gives the time as a Double, and concatenating it uses the current culture.
            ' Under a comma-decimal culture, a value such as 1234,5 would split the VALUES list
            ' into an extra column, so the comma is replaced to give 1234.5. The three values fill
            ' EsemenyId, InditasIdopontja and LeallitasIdopontja in table column order, and the
            ' stop time stays null until SaveBTExplorerLeallitas.
            cCommandText = "insert into BTExplorerHistory Values(" & iBTExplorerInditasiEsemenyId & "," & Replace(Now.ToOADate, ",", ".") & ",null)"
            oCommand.CommandText = cCommandText
            RowCount = oCommand.ExecuteNonQuery

            SaveBTExplorerInditas = CLng(iBTExplorerInditasiEsemenyId)

            oCommand = Nothing
        Catch ex As Exception
            ' Failures are rethrown as a plain Exception whose message is the class name, the
            ' method name, a closing brace and the original message; only that text is carried
            ' over, not the original exception object.
            Throw New Exception(Me.GetType.ToString & ".SaveBTExplorerInditas}" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Ends a session opened by SaveBTExplorerInditas. It first closes every device presence row of
    ''' that session that has no exit time yet, then stamps the session's stop time. Both updates
    ''' use the same captured moment, so devices still present at shutdown get an exit time equal to
    ''' the session stop time.
    ''' </summary>
    Public Sub SaveBTExplorerLeallitas(ByVal iBTExplorerInditasiEsemenyId As Integer)
        Try
            Dim RowCount As Integer

            Dim oCommand As SQLiteCommand = moConnection.CreateCommand
            Dim cCommandText As String

            Dim dtDatum As DateTime
            dtDatum = Now

            ' Only rows with a null exit time are touched, so devices that already left keep their
            ' own exit time; the same comma-to-dot replacement as in SaveBTExplorerInditas keeps
            ' the number valid SQL.
            cCommandText = "update BTDeviceHistory set BTDeviceKilepesIdopontja = " & Replace(dtDatum.ToOADate, ",", ".") & " where BTExplorerInditasiEsemenyId = " & iBTExplorerInditasiEsemenyId & " and BTDeviceKilepesIdopontja is null "
            oCommand.CommandText = cCommandText
            RowCount = oCommand.ExecuteNonQuery()


            ' An id with no matching session row updates nothing and raises no error.
            cCommandText = "update BTExplorerHistory set LeallitasIdopontja = " & Replace(dtDatum.ToOADate, ",", ".") & " where EsemenyId = " & iBTExplorerInditasiEsemenyId
            oCommand.CommandText = cCommandText
            RowCount = oCommand.ExecuteNonQuery()

            oCommand = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveBTExplorerLeallitas}" & ex.Message)
        End Try
    End Sub
    'This method sends data sets to the database server through a web service.
    Public Sub KuldendoDataSetekElkuldese()
        ' Any failure, including a broken query or malformed stored XML, ends in the empty outer
        ' Catch, so callers such as Open and Close never see an exception from sending.
        Try
            Dim BTDataSetId As Integer
            Dim cDataSetXml As String
            Dim oStringReader As StringReader
            Dim oDataSet As DataSet
            Dim oDataTable As DataTable = New DataTable
            Dim cSQLStatement As String
            Dim oCommand As SQLiteCommand
            Dim oDataAdapter = New SQLiteDataAdapter
            Dim oDataRow As DataRow

            ' Selects the queued DataSets whose flag is still 0, meaning not yet delivered. The
            ' flag is the only delivery record, so this method never sends a row set to 1 again.
            cSQLStatement = "SELECT BTDataSetId, BTKuldendoDataSet FROM BTWebServicenekKuldendoDataSetek WHERE BTWebServiceHivasSikeres = 0"
            oCommand = moConnection.CreateCommand
            oCommand.CommandText = cSQLStatement
            oDataAdapter.SelectCommand = oCommand
            ' Fill reads all pending rows into memory first, so the flag updates inside the loop
            ' run on the same connection after the read has finished.
            oDataAdapter.Fill(oDataTable)
            For Each oDataRow In oDataTable.Rows
                BTDataSetId = CInt(oDataRow.Item("BTDataSetId"))
                cDataSetXml = CStr(oDataRow.Item("BTKuldendoDataSet"))
                oStringReader = New StringReader(cDataSetXml)
                oDataSet = New DataSet
                ' Each row's text holds a DataSet serialized with its schema; ReadSchema rebuilds
                ' the tables and column types from that inline schema before loading the data.
                oDataSet.ReadXml(oStringReader, XmlReadMode.ReadSchema)

                Try
                    Dim oSelreTixWebService As New Evlevan.SelreTixWebService.SelreTixWebService
                    ' Timeout is in milliseconds, so each call may block for up to 15 seconds
                    ' before throwing.
                    oSelreTixWebService.Timeout = 15000
                    oSelreTixWebService.SelreTixApplicationInterface(oDataSet)

                    oCommand = moConnection.CreateCommand
                    ' The row is flagged as delivered only after the web call returns without
                    ' throwing, so a failed call leaves it pending for the next run.
                    cSQLStatement = "Update BTWebServicenekKuldendoDataSetek set BTWebServiceHivasSikeres = 1 where BTDataSetId = " & BTDataSetId
                    oCommand.CommandText = cSQLStatement
                    oCommand.ExecuteNonQuery()
                Catch ex As Exception
                    ' The first failed call stops the whole pass. The remaining rows stay at 0 and
                    ' are tried again the next time this method runs, so an unreachable service
                    ' costs one timeout rather than one per row.
                    Exit For
                End Try
            Next
        Catch ex As Exception

        End Try
    End Sub
    ' Open the database
    Public Sub Open(ByVal bRegisztraltVerzio As Boolean, _
        ByVal sRendszerKulcs As String, _
        ByVal sRegisztraciosKulcs As String, _
        ByVal sBTRadioAzonosito As String)
        ' Check if this is the first run.
        Dim bFirstRun As Boolean = Not File.Exists(cDataBaseFile)
        Try
            Dim iRowCount As Integer
            mbRegisztraltVerzio = bRegisztraltVerzio

            ' The first-run test must happen before Open, because opening an SQLite connection to
            ' a missing file creates that file, after which File.Exists would report true. The
            ' path is relative, so it resolves against the process's current directory.
            moConnection = New SQLiteConnection
            moConnection.ConnectionString = "Data Source=" & cDataBaseFile
            moConnection.Open()

            ' Runs only when the database file did not exist. It builds the whole schema, seeds a
            ' default record for the message kinds whose product-name case sets one, and queues an
            ' installation report. None of the tables declares a primary key; ids such as
            ' EsemenyId are assigned by the code.
            If bFirstRun Then
                Dim oCommand As System.Data.SQLite.SQLiteCommand
                oCommand = moConnection.CreateCommand
                oCommand.CommandText = "CREATE TABLE BTExplorerHistory(EsemenyId INTEGER NOT NULL,InditasIdopontja REAL,LeallitasIdopontja REAL)"
                oCommand.ExecuteNonQuery()

                ' Chr(9) inserts a tab inside the column list, which SQLite treats as whitespace.
                oCommand.CommandText = "CREATE TABLE BTDeviceHistory (BTDeviceJelenletId INTEGER NOT NULL, BTExplorerInditasiEsemenyId INTEGER," & Chr(9) & _
                "BTDeviceAddress TEXT, BTDeviceClassId INTEGER , BTDeviceName TEXT, BTDeviceBelepesIdopontja REAL, BTDeviceKilepesIdopontja REAL)"
                oCommand.ExecuteNonQuery()

                ' ErvenyessegKezdete and ErvenyessegVege are REAL, the same type the history
                ' tables use for ToOADate values; Aktiv and Torolt are INTEGER because SQLite has
                ' no boolean column type.
                oCommand.CommandText = "CREATE TABLE BTKuldhetoSzovegesUzenetek(SzovegesUzenetId INTEGER NOT NULL, SzovegesUzenetVisibleId TEXT NOT NULL , " & _
                    "SzovegesUzenet TEXT NOT NULL,ErvenyessegKezdete REAL NOT NULL,ErvenyessegVege REAL NOT NULL,Aktiv INTEGER NOT NULL,PartnerId INTEGER NULL, Torolt INTEGER NULL)"
                oCommand.ExecuteNonQuery()

                ' Sound, image and generic file messages store the file content in a BLOB next to
                ' its file name and size.
                oCommand.CommandText = "CREATE TABLE BTKuldhetoHangUzenetek(HangUzenetId INTEGER NOT NULL, HangUzenetVisibleId TEXT NOT NULL, HangUzenetMegjegyzes TEXT NOT NULL,FileName TEXT NOT NULL,FileSize INTEGER NOT NULL,HangFile BLOB NOT NULL,ErvenyessegKezdete REAL NOT NULL,ErvenyessegVege REAL NOT NULL,Aktiv INTEGER NOT NULL,PartnerId INTEGER NULL, Torolt INTEGER NULL)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTKuldhetoKepesUzenetek(KepesUzenetId INTEGER NOT NULL, KepesUzenetVisibleId TEXT NOT NULL, KepesUzenetMegjegyzes TEXT NOT NULL,FileName TEXT NOT NULL,FileSize INTEGER NOT NULL,ImageFile BLOB NOT NULL,ErvenyessegKezdete REAL NOT NULL,ErvenyessegVege REAL NOT NULL,Aktiv INTEGER NOT NULL,PartnerId INTEGER NULL, Torolt INTEGER NULL)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTKuldhetoNevjegyUzenetek (NevjegyUzenetId INTEGER NOT NULL, NevjegyUzenetVisibleId TEXT NOT NULL , Title TEXT NOT NULL, FirstName TEXT NOT NULL, MiddleName TEXT NOT NULL, LastName TEXT NOT NULL, Suffix TEXT NOT NULL, " & _
                "Company TEXT NOT NULL, JobTitle TEXT NOT NULL, BusinessPhoneCountryCode TEXT NOT NULL, BusinessPhoneAreaCode TEXT NOT NULL, BusinessPhoneLocalNumber TEXT NOT NULL, " & _
                "BusinessPhoneExtension TEXT NOT NULL, HomePhoneCountryCode TEXT NOT NULL, HomePhoneAreaCode TEXT NOT NULL, HomePhoneLocalNumber TEXT NOT NULL, HomePhoneExtension TEXT NOT NULL, " & _
                "FaxPhoneCountryCode TEXT NOT NULL, FaxPhoneAreaCode TEXT NOT NULL, FaxPhoneLocalNumber TEXT NOT NULL, FaxPhoneExtension TEXT NOT NULL, MobilePhoneCountryCode TEXT NOT NULL, " & _
                "MobilePhoneAreaCode TEXT NOT NULL, MobilePhoneLocalNumber TEXT NOT NULL, MobilePhoneExtension TEXT NOT NULL, AddressStreet TEXT NOT NULL, AddressCity TEXT NOT NULL, " & _
                "AddressCountry TEXT NOT NULL, AddressState TEXT NOT NULL, AddressZIP TEXT NOT NULL, EmailAddress TEXT NOT NULL, WebPageAddress TEXT NOT NULL , ErvenyessegKezdete REAL NOT NULL,ErvenyessegVege REAL NOT NULL,Aktiv INTEGER NOT NULL, Torolt INTEGER NULL)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTKuldhetoKozonsegesFileUzenetek(KozonsegesFileUzenetId INTEGER NOT NULL, KozonsegesFileUzenetVisibleId TEXT NOT NULL, KozonsegesFileUzenetMegjegyzes TEXT NOT NULL, FileName TEXT NOT NULL, FileSize INTEGER NOT NULL, KozonsegesFile BLOB NOT NULL, ErvenyessegKezdete REAL NOT NULL, ErvenyessegVege REAL NOT NULL, Aktiv INTEGER NOT NULL, PartnerId INTEGER NULL, Torolt INTEGER NULL)"
                oCommand.ExecuteNonQuery()

                ' The BTElkuldott tables record each delivery: which session, which message, which
                ' device address and when.
                oCommand.CommandText = "CREATE TABLE BTElkuldottHangUzenetek (HangUzenetKuldesId INTEGER NOT NULL, BTExplorerInditasId INTEGER, HangUzenetId INTEGER, BTDeviceAddress TEXT, Idopont REAL)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTElkuldottKepesUzenetek( KepesUzenetKuldesId INTEGER, BTExplorerInditasId INTEGER, KepesUzenetId INTEGER, BTDeviceAddress TEXT, Idopont REAL)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTElkuldottSzovegesUzenetek( SzovegesUzenetKuldesId INTEGER NOT NULL, BTExplorerInditasId INTEGER,SzovegesUzenetId INTEGER, BTDeviceAddress TEXT, Idopont REAL)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTElkuldottNevjegyUzenetek( NevjegyUzenetKuldesId INTEGER NOT NULL, BTExplorerInditasId INTEGER, NevjegyUzenetId INTEGER, BTDeviceAddress TEXT, Idopont REAL)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTElkuldottKozonsegesFileUzenetek( KozonsegesFileUzenetKuldesId INTEGER, BTExplorerInditasId INTEGER, KozonsegesFileUzenetId INTEGER, BTDeviceAddress TEXT, Idopont REAL)"
                oCommand.ExecuteNonQuery()

                ' The BTVisszaUtasitott tables record, per message kind, a device address that
                ' declined a message and the time it did so.
                oCommand.CommandText = "CREATE TABLE BTVisszaUtasitottSzovegesUzenetek(ElutasitasId INTEGER NOT NULL, SzovegesUzenetId INTEGER NOT NULL, BTDeviceAddress TEXT NOT NULL, TimeStamp REAL NOT NULL)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTVisszaUtasitottKepesUzenetek(ElutasitasId INTEGER NOT NULL, KepesUzenetId INTEGER NOT NULL, BTDeviceAddress TEXT NOT NULL, TimeStamp REAL NOT NULL)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTVisszaUtasitottHangUzenetek(ElutasitasId INTEGER NOT NULL, HangUzenetId INTEGER NOT NULL, BTDeviceAddress TEXT NOT NULL, TimeStamp REAL NOT NULL)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTVisszaUtasitottNevjegyUzenetek(ElutasitasId INTEGER NOT NULL, NevjegyUzenetId INTEGER NOT NULL, BTDeviceAddress TEXT NOT NULL, TimeStamp REAL NOT NULL)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTVisszaUtasitottKozonsegesFileUzenetek(ElutasitasId INTEGER NOT NULL, KozonsegesFileUzenetId INTEGER NOT NULL, BTDeviceAddress TEXT NOT NULL, TimeStamp REAL NOT NULL)"
                oCommand.ExecuteNonQuery()

                ' Outbound queue drained by KuldendoDataSetekElkuldese: each row holds a DataSet
                ' as XML text and a 0/1 delivery flag.
                oCommand.CommandText = "CREATE TABLE BTWebServicenekKuldendoDataSetek (BTDataSetId INTEGER NOT NULL, BTKuldendoDataSet TEXT NOT NULL, BTWebServiceHivasSikeres INTEGER NOT NULL)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTPartnerek (PartnerId INTEGER NOT NULL,PartnerNev TEXT NOT NULL, PartnerCim TEXT NOT NULL,PartnerTelefonszam TEXT NOT NULL,PartnerEmailCim TEXT NOT NULL,PartnerKapcsolattarto TEXT NOT NULL,PartnerKeresoSzavak TEXT)"
                oCommand.ExecuteNonQuery()

                ' Received texts, sound requests, partner-search results and control messages,
                ' column for column as SaveSikeresSzovegesUzenetFogadas, SaveSikeresHangUzenetKeres,
                ' SaveSikeresPartnerKereses and SaveSikeresControlMessageByBTDevice insert them;
                ' Statusz 0 means not yet answered. The requested id is written quoted, and the
                ' INTEGER column turns it back into a number.
                oCommand.CommandText = "CREATE TABLE BTFogadottSzovegesUzenetek(SzovegesUzenetFogadasId INTEGER NOT NULL, BTExplorerInditasiEsemenyId INTEGER, BTDeviceAddress TEXT, BTDeviceName TEXT, SzovegesUzenet TEXT, Idopont TEXT, Statusz INTEGER)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTKertHangUzenetek(HangUzenetKeresId INTEGER NOT NULL, BTExplorerInditasiEsemenyId INTEGER, BTDeviceAddress TEXT, KertHangUzenetId INTEGER, Idopont TEXT, Statusz INTEGER)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTPartnerKeresesiEredmenyek(BTKeresesiEredmenyId INTEGER NOT NULL, BTKeresoUzenet TEXT, BTKeresesiEredmeny TEXT, BTStatusz INTEGER, BTKeresesIdopontja TEXT, BTDeviceAddress TEXT, BTValaszIdopontja TEXT, BTPartnerIdk TEXT)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTFogadottVezerloUzenetek(FogadottVezerloUzenetId INTEGER NOT NULL, BTExplorerInditasiEsemenyId INTEGER, BTDeviceAddress TEXT, VezerloUzenet TEXT, Idopont REAL, Statusz INTEGER)"
                oCommand.ExecuteNonQuery()

                ' The requestable sounds: the sendable sound table without visible id, partner and
                ' Torolt.
                oCommand.CommandText = "CREATE TABLE BTKerhetoHangUzenetek(HangUzenetId INTEGER NOT NULL, HangUzenetMegjegyzes TEXT NOT NULL, FileName TEXT NOT NULL, FileSize INTEGER NOT NULL, HangFile BLOB NOT NULL, ErvenyessegKezdete REAL NOT NULL, ErvenyessegVege REAL NOT NULL, Aktiv INTEGER NOT NULL)"
                oCommand.ExecuteNonQuery()

                ' Automatic reports and their queue; the dates the code reads with GetDateTime or
                ' writes through CAST(... AS DateTime) are DATETIME columns.
                oCommand.CommandText = "CREATE TABLE BTAutomatikusJelentesek(BTAutomatikusJelentesId INTEGER NOT NULL, BTMegnevezes TEXT, BTLeiras TEXT, BTAktiv INTEGER, BTAktivalasIdopontja DATETIME, BTErtesitesiCsatorna TEXT, BTErtesitesiCim TEXT, BTUtolsoJelentesIdopontja DATETIME, BTRendszeresseg INTEGER, BTIdozites INTEGER)"
                oCommand.ExecuteNonQuery()

                oCommand.CommandText = "CREATE TABLE BTKuldendoAutomatikusJelentesek(BTKuldendoAutomatikusJelentesId INTEGER NOT NULL, BTAutomatikusJelentesId INTEGER, BTIdozites DATETIME, BTStatusz INTEGER, BTErtesitesiCsatorna TEXT, BTErtesitesiCim TEXT, BTSms TEXT, " & _
                "BTEmailSubject TEXT, BTEmailMessageBody TEXT, BTEmailAttachments BLOB, BTAutomatikusJelentesKuldesKeresIdopontja TEXT, BTAutomatikusJelentesKuldesTeljesitesIdopontja TEXT)"
                oCommand.ExecuteNonQuery()

                ' Picture ids by address mask, as GetDevicePictureId reads them.
                oCommand.CommandText = "CREATE TABLE BTDeviceAddressXDeviceNamePictureFile(BTDevicePictureId INTEGER NOT NULL, BTAddress TEXT)"
                oCommand.ExecuteNonQuery()


                '**********************************************************************************************
                Dim oSzoveg As clsBTSzovegesUzenet
                ' The seeded text message is inactive, and its validity window starts and ends at
                ' the same moment, so it is stored but starts out switched off.
                oSzoveg = New clsBTSzovegesUzenet
                oSzoveg.bAktiv = False
                oSzoveg.dtErvenyessegKezdete = Now
                oSzoveg.dtErvenyessegVege = Now
                ' Branches on the product name from the assembly metadata; as with the picture below,
                ' a name matching neither case seeds no text message.
                Select Case System.Windows.Forms.Application.ProductName
                    Case "BlueLightHouse"
                        oSzoveg.sUzenetSzovege = "www.selretix.example"
                        oSzoveg.sVisibleId = "BlueLightHouse"
                        InsertUjSzovegesUzenet(oSzoveg, True)
                    Case "CynoLin"
                        oSzoveg.sUzenetSzovege = "Advertise directly to mobile phones! Order CynoLin Today. Visit: www.CynoLin.example"
                        oSzoveg.sVisibleId = "CynoLin"
                        InsertUjSzovegesUzenet(oSzoveg, True)
                End Select

                '**********************************************************************************************
                Dim oKep As clsBTKepesUzenet
                oKep = New clsBTKepesUzenet
                oKep.bAktiv = False
                oKep.dtErvenyessegKezdete = Now
                oKep.dtErvenyessegVege = Now
                Select Case System.Windows.Forms.Application.ProductName
                    Case "BlueLightHouse"
                        Dim oStream As Stream
                        Dim oByteArray() As Byte
                        Dim oAssembly As System.Reflection.Assembly
                        ' The default image ships as an embedded resource, and its whole content
                        ' is read into a byte array sized from the stream length.
                        oAssembly = System.Reflection.Assembly.GetExecutingAssembly
                        oStream = oAssembly.GetManifestResourceStream("Evlevan.BlueLightHouse.JPG")
                        ReDim oByteArray(CInt(oStream.Length) - 1)
                        oStream.Read(oByteArray, 0, CInt(oStream.Length))
                        oStream.Close()

                        ' The message object takes a file path rather than bytes, so the resource
                        ' is staged as a file in the current directory; any leftover copy from an
                        ' earlier run is removed first.
                        If File.Exists("BlueLightHouse.jpg") Then
                            File.Delete("BlueLightHouse.jpg")
                        End If

                        File.WriteAllBytes("BlueLightHouse.jpg", oByteArray)

                        oKep.sImageFilePath = "BlueLightHouse.jpg"
                        oKep.sKepesUzenetMegjegyzes = "www.selretix.example"
                        oKep.sVisibleId = "SelreTix"
                        InsertUjKepesUzenet(oKep, True)

                        ' The staging file is removed once the insert has returned. If the insert
                        ' throws, the file stays behind, and the leftover check above clears it
                        ' the next time this first-run path runs.
                        File.Delete("BlueLightHouse.jpg")
                    Case "CynoLin"
                End Select

                '**********************************************************************************************
                Dim oHang As clsBTHangUzenet
                oHang = New clsBTHangUzenet
                oHang.bAktiv = False
                oHang.dtErvenyessegKezdete = Now
                oHang.dtErvenyessegVege = Now
                Select Case System.Windows.Forms.Application.ProductName
                    Case "BlueLightHouses"
                    Case "CynoLin"
                End Select

                '**********************************************************************************************
                Dim oNevjegy As clsBTNevjegyUzenet
                ' The contact card carries company, name, web page and e-mail address and, like
                ' the other defaults, is seeded inactive.
                oNevjegy = New clsBTNevjegyUzenet
                oNevjegy.bAktiv = False
                oNevjegy.dtErvenyessegKezdete = Now
                oNevjegy.dtErvenyessegVege = Now
                Select Case System.Windows.Forms.Application.ProductName
                    Case "BlueLightHouse"
                        oNevjegy.sCompany = "SelreTix"
                        oNevjegy.sLastName = "Vendor"
                        oNevjegy.sFirstName = "Sample"
                        oNevjegy.sWebPageAddress = "www.selretix.example"
                        oNevjegy.sEmailAddress = "info@selretix.example"
                        oNevjegy.sVisibleId = "SelreTix"
                        InsertUjNevjegyUzenet(oNevjegy, True)
                    Case "CynoLin"
                End Select

                '**********************************************************************************************
                Dim oKozonsegesFile As clsBTKozonsegesFileUzenet

                oKozonsegesFile = New clsBTKozonsegesFileUzenet
                oKozonsegesFile.bAktiv = False
                oKozonsegesFile.dtErvenyessegKezdete = Now
                oKozonsegesFile.dtErvenyessegVege = Now
                Select Case System.Windows.Forms.Application.ProductName
                    Case "BlueLightHouse"
                    Case "CynoLin"
                End Select

                '**********************************************************************************************
                Dim oNevjegyDataSet As DataSet
                ' Builds a one-row installation report: system key, current time, culture name,
                ' product name and version, and Bluetooth radio id.
                oNevjegyDataSet = New DataSet

                Dim oNevjegyTable As DataTable
                oNevjegyTable = New DataTable
                oNevjegyTable.TableName = "TelepitesiInformacio"
                ' Columns.Add with only a name creates String columns, so every value below,
                ' including the DateTime in Idopont, is stored as text formatted by the current
                ' culture.
                oNevjegyTable.Columns.Add("RendszerKulcs")
                oNevjegyTable.Columns.Add("Idopont")
                oNevjegyTable.Columns.Add("CultureInfo")
                oNevjegyTable.Columns.Add("AlkalmazasNeve")
                oNevjegyTable.Columns.Add("AlkalmazasVerzioSzama")
                oNevjegyTable.Columns.Add("BTRadioAzonosito")

                Dim oDataRow As DataRow
                oDataRow = oNevjegyTable.NewRow
                oDataRow.Item("RendszerKulcs") = sRendszerKulcs
                oDataRow.Item("Idopont") = Now
                oDataRow.Item("CultureInfo") = System.Threading.Thread.CurrentThread.CurrentCulture.Name
                oDataRow.Item("AlkalmazasNeve") = System.Windows.Forms.Application.ProductName
                oDataRow.Item("AlkalmazasVerzioSzama") = System.Windows.Forms.Application.ProductVersion
                oDataRow.Item("BTRadioAzonosito") = sBTRadioAzonosito

                oNevjegyTable.Rows.Add(oDataRow)
                oNevjegyDataSet.Tables.Add(oNevjegyTable)

                ' The report is handed to InsertUjKuldendoDataSet; the actual delivery happens in
                ' KuldendoDataSetekElkuldese.
                InsertUjKuldendoDataSet(oNevjegyDataSet)


            End If

            ' On every open, not only the first, one product tries to deliver whatever is still
            ' pending, while the other case does nothing here.
            Select Case System.Windows.Forms.Application.ProductName
                Case "BlueLightHouse"
                    KuldendoDataSetekElkuldese()
                Case "CynoLin"
            End Select

        Catch ex As Exception
            ' A first run that fails part way leaves no half-built database behind, so the next
            ' Open builds it again.
            If bFirstRun And Not moConnection Is Nothing Then
                moConnection.Close()
                File.Delete(cDataBaseFile)
            End If
            Throw New Exception(Me.GetType.ToString & ".Open}" & ex.Message)
        End Try
    End Sub
    ' Close the database
    Public Sub Close()
        ' Pending DataSets are sent before the connection is closed, because marking rows as
        ' delivered needs the open connection.
        Try
            Select Case System.Windows.Forms.Application.ProductName
                Case "BlueLightHouse"
                    KuldendoDataSetekElkuldese()
                Case "CynoLin"
            End Select


            moConnection.Close()
            ' After this, any call made without a new Open fails on the missing connection, and
            ' that method's Catch wraps the error.
            moConnection = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".Close}" & ex.Message)
        End Try
    End Sub
End Class
