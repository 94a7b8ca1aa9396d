''' <summary>
''' Keeps a business card as public strings and turns them into vCard 3.0 text in
''' GetKuldendoNevjegySzoveg; each phone is split into country, area, local and extension parts.
''' </summary>
Public Class clsBTNevjegyUzenet
   Public iUzenetId As Integer
   Public sVisibleId As String
   'Nevjegy:
   Public sTitle As String
   Public sFirstName As String
   Public sMiddleName As String
   Public sLastName As String
   Public sSuffix As String
   Public sJobTitle As String
   Public sCompany As String
   Public sBusinessPhoneCountryCode As String
   Public sBusinessPhoneAreaCode As String
   Public sBusinessPhoneLocalNumber As String
   Public sBusinessPhoneExtension As String
   Public sHomePhoneCountryCode As String
   Public sHomePhoneAreaCode As String
   Public sHomePhoneLocalNumber As String
   Public sHomePhoneExtension As String
   Public sFaxPhoneCountryCode As String
   Public sFaxPhoneAreaCode As String
   Public sFaxPhoneLocalNumber As String
   Public sFaxPhoneExtension As String
   Public sMobilePhoneCountryCode As String
   Public sMobilePhoneAreaCode As String
   Public sMobilePhoneLocalNumber As String
   Public sMobilePhoneExtension As String
   Public sAddressStreet As String
   Public sAddressCity As String
   Public sAddressCountry As String
   Public sAddressState As String
   Public sAddressZIP As String
   Public sEmailAddress As String
   Public sWebPageAddress As String
   Public dtErvenyessegKezdete As DateTime
   Public dtErvenyessegVege As DateTime
   Public bAktiv As Boolean
      Public sBTDeviceAddress As String
   Public sBTDeviceName As String
   Public dtIdopont As DateTime

   ''' <summary>
   ''' Joins the five name parts with single spaces and no trimming, so empty parts leave extra
   ''' spaces; empty title, middle name and suffix with John and Smith give " John  Smith ".
   ''' </summary>
   Public Function GetFullName() As String
      GetFullName = sTitle + " " + sFirstName + " " + sMiddleName + " " + sLastName + " " + sSuffix
   End Function
   Public Function GetCompany() As String
      GetCompany = sCompany
   End Function


   ''' <summary>
   ''' Builds the text anew on every read, so REV changes from call to call; each line ends in CRLF
   ''' and field values are copied in as they are.
   ''' </summary>
   Public ReadOnly Property GetKuldendoNevjegySzoveg() As String
      Get
         GetKuldendoNevjegySzoveg = "BEGIN:VCARD" & vbCrLf
         GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "VERSION:3.0" & vbCrLf
         GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "CLASS:PUBLIC" & vbCrLf
         GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "PRODID:-//class_vcard from www.vcardtools.example//NONSGML Version 1//EN" & vbCrLf

         ' REV takes the local time at the moment of the read, with a space between date and time.
         GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "REV:" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & vbCrLf
         ' Middle and last names are added only when not empty, and Nothing compares equal to ""
         ' in Visual Basic, so John with Smith gives "FN:John Smith" with no doubled spaces.
         GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "FN:" & sFirstName

         If sMiddleName <> "" Then GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & " " & sMiddleName
         If sLastName <> "" Then GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & " " & sLastName

         GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & vbCrLf
         ' N always lists all five parts in last;first;middle;title;suffix order, so missing parts
         ' leave empty slots, e.g. "N:Smith;John;;;".
         GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "N:" & sLastName & ";" & sFirstName & ";" & sMiddleName & ";" & sTitle & ";" & sSuffix & vbCrLf
         GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "TITLE:" & sJobTitle & vbCrLf
         GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "ORG:" & sCompany & vbCrLf
         GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "EMAIL;TYPE=internet,pref:" & sEmailAddress & vbCrLf
         GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "URL;WORK:" & sWebPageAddress & vbCrLf

         ' Each phone is written only when its country code is not empty; the parts are joined
         ' without separators and "x" always follows, so country 36, area 1, local 2345678 and no
         ' extension give "+3612345678x".
         If sBusinessPhoneCountryCode <> "" Then
            GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "TEL;TYPE=work,voice:+" & sBusinessPhoneCountryCode & sBusinessPhoneAreaCode & sBusinessPhoneLocalNumber & "x" & sBusinessPhoneExtension & vbCrLf
         End If

         If sMobilePhoneCountryCode <> "" Then
            GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "TEL;TYPE=cell,voice:+" & sMobilePhoneCountryCode & sMobilePhoneAreaCode & sMobilePhoneLocalNumber & "x" & sMobilePhoneExtension & vbCrLf
         End If

         If sHomePhoneCountryCode <> "" Then
            GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "TEL;TYPE=home,voice:+" & sHomePhoneCountryCode & sHomePhoneAreaCode & sHomePhoneLocalNumber & "x" & sHomePhoneExtension & vbCrLf
         End If

         If sFaxPhoneCountryCode <> "" Then
            GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "TEL;TYPE=work,fax:+" & sFaxPhoneCountryCode & sFaxPhoneAreaCode & sFaxPhoneLocalNumber & "x" & sFaxPhoneExtension & vbCrLf
         End If

         ' The time zone is a fixed text, not read from the machine.
         GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "TZ:-0600" & vbCrLf
         GetKuldendoNevjegySzoveg = GetKuldendoNevjegySzoveg & "END:VCARD" & vbCrLf
      End Get
   End Property

End Class
