Public Class StartForm

    Private Sub StartForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' ProductName comes from the running assembly's attributes. A name not listed below
            ' leaves the form with no background image.
            Dim sAppName As String = Windows.Forms.Application.ProductName
            Select Case sAppName
                Case "BlueLightHouse"
                    ' The resource name is the namespace plus the file name. If no resource has
                    ' that name, loading fails and the error is rethrown below.
                    Me.BackgroundImage = Image.FromStream(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Evlevan.BlueLightHouseSplash.jpg"))
                Case "PalmTrafficBlaster"
                    Me.BackgroundImage = Image.FromStream(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Evlevan.PalmTrafficBlasterSplash.jpg"))
            End Select
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString + ".StartForm_Load}" + ex.Message)
        End Try
    End Sub

End Class
