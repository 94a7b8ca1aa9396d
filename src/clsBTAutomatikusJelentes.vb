''' <summary>
''' Holds one scheduled report definition as public fields. Three read-only properties turn the
''' numeric schedule fields and the last report time into Hungarian display text.
''' </summary>
Public Class clsBTAutomatikusJelentes
    Public iAutomatikusJelentesId As Integer
    Public sMegnevezes As String
    Public sLeiras As String
    Public bAktiv As Boolean
    Public dtAktivalasIdopontja As Date
    Public sErtesitesiCsatorna As String
    Public sErtesitesiCim As String
    Public dtUtolsoJelentesIdopontja As Date
    Public iRendszeresseg As Integer
    Public iIdozites As Integer
    Public oEmailAttachment As Byte()
    Public sEmailSubject As String
    Public sEmailMessageBody As String
    Public sSMS As String

    Public ReadOnly Property RendszeressegMegnevezese() As String
        Get
            ' iRendszeresseg values 1 to 5 map to hourly, daily, weekly, monthly and yearly names;
            ' any other value gives an empty string.
            Select Case iRendszeresseg
                Case 1
                    Return "Óránként"
                Case 2
                    Return "Napi"
                Case 3
                    Return "Heti"
                Case 4
                    Return "Havi"
                Case 5
                    Return "Évi"
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    Public ReadOnly Property UtolsoJelentesIdopontja() As String
        Get
            ' A Date compared with Nothing equals the default Date value, so a never-set last
            ' report time shows as an empty string.
            If dtUtolsoJelentesIdopontja = Nothing Then
                Return ""
            End If

            Return Format(dtUtolsoJelentesIdopontja, "yyyy.MM.dd HH:mm:ss")
        End Get
    End Property

    Public ReadOnly Property Idozites() As String
        Get
            ' The meaning of iIdozites depends on iRendszeresseg. Kind 1 ignores it. Kind 2 uses
            ' it as the hour, so 8 gives "Minden nap 8:00". Kind 3 uses it as the weekday, and
            ' kind 4 uses it as the day of the month. Kind 5 and unknown kinds give an empty
            ' string.
            Select Case iRendszeresseg
                Case 1
                    Return "Minden órában 15"
                Case 2
                    Return "Minden nap " & iIdozites & ":00"
                Case 3
                    ' 0 is Sunday and 6 is Saturday, the same order as .NET's DayOfWeek; the time
                    ' is always fixed at 9:00.
                    Select Case iIdozites
                        Case 0
                            Return "Vasárnap 9:00"
                        Case 1
                            Return "Hétfő 9:00"
                        Case 2
                            Return "Kedd 9:00"
                        Case 3
                            Return "Szerda 9:00"
                        Case 4
                            Return "Csütörtök 9:00"
                        Case 5
                            Return "Péntek 9:00"
                        Case 6
                            Return "Szombat 9:00"
                        Case Else
                            Return ""
                    End Select
                Case 4
                    ' For example, iIdozites 15 gives "Minden hónap 15. napján 9:00-kor".
                    Return "Minden hónap " & iIdozites & ". napján 9:00-kor"
                Case Else
                    Return ""
            End Select
        End Get
    End Property
End Class
