Imports System.Windows.Forms

''' <summary>
''' The message dialogs, as the main window opens them: the explorer set, the message object
''' handed in, the fields filled and OK pressed.
''' </summary>
Public Class MessageFormTests

    Private Shared Function Field(ByVal oForm As Form, ByVal sName As String) As Control
        Return oForm.Controls.Find(sName, True)(0)
    End Function

    Private Shared Sub PressOK(ByVal oForm As Form)
        CType(Field(oForm, "btnOK"), Button).PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub TextMessageDialogFillsTheMessage()
        Using oEnv As New TestEnvironment
            Dim oBTExplorer As Evlevan.clsBTExplorer = oEnv.StartExplorer()
            Try
                Dim oForm As New Evlevan.SzovegesUzenetForm
                oForm.oBTExplorer = oBTExplorer
                oForm.oBTSzovegesUzenet = New Evlevan.clsBTSzovegesUzenet
                oForm.Show()
                Application.DoEvents()
                Field(oForm, "txtUzenetSzovege").Text = "Hello from the campaign"
                Field(oForm, "txtVisibleIdentifier").Text = " greeting "
                PressOK(oForm)
                Assert.Equal(DialogResult.OK, oForm.DialogResult)
                Assert.Equal("Hello from the campaign", oForm.oBTSzovegesUzenet.sUzenetSzovege)
                Assert.Equal("greeting", oForm.oBTSzovegesUzenet.sVisibleId)
                Assert.True(oForm.oBTSzovegesUzenet.dtErvenyessegVege > Now)
            Finally
                oBTExplorer.StopExplorer()
            End Try
        End Using
    End Sub

End Class
