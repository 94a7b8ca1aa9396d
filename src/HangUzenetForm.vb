Public Class HangUzenetForm

    ''' <summary>
    ''' The caller must set both public fields before the form loads. Load reads from them, and
    ''' btnOK writes the edits back into this same oBTHangUzenet object. If either field is Nothing,
    ''' Load fails and rethrows.
    ''' </summary>
    Public oBTHangUzenet As clsBTHangUzenet
    Public oBTExplorer As clsBTExplorer

    Private Sub HangUzenetForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Icon = oBTExplorer.oApplicationIcon

            txtHangFilePath.Text = oBTHangUzenet.sHangFilePath
            If txtHangFilePath.Text <> "" Then
            End If


            txtMegjegyzes.Text = oBTHangUzenet.sHangUzenetMegjegyzes
            ' A DateTime that was never set converts to an OLE date of 0. In that case the start
            ' picker defaults to now and the end picker to now plus one day.
            If oBTHangUzenet.dtErvenyessegKezdete.ToOADate = 0 Then
                dttpckErvenyessegKezdete.Value = Now()
            Else
                dttpckErvenyessegKezdete.Value = oBTHangUzenet.dtErvenyessegKezdete
            End If
            If oBTHangUzenet.dtErvenyessegVege.ToOADate = 0 Then
                dttpckErvenyessegVege.Value = Now.AddDays(1)
            Else
                dttpckErvenyessegVege.Value = oBTHangUzenet.dtErvenyessegVege
            End If

            If oBTHangUzenet.bAktiv = True Then
                chkAktiv.Checked = True
            Else
                chkAktiv.Checked = False
            End If

            txtVisibleId.Text = Me.oBTHangUzenet.sVisibleId

            Dim colPartnerek As colBTPartner
            colPartnerek = oBTExplorer.OsszesPartner
            Dim i As Integer
            ' A partner with id 0 and an empty name is inserted first. It gives the list a
            ' no-partner entry, which also matches messages whose iPartnerId is 0.
            Dim oBTPartner As New clsBTPartner
            oBTPartner.iPartnerId = 0
            oBTPartner.sPartnerNev = ""
            cmbPartnerek.Items.Add(oBTPartner)

            For Each oBTPartner In colPartnerek
                cmbPartnerek.Items.Add(oBTPartner)
            Next

            ' The first item whose id equals the message's partner id is selected. If none
            ' matches, nothing is selected.
            For i = 0 To cmbPartnerek.Items.Count - 1
                oBTPartner = cmbPartnerek.Items.Item(i)
                If oBTPartner.iPartnerId = Me.oBTHangUzenet.iPartnerId Then
                    cmbPartnerek.SelectedIndex = i
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' The error is rethrown as a plain Exception whose message is prefixed with the form
            ' type and handler name, so the original exception type is not kept.
            Throw New Exception(Me.GetType.ToString & ".HangUzenetForm_Load}" & ex.Message)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim oBTPartner As clsBTPartner
        Try
            ' The checks run in order. The first one that fails shows its message and leaves the
            ' form open without touching oBTHangUzenet.
            If txtMegjegyzes.Text = "" Then
                MessageBox.Show(My.Resources.Resources.HangUzenetMegjegyzesHianyzik, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If txtHangFilePath.Text = "" Then
                MessageBox.Show(My.Resources.Resources.HangFileHianyzik, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The trimmed id is written back to the box, so the value checked and stored has no
            ' surrounding spaces. It must then pass IsValidFileName.
            txtVisibleId.Text = Trim(txtVisibleId.Text)
            If Trim(Me.txtVisibleId.Text) = "" Then
                MessageBox.Show(My.Resources.Resources.HangUzenetVisibleIdHianyzik, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If IsValidFileName(Me.txtVisibleId.Text) = False Then
                MessageBox.Show(My.Resources.Resources.HangUzenetVisibleIdNemFileNev, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Values are copied only after every check passes, so a rejected entry never partly
            ' updates the object.
            oBTHangUzenet.sHangUzenetMegjegyzes = txtMegjegyzes.Text
            oBTHangUzenet.bAktiv = chkAktiv.Checked
            oBTHangUzenet.dtErvenyessegKezdete = dttpckErvenyessegKezdete.Value
            oBTHangUzenet.dtErvenyessegVege = dttpckErvenyessegVege.Value
            oBTHangUzenet.sHangFilePath = txtHangFilePath.Text
            oBTHangUzenet.sVisibleId = txtVisibleId.Text
            ' Choosing the placeholder entry stores partner id 0. With nothing selected (the
            ' message's partner is no longer listed) the partner id stays as it was.
            oBTPartner = cmbPartnerek.SelectedItem
            If Not oBTPartner Is Nothing Then oBTHangUzenet.iPartnerId = oBTPartner.iPartnerId

            ' Setting DialogResult to OK tells a ShowDialog caller that oBTHangUzenet now holds
            ' the edits.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnOK_Click}" & ex.Message)
        End Try
    End Sub

    Private Sub btnMegsem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMegsem.Click
        ' Cancel leaves oBTHangUzenet unchanged, because only btnOK writes to it.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHangFileTallozas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHangFileTallozas.Click
        Dim res As New DialogResult
        Dim sFilename As String

        Try
            ' Only an OK result replaces the path. Every other result leaves the text box as it
            ' was.
            res = Me.OpenHangFileDialog.ShowDialog
            Select Case res
                Case DialogResult.Cancel
                Case DialogResult.Ignore
                Case DialogResult.Abort
                Case DialogResult.Retry
                Case DialogResult.None
                Case DialogResult.OK
                    sFilename = Me.OpenHangFileDialog.FileName
                    txtHangFilePath.Text = sFilename
                Case DialogResult.Yes
                Case DialogResult.No
            End Select
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnHangFileTallozas_Click}" & ex.Message)
        End Try
    End Sub
End Class
