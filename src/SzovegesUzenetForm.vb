''' <summary>
''' Edits one text message in place. The caller must set oBTSzovegesUzenet and oBTExplorer before
''' showing the form, because Load reads both of them straight away.
''' </summary>
Public Class SzovegesUzenetForm

    ''' <summary>
    ''' Load copies this object's fields into the controls. Only a fully validated OK click writes
    ''' them back, so Cancel or a failed check leaves the object unchanged.
    ''' </summary>
    Public oBTSzovegesUzenet As clsBTSzovegesUzenet
    ''' <summary>
    ''' Supplies the window icon and the partner list for the combo box.
    ''' </summary>
    Public oBTExplorer As clsBTExplorer

    ''' <summary>
    ''' Any exception here is rethrown as a plain Exception whose message starts with the type name
    ''' and the method name.
    ''' </summary>
    Private Sub SzovegesUzenetForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Dim partnerek As colBTPartner
            Me.Icon = oBTExplorer.oApplicationIcon

            txtUzenetSzovege.Text = oBTSzovegesUzenet.sUzenetSzovege
            ' An unassigned Date also gives 0 from ToOADate, so a message with no start date
            ' defaults to the current moment.
            If oBTSzovegesUzenet.dtErvenyessegKezdete.ToOADate() = 0 Then
                dttpckErvenyessegKezdete.Value = Now
            Else
                dttpckErvenyessegKezdete.Value = oBTSzovegesUzenet.dtErvenyessegKezdete
            End If
            ' A missing end date defaults to one day after now, so a new message starts out valid
            ' for 24 hours.
            If oBTSzovegesUzenet.dtErvenyessegVege.ToOADate() = 0 Then
                dttpckErvenyessegVege.Value = Now.AddDays(1)
            Else
                dttpckErvenyessegVege.Value = oBTSzovegesUzenet.dtErvenyessegVege
            End If
            If oBTSzovegesUzenet.bAktiv Then
                chkAktiv.Checked = True
            Else
                chkAktiv.Checked = False
            End If

            txtVisibleIdentifier.Text = oBTSzovegesUzenet.sVisibleId
            partnerek = oBTExplorer.OsszesPartner()

            ' This blank partner with id 0 is always item 0. A message whose iPartnerId is 0
            ' selects it.
            Dim oBTPartner As New clsBTPartner
            oBTPartner.iPartnerId = 0
            oBTPartner.sPartnerNev = ""
            cmbPartnerek.Items.Add(oBTPartner)

            For Each oBTPartner In partnerek
                cmbPartnerek.Items.Add(oBTPartner)
            Next

            ' Selects the first item whose id matches. If no item matches, SelectedIndex stays at
            ' -1.
            For i As Integer = 0 To cmbPartnerek.Items.Count - 1
                oBTPartner = CType(cmbPartnerek.Items.Item(i), clsBTPartner)
                If oBTPartner.iPartnerId = oBTSzovegesUzenet.iPartnerId Then
                    cmbPartnerek.SelectedIndex = i
                    Exit For
                End If
            Next

        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SzovegesUzenetForm_Load}" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The checks run in order: message text, identifier, then file name. Each failure shows a
    ''' message and returns with the dialog still open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try

            ' Only a truly empty text is rejected here. Text made only of spaces passes, unlike
            ' the identifier.
            If txtUzenetSzovege.Text = "" Then
                MessageBox.Show(My.Resources.UzenetSzovegeHianyzik, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The trimmed value is written back, so the stored sVisibleId never has leading or
            ' trailing spaces.
            txtVisibleIdentifier.Text = Trim(txtVisibleIdentifier.Text)
            If Trim(txtVisibleIdentifier.Text) = "" Then
                MessageBox.Show(My.Resources.VisibleIdHianyzik, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Not IsValidFileName(txtVisibleIdentifier.Text) Then
                MessageBox.Show(My.Resources.VisibleIdNemFileNev, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' These writes come only after every check has passed.
            oBTSzovegesUzenet.sUzenetSzovege = txtUzenetSzovege.Text
            oBTSzovegesUzenet.bAktiv = chkAktiv.Checked

            oBTSzovegesUzenet.dtErvenyessegKezdete = dttpckErvenyessegKezdete.Value
            oBTSzovegesUzenet.dtErvenyessegVege = dttpckErvenyessegVege.Value

            Dim oBTPartner As clsBTPartner
            ' The combo is a DropDownList, so SelectedItem is one of the clsBTPartner objects
            ' added in Load, or Nothing when the message's partner is no longer listed; then the
            ' partner id stays as it was.
            oBTPartner = CType(cmbPartnerek.SelectedItem, clsBTPartner)
            If Not oBTPartner Is Nothing Then oBTSzovegesUzenet.iPartnerId = oBTPartner.iPartnerId

            oBTSzovegesUzenet.sVisibleId = txtVisibleIdentifier.Text
            ' Setting DialogResult is what lets a ShowDialog caller tell OK from Cancel.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnOK_Click}" & ex.Message)
        End Try

    End Sub

    Private Sub btnMegsem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMegsem.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
