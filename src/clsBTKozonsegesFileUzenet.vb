''' <summary>
''' Mirrors the picture message holder field for field; the file bytes sit in oKozonsegesFile
''' and the path in sKozonsegesFilePath.
''' </summary>
Public Class clsBTKozonsegesFileUzenet
   Public iUzenetId As Integer
   Public sVisibleId As String
   Public sKozonsegesFileUzenetMegjegyzes As String
   Public sFileName As String
   ''' <summary>
   ''' Declared Integer, so sizes are bounded by Integer.MaxValue bytes.
   ''' </summary>
   Public lFileSize As Integer
   Public oKozonsegesFile() As Byte
   Public sBTDeviceAddress As String
   Public sBTDeviceName As String
   Public dtIdopont As DateTime
   Public dtErvenyessegKezdete As DateTime
   Public dtErvenyessegVege As DateTime
   Public bAktiv As Boolean
   Public sKozonsegesFilePath As String
   Public iPartnerId As Integer
   Public sPartnerNev As String
End Class
