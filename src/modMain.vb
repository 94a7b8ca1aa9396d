Imports System.IO

Module modMain

    ''' <summary>
    ''' Entry point: builds a clsApplication and runs StartApplication, then drops the reference
    ''' once that returns.
    ''' </summary>
    Sub main()

        Dim oApplication As New clsApplication
        oApplication.StartApplication()
        oApplication = Nothing

    End Sub

    ''' <summary>
    ''' Tests the name by really creating the file at that path, closing it and deleting it. Any
    ''' exception along the way returns False. A file that already exists has a valid name and is
    ''' left untouched.
    ''' </summary>
    Public Function IsValidFileName(ByVal sFileName As String) As Boolean
        Try
            If File.Exists(sFileName) Then Return True
            File.Create(sFileName).Close()
            File.Delete(sFileName)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetMessageBoxCaption() As String
        ' An unrecognized ProductName gives an empty caption.
        Select Case Application.ProductName
            Case "BlueLightHouse"
                Return "Blue Light House"
            Case "PalmTrafficBlaster"
                Return "PalmTrafficBlaster"
            Case Else
                Return ""
        End Select
    End Function

End Module
