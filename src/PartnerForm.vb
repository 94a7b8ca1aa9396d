Public Class PartnerForm
    ''' <summary>
    ''' Whoever opens the form must set this before showing it. Load reads its fields, and OK writes
    ''' the edits straight back into the same object, so the caller sees the changes without copying
    ''' anything.
    ''' </summary>
    Public oBTPartner As clsBTPartner

    Private Sub PartnerForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            txtPartnerNeve.Text = oBTPartner.sPartnerNev
            txtPartnerCime.Text = oBTPartner.sPartnerCim
            txtPartnerEmailCime.Text = oBTPartner.sPartnerEmailCim
            txtPartnerKapcsolattarto.Text = oBTPartner.sPartnerKapcsolattarto
            txtPartnerTelefoszama.Text = oBTPartner.sPartnerTelefonszam
            txtPartnerKeresoSzavak.Text = oBTPartner.sPartnerKeresoSzavak
        Catch ex As Exception
            ' The new exception carries only text: the type name, the method name and a closing
            ' brace, then the original message.
            Throw New Exception(Me.GetType.ToString + ".PartnerForm_Load}" + ex.Message)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Name, phone, contact person and address are required. If any is exactly empty, the
            ' click does nothing and the form stays open; e-mail and keywords may be blank. Text
            ' made only of spaces passes.
            If txtPartnerNeve.Text = "" Then Exit Sub
            If txtPartnerTelefoszama.Text = "" Then Exit Sub
            If txtPartnerKapcsolattarto.Text = "" Then Exit Sub
            If txtPartnerCime.Text = "" Then Exit Sub
            ' Fields are copied only after every check passes, so a rejected click leaves
            ' oBTPartner untouched.
            oBTPartner.sPartnerNev = txtPartnerNeve.Text
            oBTPartner.sPartnerCim = txtPartnerCime.Text
            oBTPartner.sPartnerEmailCim = txtPartnerEmailCime.Text
            oBTPartner.sPartnerKapcsolattarto = txtPartnerKapcsolattarto.Text
            oBTPartner.sPartnerTelefonszam = txtPartnerTelefoszama.Text
            oBTPartner.sPartnerKeresoSzavak = txtPartnerKeresoSzavak.Text
            ' The OK result tells the ShowDialog caller to keep the edited partner.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString + ".btnOK_Click}" + ex.Message)
        End Try
    End Sub

    Private Sub btnMegsem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMegsem.Click
        ' Nothing was copied into oBTPartner, so Cancel leaves the caller's object as it was.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
