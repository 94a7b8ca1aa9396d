''' <summary>
''' Holds one queued report with its timing, status code, and both SMS text and email subject, body
''' and attachment bytes; nothing here decides which of them is used.
''' </summary>
Public Class clsBTKuldendoAutomatikusJelentes
   Public iBTKuldendoAutomatikusJelentesId As Integer
   Public iBTAutomatikusJelentesId As Integer
   Public dtBTIdozites As DateTime
   Public iBTStatusz As Integer
   Public sBTErtesitesiCsatorna As String
   Public sBTErtesitesiCim As String
   Public sBTSms As String
   Public sBTEmailSubject As String
   Public sBTEmailMessageBody As String
   ''' <summary>
   ''' Stays Nothing until an array is assigned.
   ''' </summary>
   Public oBTEmailAttachment() As Byte
   ''' <summary>
   ''' DateTime is a value type, so an unset field here or below reads as DateTime.MinValue rather
   ''' than Nothing.
   ''' </summary>
   Public dtBTAutomatikusJelentesKuldesKeresIdopontja As DateTime
   Public dtBTAutomatikusJelentesKuldesTeljesitesIdopontja As DateTime

End Class
