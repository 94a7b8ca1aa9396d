''' <summary>
''' Exposes its four public fields through read-only properties; producers assign the fields
''' directly, and the properties add no checks or copying, so readers see whatever was last written.
''' </summary>
Public Class clsReportObject

    Public msUzenetTipusa As String
    Public miUzenetId As String
    Public msUzenet As String
    Public miDarabSzam As Integer

    Public ReadOnly Property UzenetTipusa() As String
        Get
            Return msUzenetTipusa
        End Get
    End Property

    Public ReadOnly Property UzenetId() As Integer
        Get
            Return miUzenetId
        End Get
    End Property

    Public ReadOnly Property Uzenet() As String
        Get
            Return msUzenet
        End Get
    End Property

    Public ReadOnly Property DarabSzam() As Integer
        Get
            Return miDarabSzam
        End Get
    End Property

End Class
