Imports System.Windows.Forms

''' <summary>
''' The message dialogs, as the main window opens them: the explorer and the message object handed
''' in, the fields filled and OK pressed. A form whose layout resources are missing fails here.
''' The messages' partner (id 99) is no longer listed: OK keeps it.
''' </summary>
Public Class MessageFormTests

    ''' <summary>Shows the form with a started explorer, fills the named fields and presses OK.</summary>
    Private Shared Sub FillAndPressOK(ByVal oForm As Form, ByVal ParamArray sFields() As String)
        ' Each call builds its own environment and a running explorer, which is stopped in Finally
        ' even when an assertion fails.
        Using oEnv As New TestEnvironment
            Dim oBTExplorer As Evlevan.clsBTExplorer = oEnv.StartExplorer()
            Try
                ' CallByName sets oBTExplorer late bound, so one helper serves all five dialog
                ' classes.
                CallByName(oForm, "oBTExplorer", CallType.Let, oBTExplorer)
                oForm.Show()
                ' DoEvents handles the shown form's pending messages before any field is set.
                Application.DoEvents()
                ' Fields come as name, value pairs: sFields(i) names a control and sFields(i + 1)
                ' is its text, so an odd count would read past the end.
                For i As Integer = 0 To sFields.Length - 1 Step 2
                    oForm.Controls.Find(sFields(i), True)(0).Text = sFields(i + 1)
                Next
                ' PerformClick runs the OK handler as a real click would; an OK DialogResult shows
                ' the input was accepted.
                CType(oForm.Controls.Find("btnOK", True)(0), Button).PerformClick()
                Application.DoEvents()
                Assert.Equal(DialogResult.OK, oForm.DialogResult)
                ' Checking the visible id as a file name leaves an existing file alone.
                Assert.True(File.Exists("bubu.sis"))
            Finally
                oBTExplorer.StopExplorer()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TextMessageDialogFillsTheMessage()
        Dim oForm As New Evlevan.SzovegesUzenetForm With {.oBTSzovegesUzenet = New Evlevan.clsBTSzovegesUzenet With {.iPartnerId = 99}}
        ' The visible id is padded with spaces and named like the database file; the message keeps
        ' "bubu.sis" trimmed.
        FillAndPressOK(oForm, "txtUzenetSzovege", "Hello from the campaign", "txtVisibleIdentifier", " bubu.sis ")
        Assert.Equal("Hello from the campaign", oForm.oBTSzovegesUzenet.sUzenetSzovege)
        Assert.Equal("bubu.sis", oForm.oBTSzovegesUzenet.sVisibleId)
        Assert.Equal(99, oForm.oBTSzovegesUzenet.iPartnerId)
        ' No validity field is filled, yet the dialog sets the end of validity in the future.
        Assert.True(oForm.oBTSzovegesUzenet.dtErvenyessegVege > Now)
    End Sub

    <Fact>
    Public Sub PictureMessageDialogFillsTheMessage()
        Dim oForm As New Evlevan.KepesUzenetForm With {.oBTKepesUzenet = New Evlevan.clsBTKepesUzenet With {.iPartnerId = 99}}
        ' The picture path names no existing file, and the dialog still stores it exactly as
        ' typed.
        FillAndPressOK(oForm, "txtMegjegyzes", "Spring sale", "txtPictureFilePath", "sale.jpg", "txtVisibleIdentifier", "sale")
        Assert.Equal("Spring sale", oForm.oBTKepesUzenet.sKepesUzenetMegjegyzes)
        Assert.Equal("sale.jpg", oForm.oBTKepesUzenet.sImageFilePath)
        Assert.Equal("sale", oForm.oBTKepesUzenet.sVisibleId)
        Assert.Equal(99, oForm.oBTKepesUzenet.iPartnerId)
    End Sub

    <Fact>
    Public Sub SoundMessageDialogFillsTheMessage()
        Dim oForm As New Evlevan.HangUzenetForm With {.oBTHangUzenet = New Evlevan.clsBTHangUzenet With {.iPartnerId = 99}}
        ' This form's id field is txtVisibleId, while the text, picture and contact dialogs use
        ' txtVisibleIdentifier.
        FillAndPressOK(oForm, "txtMegjegyzes", "Jingle", "txtHangFilePath", "jingle.mp3", "txtVisibleId", "jingle")
        Assert.Equal("Jingle", oForm.oBTHangUzenet.sHangUzenetMegjegyzes)
        Assert.Equal("jingle.mp3", oForm.oBTHangUzenet.sHangFilePath)
        Assert.Equal("jingle", oForm.oBTHangUzenet.sVisibleId)
        Assert.Equal(99, oForm.oBTHangUzenet.iPartnerId)
    End Sub

    <Fact>
    Public Sub ContactCardDialogFillsTheMessage()
        ' The contact card starts with no partner id, so none is checked afterwards.
        Dim oForm As New Evlevan.NevjegyUzenetForm With {.oBTNevjegyUzenet = New Evlevan.clsBTNevjegyUzenet}
        FillAndPressOK(oForm, "txtFirstName", "Anna", "txtLastName", "Kiss", "txtCompany", "Evlevan", "txtVisibleIdentifier", "anna")
        Assert.Equal("Anna", oForm.oBTNevjegyUzenet.sFirstName)
        Assert.Equal("Kiss", oForm.oBTNevjegyUzenet.sLastName)
        Assert.Equal("Evlevan", oForm.oBTNevjegyUzenet.sCompany)
        Assert.Equal("anna", oForm.oBTNevjegyUzenet.sVisibleId)
    End Sub

    <Fact>
    Public Sub CommonFileDialogFillsTheMessage()
        Dim oForm As New Evlevan.KozonsegesFileUzenetForm With {.oBTKozonsegesFileUzenet = New Evlevan.clsBTKozonsegesFileUzenet With {.iPartnerId = 99}}
        ' The path is stored as typed, just like the picture and sound paths.
        FillAndPressOK(oForm, "txtMegjegyzes", "Menu", "txtKozonsegesFilePath", "menu.pdf", "txtVisibleId", "menu")
        Assert.Equal("Menu", oForm.oBTKozonsegesFileUzenet.sKozonsegesFileUzenetMegjegyzes)
        Assert.Equal("menu.pdf", oForm.oBTKozonsegesFileUzenet.sKozonsegesFilePath)
        Assert.Equal("menu", oForm.oBTKozonsegesFileUzenet.sVisibleId)
        Assert.Equal(99, oForm.oBTKozonsegesFileUzenet.iPartnerId)
    End Sub

End Class
