''' <summary>
''' Holds a text message in sUzenetSzovege with the same device, timing and partner fields as the
''' other message holders, plus three integer ids.
''' </summary>
Public Class clsBTSzovegesUzenet
   Public iUzenetId As Integer
   Public sVisibleId As String
   Public sUzenetSzovege As String
   Public sBTDeviceAddress As String
   Public sBTDeviceName As String
   Public dtIdopont As DateTime
   Public dtErvenyessegKezdete As DateTime
   Public dtErvenyessegVege As DateTime
   Public bAktiv As Boolean
   Public iPartnerId As Integer
   Public sPartnerNev As String

   ''' <summary>
   ''' These Integer fields read zero until assigned.
   ''' </summary>
   Public iFogadottSzovegesUzenetStatusz As Integer
   Public iPartnerKeresesEredmenyId As Integer
   Public iFogadottVezerloUzenetId As Integer
End Class
