Imports InTheHand.Net.Bluetooth
Imports System.Data.SQLite
Imports InTheHand.Net.Sockets

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the contact-card editor for the selected row. The first column's text is taken as the
    ''' record id and converted implicitly to Integer, so text that is not a number raises an
    ''' exception, which the Catch block rewraps.
    ''' </summary>
    Private Sub btnNevjegyUzenetModositas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNevjegyUzenetModositas.Click
        Dim nId As Integer
        Dim oBTNevjegyUzenet As clsBTNevjegyUzenet
        Dim oNevjegyUzenetForm As NevjegyUzenetForm
        Try
            If Me.lstNevjegyUzenetek.SelectedItems.Count = 0 Then
                MessageBox.Show(My.Resources.NincsKivalasztottNevjegyUzenet, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            nId = Me.lstNevjegyUzenetek.SelectedItems(0).Text()
            oBTNevjegyUzenet = moBTExplorer.GetNevjegyUzenet(nId)
            ' If the explorer returns Nothing for this id, the user is told and no dialog opens.
            If oBTNevjegyUzenet Is Nothing Then
                MessageBox.Show(My.Resources.KivalasztottNevjegyUzenetNemTalalhato, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            oNevjegyUzenetForm = New NevjegyUzenetForm()
            oNevjegyUzenetForm.Text = My.Resources.NevjegyUzenetModositasa
            ' The dialog edits the fetched object itself and is given the shared explorer. The
            ' object is written back through UpdateNevjegyUzenet only when the dialog returns OK.
            oNevjegyUzenetForm.oBTNevjegyUzenet = oBTNevjegyUzenet
            oNevjegyUzenetForm.oBTExplorer = moBTExplorer
            If oNevjegyUzenetForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.moBTExplorer.UpdateNevjegyUzenet(oNevjegyUzenetForm.oBTNevjegyUzenet)
            End If
            ' The list is refreshed whatever the dialog result, so after the dialog closes it
            ' shows what the explorer holds.
            Me.KuldhetoNevjegyekListaFrissitese()
            oNevjegyUzenetForm = Nothing
        Catch excException As Exception
            ' Every handler with a Try block rethrows a new Exception. Its message is the form's
            ' type name, the handler name, a closing brace and the original message. Only that
            ' text is carried on, not the original exception object.
            Throw New Exception(Me.GetType.ToString & ".btnNevjegyUzenetModositas_Click}" & excException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This is a read-modify-write. The current settings object is fetched, only the rejection flag
    ''' is changed from the checkbox, and the whole object is stored back, so the other fields keep
    ''' the values GetBeallitasok returned. The settings tab is then re-read before the confirmation
    ''' appears.
    ''' </summary>
    Private Sub btnSaveMessageSendingSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveMessageSendingSettings.Click
        Try
            Dim oBeallitasok As clsBeallitasok
            oBeallitasok = Me.moBTExplorer.GetBeallitasok()
            oBeallitasok.UzenetElutasitasFigyelembeVetel = Me.chkUzenetElutasitasFigyelembeVetel.Checked
            Me.moBTExplorer.SetBeallitasok(oBeallitasok)
            Me.BeallitasokTabFrissitese()
            MessageBox.Show(My.Resources.UzenetKuldesiBeallitasokMentve, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch excException As Exception
            Throw New Exception(Me.GetType.ToString & ".btnSaveMessageSendingSettings_Click}" & excException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new, empty general-file message and lets the dialog fill it in.
    ''' </summary>
    Private Sub btnUjKuldendoCommonFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUjKuldendoCommonFile.Click
        Try
            Dim oKozonsegesFileUzenetForm As KozonsegesFileUzenetForm
            oKozonsegesFileUzenetForm = New KozonsegesFileUzenetForm()
            oKozonsegesFileUzenetForm.Text = My.Resources.UjKozonsegesFileUzenet
            oKozonsegesFileUzenetForm.oBTKozonsegesFileUzenet = New clsBTKozonsegesFileUzenet()
            oKozonsegesFileUzenetForm.oBTExplorer = Me.moBTExplorer
            If oKozonsegesFileUzenetForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The message is inserted only on OK. The list refresh below runs on cancel too.
                Me.moBTExplorer.InsertUjKozonsegesFileUzenet(oKozonsegesFileUzenetForm.oBTKozonsegesFileUzenet)
            End If
            Me.KuldhetoKozonsegesFileUzenetekListaFrissitese()
            oKozonsegesFileUzenetForm = Nothing
        Catch excException As Exception
            Throw New Exception(Me.GetType.ToString & ".btnUjKuldendoCommonFile_Click}" & excException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as the contact-card edit handler, applied to general-file messages:
    ''' selection check, implicit id conversion, lookup, dialog, update on OK, then refresh.
    ''' </summary>
    Private Sub btnCommonFileModositasa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommonFileModositasa.Click
        Dim nId As Integer
        Dim oKozonsegesFileUzenetForm As KozonsegesFileUzenetForm
        Dim oBTKozonsegesFileUzenet As clsBTKozonsegesFileUzenet
        Try
            If Me.lstKozonsegesFileUzenetek.SelectedItems.Count = 0 Then
                MessageBox.Show(My.Resources.NincsKivalasztottUzenet, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            nId = Me.lstKozonsegesFileUzenetek.SelectedItems(0).Text()
            ' A Nothing result stops the handler before any dialog is created.
            oBTKozonsegesFileUzenet = moBTExplorer.GetKozonsegesFileUzenet(nId)
            If oBTKozonsegesFileUzenet Is Nothing Then
                MessageBox.Show(My.Resources.KivalasztottUzenetNemTalalhato, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            oKozonsegesFileUzenetForm = New KozonsegesFileUzenetForm()
            oKozonsegesFileUzenetForm.Text = My.Resources.KozonsegesFileUzenetModositasa
            oKozonsegesFileUzenetForm.oBTKozonsegesFileUzenet = oBTKozonsegesFileUzenet
            oKozonsegesFileUzenetForm.oBTExplorer = Me.moBTExplorer
            If oKozonsegesFileUzenetForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.moBTExplorer.UpdateKozonsegesFileUzenet(oKozonsegesFileUzenetForm.oBTKozonsegesFileUzenet)
            End If
            Me.KuldhetoKozonsegesFileUzenetekListaFrissitese()
            oKozonsegesFileUzenetForm = Nothing
        Catch excException As Exception
            Throw New Exception(Me.GetType.ToString & ".btnCommonFileModositasa_Click}" & excException.Message)
        End Try
    End Sub


    ''' <summary>
    ''' The campaign restart runs only if the user answers Yes to the confirmation prompt. Answering
    ''' No does nothing.
    ''' </summary>
    Private Sub btnRestartCampaign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestartCampaign.Click
        Try
            If MessageBox.Show(My.Resources.KampanyUjrainditasMegerosites, GetMessageBoxCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                moBTExplorer.KampanyUjrainditas()
            End If
        Catch excException As Exception
            Throw New Exception(Me.GetType.ToString & ".btnRestartCampaign_Click}" & excException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Whenever at least one row is selected, the explorer is asked to retrieve the file stored for
    ''' that row's id. With no selection nothing happens. This handler has no Try block, so a failed
    ''' id conversion or retrieval propagates out of the event.
    ''' </summary>
    Private Sub lstKozonsegesFileUzenetek_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstKozonsegesFileUzenetek.SelectedIndexChanged
        Dim nId As Integer
        Dim sFilePath As String
        If Me.lstKozonsegesFileUzenetek.SelectedItems.Count > 0 Then
            nId = Me.lstKozonsegesFileUzenetek.SelectedItems(0).Text()
            sFilePath = moBTExplorer.RetrieveKozonsegesFileUzenetFile(nId)
        End If

    End Sub

    ''' <summary>
    ''' The delete handlers share one pattern. Each requires a selection, reads the id from the
    ''' first column and asks a Yes/No question. Only on Yes does it delete through the explorer and
    ''' reload its own list, so No leaves both the store and the list unchanged.
    ''' </summary>
    Private Sub btnSzovegesUzenetTorlese_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSzovegesUzenetTorlese.Click
        Dim nId As Integer
        Try
            If Me.lstSzovegesUzenetek.SelectedItems.Count = 0 Then
                MessageBox.Show(My.Resources.NincsKivalasztottUzenet, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            nId = Me.lstSzovegesUzenetek.SelectedItems(0).Text()
            If MessageBox.Show(My.Resources.UzenetTorlesMegerosites, GetMessageBoxCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                moBTExplorer.TorlesSzovegesUzenet(nId)
                Me.KuldhetoSzovegesUzenetekListaFrissitese()
            End If
        Catch excException As Exception
            Throw New Exception(Me.GetType.ToString & ".btnSzovegesUzenetTorlese_Click}" & excException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes picture messages with the same confirm-then-reload pattern. Only the picture list is
    ''' reloaded.
    ''' </summary>
    Private Sub btnKepesUzenetTorlese_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKepesUzenetTorlese.Click
        Dim nId As Integer
        Try
            If Me.lstKepesUzenetek.SelectedItems.Count = 0 Then
                MessageBox.Show(My.Resources.NincsKivalasztottUzenet, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            nId = Me.lstKepesUzenetek.SelectedItems(0).Text()
            If MessageBox.Show(My.Resources.UzenetTorlesMegerosites, GetMessageBoxCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                moBTExplorer.TorlesKepesUzenet(nId)
                Me.KuldhetoKepesUzenetekListaFrissitese()
            End If
        Catch excException As Exception
            Throw New Exception(Me.GetType.ToString & ".btnKepesUzenetTorlese_Click}" & excException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes sound messages with the same pattern. Only the sound list is reloaded after a
    ''' confirmed delete.
    ''' </summary>
    Private Sub btnHangUzenetTorles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHangUzenetTorles.Click
        Dim nId As Integer
        Try
            If Me.lstHangUzenetek.SelectedItems.Count = 0 Then
                MessageBox.Show(My.Resources.NincsKivalasztottUzenet, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            nId = Me.lstHangUzenetek.SelectedItems(0).Text()
            If MessageBox.Show(My.Resources.UzenetTorlesMegerosites, GetMessageBoxCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                moBTExplorer.TorlesHangUzenet(nId)
                Me.KuldhetoHangUzenetekListaFrissitese()
            End If
        Catch excException As Exception
            Throw New Exception(Me.GetType.ToString & ".btnHangUzenetTorles_Click}" & excException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes contact-card messages. The list reloads only after the user confirms.
    ''' </summary>
    Private Sub btnNevjegyUzenetTorles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNevjegyUzenetTorles.Click
        Dim nId As Integer
        Try
            If Me.lstNevjegyUzenetek.SelectedItems.Count = 0 Then
                MessageBox.Show(My.Resources.NincsKivalasztottUzenet, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            nId = Me.lstNevjegyUzenetek.SelectedItems(0).Text()
            If MessageBox.Show(My.Resources.UzenetTorlesMegerosites, GetMessageBoxCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                moBTExplorer.TorlesNevjegyUzenet(nId)
                Me.KuldhetoNevjegyekListaFrissitese()
            End If
        Catch excException As Exception
            Throw New Exception(Me.GetType.ToString & ".btnNevjegyUzenetTorles_Click}" & excException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes general-file messages with the same pattern. Only the general-file list is reloaded.
    ''' </summary>
    Private Sub btnCommonFileTorles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommonFileTorles.Click
        Dim nId As Integer
        Try
            If Me.lstKozonsegesFileUzenetek.SelectedItems.Count = 0 Then
                MessageBox.Show(My.Resources.NincsKivalasztottUzenet, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            nId = Me.lstKozonsegesFileUzenetek.SelectedItems(0).Text()
            If MessageBox.Show(My.Resources.UzenetTorlesMegerosites, GetMessageBoxCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                moBTExplorer.TorlesKozonsegesFileUzenet(nId)
                Me.KuldhetoKozonsegesFileUzenetekListaFrissitese()
            End If
        Catch excException As Exception
            Throw New Exception(Me.GetType.ToString & ".btnCommonFileTorles_Click}" & excException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the order page by Application.ProductName, which comes from the assembly's product
    ''' attribute. One product name has its own page; every other name, including unknown ones,
    ''' opens the same default page. The empty Catch means a failure to start the browser is ignored
    ''' instead of being rewrapped as in the other handlers.
    ''' </summary>
    Private Sub btnPayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayment.Click
        Try
            Select Case Application.ProductName
                Case "BlueLightHouse"
                    System.Diagnostics.Process.Start("http://www.vendor-store.example")
                Case "PalmTrafficBlaster"
                    System.Diagnostics.Process.Start("http://www.product-portal.example/order.htm")
                Case Else
                    System.Diagnostics.Process.Start("http://www.vendor-store.example")
            End Select
        Catch excException As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same product-name switch as the order button, with a separate support page for the
    ''' second product. Launch failures are likewise ignored.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            Select Case Application.ProductName
                Case "BlueLightHouse"
                    System.Diagnostics.Process.Start("http://www.vendor-store.example")
                Case "PalmTrafficBlaster"
                    System.Diagnostics.Process.Start("http://www.product-portal.example/support.htm")
                Case Else
                    System.Diagnostics.Process.Start("http://www.vendor-store.example")
            End Select
        Catch excException As Exception
        End Try
    End Sub

End Class
