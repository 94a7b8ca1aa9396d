''' <summary>
''' Holds three settings whose defaults come from the constructor: a period of 10000, an empty
''' product key and a flag set to True. GetCopy returns a new instance with the same values, so
''' edits to the copy leave the original untouched.
''' </summary>
Public Class clsBeallitasok
    Public JelenlevokKeresesiPeriodusa As Integer
    Public ProductKey As String
    Public UzenetElutasitasFigyelembeVetel As Boolean

    Public Sub New()
        JelenlevokKeresesiPeriodusa = 10000
        ProductKey = ""
        UzenetElutasitasFigyelembeVetel = True
    End Sub

    Public Function GetCopy() As clsBeallitasok
        Try
            Dim oBeallitasok As New clsBeallitasok
            oBeallitasok.JelenlevokKeresesiPeriodusa = Me.JelenlevokKeresesiPeriodusa
            oBeallitasok.ProductKey = Me.ProductKey
            oBeallitasok.UzenetElutasitasFigyelembeVetel = Me.UzenetElutasitasFigyelembeVetel

            Return oBeallitasok
        Catch ex As Exception
            ' Failures are rethrown with the class and method name placed before the original
            ' message.
            Throw New Exception(Me.GetType.ToString & ".GetCopy}" & ex.Message)
        End Try
    End Function
End Class
