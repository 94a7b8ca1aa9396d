Partial Public Class clsDatabase

    ''' <summary>
    ''' Returns the oldest unanswered request (Statusz 0) of this phone for a requestable sound that
    ''' exists, is active and is valid now, or Nothing. The sound comes from BTKerhetoHangUzenetek
    ''' with the request id in iHangUzenetKeresId; its file name without the extension is the
    ''' visible id, the name the phone receives it under.
    ''' </summary>
    Public Function GetKuldendoKertHangUzenet(ByVal sBTDeviceAddress As String) As clsBTHangUzenet
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = "SELECT BTKertHangUzenetek.HangUzenetKeresId, BTKerhetoHangUzenetek.HangUzenetId, " & _
                "BTKerhetoHangUzenetek.FileName, BTKerhetoHangUzenetek.HangFile " & _
                "FROM BTKertHangUzenetek INNER JOIN BTKerhetoHangUzenetek ON BTKertHangUzenetek.KertHangUzenetId = BTKerhetoHangUzenetek.HangUzenetId " & _
                "WHERE BTKertHangUzenetek.BTDeviceAddress = @BTDeviceAddress AND BTKertHangUzenetek.Statusz = 0 AND BTKerhetoHangUzenetek.Aktiv <> 0 " & _
                "AND BTKerhetoHangUzenetek.ErvenyessegKezdete <= @Most AND BTKerhetoHangUzenetek.ErvenyessegVege >= @Most " & _
                "ORDER BY BTKertHangUzenetek.HangUzenetKeresId LIMIT 1"
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            oCommand.Parameters.AddWithValue("@Most", Now.ToOADate)
            Dim oReader As Data.SQLite.SQLiteDataReader = oCommand.ExecuteReader()
            GetKuldendoKertHangUzenet = Nothing
            If oReader.Read Then
                GetKuldendoKertHangUzenet = New clsBTHangUzenet
                GetKuldendoKertHangUzenet.iHangUzenetKeresId = oReader.GetInt32(0)
                GetKuldendoKertHangUzenet.iUzenetId = oReader.GetInt32(1)
                GetKuldendoKertHangUzenet.sFileName = oReader.GetString(2)
                GetKuldendoKertHangUzenet.oHangFile = CType(oReader.GetValue(3), Byte())
                GetKuldendoKertHangUzenet.sVisibleId = IO.Path.GetFileNameWithoutExtension(GetKuldendoKertHangUzenet.sFileName)
            End If
            oReader.Close()
        Catch ex As Exception
            ' Every method wraps failures in the same way. It throws a new plain Exception whose
            ' message is the runtime type name, a dot, the method name, a "}" and then the
            ' original message. The original exception object and its stack trace are not
            ' attached.
            Throw New Exception(Me.GetType.ToString & ".GetKuldendoKertHangUzenet}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns the reply to this phone's oldest unanswered control message (Statusz 0), or
    ''' Nothing. The reply's text is the command as received, so the phone sees which command was
    ''' taken; iUzenetId stays 0 (no stored text) and iFogadottVezerloUzenetId names the message.
    ''' </summary>
    Public Function GetVezerloUzenetreKuldendoSzovegesValaszUzenet(ByVal sBTDeviceAddress As String) As clsBTSzovegesUzenet
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = "SELECT FogadottVezerloUzenetId, VezerloUzenet FROM BTFogadottVezerloUzenetek " & _
                "WHERE BTDeviceAddress = @BTDeviceAddress AND Statusz = 0 ORDER BY FogadottVezerloUzenetId LIMIT 1"
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            Dim oReader As Data.SQLite.SQLiteDataReader = oCommand.ExecuteReader()
            GetVezerloUzenetreKuldendoSzovegesValaszUzenet = Nothing
            If oReader.Read Then
                GetVezerloUzenetreKuldendoSzovegesValaszUzenet = New clsBTSzovegesUzenet
                GetVezerloUzenetreKuldendoSzovegesValaszUzenet.iFogadottVezerloUzenetId = oReader.GetInt32(0)
                GetVezerloUzenetreKuldendoSzovegesValaszUzenet.sUzenetSzovege = oReader.GetString(1)
                GetVezerloUzenetreKuldendoSzovegesValaszUzenet.sVisibleId = "CMD"
            End If
            oReader.Close()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetVezerloUzenetreKuldendoSzovegesValaszUzenet}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns the result of this phone's oldest unanswered partner search (BTStatusz 0) as a text
    ''' to send, or Nothing. The text is the stored result, e.g. " [PIZZA] - Name1, Name2";
    ''' iUzenetId stays 0 and iPartnerKeresesEredmenyId names the search result.
    ''' </summary>
    Public Function GetKeresesreAdottKuldendoSzovegesValaszUzenet(ByVal sBTDeviceAddress As String) As clsBTSzovegesUzenet
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = "SELECT BTKeresesiEredmenyId, BTKeresesiEredmeny FROM BTPartnerKeresesiEredmenyek " & _
                "WHERE BTDeviceAddress = @BTDeviceAddress AND BTStatusz = 0 ORDER BY BTKeresesiEredmenyId LIMIT 1"
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            Dim oReader As Data.SQLite.SQLiteDataReader = oCommand.ExecuteReader()
            GetKeresesreAdottKuldendoSzovegesValaszUzenet = Nothing
            If oReader.Read Then
                GetKeresesreAdottKuldendoSzovegesValaszUzenet = New clsBTSzovegesUzenet
                GetKeresesreAdottKuldendoSzovegesValaszUzenet.iPartnerKeresesEredmenyId = oReader.GetInt32(0)
                GetKeresesreAdottKuldendoSzovegesValaszUzenet.sUzenetSzovege = oReader.GetString(1)
                GetKeresesreAdottKuldendoSzovegesValaszUzenet.sVisibleId = "KERESES"
            End If
            oReader.Close()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKeresesreAdottKuldendoSzovegesValaszUzenet}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Reconciles open presence rows for one startup event with the devices seen now. A row is open
    ''' while BTDeviceKilepesIdopontja is null. For example, say rows for A and B are open and the
    ''' current set is {B, C}. Then A's row gets an exit time, B is left alone, and C gets a new
    ''' open row. Every row touched in one call gets the same timestamp.
    ''' </summary>
    Public Sub UpdateDeviceHistoryWithCurrentState(ByVal iBTExplorerInditasId As Integer, ByVal colCurrentBTDevices As colBTDevice)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand
            Dim colExpired As New Collection
            Dim iActualId As Integer
            Dim oBTDevice As clsBTDevice
            Dim oReader As Data.SQLite.SQLiteDataReader

            ' Now.ToOADate is a Double whose string form follows the current culture, so some
            ' cultures give "45000,5". Swapping the comma for a dot makes it a valid SQL numeric
            ' literal. The same value is reused for every insert and update in this call.
            Dim sActualTime As String = Replace(Now.ToOADate, ",", ".")

            ' Only rows of this startup event that have no exit time are candidates. Closed rows
            ' and other events' rows are never reopened or closed again.
            Dim sCommandText As String = "select BTDeviceJelenletId, BTDeviceAddress from BTDeviceHistory where "
            sCommandText &= "BTExplorerInditasiEsemenyId = " & iBTExplorerInditasId & " and BTDeviceKilepesIdopontja is null"
            oCommand.CommandText = sCommandText
            ' Expired rows are collected before any insert, so rows created later in this call are
            ' never treated as expired.
            oReader = oCommand.ExecuteReader
            If oReader.HasRows Then
                Do While oReader.Read
                    iActualId = oReader.GetInt32(0)
                    Dim sAddress As String = oReader.GetString(1)
                    ' The lookup key is the stored BTDeviceAddress. When rows are inserted below,
                    ' that column is filled from BTDeviceId, so both sides must use the same
                    ' address form.
                    If colCurrentBTDevices.IsItem(sAddress) = False Then
                        colExpired.Add(iActualId)
                    End If
                Loop
            End If
            ' The reader must be closed before the same command object is reused for the
            ' per-device queries below.
            oReader.Close()

            For Each oBTDevice In colCurrentBTDevices
                Dim sActualAddress As String = oBTDevice.BTDeviceId
                ' A device that already has an open row for this event is skipped. This keeps at
                ' most one open row per address per event, as long as all writes go through this
                ' method.
                sCommandText = "select count(*) from BTDeviceHistory where BTExplorerInditasiEsemenyId = " & iBTExplorerInditasId & " and BTDeviceAddress = @BTDeviceAddress and BTDeviceKilepesIdopontja is null"
                oCommand.CommandText = sCommandText
                oCommand.Parameters.Clear()
                oCommand.Parameters.AddWithValue("@BTDeviceAddress", sActualAddress)
                ' COUNT(*) comes back boxed, and the comparison with 0 relies on late-bound
                ' numeric conversion.
                If oCommand.ExecuteScalar = 0 Then

                    'létrehozunk egy rekordot.
                    sCommandText = "select max(BTDeviceJelenletId) from BTDeviceHistory"
                    oCommand.CommandText = sCommandText
                    oCommand.Parameters.Clear()
                    ' New presence id is max over the whole table plus one, not just this event's
                    ' rows. An empty table yields DBNull, so the first id is 1. For example, max
                    ' 41 gives 42.
                    Dim vMaxBTDeviceJelenletId As Object
                    Dim iMaxBTDeviceJelenletId As Integer
                    vMaxBTDeviceJelenletId = oCommand.ExecuteScalar
                    If TypeOf vMaxBTDeviceJelenletId Is System.DBNull Then
                        iMaxBTDeviceJelenletId = 0
                    Else
                        iMaxBTDeviceJelenletId = vMaxBTDeviceJelenletId
                    End If
                    iMaxBTDeviceJelenletId += 1
                    ' Positional insert: id, startup event id, address, literal 0, device name,
                    ' entry time as OADate, and null exit time. The column order must match the
                    ' table definition exactly.
                    sCommandText = "insert into BTDeviceHistory values(" & _
                        iMaxBTDeviceJelenletId & "," & _
                        iBTExplorerInditasId & ", @BTDeviceAddress,0,@BTDeviceName," & _
                        sActualTime & ",null )"
                    oCommand.CommandText = sCommandText
                    ' Parameters were cleared for the max query, so the address is bound again
                    ' here together with the name.
                    oCommand.Parameters.AddWithValue("@BTDeviceAddress", oBTDevice.BTDeviceId)
                    oCommand.Parameters.AddWithValue("@BTDeviceName", oBTDevice.BTDeviceName)
                    oCommand.ExecuteNonQuery()

                End If
            Next
            ' Leaves the command with no bound parameters before the plain update statements run.
            oCommand.Parameters.Clear()

            ' Each expired open row is closed by stamping its exit time with the same OADate used
            ' for the new rows.
            For Each iActualId In colExpired
                'mar lejart periferia.
                sCommandText = "update BTDeviceHistory set BTDeviceKilepesIdopontja = " & sActualTime & " where BTDeviceJelenletId=" & iActualId
                oCommand.CommandText = sCommandText
                oCommand.ExecuteNonQuery()
            Next

        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".UpdateDeviceHistoryWithCurrentState}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Logs one rejected text-message delivery. The pattern is: take the table's max ElutasitasId,
    ''' add one, then insert id, message id, device address and the current time as a dot-decimal
    ''' OADate.
    ''' </summary>
    Public Sub SaveElutasitottSzovegesUzenetKuldes(ByVal iSzovegesUzenetId As Integer, _
                                                   ByVal sBTDeviceAddress As String)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            Dim iActualId As Integer
            Dim vActualMaxId As Object
            Dim sInsertCommand As String
            Dim sCommandText As String = "select max(ElutasitasId) from BTVisszaUtasitottSzovegesUzenetek"

            oCommand.CommandText = sCommandText
            vActualMaxId = oCommand.ExecuteScalar
            ' Max over an empty table is DBNull rather than Nothing, so the first rejection gets
            ' id 1.
            If TypeOf vActualMaxId Is System.DBNull Then
                iActualId = 0
            Else
                iActualId = CInt(vActualMaxId)
            End If
            iActualId += 1

            ' Only the address is passed as a parameter. The numeric id and the timestamp are
            ' concatenated into the SQL text.
            sInsertCommand = "insert into BTVisszaUtasitottSzovegesUzenetek Values(" & _
            iActualId & "," & _
            iSzovegesUzenetId & ",@BTDeviceAddress," & _
            Replace(Now.ToOADate, ",", ".") & ")"

            oCommand.CommandText = sInsertCommand
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            Dim i As Integer = oCommand.ExecuteNonQuery
            oCommand = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveElutasitottSzovegesUzenetKuldes}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same rejection logging as for text messages, but against the audio-message rejection table,
    ''' keyed by the audio message id.
    ''' </summary>
    Public Sub SaveElutasitottHangUzenetKuldes(ByVal iHangUzenetId As Integer, _
                                                   ByVal sBTDeviceAddress As String)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            Dim iActualId As Integer
            Dim vActualMaxId As Object
            Dim sInsertCommand As String
            Dim sCommandText As String = "select max(ElutasitasId) from BTVisszaUtasitottHangUzenetek"

            oCommand.CommandText = sCommandText
            vActualMaxId = oCommand.ExecuteScalar
            If TypeOf vActualMaxId Is System.DBNull Then
                iActualId = 0
            Else
                iActualId = CInt(vActualMaxId)
            End If
            iActualId += 1

            sInsertCommand = "insert into BTVisszaUtasitottHangUzenetek Values(" & _
            iActualId & "," & _
            iHangUzenetId & ",@BTDeviceAddress," & _
            Replace(Now.ToOADate, ",", ".") & ")"

            oCommand.CommandText = sInsertCommand
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            Dim i As Integer = oCommand.ExecuteNonQuery
            oCommand = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveElutasitottHangUzenetKuldes}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same rejection logging, written to the contact-card rejection table with the contact-card
    ''' message id.
    ''' </summary>
    Public Sub SaveElutasitottNevjegyUzenetKuldes(ByVal iNevjegyUzenetId As Integer, _
                                                  ByVal sBTDeviceAddress As String)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            Dim iActualId As Integer
            Dim vActualMaxId As Object
            Dim sInsertCommand As String
            Dim sCommandText As String = "select max(ElutasitasId) from BTVisszaUtasitottNevjegyUzenetek"

            oCommand.CommandText = sCommandText
            vActualMaxId = oCommand.ExecuteScalar
            If TypeOf vActualMaxId Is System.DBNull Then
                iActualId = 0
            Else
                iActualId = CInt(vActualMaxId)
            End If
            iActualId += 1

            sInsertCommand = "insert into BTVisszaUtasitottNevjegyUzenetek Values(" & _
            iActualId & "," & _
            iNevjegyUzenetId & ",@BTDeviceAddress," & _
            Replace(Now.ToOADate, ",", ".") & ")"

            oCommand.CommandText = sInsertCommand
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            Dim i As Integer = oCommand.ExecuteNonQuery
            oCommand = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveElutasitottNevjegyUzenetKuldes}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same rejection logging, written to the picture-message rejection table with the picture
    ''' message id.
    ''' </summary>
    Public Sub SaveElutasitottKepesUzenetKuldes(ByVal iKepesUzenetId As Integer, _
                                                  ByVal sBTDeviceAddress As String)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            Dim iActualId As Integer
            Dim vActualMaxId As Object
            Dim sInsertCommand As String
            Dim sCommandText As String = "select max(ElutasitasId) from BTVisszaUtasitottKepesUzenetek"

            oCommand.CommandText = sCommandText
            vActualMaxId = oCommand.ExecuteScalar
            If TypeOf vActualMaxId Is System.DBNull Then
                iActualId = 0
            Else
                iActualId = CInt(vActualMaxId)
            End If
            iActualId += 1

            sInsertCommand = "insert into BTVisszaUtasitottKepesUzenetek Values(" & _
            iActualId & "," & _
            iKepesUzenetId & ",@BTDeviceAddress," & _
            Replace(Now.ToOADate, ",", ".") & ")"

            oCommand.CommandText = sInsertCommand
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            Dim i As Integer = oCommand.ExecuteNonQuery
            oCommand = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveElutasitottKepesUzenetKuldes}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same rejection logging, written to the general-file rejection table with the file message
    ''' id.
    ''' </summary>
    Public Sub SaveElutasitottKozonsegesFileUzenetKuldes(ByVal iKozonsegesFileUzenetId As Integer, _
                                                  ByVal sBTDeviceAddress As String)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            Dim iActualId As Integer
            Dim vActualMaxId As Object
            Dim sInsertCommand As String
            Dim sCommandText As String = "select max(ElutasitasId) from BTVisszaUtasitottKozonsegesFileUzenetek"

            oCommand.CommandText = sCommandText
            vActualMaxId = oCommand.ExecuteScalar
            If TypeOf vActualMaxId Is System.DBNull Then
                iActualId = 0
            Else
                iActualId = CInt(vActualMaxId)
            End If
            iActualId += 1

            sInsertCommand = "insert into BTVisszaUtasitottKozonsegesFileUzenetek Values(" & _
            iActualId & "," & _
            iKozonsegesFileUzenetId & ",@BTDeviceAddress," & _
            Replace(Now.ToOADate, ",", ".") & ")"

            oCommand.CommandText = sInsertCommand
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            Dim i As Integer = oCommand.ExecuteNonQuery
            oCommand = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveElutasitottKozonsegesFileUzenetKuldes}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Records a successful text send. The id is the max SzovegesUzenetKuldesId plus one, and the
    ''' row also carries the startup event id, unlike the rejection tables.
    ''' </summary>
    Public Sub SaveSikeresSzovegesUzenetKuldes(ByVal sBTDeviceAddress As String, ByVal iSzovegesUzenetId As Integer, _
                                               ByVal iBTExplorerInditasiEsemenyId As Integer)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            Dim iActualId As Integer
            Dim vActualMaxId As Object
            Dim sInsertCommand As String
            Dim sCommandText As String = "select max(SzovegesUzenetKuldesId) from BTElkuldottSzovegesUzenetek"

            oCommand.CommandText = sCommandText
            vActualMaxId = oCommand.ExecuteScalar
            If TypeOf vActualMaxId Is System.DBNull Then
                iActualId = 0
            Else
                iActualId = CInt(vActualMaxId)
            End If
            iActualId += 1

            ' Column order: send id, startup event id, message id, address, and OADate timestamp
            ' with a dot decimal separator.
            sInsertCommand = "insert into BTElkuldottSzovegesUzenetek Values(" & _
            iActualId & "," & _
            iBTExplorerInditasiEsemenyId & "," & _
            iSzovegesUzenetId & ",@BTDeviceAddress," & _
            Replace(Now.ToOADate, ",", ".") & ")"

            oCommand.CommandText = sInsertCommand
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            Dim i As Integer = oCommand.ExecuteNonQuery
            oCommand = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresSzovegesUzenetKuldes}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Marks one scheduled automatic report as done by setting BTStatusz to 1 and storing a
    ''' completion time. If no row has the given id, nothing changes and no error is raised.
    ''' </summary>
    Public Sub SaveSikeresKuldendoAutomatikusJelentesKuldes(ByVal oKuldendoAutomatikusJelentes As clsBTKuldendoAutomatikusJelentes)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            Dim vActualMaxId As Object
            ' The completion time is stored as quoted text in "yyyy.MM.dd HH:mm:ss" form, not as
            ' the OADate number used by the send and rejection tables. Readers of these columns
            ' must parse each form accordingly.
            Dim sCommandText As String = "UPDATE BTKuldendoAutomatikusJelentesek SET BTStatusz = 1, BTAutomatikusJelentesKuldesTeljesitesIdopontja = '" & Format(Now, "yyyy.MM.dd HH:mm:ss") & "' WHERE BTKuldendoAutomatikusJelentesId = " & oKuldendoAutomatikusJelentes.iBTKuldendoAutomatikusJelentesId

            oCommand.CommandText = sCommandText
            vActualMaxId = oCommand.ExecuteScalar

            oCommand = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresKuldendoAutomatikusJelentesKuldes}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Logs an audio-message request from a device, with the next HangUzenetKeresId from max plus
    ''' one.
    ''' </summary>
    Public Sub SaveSikeresHangUzenetKeres(ByVal sBTDeviceAddress As String, ByVal iKertHangUzenetId As Integer, _
                                           ByVal iBTExplorerInditasiEsemenyId As Integer)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            Dim iActualId As Integer
            Dim vActualMaxId As Object
            Dim sInsertCommand As String
            Dim sCommandText As String = "select max(HangUzenetKeresId) from BTKertHangUzenetek"

            oCommand.CommandText = sCommandText
            vActualMaxId = oCommand.ExecuteScalar
            If TypeOf vActualMaxId Is System.DBNull Then
                iActualId = 0
            Else
                iActualId = CInt(vActualMaxId)
            End If
            iActualId += 1

            ' Column order: request id, startup event id, address, requested audio id written as a
            ' quoted string, formatted text timestamp, and a trailing 0.
            sInsertCommand = "insert into BTKertHangUzenetek Values(" & _
            iActualId & "," & _
            iBTExplorerInditasiEsemenyId & ",@BTDeviceAddress,'" & _
            iKertHangUzenetId & "','" & _
            Format(Now, "yyyy.MM.dd HH:mm:ss") & "',0)"

            oCommand.CommandText = sInsertCommand
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            Dim i As Integer = oCommand.ExecuteNonQuery
            oCommand = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresHangUzenetKeres}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a partner keyword search on the words of an incoming message. It builds a readable
    ''' result string and a comma-separated list of matching partner ids, then always stores one
    ''' result row, even when there are no words or no matches.
    ''' </summary>
    Public Sub SaveSikeresPartnerKereses(ByVal sBTDeviceAddress As String, _
                                         ByVal sKeresoUzenet As String, _
                                         ByVal iBTExplorerInditasiEsemenyId As Integer)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            Dim iActualId As Integer
            Dim vActualMaxId As Object
            Dim sInsertCommand As String
            Dim sActualSQL As String

            Dim sKeresesRes As String = ""
            Dim sPartnerIDs As String = ""

            ' Mid is 1-based, so the first eight characters are dropped and everything from the
            ' ninth onward is searched. A message of eight characters or fewer leaves an empty
            ' string, so no search runs.
            Dim sActualTrim As String = Mid(sKeresoUzenet, 9)
            If Not sActualTrim = "" Then
                ' The split is on single spaces, so runs of spaces give empty entries. For
                ' example, " pizza  bar" splits into "", "pizza", "" and "bar", and the empty
                ' entries are skipped after Trim.
                Dim asSearchWords As String() = sActualTrim.Split(New Char() {" "c})
                For Each sActualSearchWord In asSearchWords
                    sActualSearchWord = Trim(sActualSearchWord)
                    If Not sActualSearchWord = "" Then
                        Dim sActualNames As String = ""
                        Dim sActualName As String
                        Dim iActualPartnerId As Integer
                        ' Substring match of each word against PartnerKeresoSzavak. The word is
                        ' bound as a parameter and wrapped in % by SQL concatenation. SQLite LIKE
                        ' ignores case only for ASCII letters.
                        sActualSQL = "SELECT PartnerId , PartnerNev FROM BTPartnerek WHERE PartnerKeresoSzavak LIKE '%' || @SearchWord || '%'"
                        oCommand.CommandText = sActualSQL
                        ' The command is reused for every word and later for the insert, so old
                        ' parameters are cleared first.
                        oCommand.Parameters.Clear()
                        oCommand.Parameters.AddWithValue("@SearchWord", sActualSearchWord)
                        Dim oreader As Data.SQLite.SQLiteDataReader = oCommand.ExecuteReader
                        Do While oreader.Read
                            iActualPartnerId = oreader.GetValue(0)
                            sActualName = oreader.GetValue(1)
                            ' Partner ids gather across all words. A partner matched by two words
                            ' appears twice, so "pizza" matching 3 and 7 and "bar" matching 7
                            ' gives "3,7,7".
                            If Not sPartnerIDs = "" Then
                                sPartnerIDs &= ","
                            End If
                            sPartnerIDs &= iActualPartnerId
                            If Not sActualNames = "" Then
                                sActualNames &= ", "
                            End If
                            sActualNames &= sActualName
                        Loop
                        ' Each word adds a segment with a leading space. For example, " [pizza] -
                        ' Name1, Name2 [bar] - Nincs eredmény." Here the Hungarian text is the
                        ' fixed no-result marker stored in the database.
                        If Not sActualNames = "" Then
                            sKeresesRes = sKeresesRes & " [" & sActualSearchWord & "] - " & sActualNames
                        Else
                            sKeresesRes = sKeresesRes & " [" & sActualSearchWord & "] - Nincs eredmény."
                        End If
                        ' Closing the reader before the next word lets the same command run
                        ' another query.
                        oreader.Close()
                    End If
                Next
            End If
            'Elmentjük a keresési eredményt.
            sActualSQL = "select max(BTKeresesiEredmenyId) from BTPartnerKeresesiEredmenyek"
            oCommand.CommandText = sActualSQL
            oCommand.Parameters.Clear()
            vActualMaxId = oCommand.ExecuteScalar
            ' Result ids follow the same max-plus-one rule, so an empty table starts at 1.
            If TypeOf vActualMaxId Is System.DBNull Then
                iActualId = 0
            Else
                iActualId = CInt(vActualMaxId)
            End If
            iActualId += 1

            ' Column order: result id, the full untrimmed message, the result text, 0, formatted
            ' time, address, null, and the partner id list.
            sInsertCommand = "insert into BTPartnerKeresesiEredmenyek Values(" & _
            iActualId & ",@KeresoUzenet,@KeresesRes, 0 , '" & _
            Format(Now, "yyyy.MM.dd HH:mm:ss") & "' , @BTDeviceAddress,null,@PartnerIDs)"

            oCommand.CommandText = sInsertCommand
            oCommand.Parameters.AddWithValue("@KeresoUzenet", sKeresoUzenet)
            oCommand.Parameters.AddWithValue("@KeresesRes", sKeresesRes)
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            oCommand.Parameters.AddWithValue("@PartnerIDs", sPartnerIDs)
            oCommand.ExecuteNonQuery()
            oCommand = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresPartnerKereses}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores a text message received from a phone. It also attaches the most recent known device
    ''' name for that address, taken from the presence history.
    ''' </summary>
    Public Sub SaveSikeresSzovegesUzenetFogadas(ByVal sBTDeviceAddress As String, _
                                                ByVal sSzovegesUzenet As String, _
                                                ByVal iBTExplorerInditasiEsemenyId As Integer)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            Dim iActualId As Integer
            Dim vActualMaxId As Object
            Dim sInsertCommand As String

            ' Message id is max SzovegesUzenetFogadasId plus one. It is computed before the name
            ' lookup, which reuses the same result variable.
            Dim sCommandText As String = "select max(SzovegesUzenetFogadasId) from BTFogadottSzovegesUzenetek"
            oCommand.CommandText = sCommandText
            vActualMaxId = oCommand.ExecuteScalar
            If TypeOf vActualMaxId Is System.DBNull Then
                iActualId = 0
            Else
                iActualId = CInt(vActualMaxId)
            End If
            iActualId += 1

            '----megpróbáljuk megszerezni az utolsó percceptort.
            Dim sDeviceName As String = ""
            ' Looks across all startup events and picks the row with the highest presence id that
            ' has a non-empty name. This is the latest name seen for the address.
            sCommandText = "SELECT BTDeviceName FROM BTDeviceHistory " & _
            "WHERE BTDeviceAddress = @BTDeviceAddress " & _
            "AND BTDeviceName <> '' ORDER BY BTDeviceJelenletId DESC LIMIT 1"
            oCommand.CommandText = sCommandText
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            vActualMaxId = oCommand.ExecuteScalar
            ' ExecuteScalar returns Nothing when no row matches, while a null column gives DBNull.
            ' Both leave the name empty.
            If vActualMaxId IsNot Nothing AndAlso Not TypeOf vActualMaxId Is System.DBNull Then
                sDeviceName = vActualMaxId
                ' Colons are removed from any stored name, so a real name containing colons is
                ' saved without them.
                sDeviceName = Replace(sDeviceName, ":", "")
                ' A name that equals the address once colons are removed is treated as no name.
                ' For example, a stored name "AA:BB:CC" with address "AABBCC" gives an empty name.
                If sDeviceName = sBTDeviceAddress Then
                    sDeviceName = ""
                End If
            End If
            ' Column order: message id, startup event id, address, device name, message text,
            ' formatted timestamp, and a trailing 0.
            sInsertCommand = "insert into BTFogadottSzovegesUzenetek Values(" & _
            iActualId & "," & _
            iBTExplorerInditasiEsemenyId & ",@BTDeviceAddress,@DeviceName,@SzovegesUzenet,'" & _
            Format(Now, "yyyy.MM.dd HH:mm:ss") & "',0)"

            oCommand.CommandText = sInsertCommand
            ' The address parameter is already bound from the name lookup, so the collection is
            ' cleared first to avoid adding the same parameter twice.
            oCommand.Parameters.Clear()
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            oCommand.Parameters.AddWithValue("@DeviceName", sDeviceName)
            oCommand.Parameters.AddWithValue("@SzovegesUzenet", sSzovegesUzenet)
            Dim i As Integer = oCommand.ExecuteNonQuery
            oCommand = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresSzovegesUzenetFogadas}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Next max+1 id of a table whose ids the code assigns; 1 on an empty table.
    ''' </summary>
    Private Function GetKovetkezoId(ByVal sTabla As String, ByVal sIdOszlop As String) As Integer
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = "select max(" & sIdOszlop & ") from " & sTabla
            Dim vActualMaxId As Object = oCommand.ExecuteScalar
            If TypeOf vActualMaxId Is System.DBNull Then Return 1
            Return CInt(vActualMaxId) + 1
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKovetkezoId}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Id of the next message of one kind (sUzenetTipus: Szoveges, Kepes, Hang, Nevjegy or
    ''' KozonsegesFile) due for the phone, or -1: not deleted, active, started and not past its
    ''' stored end (the midnight after the last valid day, so the whole last day counts, as the
    ''' lists colour it), not in the phone's BTElkuldott rows and, when
    ''' bUzenetElutasitasokFigyelembeVetele is set, not in its BTVisszaUtasitott rows. Lowest id
    ''' first.
    ''' </summary>
    Private Function GetKuldendoUzenetId(ByVal sUzenetTipus As String, ByVal sBTDeviceAddress As String, ByVal bUzenetElutasitasokFigyelembeVetele As Boolean) As Integer
        Try
            Dim sId As String = sUzenetTipus & "UzenetId"
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = "SELECT " & sId & " FROM BTKuldheto" & sUzenetTipus & "Uzenetek " & _
                "WHERE Torolt <> 1 AND Aktiv <> 0 AND ErvenyessegKezdete <= @Most AND ErvenyessegVege >= @Most " & _
                "AND " & sId & " NOT IN (SELECT " & sId & " FROM BTElkuldott" & sUzenetTipus & "Uzenetek WHERE BTDeviceAddress = @BTDeviceAddress) "
            If bUzenetElutasitasokFigyelembeVetele Then
                oCommand.CommandText &= "AND " & sId & " NOT IN (SELECT " & sId & " FROM BTVisszaUtasitott" & sUzenetTipus & "Uzenetek WHERE BTDeviceAddress = @BTDeviceAddress) "
            End If
            oCommand.CommandText &= "ORDER BY " & sId & " LIMIT 1"
            oCommand.Parameters.AddWithValue("@Most", Now.ToOADate)
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            Dim vId As Object = oCommand.ExecuteScalar
            If vId Is Nothing Then Return -1
            Return CInt(vId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKuldendoUzenetId}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The text due for the phone: first a pending partner-search result, then a pending control
    ''' message reply, then the next campaign text (see GetKuldendoUzenetId), or Nothing.
    ''' </summary>
    Public Function GetKuldendoSzovegesUzenet(ByVal sBTDeviceAddress As String, ByVal bUzenetElutasitasokFigyelembeVetele As Boolean) As clsBTSzovegesUzenet
        Try
            GetKuldendoSzovegesUzenet = GetKeresesreAdottKuldendoSzovegesValaszUzenet(sBTDeviceAddress)
            If GetKuldendoSzovegesUzenet Is Nothing Then GetKuldendoSzovegesUzenet = GetVezerloUzenetreKuldendoSzovegesValaszUzenet(sBTDeviceAddress)
            If GetKuldendoSzovegesUzenet Is Nothing Then
                Dim iSzovegesUzenetId As Integer = GetKuldendoUzenetId("Szoveges", sBTDeviceAddress, bUzenetElutasitasokFigyelembeVetele)
                If iSzovegesUzenetId >= 0 Then GetKuldendoSzovegesUzenet = GetSzovegesUzenet(iSzovegesUzenetId)
            End If
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKuldendoSzovegesUzenet}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The next picture due for the phone (see GetKuldendoUzenetId), loaded whole, or Nothing.
    ''' </summary>
    Public Function GetKuldendoKepesUzenet(ByVal sBTDeviceAddress As String, ByVal bUzenetElutasitasokFigyelembeVetele As Boolean) As clsBTKepesUzenet
        Try
            Dim iKepesUzenetId As Integer = GetKuldendoUzenetId("Kepes", sBTDeviceAddress, bUzenetElutasitasokFigyelembeVetele)
            If iKepesUzenetId < 0 Then Return Nothing
            Return GetKepesUzenet(iKepesUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKuldendoKepesUzenet}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The sound due for the phone: first a pending request (GetKuldendoKertHangUzenet), then the
    ''' next campaign sound (see GetKuldendoUzenetId), or Nothing.
    ''' </summary>
    Public Function GetKuldendoHangUzenet(ByVal sBTDeviceAddress As String, ByVal bUzenetElutasitasokFigyelembeVetele As Boolean) As clsBTHangUzenet
        Try
            GetKuldendoHangUzenet = GetKuldendoKertHangUzenet(sBTDeviceAddress)
            If GetKuldendoHangUzenet Is Nothing Then
                Dim iHangUzenetId As Integer = GetKuldendoUzenetId("Hang", sBTDeviceAddress, bUzenetElutasitasokFigyelembeVetele)
                If iHangUzenetId >= 0 Then GetKuldendoHangUzenet = GetHangUzenet(iHangUzenetId)
            End If
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKuldendoHangUzenet}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The next contact card due for the phone (see GetKuldendoUzenetId), loaded whole, or Nothing.
    ''' </summary>
    Public Function GetKuldendoNevjegyUzenet(ByVal sBTDeviceAddress As String, ByVal bUzenetElutasitasokFigyelembeVetele As Boolean) As clsBTNevjegyUzenet
        Try
            Dim iNevjegyUzenetId As Integer = GetKuldendoUzenetId("Nevjegy", sBTDeviceAddress, bUzenetElutasitasokFigyelembeVetele)
            If iNevjegyUzenetId < 0 Then Return Nothing
            Return GetNevjegyUzenet(iNevjegyUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKuldendoNevjegyUzenet}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The next common file due for the phone (see GetKuldendoUzenetId), loaded whole, or Nothing.
    ''' </summary>
    Public Function GetKuldendoKozonsegesFileUzenet(ByVal sBTDeviceAddress As String, ByVal bUzenetElutasitasokFigyelembeVetele As Boolean) As clsBTKozonsegesFileUzenet
        Try
            Dim iKozonsegesFileUzenetId As Integer = GetKuldendoUzenetId("KozonsegesFile", sBTDeviceAddress, bUzenetElutasitasokFigyelembeVetele)
            If iKozonsegesFileUzenetId < 0 Then Return Nothing
            Return GetKozonsegesFileUzenet(iKozonsegesFileUzenetId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetKuldendoKozonsegesFileUzenet}" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Records a delivery of one kind as SaveSikeresSzovegesUzenetKuldes records a text: max+1
    ''' send id, run id, message id, address and the time as OADate.
    ''' </summary>
    Private Sub SaveSikeresUzenetKuldes(ByVal sUzenetTipus As String, ByVal sBTDeviceAddress As String, ByVal iUzenetId As Integer, ByVal iBTExplorerInditasiEsemenyId As Integer)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = "insert into BTElkuldott" & sUzenetTipus & "Uzenetek Values(@KuldesId, @BTExplorerInditasId, @UzenetId, @BTDeviceAddress, @Idopont)"
            oCommand.Parameters.AddWithValue("@KuldesId", GetKovetkezoId("BTElkuldott" & sUzenetTipus & "Uzenetek", sUzenetTipus & "UzenetKuldesId"))
            oCommand.Parameters.AddWithValue("@BTExplorerInditasId", iBTExplorerInditasiEsemenyId)
            oCommand.Parameters.AddWithValue("@UzenetId", iUzenetId)
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            oCommand.Parameters.AddWithValue("@Idopont", Now.ToOADate)
            oCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresUzenetKuldes}" & ex.Message)
        End Try
    End Sub

    Public Sub SaveSikeresKepesUzenetKuldes(ByVal sBTDeviceAddress As String, ByVal iKepesUzenetId As Integer, ByVal iBTExplorerInditasiEsemenyId As Integer)
        Try
            SaveSikeresUzenetKuldes("Kepes", sBTDeviceAddress, iKepesUzenetId, iBTExplorerInditasiEsemenyId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresKepesUzenetKuldes}" & ex.Message)
        End Try
    End Sub

    Public Sub SaveSikeresHangUzenetKuldes(ByVal sBTDeviceAddress As String, ByVal iHangUzenetId As Integer, ByVal iBTExplorerInditasiEsemenyId As Integer)
        Try
            SaveSikeresUzenetKuldes("Hang", sBTDeviceAddress, iHangUzenetId, iBTExplorerInditasiEsemenyId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresHangUzenetKuldes}" & ex.Message)
        End Try
    End Sub

    Public Sub SaveSikeresNevjegyUzenetKuldes(ByVal sBTDeviceAddress As String, ByVal iNevjegyUzenetId As Integer, ByVal iBTExplorerInditasiEsemenyId As Integer)
        Try
            SaveSikeresUzenetKuldes("Nevjegy", sBTDeviceAddress, iNevjegyUzenetId, iBTExplorerInditasiEsemenyId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresNevjegyUzenetKuldes}" & ex.Message)
        End Try
    End Sub

    Public Sub SaveSikeresKozonsegesFileUzenetKuldes(ByVal sBTDeviceAddress As String, ByVal iKozonsegesFileUzenetId As Integer, ByVal iBTExplorerInditasiEsemenyId As Integer)
        Try
            SaveSikeresUzenetKuldes("KozonsegesFile", sBTDeviceAddress, iKozonsegesFileUzenetId, iBTExplorerInditasiEsemenyId)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresKozonsegesFileUzenetKuldes}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Marks a sound request answered (Statusz 1), so GetKuldendoKertHangUzenet skips it.
    ''' </summary>
    Public Sub SaveSikeresKertHangUzenetKuldes(ByVal iHangUzenetKeresId As Integer)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = "UPDATE BTKertHangUzenetek SET Statusz = 1 WHERE HangUzenetKeresId = @HangUzenetKeresId"
            oCommand.Parameters.AddWithValue("@HangUzenetKeresId", iHangUzenetKeresId)
            oCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresKertHangUzenetKuldes}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Marks a partner-search result answered (BTStatusz 1) and fills the answer time, the column
    ''' the insert leaves null, in the insert's text format.
    ''' </summary>
    Public Sub SaveSikeresPartnerKeresesreKuldottValasz(ByVal iPartnerKeresesiEredmenyId As Integer)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = "UPDATE BTPartnerKeresesiEredmenyek SET BTStatusz = 1, BTValaszIdopontja = @Idopont WHERE BTKeresesiEredmenyId = @KeresesiEredmenyId"
            oCommand.Parameters.AddWithValue("@Idopont", Format(Now, "yyyy.MM.dd HH:mm:ss"))
            oCommand.Parameters.AddWithValue("@KeresesiEredmenyId", iPartnerKeresesiEredmenyId)
            oCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresPartnerKeresesreKuldottValasz}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Marks a received control message answered (Statusz 1).
    ''' </summary>
    Public Sub SaveSikeresVezerloUzenetreKuldottValasz(ByVal iFogadottVezerloUzenetId As Integer)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = "UPDATE BTFogadottVezerloUzenetek SET Statusz = 1 WHERE FogadottVezerloUzenetId = @FogadottVezerloUzenetId"
            oCommand.Parameters.AddWithValue("@FogadottVezerloUzenetId", iFogadottVezerloUzenetId)
            oCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresVezerloUzenetreKuldottValasz}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores a control message ("CMD:...") a phone sent, unanswered (Statusz 0): max+1 id, run
    ''' id, address, text and the time as OADate.
    ''' </summary>
    Public Sub SaveSikeresControlMessageByBTDevice(ByVal sBTDeviceAddress As String, ByVal sSzovegesUzenet As String, ByVal iBTExplorerInditasiEsemenyId As Integer)
        Try
            Dim oCommand As Data.SQLite.SQLiteCommand = moConnection.CreateCommand()
            oCommand.CommandText = "insert into BTFogadottVezerloUzenetek Values(@FogadottVezerloUzenetId, @BTExplorerInditasiEsemenyId, @BTDeviceAddress, @VezerloUzenet, @Idopont, 0)"
            oCommand.Parameters.AddWithValue("@FogadottVezerloUzenetId", GetKovetkezoId("BTFogadottVezerloUzenetek", "FogadottVezerloUzenetId"))
            oCommand.Parameters.AddWithValue("@BTExplorerInditasiEsemenyId", iBTExplorerInditasiEsemenyId)
            oCommand.Parameters.AddWithValue("@BTDeviceAddress", sBTDeviceAddress)
            oCommand.Parameters.AddWithValue("@VezerloUzenet", sSzovegesUzenet)
            oCommand.Parameters.AddWithValue("@Idopont", Now.ToOADate)
            oCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveSikeresControlMessageByBTDevice}" & ex.Message)
        End Try
    End Sub

End Class
