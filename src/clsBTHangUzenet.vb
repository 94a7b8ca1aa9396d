''' <summary>
''' Plain holder with public fields and no logic; nothing ties lFileSize to the length of oHangFile
''' or to sHangFilePath, so callers must keep them in agreement.
''' </summary>
Public Class clsBTHangUzenet
   Public iUzenetId As Integer
   Public sVisibleId As String
   Public sHangUzenetMegjegyzes As String
   Public sFileName As String
   ''' <summary>
   ''' Declared Integer despite its prefix, so it holds sizes only up to Integer.MaxValue bytes.
   ''' </summary>
   Public lFileSize As Integer
   Public oHangFile() As Byte
   Public sBTDeviceAddress As String
   Public sBTDeviceName As String
   Public dtIdopont As DateTime
   Public dtErvenyessegKezdete As DateTime
   Public dtErvenyessegVege As DateTime
   Public bAktiv As Boolean
   Public sHangFilePath As String
   Public iPartnerId As Integer
   Public sPartnerNev As String
   Public iHangUzenetKeresId As Integer
End Class
