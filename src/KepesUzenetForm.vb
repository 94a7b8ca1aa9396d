Public Class KepesUzenetForm

    ''' <summary>
    ''' Shared with the caller: Load copies its fields into the controls, and only a successful OK
    ''' writes the edited values back to it, so it must be set before the form is shown.
    ''' </summary>
    Public oBTKepesUzenet As clsBTKepesUzenet
    ''' <summary>
    ''' Supplies the window icon and the partner list during Load, so it must also be set before the
    ''' form is shown.
    ''' </summary>
    Public oBTExplorer As clsBTExplorer

#Region "Ablak eseményei"
    Private Sub KepesUzenetForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = oBTExplorer.oApplicationIcon

            Me.txtPictureFilePath.Text = oBTKepesUzenet.sImageFilePath

            If Me.txtPictureFilePath.Text <> "" Then
            End If

            Me.txtMegjegyzes.Text = oBTKepesUzenet.sKepesUzenetMegjegyzes

            If oBTKepesUzenet.dtErvenyessegKezdete.ToOADate = 0 Then
                Me.dttpckErvenyessegKezdete.Value = Now
            Else
                Me.dttpckErvenyessegKezdete.Value = oBTKepesUzenet.dtErvenyessegKezdete
            End If

            If oBTKepesUzenet.dtErvenyessegVege.ToOADate = 0 Then
                Me.dttpckErvenyessegVege.Value = Now.AddDays(1)
            Else
                Me.dttpckErvenyessegVege.Value = oBTKepesUzenet.dtErvenyessegVege
            End If

            'aktiv checkbox beállítása
            If oBTKepesUzenet.bAktiv Then
                Me.chkAktiv.Checked = True
            Else
                Me.chkAktiv.Checked = False
            End If

            Me.txtVisibleIdentifier.Text = oBTKepesUzenet.sVisibleId

            'partnerek feltöltése a combóba
            Dim alPartner As colBTPartner = oBTExplorer.OsszesPartner()
            Dim oBTPartner As New clsBTPartner
            ' A blank entry with id 0 goes first, so a message whose iPartnerId is 0 selects this
            ' empty row instead of a real partner.
            oBTPartner.iPartnerId = 0 '0 partnerId-val létezik a beállítás menü mint partner
            oBTPartner.sPartnerNev = ""
            Me.cmbPartnerek.Items.Add(oBTPartner)
            ' The loop reuses oBTPartner as its variable, so the blank entry already added is not
            ' touched again.
            For Each oBTPartner In alPartner
                Me.cmbPartnerek.Items.Add(oBTPartner)
            Next

            'module változórol select a megfelelő elem
            For i As Integer = 0 To Me.cmbPartnerek.Items.Count - 1
                ' The first entry whose id matches the stored iPartnerId is selected; if none
                ' matches, SelectedIndex stays -1 and nothing is selected.
                oBTPartner = Me.cmbPartnerek.Items(i)
                If oBTPartner.iPartnerId = oBTKepesUzenet.iPartnerId Then
                    'ha egyezik a report két változója
                    Me.cmbPartnerek.SelectedIndex = i
                    Exit For
                End If
            Next

        Catch ex As Exception
            ' The new message is the form's type name, then ".KepesUzenetForm_Load}", then the
            ' original message.
            Throw New Exception(Me.GetType.ToString & ".KepesUzenetForm_Load}" & ex.Message)
        End Try
    End Sub
#End Region

#Region "Gombok eseménykezelése"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim oBTPartner As clsBTPartner

        Try
            'kontroll, hogy lett-e kép választva a txt kiürítésével
            If Me.txtMegjegyzes.Text = "" Then
                MessageBox.Show(My.Resources.KepesUzenetMegjegyzesHianyzik, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return
            End If

            If Me.txtPictureFilePath.Text = "" Then
                MessageBox.Show(My.Resources.KepFileHianyzik, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return
            End If
            Me.txtVisibleIdentifier.Text = Trim(Me.txtVisibleIdentifier.Text)
            If Trim(Me.txtVisibleIdentifier.Text) = "" Then
                MessageBox.Show(My.Resources.VisibleIdHianyzik, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return
            End If

            ' The visible identifier must also pass IsValidFileName before anything is saved.
            If Not IsValidFileName(Me.txtVisibleIdentifier.Text) Then
                MessageBox.Show(My.Resources.VisibleIdNemFileNev, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return
            End If


            ' Fields are copied only after every check has passed, so a rejected input leaves
            ' oBTKepesUzenet as it was.
            oBTKepesUzenet.sKepesUzenetMegjegyzes = Me.txtMegjegyzes.Text
            oBTKepesUzenet.bAktiv = Me.chkAktiv.Checked
            oBTKepesUzenet.dtErvenyessegKezdete = Me.dttpckErvenyessegKezdete.Value
            oBTKepesUzenet.dtErvenyessegVege = Me.dttpckErvenyessegVege.Value
            oBTKepesUzenet.sImageFilePath = Me.txtPictureFilePath.Text

            ' With nothing selected (the message's partner is no longer listed) the partner id
            ' stays as it was.
            oBTPartner = Me.cmbPartnerek.SelectedItem
            If Not oBTPartner Is Nothing Then oBTKepesUzenet.iPartnerId = oBTPartner.iPartnerId
            oBTKepesUzenet.sVisibleId = Me.txtVisibleIdentifier.Text

            ' OK tells the code that showed the dialog that oBTKepesUzenet now holds the edited
            ' values.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnOK_Click}" & ex.Message)
        End Try
    End Sub

    Private Sub btnMegsem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMegsem.Click
        ' Cancel closes without copying anything, so oBTKepesUzenet keeps the values it had when
        ' the form opened.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnImageFileTallozas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImageFileTallozas.Click
        Try
            Dim res As DialogResult

            ' Only the OK result changes anything: the chosen file's full path replaces the text
            ' box; every other result leaves the previous path in place.
            res = Me.OpenPictureDialog.ShowDialog()
            Select Case res
                Case Windows.Forms.DialogResult.Abort

                Case Windows.Forms.DialogResult.Cancel

                Case Windows.Forms.DialogResult.Ignore

                Case Windows.Forms.DialogResult.No

                Case Windows.Forms.DialogResult.None

                Case Windows.Forms.DialogResult.OK
                    Dim sFilename As String
                    sFilename = Me.OpenPictureDialog.FileName
                    Me.txtPictureFilePath.Text = sFilename

                Case Windows.Forms.DialogResult.Retry

                Case Windows.Forms.DialogResult.Yes

            End Select


        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnImageFileTallozas_Click}" & ex.Message)
        End Try
    End Sub
#End Region

End Class
