''' <summary>
''' Same field layout as the sound message holder, with the bytes in oImage and the path in
''' sImageFilePath; no field is checked or derived.
''' </summary>
Public Class clsBTKepesUzenet
   Public iUzenetId As Integer
   Public sVisibleId As String
   Public sKepesUzenetMegjegyzes As String
   Public sFileName As String
   ''' <summary>
   ''' Declared Integer, so sizes are bounded by Integer.MaxValue bytes.
   ''' </summary>
   Public lFileSize As Integer
   Public oImage() As Byte
   Public sBTDeviceAddress As String
   Public sBTDeviceName As String
   Public dtIdopont As DateTime
   Public dtErvenyessegKezdete As DateTime
   Public dtErvenyessegVege As DateTime
   Public bAktiv As Boolean
   Public sImageFilePath As String
   Public iPartnerId As Integer
   Public sPartnerNev As String
End Class
