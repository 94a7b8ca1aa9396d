Option Strict Off
Option Explicit On
Imports System.Data.SQLite

Partial Public Class clsDatabase

  ''' <summary>
  ''' Reads and updates the station's SQLite database through the one shared connection in
  ''' moConnection, which every method uses through CreateCommand, so it must already be open before
  ''' any call. Five parallel groups cover the message kinds. Soft-delete methods set Torolt = 1 on
  ''' a row, and the listing methods skip rows with that flag, while the send-history and
  ''' file-retrieval methods read rows whatever the flag is. Each reader is drained into new
  ''' business objects, and stored dates are OLE Automation numbers converted with Date.FromOADate.
  ''' Every failure is rethrown as a plain Exception prefixed with the class and method name.
  ''' </summary>
  Private moConnection As SQLiteConnection
  Private mbRegisztraltVerzio As Boolean


  ''' <summary>
  ''' Soft-deletes a text message by setting its Torolt flag to 1. The row stays in the table, so
  ''' OsszesKuldhetoSzovegesUzenet stops listing it but it still exists for lookups by id. An id
  ''' that matches no row updates nothing and raises no error.
  ''' </summary>
  Public Sub TorlesSzovegesUzenet(ByVal iUzenetId As Integer)
    Try
      Dim oCmd As SQLiteCommand
      oCmd = moConnection.CreateCommand
      Dim sSQL As String
      sSQL = "Update BTKuldhetoSzovegesUzenetek set Torolt = 1 where SzovegesUzenetId = " & iUzenetId
      oCmd.CommandText = sSQL
      oCmd.ExecuteNonQuery()
      oCmd = Nothing
    Catch ex As Exception
      ' Only the message of the original exception is kept: callers see the class name, the method
      ' name and that message joined into one string.
      Throw New Exception(Me.GetType.ToString & ".TorlesSzovegesUzenet}" & ex.Message)
    End Try
  End Sub
  ''' <summary>
  ''' Same soft-delete as for text messages, on the picture table. RetrieveKepesUzenetImage does not
  ''' check Torolt, so a flagged picture can still be fetched by its id.
  ''' </summary>
  Public Sub TorlesKepesUzenet(ByVal iUzenetId As Integer)
    Try
      Dim oCmd As SQLiteCommand
      oCmd = moConnection.CreateCommand
      Dim sSQL As String
      sSQL = "Update BTKuldhetoKepesUzenetek set Torolt = 1  where KepesUzenetId = " & iUzenetId
      oCmd.CommandText = sSQL
      oCmd.ExecuteNonQuery()
      oCmd = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".TorlesKepesUzenet}" & ex.Message)
    End Try
  End Sub
  ''' <summary>
  ''' Same soft-delete on the sound table. RetrieveHangUzenetFile ignores the flag, so the sound
  ''' bytes of a flagged message can still be read.
  ''' </summary>
  Public Sub TorlesHangUzenet(ByVal iUzenetId As Integer)
    Try
      Dim oCmd As SQLiteCommand
      oCmd = moConnection.CreateCommand
      Dim sSQL As String
      sSQL = "Update BTKuldhetoHangUzenetek set Torolt = 1 where HangUzenetId = " & iUzenetId
      oCmd.CommandText = sSQL
      oCmd.ExecuteNonQuery()
      oCmd = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".TorlesHangUzenet}" & ex.Message)
    End Try
  End Sub
  ''' <summary>
  ''' Soft-deletes a contact-card message. OsszesKuldhetoNevjegyUzenet hides it afterwards, but
  ''' GetNevjegyUzenet does not filter on Torolt and still loads it by id.
  ''' </summary>
  Public Sub TorlesNevjegyUzenet(ByVal iUzenetId As Integer)
    Try
      Dim oCmd As SQLiteCommand
      oCmd = moConnection.CreateCommand
      Dim sSQL As String
      sSQL = "Update BTKuldhetoNevjegyUzenetek set Torolt = 1 where NevjegyUzenetId = " & iUzenetId
      oCmd.CommandText = sSQL
      oCmd.ExecuteNonQuery()
      oCmd = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".TorlesNevjegyUzenet}" & ex.Message)
    End Try
  End Sub
  ''' <summary>
  ''' Soft-deletes a plain-file message. RetrieveKozonsegesFileUzenetFile still returns its bytes
  ''' because it does not filter on Torolt.
  ''' </summary>
  Public Sub TorlesKozonsegesFileUzenet(ByVal iUzenetId As Integer)
    Try
      Dim oCmd As SQLiteCommand
      oCmd = moConnection.CreateCommand
      Dim sSQL As String
      sSQL = "Update BTKuldhetoKozonsegesFileUzenetek set Torolt = 1 where KozonsegesFileUzenetId = " & iUzenetId
      oCmd.CommandText = sSQL
      oCmd.ExecuteNonQuery()
      oCmd = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".TorlesKozonsegesFileUzenet}" & ex.Message)
    End Try
  End Sub


  ''' <summary>
  ''' Counts the distinct phone addresses present at some time on the day of dtDatum (its time of
  ''' day is ignored): rows of BTDeviceHistory that entered before the day's end and left on or
  ''' after its start, or have not left yet.
  ''' </summary>
  Public Function OsszesLatogatoSzamaAdottNapon(ByVal dtDatum As Date) As Integer
    Try
      Dim oCmd As SQLiteCommand = moConnection.CreateCommand
      oCmd.CommandText = "select count(distinct BTDeviceAddress) from BTDeviceHistory where BTDeviceBelepesIdopontja < @NapVege " & _
        "and (BTDeviceKilepesIdopontja is null or BTDeviceKilepesIdopontja >= @NapKezdete)"
      oCmd.Parameters.AddWithValue("@NapKezdete", dtDatum.Date.ToOADate)
      oCmd.Parameters.AddWithValue("@NapVege", dtDatum.Date.AddDays(1).ToOADate)
      OsszesLatogatoSzamaAdottNapon = CInt(oCmd.ExecuteScalar)
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".OsszesLatogatoSzamaAdottNapon}" & ex.Message)
    End Try
  End Function

  ''' <summary>
  ''' Reads the send log for text messages, where each row records which message went to which
  ''' device address and when. With the default of 0 every logged send is returned. Any other value
  ''' keeps only rows whose BTExplorerInditasId equals it, so a run numbered 0 cannot be selected on
  ''' its own.
  ''' </summary>
  Public Function OsszesElkuldottSzovegesUzenet(Optional ByVal iBTExplorerInditasId As Integer = 0) As colBTSzovegesUzenetek
    Try
      Dim colBTSzovegesUzenetek As New colBTSzovegesUzenetek
      Dim sSQL As String
      If iBTExplorerInditasId = 0 Then
        sSQL = "select SzovegesUzenetKuldesId, SzovegesUzenetId, BTDeviceAddress, Idopont from BTElkuldottSzovegesUzenetek"
      Else
        sSQL = "select SzovegesUzenetKuldesId, SzovegesUzenetId, BTDeviceAddress, Idopont from BTElkuldottSzovegesUzenetek Where BTExplorerInditasId = " & iBTExplorerInditasId
      End If

      Dim oCmd As SQLiteCommand = moConnection.CreateCommand
      oCmd.CommandText = sSQL
      Dim oDR As SQLiteDataReader = oCmd.ExecuteReader
      Dim oBTSzovegesUzenet As clsBTSzovegesUzenet
      ' Column 0, the log row's own id, is selected but never read; the object is filled from
      ' columns 1 to 3 only.
      While oDR.Read
        oBTSzovegesUzenet = New clsBTSzovegesUzenet
        oBTSzovegesUzenet.iUzenetId = oDR.GetInt32(1)
        oBTSzovegesUzenet.sBTDeviceAddress = oDR.GetString(2)
        oBTSzovegesUzenet.sBTDeviceName = oDR.GetString(2)
        ' Idopont must be stored as a real number because GetDouble is used. For example, 1.5
        ' converts to noon on the day after the OLE Automation epoch.
        oBTSzovegesUzenet.dtIdopont = Date.FromOADate(oDR.GetDouble(3))
        colBTSzovegesUzenetek.Add(oBTSzovegesUzenet)
        oBTSzovegesUzenet = Nothing
      End While
      oDR.Close()
      OsszesElkuldottSzovegesUzenet = colBTSzovegesUzenetek
      oBTSzovegesUzenet = Nothing
      colBTSzovegesUzenetek = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".OsszesElkuldottSzovegesUzenet}" & ex.Message)
    End Try
  End Function
  ''' <summary>
  ''' Same pattern as OsszesElkuldottSzovegesUzenet, over the picture send log. A value of 0 means
  ''' all runs, and no ORDER BY is given, so rows come back in whatever order SQLite returns them.
  ''' </summary>
  Public Function OsszesElkuldottKepesUzenet(Optional ByVal iBTExplorerInditasId As Integer = 0) As colBTKepesUzenetek
    Try
      Dim colBTKepesUzenetek As New colBTKepesUzenetek
      Dim sSQL As String
      If iBTExplorerInditasId = 0 Then
        sSQL = "select KepesUzenetKuldesId, KepesUzenetId, BTDeviceAddress, Idopont from BTElkuldottKepesUzenetek"
      Else
        sSQL = "select KepesUzenetKuldesId, KepesUzenetId, BTDeviceAddress, Idopont from BTElkuldottKepesUzenetek Where BTExplorerInditasId = " & iBTExplorerInditasId
      End If

      Dim oCmd As SQLiteCommand = moConnection.CreateCommand
      oCmd.CommandText = sSQL
      Dim oDR As SQLiteDataReader = oCmd.ExecuteReader
      Dim oBTKepesUzenet As clsBTKepesUzenet
      While oDR.Read
        oBTKepesUzenet = New clsBTKepesUzenet
        oBTKepesUzenet.iUzenetId = oDR.GetInt32(1)
        oBTKepesUzenet.sBTDeviceAddress = oDR.GetString(2)
        oBTKepesUzenet.sBTDeviceName = oDR.GetString(2)
        oBTKepesUzenet.dtIdopont = Date.FromOADate(oDR.GetDouble(3))
        colBTKepesUzenetek.Add(oBTKepesUzenet)
        oBTKepesUzenet = Nothing
      End While
      oDR.Close()
      OsszesElkuldottKepesUzenet = colBTKepesUzenetek
      oBTKepesUzenet = Nothing
      colBTKepesUzenetek = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".OsszesElkuldottKepesUzenet}" & ex.Message)
    End Try
  End Function
  ''' <summary>
  ''' Same pattern over the plain-file send log: the optional run id filters on BTExplorerInditasId,
  ''' and 0 returns every logged send.
  ''' </summary>
  Public Function OsszesElkuldottKozonsegesFileUzenet(Optional ByVal iBTExplorerInditasId As Integer = 0) As colBTKozonsegesFileUzenetek
    Try
      Dim colBTKozonsegesFileUzenetek As New colBTKozonsegesFileUzenetek
      Dim sSQL As String
      If iBTExplorerInditasId = 0 Then
        sSQL = "select KozonsegesFileUzenetKuldesId, KozonsegesFileUzenetId, BTDeviceAddress, Idopont from BTElkuldottKozonsegesFileUzenetek"
      Else
        sSQL = "select KozonsegesFileUzenetKuldesId, KozonsegesFileUzenetId, BTDeviceAddress, Idopont from BTElkuldottKozonsegesFileUzenetek Where BTExplorerInditasId = " & iBTExplorerInditasId
      End If

      Dim oCmd As SQLiteCommand = moConnection.CreateCommand
      oCmd.CommandText = sSQL
      Dim oDR As SQLiteDataReader = oCmd.ExecuteReader
      Dim oBTKozonsegesFileUzenet As clsBTKozonsegesFileUzenet
      While oDR.Read
        oBTKozonsegesFileUzenet = New clsBTKozonsegesFileUzenet
        oBTKozonsegesFileUzenet.iUzenetId = oDR.GetInt32(1)
        oBTKozonsegesFileUzenet.sBTDeviceAddress = oDR.GetString(2)
        oBTKozonsegesFileUzenet.sBTDeviceName = oDR.GetString(2)
        oBTKozonsegesFileUzenet.dtIdopont = Date.FromOADate(oDR.GetDouble(3))
        colBTKozonsegesFileUzenetek.Add(oBTKozonsegesFileUzenet)
        oBTKozonsegesFileUzenet = Nothing
      End While
      oDR.Close()
      OsszesElkuldottKozonsegesFileUzenet = colBTKozonsegesFileUzenetek
      oBTKozonsegesFileUzenet = Nothing
      colBTKozonsegesFileUzenetek = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".OsszesElkuldottKozonsegesFileUzenet}" & ex.Message)
    End Try
  End Function
  ''' <summary>
  ''' Same pattern over the sound send log, with the same timestamp rule: Idopont must be a real OLE
  ''' Automation value for GetDouble to succeed.
  ''' </summary>
  Public Function OsszesElkuldottHangUzenet(Optional ByVal iBTExplorerInditasId As Integer = 0) As colBTHangUzenetek
    Try
      Dim colBTHangUzenetek As New colBTHangUzenetek
      Dim sSQL As String
      If iBTExplorerInditasId = 0 Then
        sSQL = "select HangUzenetKuldesId, HangUzenetId, BTDeviceAddress, Idopont from BTElkuldottHangUzenetek"
      Else
        sSQL = "select HangUzenetKuldesId, HangUzenetId, BTDeviceAddress, Idopont from BTElkuldottHangUzenetek Where BTExplorerInditasId = " & iBTExplorerInditasId
      End If

      Dim oCmd As SQLiteCommand = moConnection.CreateCommand
      oCmd.CommandText = sSQL
      Dim oDR As SQLiteDataReader = oCmd.ExecuteReader
      Dim oBTHangUzenet As clsBTHangUzenet
      While oDR.Read
        oBTHangUzenet = New clsBTHangUzenet
        oBTHangUzenet.iUzenetId = oDR.GetInt32(1)
        oBTHangUzenet.sBTDeviceAddress = oDR.GetString(2)
        oBTHangUzenet.sBTDeviceName = oDR.GetString(2)
        oBTHangUzenet.dtIdopont = Date.FromOADate(oDR.GetDouble(3))
        colBTHangUzenetek.Add(oBTHangUzenet)
        oBTHangUzenet = Nothing
      End While
      oDR.Close()
      OsszesElkuldottHangUzenet = colBTHangUzenetek
      oBTHangUzenet = Nothing
      colBTHangUzenetek = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".OsszesElkuldottHangUzenet}" & ex.Message)
    End Try
  End Function
  ''' <summary>
  ''' Same pattern over the contact-card send log; each log row becomes one clsBTNevjegyUzenet
  ''' carrying only the id, address and time.
  ''' </summary>
  Public Function OsszesElkuldottNevjegyUzenet(Optional ByVal iBTExplorerInditasId As Integer = 0) As colBTNevjegyUzenetek
    Try
      Dim colBTNevjegyUzenetek As New colBTNevjegyUzenetek
      Dim sSQL As String
      If iBTExplorerInditasId = 0 Then
        sSQL = "select NevjegyUzenetKuldesId, NevjegyUzenetId, BTDeviceAddress, Idopont from BTElkuldottNevjegyUzenetek"
      Else
        sSQL = "select NevjegyUzenetKuldesId, NevjegyUzenetId, BTDeviceAddress, Idopont from BTElkuldottNevjegyUzenetek Where BTExplorerInditasId = " & iBTExplorerInditasId
      End If

      Dim oCmd As SQLiteCommand = moConnection.CreateCommand
      oCmd.CommandText = sSQL
      Dim oDR As SQLiteDataReader = oCmd.ExecuteReader
      Dim oBTNevjegyUzenet As clsBTNevjegyUzenet
      While oDR.Read
        oBTNevjegyUzenet = New clsBTNevjegyUzenet
        oBTNevjegyUzenet.iUzenetId = oDR.GetInt32(1)
        oBTNevjegyUzenet.sBTDeviceAddress = oDR.GetString(2)
        oBTNevjegyUzenet.sBTDeviceName = oDR.GetString(2)
        oBTNevjegyUzenet.dtIdopont = Date.FromOADate(oDR.GetDouble(3))
        colBTNevjegyUzenetek.Add(oBTNevjegyUzenet)
        oBTNevjegyUzenet = Nothing
      End While
      oDR.Close()
      OsszesElkuldottNevjegyUzenet = colBTNevjegyUzenetek
      oBTNevjegyUzenet = Nothing
      colBTNevjegyUzenetek = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".OsszesElkuldottNevjegyUzenet}" & ex.Message)
    End Try
  End Function


  ''' <summary>
  ''' Loads the stored bytes and file name of a plain-file message by its id. The result starts as
  ''' Nothing and sFileName is written only when a row is found. For an unknown id the caller gets
  ''' Nothing, and sFileName keeps whatever value it held before the call.
  ''' </summary>
  Public Function RetrieveKozonsegesFileUzenetFile(ByVal iKozonsegesFileUzenetId As Integer, ByRef sFileName As String) As Byte()
    Try
      RetrieveKozonsegesFileUzenetFile = Nothing

      Dim sSQL As String = "select KozonsegesFile, FileName from BTKuldhetoKozonsegesFileUzenetek where KozonsegesFileUzenetId = " & iKozonsegesFileUzenetId
      'open command
      Dim oCmd As SQLiteCommand = moConnection.CreateCommand
      oCmd.CommandText = sSQL
      Dim oDR As SQLiteDataReader = oCmd.ExecuteReader
      Do While oDR.Read
        ' DirectCast needs the column to arrive as a Byte array. A NULL KozonsegesFile comes back
        ' as DBNull, fails the cast and is rethrown with this method's prefix. If several rows
        ' matched, the last one would win.
        RetrieveKozonsegesFileUzenetFile = DirectCast(oDR.GetValue(0), Byte())
        sFileName = CStr(oDR.GetValue(1))
      Loop
      oDR.Close()
      oCmd = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".RetrieveKozonsegesFileUzenetFile}" & ex.Message)
    End Try
  End Function
  ''' <summary>
  ''' Loads a picture message's bytes and file name by id with the same rules: Nothing and an
  ''' untouched sFileName when no row matches. The ImageFile bytes are returned exactly as stored,
  ''' without being decoded into an image.
  ''' </summary>
  Public Function RetrieveKepesUzenetImage(ByVal iKepesUzenetId As Integer, ByRef sFileName As String) As Byte()
    Try
      RetrieveKepesUzenetImage = Nothing

      Dim sSQL As String = "select ImageFile, FileName from BTKuldhetoKepesUzenetek where KepesUzenetId = " & iKepesUzenetId
      'open command
      Dim oCmd As SQLiteCommand = moConnection.CreateCommand
      oCmd.CommandText = sSQL
      Dim oDR As SQLiteDataReader = oCmd.ExecuteReader
      Do While oDR.Read
        RetrieveKepesUzenetImage = DirectCast(oDR.GetValue(0), Byte())
        sFileName = CStr(oDR.GetValue(1))
      Loop
      oDR.Close()
      oCmd = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".RetrieveKepesUzenetImage}" & ex.Message)
    End Try
  End Function
  ''' <summary>
  ''' Loads a sound message's bytes and file name by id. On a match both values are replaced; with
  ''' no match the result is Nothing and sFileName is unchanged.
  ''' </summary>
  Public Function RetrieveHangUzenetFile(ByVal iHangUzenetId As Integer, ByRef sFileName As String) As Byte()
    Try
      RetrieveHangUzenetFile = Nothing

      Dim sSQL As String = "select HangFile, FileName from BTKuldhetoHangUzenetek where HangUzenetId = " & iHangUzenetId
      'open command
      Dim oCmd As SQLiteCommand = moConnection.CreateCommand
      oCmd.CommandText = sSQL
      Dim oDR As SQLiteDataReader = oCmd.ExecuteReader
      Do While oDR.Read()
        RetrieveHangUzenetFile = DirectCast(oDR.GetValue(0), Byte())
        sFileName = CStr(oDR.GetValue(1))
      Loop
      oDR.Close()
      oCmd = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".RetrieveHangUzenetFile}" & ex.Message)
    End Try
  End Function
  ''' <summary>
  ''' Lists contact-card messages that are not soft-deleted and whose id is not 0, with only the
  ''' summary fields needed for a list. Phone, address and the other detail columns are loaded one
  ''' card at a time by GetNevjegyUzenet.
  ''' </summary>
  Public Function OsszesKuldhetoNevjegyUzenet() As colBTNevjegyUzenetek
    Try
      Dim colBTNevjegyUzenetek As New colBTNevjegyUzenetek
      Dim sSQL As String = _
       "SELECT " & _
      "BTKuldhetoNevjegyUzenetek.NevjegyUzenetId, " & _
      "BTKuldhetoNevjegyUzenetek.Title, " & _
      "BTKuldhetoNevjegyUzenetek.FirstName, " & _
      "BTKuldhetoNevjegyUzenetek.MiddleName, " & _
      "BTKuldhetoNevjegyUzenetek.LastName, " & _
      "BTKuldhetoNevjegyUzenetek.Suffix, " & _
      "BTKuldhetoNevjegyUzenetek.Company, " & _
      "BTKuldhetoNevjegyUzenetek.ErvenyessegKezdete, " & _
      "BTKuldhetoNevjegyUzenetek.ErvenyessegVege, " & _
      "BTKuldhetoNevjegyUzenetek.Aktiv " & _
      "FROM BTKuldhetoNevjegyUzenetek WHERE BTKuldhetoNevjegyUzenetek.NevjegyUzenetId <> 0 AND Torolt <> 1"
      Dim oCmd As SQLiteCommand = moConnection.CreateCommand
      oCmd.CommandText = sSQL
      Dim oDR As SQLiteDataReader = oCmd.ExecuteReader
      Dim oBTNevjegyUzenet As clsBTNevjegyUzenet
      While oDR.Read
        oBTNevjegyUzenet = New clsBTNevjegyUzenet
        oBTNevjegyUzenet.iUzenetId = oDR.GetInt32(0)
        ' The name and company columns may be NULL. A NULL value leaves that field at whatever the
        ' new object starts with, instead of letting GetString throw.
        If Not TypeOf oDR.GetValue(1) Is DBNull Then oBTNevjegyUzenet.sTitle = oDR.GetString(1)
        If Not TypeOf oDR.GetValue(2) Is DBNull Then oBTNevjegyUzenet.sFirstName = oDR.GetString(2)
        If Not TypeOf oDR.GetValue(3) Is DBNull Then oBTNevjegyUzenet.sMiddleName = oDR.GetString(3)
        If Not TypeOf oDR.GetValue(4) Is DBNull Then oBTNevjegyUzenet.sLastName = oDR.GetString(4)
        If Not TypeOf oDR.GetValue(5) Is DBNull Then oBTNevjegyUzenet.sSuffix = oDR.GetString(5)
        If Not TypeOf oDR.GetValue(6) Is DBNull Then oBTNevjegyUzenet.sCompany = oDR.GetString(6)
        ' The validity dates have no NULL check, so both must be filled. CDbl accepts the value
        ' whether SQLite stored it as an integer or a real.
        oBTNevjegyUzenet.dtErvenyessegKezdete = Date.FromOADate(CDbl(oDR.GetValue(7)))
        ' The end date is moved back one day, so a stored 101 comes back as the same moment as
        ' 100. The table holds the day after the last valid day, and the object holds the last
        ' valid day itself.
        oBTNevjegyUzenet.dtErvenyessegVege = Date.FromOADate(CDbl(oDR.GetValue(8))).AddDays(-1)
        ' CBool turns any non-zero Aktiv value into True and 0 into False.
        oBTNevjegyUzenet.bAktiv = CBool(oDR.GetValue(9))
        ' Each entry is added under the key "#" followed by its id, so id 7 is keyed "#7".
        colBTNevjegyUzenetek.Add(oBTNevjegyUzenet, "#" & oBTNevjegyUzenet.iUzenetId)
        oBTNevjegyUzenet = Nothing
      End While
      oDR.Close()
      OsszesKuldhetoNevjegyUzenet = colBTNevjegyUzenetek
      oBTNevjegyUzenet = Nothing
      colBTNevjegyUzenetek = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoNevjegyUzenet}" & ex.Message)
    End Try
  End Function

  ''' <summary>
  ''' Lists text messages that are not soft-deleted and whose id is not 0, together with the partner
  ''' they belong to. The LEFT OUTER JOIN keeps messages whose PartnerId has no row in BTPartnerek.
  ''' For those, the partner columns come back NULL and are mapped below to PartnerId 0 and an empty
  ''' name.
  ''' </summary>
  Public Function OsszesKuldhetoSzovegesUzenet() As colBTSzovegesUzenetek
    Try
      Dim colBTSzovegesUzenetek As New colBTSzovegesUzenetek
      Dim sSQL As String = "SELECT BTKuldhetoSzovegesUzenetek.SzovegesUzenetId, " & _
        "BTKuldhetoSzovegesUzenetek.SzovegesUzenet, " & _
        "BTKuldhetoSzovegesUzenetek.ErvenyessegKezdete, " & _
        "BTKuldhetoSzovegesUzenetek.ErvenyessegVege, " & _
        "BTKuldhetoSzovegesUzenetek.Aktiv, " & _
        "BTPartnerek.PartnerId, " & _
        "BTPartnerek.PartnerNev " & _
        "FROM BTKuldhetoSzovegesUzenetek " & _
        "LEFT OUTER JOIN BTPartnerek ON BTKuldhetoSzovegesUzenetek.PartnerId = BTPartnerek.PartnerId " & _
        "WHERE BTKuldhetoSzovegesUzenetek.SzovegesUzenetId <> 0 AND Torolt <> 1"
      Dim oCmd As SQLiteCommand = moConnection.CreateCommand
      oCmd.CommandText = sSQL
      Dim oDR As SQLiteDataReader = oCmd.ExecuteReader
      Dim oBTSzovegesUzenet As clsBTSzovegesUzenet
      While oDR.Read
        oBTSzovegesUzenet = New clsBTSzovegesUzenet
        oBTSzovegesUzenet.iUzenetId = oDR.GetInt32(0)
        ' The message text is read without a NULL check, so every listed message must have
        ' SzovegesUzenet filled.
        oBTSzovegesUzenet.sUzenetSzovege = oDR.GetString(1)
        oBTSzovegesUzenet.dtErvenyessegKezdete = Date.FromOADate(CDbl(oDR.GetValue(2)))
        ' Same one-day shift as in the contact-card list, because the stored end is the first day
        ' after the validity period.
        oBTSzovegesUzenet.dtErvenyessegVege = Date.FromOADate(CDbl(oDR.GetValue(3))).AddDays(-1)
        oBTSzovegesUzenet.bAktiv = CBool(oDR.GetValue(4))
        ' A message with no matching partner gets PartnerId 0, which is how callers can tell it
        ' has no partner.
        If TypeOf oDR.GetValue(5) Is DBNull Then
          oBTSzovegesUzenet.iPartnerId = 0
        Else
          oBTSzovegesUzenet.iPartnerId = CInt(oDR.GetValue(5))
        End If

        If TypeOf oDR.GetValue(6) Is DBNull Then
          oBTSzovegesUzenet.sPartnerNev = ""
        Else
          oBTSzovegesUzenet.sPartnerNev = CStr(oDR.GetValue(6))
        End If
        colBTSzovegesUzenetek.Add(oBTSzovegesUzenet, "#" & oBTSzovegesUzenet.iUzenetId)
        oBTSzovegesUzenet = Nothing
      End While
      oDR.Close()
      OsszesKuldhetoSzovegesUzenet = colBTSzovegesUzenetek
      oBTSzovegesUzenet = Nothing
      colBTSzovegesUzenetek = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".OsszesKuldhetoSzovegesUzenet}" & ex.Message)
    End Try
  End Function


  ''' <summary>
  ''' Loads every partner, with no deletion filter, and keys each one "#" plus its PartnerId. Only
  ''' PartnerKeresoSzavak may be NULL. The name, address, phone, e-mail and contact columns are read
  ''' directly with GetString and must be filled.
  ''' </summary>
  Public Function OsszesPartner() As colBTPartner
    Try
      Dim colBTPartner As New colBTPartner
      Dim sSQL As String = "select PartnerId, PartnerNev, PartnerCim, PartnerTelefonszam, " & _
        "PartnerEmailCim, PartnerKapcsolattarto, PartnerKeresoSzavak from BTPartnerek"
      Dim oCmd As SQLiteCommand = moConnection.CreateCommand
      oCmd.CommandText = sSQL
      Dim oDR As SQLiteDataReader = oCmd.ExecuteReader
      Dim oPartner As clsBTPartner
      While oDR.Read()

        oPartner = New clsBTPartner
        oPartner.iPartnerId = oDR.GetInt32(0)
        oPartner.sPartnerNev = oDR.GetString(1)
        oPartner.sPartnerCim = oDR.GetString(2)
        oPartner.sPartnerTelefonszam = oDR.GetString(3)
        oPartner.sPartnerEmailCim = oDR.GetString(4)
        oPartner.sPartnerKapcsolattarto = oDR.GetString(5)
        ' A NULL search-word column becomes an empty string, so this field is never left Nothing
        ' by this method.
        If TypeOf oDR.Item(6) Is DBNull Then
          oPartner.sPartnerKeresoSzavak = ""
        Else
          oPartner.sPartnerKeresoSzavak = oDR.GetString(6)
        End If
        colBTPartner.Add(oPartner, "#" & oPartner.iPartnerId)
        oPartner = Nothing
      End While
      oDR.Close()
      OsszesPartner = colBTPartner
      oPartner = Nothing
      colBTPartner = Nothing
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".OsszesPartner}" & ex.Message)
    End Try
  End Function


  ''' <summary>
  ''' Finds a device's picture id from the first three octets of its Bluetooth address. The address
  ''' is expected as twelve hex digits without separators. It is upper-cased and its first three
  ''' octets are rebuilt in colon form, with the last three replaced by the literal text xx. For
  ''' example, 0011aabbccdd becomes 00:11:AA:xx:xx:xx, which must equal BTAddress exactly.
  ''' </summary>
  Public Function GetDevicePictureId(ByVal sBTAddress As String) As Integer
    Try
      GetDevicePictureId = 0
      sBTAddress = UCase(sBTAddress)
      ' Left and Mid return short or empty pieces rather than throwing, so a short input such as
      ' 0011 gives 00:11::xx:xx:xx and simply matches nothing. A colon-separated input such as
      ' 00:11:AA:... shifts the slices and gives 00::1:1::xx:xx:xx.
      Dim sMaskBTAddress As String = Left(sBTAddress, 2) & ":" & Mid(sBTAddress, 3, 2) & ":" & Mid(sBTAddress, 5, 2) & ":xx:xx:xx"
      Dim sSQL As String = "select BTDevicePictureId from BTDeviceAddressXDeviceNamePictureFile where BTAddress = @BTAddress"
      Dim oCmd As SQLiteCommand
      oCmd = moConnection.CreateCommand
      oCmd.CommandText = sSQL
      ' The mask is bound as a parameter rather than joined into the SQL text, so it is compared
      ' as a literal string.
      oCmd.Parameters.AddWithValue("@BTAddress", sMaskBTAddress)
      Dim oDR As SQLiteDataReader = oCmd.ExecuteReader
      ' Only the first matching row is used. With no match the result stays 0, so 0 means no
      ' picture is known for that prefix.
      While oDR.Read
        GetDevicePictureId = oDR.GetInt32(0)
        Exit While
      End While
      oDR.Close()
      Return GetDevicePictureId
    Catch ex As Exception
      Throw New Exception(Me.GetType.ToString & ".GetDevicePictureId}" & ex.Message)
    End Try
  End Function

  ''' <summary>
  ''' Loads one contact-card message with every stored field by its id, or returns Nothing if no row
  ''' has that id. Torolt is not checked, so a soft-deleted card is still returned here.
  ''' </summary>
  Public Function GetNevjegyUzenet(ByVal iNevjegyUzenetId As Integer) As clsBTNevjegyUzenet
    Try
      Dim oBTNevjegyUzenet As clsBTNevjegyUzenet = Nothing
      Dim sSQL As String = _
       "SELECT " & _
     "BTKuldhetoNevjegyUzenetek.NevjegyUzenetId," & _
     "BTKuldhetoNevjegyUzenetek.Title," & _
     "BTKuldhetoNevjegyUzenetek.FirstName," & _
     "BTKuldhetoNevjegyUzenetek.MiddleName," & _
     "BTKuldhetoNevjegyUzenetek.LastName," & _
     "BTKuldhetoNevjegyUzenetek.Suffix," & _
     "BTKuldhetoNevjegyUzenetek.Company," & _
     "BTKuldhetoNevjegyUzenetek.JobTitle," & _
     "BTKuldhetoNevjegyUzenetek.BusinessPhoneCountryCode," & _
     "BTKuldhetoNevjegyUzenetek.BusinessPhoneAreaCode," & _
     "BTKuldhetoNevjegyUzenetek.BusinessPhoneLocalNumber," & _
     "BTKuldhetoNevjegyUzenetek.BusinessPhoneExtension," & _
     "BTKuldhetoNevjegyUzenetek.HomePhoneCountryCode," & _
     "BTKuldhetoNevjegyUzenetek.HomePhoneAreaCode," & _
     "BTKuldhetoNevjegyUzenetek.HomePhoneLocalNumber," & _
     "BTKuldhetoNevjegyUzenetek.HomePhoneExtension," & _
     "BTKuldhetoNevjegyUzenetek.FaxPhoneCountryCode," & _
     "BTKuldhetoNevjegyUzenetek.FaxPhoneAreaCode," & _
     "BTKuldhetoNevjegyUzenetek.FaxPhoneLocalNumber," & _
     "BTKuldhetoNevjegyUzenetek.FaxPhoneExtension," & _
     "BTKuldhetoNevjegyUzenetek.MobilePhoneCountryCode," & _
     "BTKuldhetoNevjegyUzenetek.MobilePhoneAreaCode," & _
     "BTKuldhetoNevjegyUzenetek.MobilePhoneLocalNumber," & _
     "BTKuldhetoNevjegyUzenetek.MobilePhoneExtension," & _
     "BTKuldhetoNevjegyUzenetek.AddressStreet," & _
     "BTKuldhetoNevjegyUzenetek.AddressCity," & _
     "BTKuldhetoNevjegyUzenetek.AddressCountry," & _
     "BTKuldhetoNevjegyUzenetek.AddressState," & _
     "BTKuldhetoNevjegyUzenetek.AddressZIP," & _
     "BTKuldhetoNevjegyUzenetek.EmailAddress," & _
     "BTKuldhetoNevjegyUzenetek.WebPageAddress," & _
     "BTKuldhetoNevjegyUzenetek.ErvenyessegKezdete," & _
     "BTKuldhetoNevjegyUzenetek.ErvenyessegVege," & _
     "BTKuldhetoNevjegyUzenetek.Aktiv," & _
     "BTKuldhetoNevjegyUzenetek.NevjegyUzenetVisibleId " & _
     "FROM BTKuldhetoNevjegyUzenetek WHERE BTKuldhetoNevjegyUzenetek.NevjegyUzenetId = " & iNevjegyUzenetId
      Dim oCmd As SQLiteCommand
      oCmd = moConnection.CreateCommand
      oCmd.CommandText = sSQL
      Dim oDR As SQLiteDataReader = oCmd.ExecuteReader
      Do While oDR.Read
        oBTNevjegyUzenet = New clsBTNevjegyUzenet
        oBTNevjegyUzenet.iUzenetId = oDR.GetInt32(0)
        ' Unlike OsszesKuldhetoNevjegyUzenet, every text column here is read with GetString and no
        ' DBNull check. A row with any NULL text field therefore ends in a rethrown exception
        ' rather than a partly filled object.
        oBTNevjegyUzenet.sTitle = oDR.GetString(1)
        oBTNevjegyUzenet.sFirstName = oDR.GetString(2)
        oBTNevjegyUzenet.sMiddleName = oDR.GetString(3)
        oBTNevjegyUzenet.sLastName = oDR.GetString(4)
        oBTNevjegyUzenet.sSuffix = oDR.GetString(5)
        oBTNevjegyUzenet.sCompany = oDR.GetString(6)
        oBTNevjegyUzenet.sJobTitle = oDR.GetString(7)
        oBTNevjegyUzenet.sBusinessPhoneCountryCode = oDR.GetString(8)
        oBTNevjegyUzenet.sBusinessPhoneAreaCode = oDR.GetString(9)
        oBTNevjegyUzenet.sBusinessPhoneLocalNumber = oDR.GetString(10)
        oBTNevjegyUzenet.sBusinessPhoneExtension = oDR.GetString(11)
        oBTNevjegyUzenet.sHomePhoneCountryCode = oDR.GetString(12)
        oBTNevjegyUzenet.sHomePhoneAreaCode = oDR.GetString(13)
        oBTNevjegyUzenet.sHomePhoneLocalNumber = oDR.GetString(14)
        oBTNevjegyUzenet.sHomePhoneExtension = oDR.GetString(15)
        oBTNevjegyUzenet.sFaxPhoneCountryCode = oDR.GetString(16)
        oBTNevjegyUzenet.sFaxPhoneAreaCode = oDR.GetString(17)
        oBTNevjegyUzenet.sFaxPhoneLocalNumber = oDR.GetString(18)
        oBTNevjegyUzenet.sFaxPhoneExtension = oDR.GetString(19)
        oBTNevjegyUzenet.sMobilePhoneCountryCode = oDR.GetString(20)
        oBTNevjegyUzenet.sMobilePhoneAreaCode = oDR.GetString(21)
        oBTNevjegyUzenet.sMobilePhoneLocalNumber = oDR.GetString(22)
        oBTNevjegyUzenet.sMobilePhoneExtension = oDR.GetString(23)
        oBTNevjegyUzenet.sAddressStreet = oDR.GetString(24)
        oBTNevjegyUzenet.sAddressCity = oDR.GetString(25)
        oBTNevjegyUzenet.sAddressCountry = oDR.GetString(26)
        oBTNevjegyUzenet.sAddressState = oDR.GetString(27)
        oBTNevjegyUzenet.sAddressZIP = oDR.GetString(28)
        oBTNevjegyUzenet.sEmailAddress = oDR.GetString(29)
        oBTNevjegyUzenet.sWebPageAddress = oDR.GetString(30)
        ' Both validity dates go through CDbl first, so integer or real storage converts the same
        ' way as in the list methods.
        oBTNevjegyUzenet.dtErvenyessegKezdete = Date.FromOADate(CDbl(oDR.GetValue(31)))
        ' The same one-day shift applies: the stored day after validity becomes the last valid day
        ' in the object.
        oBTNevjegyUzenet.dtErvenyessegVege = Date.FromOADate(CDbl(oDR.GetValue(32))).AddDays(-1)
        oBTNevjegyUzenet.bAktiv = CBool(oDR.GetValue(33))
        ' CStr accepts a numeric or text NevjegyUzenetVisibleId, but a NULL value arrives as
        ' DBNull and fails the conversion.
        oBTNevjegyUzenet.sVisibleId = CStr(oDR.GetValue(34))
      Loop
      oDR.Close()
      GetNevjegyUzenet = oBTNevjegyUzenet
      oBTNevjegyUzenet = Nothing

    Catch ex As Exception

      Throw New Exception(Me.GetType.ToString & ".GetNevjegyUzenet}" & ex.Message)
    End Try
  End Function

End Class
