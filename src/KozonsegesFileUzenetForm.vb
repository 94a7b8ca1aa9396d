Imports InTheHand.Net
Imports System.IO


Public Class KozonsegesFileUzenetForm
    ''' <summary>
    ''' The message object is edited in place: Load copies its values into the controls, and the OK
    ''' button writes them back. It must be assigned before the form is shown, or Load fails.
    ''' </summary>
    Public oBTKozonsegesFileUzenet As clsBTKozonsegesFileUzenet
    ''' <summary>
    ''' It supplies the window icon and the partner list, so it must also be assigned before Load
    ''' runs.
    ''' </summary>
    Public oBTExplorer As clsBTExplorer


    Private Sub KozonsegesFileUzenetForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Icon = oBTExplorer.oApplicationIcon
            txtKozonsegesFilePath.Text = oBTKozonsegesFileUzenet.sKozonsegesFilePath
            If txtKozonsegesFilePath.Text <> "" Then

            End If
            txtMegjegyzes.Text = oBTKozonsegesFileUzenet.sKozonsegesFileUzenetMegjegyzes

            ' An unset DateTime gives an OLE date of 0, so a new message starts valid from now.
            ' Its end date then defaults to one day later, as the next branch shows.
            If oBTKozonsegesFileUzenet.dtErvenyessegKezdete.ToOADate = 0 Then
                dttpckErvenyessegKezdete.Value = Now
            Else
                dttpckErvenyessegKezdete.Value = oBTKozonsegesFileUzenet.dtErvenyessegKezdete
            End If
            If oBTKozonsegesFileUzenet.dtErvenyessegVege.ToOADate = 0 Then
                dttpckErvenyessegVege.Value = Now.AddDays(1)
            Else
                dttpckErvenyessegVege.Value = oBTKozonsegesFileUzenet.dtErvenyessegVege
            End If

            'az aktív mezők
            If oBTKozonsegesFileUzenet.bAktiv = True Then
                chkAktiv.Checked = True
            Else
                chkAktiv.Checked = False
            End If

            txtVisibleId.Text = oBTKozonsegesFileUzenet.sVisibleId


            ' A blank partner with id 0 is added first, so a message whose iPartnerId is 0 selects
            ' this empty entry instead of a real partner.
            Dim colAllPartner As colBTPartner = oBTExplorer.OsszesPartner
            Dim oPartner As clsBTPartner
            oPartner = New clsBTPartner
            oPartner.iPartnerId = 0
            oPartner.sPartnerNev = ""
            cmbPartnerek.Items.Add(oPartner)

            For Each oPartner In colAllPartner
                cmbPartnerek.Items.Add(oPartner)
            Next
            Dim i As Integer
            ' The first item whose id matches is selected. If no id matches, SelectedIndex stays
            ' at -1 and nothing is selected.
            For i = 0 To cmbPartnerek.Items.Count - 1
                oPartner = cmbPartnerek.Items(i)
                If oPartner.iPartnerId = oBTKozonsegesFileUzenet.iPartnerId Then
                    cmbPartnerek.SelectedIndex = i
                    Exit For
                End If
            Next i

        Catch ex As Exception
            ' The new message joins the form type, the method name and the original message. The
            ' original exception is not attached as an inner exception.
            Throw New Exception(Me.GetType.ToString & ".KozonsegesFileUzenetForm_Load}" & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' The checks run in order: note, file path, non-empty visible id, then a valid file name. The
    ''' first failure shows a message and returns with the dialog still open and the message object
    ''' unchanged.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If txtMegjegyzes.Text = "" Then
                MessageBox.Show(My.Resources.KozonsegesFileUzenetMegjegyzesHianyzik, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If txtKozonsegesFilePath.Text = "" Then
                MessageBox.Show(My.Resources.KozonsegesFileHianyzik, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The trimmed text is written back to the box, so the saved id has no surrounding
            ' spaces. For example, "  abc " is saved as "abc".
            txtVisibleId.Text = Trim(txtVisibleId.Text)
            If Trim(txtVisibleId.Text) = "" Then
                MessageBox.Show(My.Resources.VisibleIdHianyzik, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If IsValidFileName(txtVisibleId.Text) = False Then
                MessageBox.Show(My.Resources.VisibleIdNemFileNev, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            ' The fields are copied back only after every check has passed, so a rejected input
            ' never leaves the object half updated.
            oBTKozonsegesFileUzenet.sKozonsegesFileUzenetMegjegyzes = txtMegjegyzes.Text
            oBTKozonsegesFileUzenet.bAktiv = chkAktiv.Checked
            oBTKozonsegesFileUzenet.dtErvenyessegKezdete = dttpckErvenyessegKezdete.Value
            oBTKozonsegesFileUzenet.dtErvenyessegVege = dttpckErvenyessegVege.Value
            oBTKozonsegesFileUzenet.sKozonsegesFilePath = txtKozonsegesFilePath.Text
            oBTKozonsegesFileUzenet.sVisibleId = txtVisibleId.Text

            Dim oPartner As clsBTPartner
            ' If the blank entry is chosen, the saved partner id is 0. With nothing selected (the
            ' message's partner is no longer listed) the partner id stays as it was.
            oPartner = cmbPartnerek.SelectedItem
            If Not oPartner Is Nothing Then oBTKozonsegesFileUzenet.iPartnerId = oPartner.iPartnerId

            ' DialogResult OK tells the caller the object now holds the edited values.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnOK_Click}" & ex.Message)
        End Try
    End Sub

    Private Sub btnMegsem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMegsem.Click
        ' On cancel, the message object keeps the values it had before the dialog opened.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub btnKozonsegesFileTallozas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKozonsegesFileTallozas.Click
        Try

            ' Only an OK result copies the chosen path into the box. Every other result leaves the
            ' current path as it was.
            Select Case OpenKozonsegesFileDialog.ShowDialog()
                Case Windows.Forms.DialogResult.OK
                    txtKozonsegesFilePath.Text = OpenKozonsegesFileDialog.FileName

                Case Windows.Forms.DialogResult.Abort

                Case Windows.Forms.DialogResult.Cancel

                Case Windows.Forms.DialogResult.Ignore

                Case Windows.Forms.DialogResult.No

                Case Windows.Forms.DialogResult.None

                Case Windows.Forms.DialogResult.Retry

                Case Windows.Forms.DialogResult.Yes
            End Select

        Catch ex As Exception
            ' Errors are wrapped the same way as in the other handlers, with the method name in
            ' the message.
            Throw New Exception(Me.GetType.ToString & ".btnKozonsegesFileTallozas_Click}" & ex.Message)
        End Try
    End Sub

End Class
