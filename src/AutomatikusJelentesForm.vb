Public Class AutomatikusJelentesForm
    ''' <summary>
    ''' Must be assigned before the form is shown, because Load reads from it and Mentés writes back
    ''' into the same object.
    ''' </summary>
    Public oBTAutomatikusJelentes As clsBTAutomatikusJelentes
    ''' <summary>
    ''' Copies the report's fields into the controls; all are read-only except chkAktiv and
    ''' txtErtesitesiCim.
    ''' </summary>
    Private Sub AutomatikusJelentesForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            txtMegnevezes.Text = oBTAutomatikusJelentes.sMegnevezes
            txtLeiras.Text = oBTAutomatikusJelentes.sLeiras
            chkAktiv.Checked = oBTAutomatikusJelentes.bAktiv
            txtTipus.Text = oBTAutomatikusJelentes.sErtesitesiCsatorna
            txtErtesitesiCim.Text = oBTAutomatikusJelentes.sErtesitesiCim
            txtRendszeresség.Text = oBTAutomatikusJelentes.RendszeressegMegnevezese
            txtIdozites.Text = oBTAutomatikusJelentes.Idozites
        Catch ex As Exception
            ' Rethrows with the type and handler name prefixed to the message; the original
            ' exception is not kept as the inner exception.
            Throw New System.Exception(Me.GetType.ToString & ".AutomatikusJelentesForm_Load}" & ex.Message)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' An empty address leaves the dialog open and the object unchanged, and shows no
            ' message.
            If txtErtesitesiCim.Text = "" Then Exit Sub
            ' Only the active flag and the address are written back, and the caller sees them once
            ' DialogResult is OK.
            oBTAutomatikusJelentes.bAktiv = chkAktiv.Checked
            oBTAutomatikusJelentes.sErtesitesiCim = txtErtesitesiCim.Text
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Throw New System.Exception(Me.GetType.ToString & ".btnOK_Click}" & ex.Message)
        End Try
    End Sub

    Private Sub btnMegsem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMegsem.Click
        ' Cancel closes the form without touching oBTAutomatikusJelentes.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
