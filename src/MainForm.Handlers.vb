Imports System.Data.SQLite

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''oLVCS_... ListView Column

    ''' <summary>
    ''' Shows a preview of the selected picture message by asking moBTExplorer for a file path for
    ''' that ID and loading the image from that path.
    ''' </summary>
    Private Sub lstKepesUzenetek_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstKepesUzenetek.SelectedIndexChanged

        If lstKepesUzenetek.SelectedItems.Count > 0 Then

            ' The old bitmap is disposed before it is replaced; Image.FromFile keeps its source
            ' file open until the image is disposed, so without this, every selection would leave
            ' a file handle and GDI+ memory behind.
            If pcbxKepesUzenetPreview.Image IsNot Nothing Then
                pcbxKepesUzenetPreview.Image.Dispose()
            End If
            pcbxKepesUzenetPreview.Image = Nothing

            Dim iKepesUzenetId As Int32
            ' The first column of each row holds the message ID; the text is converted to Int32
            ' implicitly, so a row whose text is not a number throws InvalidCastException here.
            iKepesUzenetId = lstKepesUzenetek.SelectedItems(0).Text

            Dim sKepFilePath As String

            sKepFilePath = moBTExplorer.RetrieveKepesUzenetImage(iKepesUzenetId)

            ' Image.FromFile throws if the returned path is missing or is not an image; this
            ' handler has no Try, so such an error is not caught here. GDI+ opens the file itself,
            ' so the path's backslashes become this system's separator.
            pcbxKepesUzenetPreview.Image = Image.FromFile(sKepFilePath.Replace("\", IO.Path.DirectorySeparatorChar))
            pcbxKepesUzenetPreview.Refresh()

        End If

    End Sub

#Region "Események beálítása"

    ''' <summary>
    ''' Rebuilds the progress view from the snapshot that moBTExplorer passes in: the five
    ''' in-progress collections become list rows, and the five completed collections are only
    ''' counted.
    ''' </summary>
    Private Sub moBTExplorer_UzenetKuldesekUpdated(ByVal oFolyamatbanLevoSzovegesUzenetKuldesek As colThreadSzovegesUzenetKuldesek, ByVal oFolyamatbanLevoKepesUzenetKuldesek As colThreadKepesUzenetKuldesek, ByVal oFolyamatbanLevoHangUzenetKuldesek As colThreadHangUzenetKuldesek, ByVal oFolyamatbanLevoNevjegyUzenetKuldesek As colThreadNevjegyUzenetKuldesek, ByVal oFolyamatbanLevoKozonsegesFileUzenetKuldesek As colThreadKozonsegesFileUzenetKuldesek, ByVal oEddigiSzovegesUzenetKuldesek As colBTSzovegesUzenetek, ByVal oEddigiKepesUzenetKuldesek As colBTKepesUzenetek, ByVal oEddigiHangUzenetKuldesek As colBTHangUzenetek, ByVal oEddigiNevjegyUzenetKuldesek As colBTNevjegyUzenetek, ByVal oEddigiKozonsegesFileUzenetKuldesek As colBTKozonsegesFileUzenetek) Handles moBTExplorer.UzenetKuldesekUpdated
        If AblakSzalaraAtadva(Sub() moBTExplorer_UzenetKuldesekUpdated(oFolyamatbanLevoSzovegesUzenetKuldesek, oFolyamatbanLevoKepesUzenetKuldesek, oFolyamatbanLevoHangUzenetKuldesek, oFolyamatbanLevoNevjegyUzenetKuldesek, oFolyamatbanLevoKozonsegesFileUzenetKuldesek, oEddigiSzovegesUzenetKuldesek, oEddigiKepesUzenetKuldesek, oEddigiHangUzenetKuldesek, oEddigiNevjegyUzenetKuldesek, oEddigiKozonsegesFileUzenetKuldesek)) Then Return
        ' The list is cleared first, so a send that finished since the last event simply does not
        ' reappear.
        lstKuldesFolyamatok.Items.Clear()

        ' Each of the five loops below adds one row per active send, with the same column order:
        ' device, start time, resource text, a resource text chosen by message type, and the
        ' message ID of that type.
        For Each oKuldesFolyamat As clsThreadSzovegesUzenetKuldes In oFolyamatbanLevoSzovegesUzenetKuldesek
            Dim oLvi As ListViewItem
            oLvi = New ListViewItem

            ' The row caption joins the device address and name, e.g. address 00:11:22:33:44:55
            ' and name Phone give "00:11:22:33:44:55  [Phone]".
            oLvi.Text = oKuldesFolyamat.BTDeviceAddress & "  [" & oKuldesFolyamat.BTDeviceName & "]"
            oLvi.SubItems.Add(oKuldesFolyamat.StartTime)
            oLvi.SubItems.Add(My.Resources.Resources.Folyamatban)
            oLvi.SubItems.Add(My.Resources.Resources.SzovegesUzenetTipus) '' "Szöveges üzenet"
            oLvi.SubItems.Add(oKuldesFolyamat.SzovegesUzenetId)

            ' Red marks every row in this list as an unfinished send; all five loops set the same
            ' colour.
            oLvi.ForeColor = Color.Red

            lstKuldesFolyamatok.Items.Add(oLvi)

            oLvi = Nothing
        Next

        ' Picture sends; ForeColor is set before the ID column is added here, which leaves the
        ' column order unchanged.
        For Each oKuldesFolyamat As clsThreadKepesUzenetKuldes In oFolyamatbanLevoKepesUzenetKuldesek
            Dim oLvi As ListViewItem
            oLvi = New ListViewItem

            oLvi.Text = oKuldesFolyamat.BTDeviceAddress & "  [" & oKuldesFolyamat.BTDeviceName & "]"
            oLvi.SubItems.Add(oKuldesFolyamat.StartTime)
            oLvi.SubItems.Add(My.Resources.Resources.Folyamatban)
            oLvi.SubItems.Add(My.Resources.Resources.KepesUzenetTipus)  '' "Képes üzenet"
            oLvi.ForeColor = Color.Red
            oLvi.SubItems.Add(oKuldesFolyamat.KepesUzenetId)

            lstKuldesFolyamatok.Items.Add(oLvi)
            oLvi = Nothing
        Next

        ' Audio sends, labelled with their own resource text and HangUzenetId.
        For Each oKuldesFolyamat As clsThreadHangUzenetKuldes In oFolyamatbanLevoHangUzenetKuldesek
            Dim oLvi As ListViewItem
            oLvi = New ListViewItem

            oLvi.Text = oKuldesFolyamat.BTDeviceAddress & "  [" & oKuldesFolyamat.BTDeviceName & "]"
            oLvi.SubItems.Add(oKuldesFolyamat.StartTime)
            oLvi.SubItems.Add(My.Resources.Resources.Folyamatban)
            oLvi.SubItems.Add(My.Resources.Resources.HangUzenetTipus)  '' "Hang üzenet"
            oLvi.ForeColor = Color.Red
            oLvi.SubItems.Add(oKuldesFolyamat.HangUzenetId)

            lstKuldesFolyamatok.Items.Add(oLvi)
            oLvi = Nothing
        Next

        ' Contact-card sends, labelled with their own resource text and NevjegyUzenetId.
        For Each oKuldesFolyamat As clsThreadNevjegyUzenetKuldes In oFolyamatbanLevoNevjegyUzenetKuldesek
            Dim oLvi As ListViewItem
            oLvi = New ListViewItem

            oLvi.Text = oKuldesFolyamat.BTDeviceAddress & "  [" & oKuldesFolyamat.BTDeviceName & "]"
            oLvi.SubItems.Add(oKuldesFolyamat.StartTime)
            oLvi.SubItems.Add(My.Resources.Resources.Folyamatban)
            oLvi.SubItems.Add(My.Resources.Resources.NevjegyUzenetTipus)  '' "Névjegy"
            oLvi.ForeColor = Color.Red
            oLvi.SubItems.Add(oKuldesFolyamat.NevjegyUzenetId)

            lstKuldesFolyamatok.Items.Add(oLvi)
            oLvi = Nothing
        Next

        ' Plain file sends, labelled with their own resource text and KozonsegesFileUzenetId.
        For Each oKuldesFolyamat As clsThreadKozonsegesFileUzenetKuldes In oFolyamatbanLevoKozonsegesFileUzenetKuldesek
            Dim oLvi As ListViewItem
            oLvi = New ListViewItem

            oLvi.Text = oKuldesFolyamat.BTDeviceAddress & "  [" & oKuldesFolyamat.BTDeviceName & "]"
            oLvi.SubItems.Add(oKuldesFolyamat.StartTime)
            oLvi.SubItems.Add(My.Resources.Resources.Folyamatban)
            oLvi.SubItems.Add(My.Resources.Resources.KozonsegesFileUzenetTipus)  '' "Közönséges fájl"
            oLvi.ForeColor = Color.Red
            oLvi.SubItems.Add(oKuldesFolyamat.KozonsegesFileUzenetId)

            lstKuldesFolyamatok.Items.Add(oLvi)
            oLvi = Nothing
        Next

        'Sikeres
        Dim _numberOfEddigiSzovegesUzenetKuldesek As Int32 = oEddigiSzovegesUzenetKuldesek.Count
        Dim _numberOfEddigiKepesUzenetKuldesek As Int32 = oEddigiKepesUzenetKuldesek.Count
        Dim _numberOfEddigiHangUzenetKuldesek As Int32 = oEddigiHangUzenetKuldesek.Count
        Dim _numberOfEddigiNevjegyUzenetKuldesek As Int32 = oEddigiNevjegyUzenetKuldesek.Count
        Dim _numberOfEddigiKozonsegesFileUzenetKuldesek As Int32 = oEddigiKozonsegesFileUzenetKuldesek.Count
        ' The success label adds up the five completed counts, e.g. 3 text, 2 picture, 0 audio, 1
        ' contact card and 0 file sends show "6 " followed by resource DarabSikeresUzenetKuldes.
        lblSikeresUzenetKuldesekSzama.Text = (_numberOfEddigiSzovegesUzenetKuldesek + _numberOfEddigiKepesUzenetKuldesek + _
                            _numberOfEddigiHangUzenetKuldesek + _numberOfEddigiNevjegyUzenetKuldesek + _numberOfEddigiKozonsegesFileUzenetKuldesek) & " " & My.Resources.Resources.DarabSikeresUzenetKuldes ' darab sikeres üzenetküldés'

        ' The in-progress total is computed the same way from the five active collections, so it
        ' always equals the number of rows just added to lstKuldesFolyamatok.
        lblFolyamatbanLevoKuldesekSzama.Text = (oFolyamatbanLevoSzovegesUzenetKuldesek.Count + _
                                                    oFolyamatbanLevoKepesUzenetKuldesek.Count + _
                                                    oFolyamatbanLevoHangUzenetKuldesek.Count + _
                                                    oFolyamatbanLevoNevjegyUzenetKuldesek.Count + _
                                                    oFolyamatbanLevoKozonsegesFileUzenetKuldesek.Count) & " " & My.Resources.Resources.DarabUzenetKuldesAlatt ' darab üzenet küldés alatt'

        ' Refresh repaints these controls at once instead of at the next idle paint, so the new
        ' counts appear even while other work keeps the message loop busy.
        lblSikeresUzenetKuldesekSzama.Refresh()
        lblFolyamatbanLevoKuldesekSzama.Refresh()
        lstKuldesFolyamatok.Refresh()
    End Sub

#End Region

#Region "Kimenő szöveges uzenet"

    '' Új szóveges üzenet küldés indítása az 1. TABON
    Private Sub btnUjSzovegesUzenet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUjSzovegesUzenet.Click
        ' Creates a new text message: the dialog fills a fresh clsBTSzovegesUzenet, which is
        ' stored only when the dialog returns OK.
        Try
            Dim oSzovegesUzenetForm As New SzovegesUzenetForm
            oSzovegesUzenetForm.Text = My.Resources.Resources.UjSzovegesUzenet ' "Új szöveges üzenet "
            oSzovegesUzenetForm.oBTSzovegesUzenet = New clsBTSzovegesUzenet
            oSzovegesUzenetForm.oBTExplorer = moBTExplorer
            ' On Cancel nothing is inserted; the half-filled object is dropped with the dialog.
            If (oSzovegesUzenetForm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                moBTExplorer.InsertUjSzovegesUzenet(oSzovegesUzenetForm.oBTSzovegesUzenet)
            End If

            ' The list is reloaded after both OK and Cancel, so it always reflects what
            ' moBTExplorer holds.
            KuldhetoSzovegesUzenetekListaFrissitese()

            oSzovegesUzenetForm = Nothing
        Catch ex As Exception
            ' Any failure is rethrown with the form's type name and the handler name in front of
            ' the original message.
            Throw New Exception(Me.GetType.ToString & ".btnUjSzovegesUzenet_Click}" & ex.Message)
        End Try
    End Sub

    '' Szóveges üzenet módosítása az 1. TABON
    Private Sub btnSzovegesUzenetModositas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSzovegesUzenetModositas.Click
        Try
            ' Editing needs a selected row; with none, the user gets an information box and
            ' nothing else happens.
            If lstSzovegesUzenetek.SelectedItems.Count = 0 Then
                MessageBox.Show(My.Resources.Resources.NincsKivalasztottUzenet, modMain.GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim _selectedSzovegesUzenetId As Int32
            _selectedSzovegesUzenetId = lstSzovegesUzenetek.SelectedItems(0).Text

            Dim oBTSzovegesUzenet As clsBTSzovegesUzenet

            ' The message is loaded fresh from moBTExplorer by ID rather than taken from the list
            ' row; Nothing means it no longer exists, and editing stops with a message.
            oBTSzovegesUzenet = moBTExplorer.GetSzovegesUzenet(_selectedSzovegesUzenetId)
            If oBTSzovegesUzenet Is Nothing Then
                MessageBox.Show(My.Resources.Resources.KivalasztottUzenetNemTalalhato, modMain.GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim oSzovegesUzenetForm As New SzovegesUzenetForm
            oSzovegesUzenetForm.Text = My.Resources.Resources.SzovegesUzenetModositasa ' "Szöveges üzenet módosítása"
            ' The dialog edits this loaded object itself, and the same object is then passed to
            ' UpdateSzovegesUzenet, but only if the dialog returns OK.
            oSzovegesUzenetForm.oBTSzovegesUzenet = oBTSzovegesUzenet
            oSzovegesUzenetForm.oBTExplorer = moBTExplorer
            If (oSzovegesUzenetForm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                moBTExplorer.UpdateSzovegesUzenet(oSzovegesUzenetForm.oBTSzovegesUzenet)
            End If

            KuldhetoSzovegesUzenetekListaFrissitese()

            oSzovegesUzenetForm = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnSzovegesUzenetModositas_Click}" & ex.Message)
        End Try
    End Sub
#End Region

#Region "Kimenő Képes uzenetek"


    ''' <summary>
    ''' Same create flow as for text messages, with a new clsBTKepesUzenet and KepesUzenetForm, and
    ''' the picture list reloaded afterwards.
    ''' </summary>
    Private Sub btnUjKepesUzenet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUjKepesUzenet.Click
        Try
            Dim oKepesUzenetForm As New KepesUzenetForm
            oKepesUzenetForm.Text = My.Resources.Resources.UjKepesUzenet ' 'Új képes üzenet"
            oKepesUzenetForm.oBTKepesUzenet = New clsBTKepesUzenet
            oKepesUzenetForm.oBTExplorer = moBTExplorer


            If (oKepesUzenetForm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                moBTExplorer.InsertUjKepesUzenet(oKepesUzenetForm.oBTKepesUzenet)
            End If

            KuldhetoKepesUzenetekListaFrissitese()

            oKepesUzenetForm = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnUjKepesUzenet_Click}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same edit flow as for text messages: a selection is required, the message is loaded by ID,
    ''' edited in KepesUzenetForm and saved with UpdateKepesUzenet only on OK.
    ''' </summary>
    Private Sub btnKepesUzenetModositasa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKepesUzenetModositasa.Click
        Try
            If lstKepesUzenetek.SelectedItems.Count = 0 Then
                MessageBox.Show(My.Resources.Resources.NincsKivalasztottUzenet, modMain.GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim _selectedKepesUzenetId As Int32
            _selectedKepesUzenetId = lstKepesUzenetek.SelectedItems(0).Text

            Dim oBTKepesUzenet As clsBTKepesUzenet

            oBTKepesUzenet = moBTExplorer.GetKepesUzenet(_selectedKepesUzenetId)
            If oBTKepesUzenet Is Nothing Then
                MessageBox.Show(My.Resources.Resources.KivalasztottUzenetNemTalalhato, modMain.GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim oBTKepesUzenetForm As New KepesUzenetForm
            oBTKepesUzenetForm.Text = My.Resources.Resources.KepesUzenetModositasa ' "Képes üzenet módosítása"
            oBTKepesUzenetForm.oBTKepesUzenet = oBTKepesUzenet
            oBTKepesUzenetForm.oBTExplorer = moBTExplorer
            If (oBTKepesUzenetForm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                moBTExplorer.UpdateKepesUzenet(oBTKepesUzenetForm.oBTKepesUzenet)
            End If

            KuldhetoKepesUzenetekListaFrissitese()

            oBTKepesUzenetForm = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnKepesUzenetModositasa_Click}" & ex.Message)
        End Try
    End Sub

#End Region

#Region "Beállítások tab-fülön"

    ''' <summary>
    ''' Cancel throws away unsaved edits on the settings tab by reloading its controls from the
    ''' stored settings.
    ''' </summary>
    Private Sub btnBeallitasokMegsem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeallitasokMegsem.Click
        Try
            BeallitasokTabFrissitese()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnBeallitasokMegsem_Click}" & ex.Message)
        End Try

    End Sub

    Private Sub btnBeallitasokOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeallitasokOK.Click
        Try
            ' Settings are changed read, modify, write: the current clsBeallitasok is fetched,
            ' changed, and handed back through SetBeallitasok.
            Dim oBeallitasok As clsBeallitasok = moBTExplorer.GetBeallitasok

            Dim _jelenlevokListanvaltozottakLekerdezesiIdeje As Int32
            ' SelectedItem is converted implicitly; with no selection it is Nothing, which
            ' converts to 0.
            _jelenlevokListanvaltozottakLekerdezesiIdeje = cmbJelenlevokKeresesiPeriodusa.SelectedItem

            Dim _fogadottUzenetekLejarataIdeje As Int32
            _fogadottUzenetekLejarataIdeje = cmbFogadottUzenetekLejaratiIdeje.SelectedItem

            Dim eJelenlevokMegjelenitesiModja As System.Windows.Forms.View
            ' Only the two known captions are mapped; any other text leaves the variable at its
            ' default value 0, which is View.LargeIcon.
            Select Case CStr(cmbJelenlevokMegjelenitesiModja.SelectedItem)
                Case "listában"
                    eJelenlevokMegjelenitesiModja = View.Details
                Case "ikonokkal"
                    eJelenlevokMegjelenitesiModja = View.LargeIcon
            End Select


            ' The combo value is scaled by 1000 before it is stored, e.g. a selected 30 is saved
            ' as 30000.
            oBeallitasok.JelenlevokKeresesiPeriodusa = _jelenlevokListanvaltozottakLekerdezesiIdeje * 1000

            moBTExplorer.SetBeallitasok(oBeallitasok)

            ' The tab is reloaded from what was just saved, so the controls show the stored values
            ' rather than the raw entries.
            BeallitasokTabFrissitese()

            oBeallitasok = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnBeallitasokOK_Click}" & ex.Message)
        End Try
    End Sub
#End Region

    Private Sub moBTExplorer_SikeresSzovegesUzenetFogadas() Handles moBTExplorer.SikeresSzovegesUzenetFogadas

        Try
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".moBTExplorer_SikeresSzovegesUzenetFogadas}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Creates an entry among the requestable audio messages; it uses the same HangUzenetForm and
    ''' caption as btnUjKuldendoHangUzenet_Click, but stores through InsertUjKerhetoHangUzenet and
    ''' reloads the requestable list.
    ''' </summary>
    Private Sub btnUjKerhetoHangUzenet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUjKerhetoHangUzenet.Click
        Try
            Dim oHangUzenetForm As New HangUzenetForm
            oHangUzenetForm.Text = My.Resources.Resources.UjKerhetoHangUzenet ' "Új hang fájl rögzítése kérhető hang üzenetek közé"
            oHangUzenetForm.oBTHangUzenet = New clsBTHangUzenet
            If (oHangUzenetForm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                moBTExplorer.InsertUjKerhetoHangUzenet(oHangUzenetForm.oBTHangUzenet)
            End If

            KerhetoHangUzenetekListaFrissitese()

            oHangUzenetForm = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnUjKerhetoHangUzenet_Click}" & ex.Message)
        End Try
    End Sub

    Private Sub btnUjKepesUzenet_ContextMenuChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUjKepesUzenet.ContextMenuChanged

    End Sub

    ''' <summary>
    ''' Creates an audio message to be sent: the dialog gets moBTExplorer, the result goes through
    ''' InsertUjHangUzenet, and the sendable audio list is reloaded.
    ''' </summary>
    Private Sub btnUjKuldendoHangUzenet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUjKuldendoHangUzenet.Click
        Try
            Dim oHangUzenetForm As New HangUzenetForm
            oHangUzenetForm.Text = My.Resources.Resources.UjKerhetoHangUzenet ' "Új hang fájl rögzítése kérhető hang üzenetek közé"
            oHangUzenetForm.oBTHangUzenet = New clsBTHangUzenet
            oHangUzenetForm.oBTExplorer = moBTExplorer
            If (oHangUzenetForm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                moBTExplorer.InsertUjHangUzenet(oHangUzenetForm.oBTHangUzenet)
            End If

            KuldhetoHangUzenetekListaFrissitese()

            oHangUzenetForm = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnUjKuldendoHangUzenet_Click}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the window from moBTExplorer state: icon, device images, title, the set of visible
    ''' tabs, and warnings for a missing radio or an unregistered copy.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Turns off the Windows Forms check that throws InvalidOperationException when a
            ' control is touched from a thread other than the one that created it, so handlers
            ' that change controls do not trip that check wherever they are raised from.
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False


            Me.Icon = moBTExplorer.oApplicationIcon
            Me.lstBTDevices.LargeImageList = moBTExplorer.moDeviceImageList


            ' The title depends on Application.ProductName: one product name gets a fixed caption,
            ' and any other gets name, version and primary radio name.
            If Application.ProductName = "PalmTrafficBlaster" Then
                Me.Text = "Palm Traffic Blaster 1.0 - " & moBTExplorer.GetPrimaryRadioName
            Else
                Me.Text = Application.ProductName & " " & Application.ProductVersion & " - [" & moBTExplorer.GetPrimaryRadioName & "] www.vendor-site.example"
            End If
            ' Unregistered copies get a resource suffix in the title, and a warning box further
            ' down.
            If moBTExplorer.RegisztraltVerzio = False Then
                Me.Text = Me.Text & " " & My.Resources.Resources.UnregisteredVersion & " " ''UNREGISTERED VERSION'
            End If
            ' These five tab pages are removed from TabMain at every start, so the user never sees
            ' them; their controls and handlers still exist.
            Me.TabMain.TabPages.Remove(TabMainPageBTPartnerek)
            Me.TabMain.TabPages.Remove(TabMainPageBTKerhetoHangUzenetek)
            Me.TabMain.TabPages.Remove(TabMainPageBTFogadottSzovegesUzenetek)
            Me.TabMain.TabPages.Remove(TabMainPageStatisztikak)
            Me.TabMain.TabPages.Remove(TabMainPageAutomatikusJelentesek)

            ' An empty BTRadioId (VB's = also counts Nothing as equal to "") triggers a warning
            ' box, but loading carries on.
            If moBTExplorer.BTRadioId = "" Then
                MessageBox.Show(My.Resources.Resources.BTRadioNemTalalhato, modMain.GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If moBTExplorer.RegisztraltVerzio = False Then
                MessageBox.Show(My.Resources.Resources.NemRegisztraltVerzioFigyelmeztetes, modMain.GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".MainForm_Load}" & ex.Message)
        End Try
    End Sub

    Private Sub lstBTDevices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBTDevices.SelectedIndexChanged

    End Sub

    Private Sub btnShowFogadottUzenetek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    End Sub

    Private Sub moBTExplorer_SikeresKepesUzenetFogadas(ByVal sRemoteDeviceAddress As String, ByVal oFile() As Byte) Handles moBTExplorer.SikeresKepesUzenetFogadas
    End Sub

    ''' <summary>
    ''' Locks the device list and shows a status text while a search runs; Refresh paints the label
    ''' at once, before the search work continues.
    ''' </summary>
    Private Sub moBTExplorer_SearchBTDevicesStarting() Handles moBTExplorer.SearchBTDevicesStarting
        If AblakSzalaraAtadva(AddressOf moBTExplorer_SearchBTDevicesStarting) Then Return
        lstBTDevices.Enabled = False
        lblBDDeviceSearchingProgress.Text = "Searching for devices..."
        lblBDDeviceSearchingProgress.Refresh()
    End Sub

#Region "Partnerek "

    ''' <summary>
    ''' Creates a partner the same way as messages: a fresh clsBTPartner, InsertUjPartner only on
    ''' OK, then the partner list is reloaded; this dialog gets no moBTExplorer.
    ''' </summary>
    Private Sub btnUjPartner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUjPartner.Click
        Try
            Dim oPartnerForm As New PartnerForm
            oPartnerForm.Text = "Új partner rögzítése"
            oPartnerForm.oBTPartner = New clsBTPartner
            If (oPartnerForm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                moBTExplorer.InsertUjPartner(oPartnerForm.oBTPartner)
            End If

            PartnerekListaFrissitese()

            oPartnerForm = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnUjPartner_Click}" & ex.Message)
        End Try
    End Sub
#End Region

#Region "Kérhető Hang üzenetek Fül"
    ''' <summary>
    ''' Edits an audio message picked in lstHangUzenetek, loaded by ID; on OK it is saved with
    ''' UpdateHangUzenet, and then the sendable audio list is reloaded.
    ''' </summary>
    Private Sub btnHangUzenetModositasa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHangUzenetModositasa.Click
        Try
            If lstHangUzenetek.SelectedItems.Count = 0 Then
                MessageBox.Show(My.Resources.Resources.NincsKivalasztottUzenet, modMain.GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim _selectedHangUzenetId As Int32
            _selectedHangUzenetId = lstHangUzenetek.SelectedItems(0).Text

            Dim oBTHangUzenet As clsBTHangUzenet

            oBTHangUzenet = moBTExplorer.GetHangUzenet(_selectedHangUzenetId)
            If oBTHangUzenet Is Nothing Then
                MessageBox.Show(My.Resources.Resources.KivalasztottUzenetNemTalalhato, modMain.GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim oHangUzenetForm As New HangUzenetForm
            oHangUzenetForm.Text = My.Resources.Resources.HangUzenetModositasa ' "Hang üzenet módosítása"
            oHangUzenetForm.oBTHangUzenet = oBTHangUzenet
            oHangUzenetForm.oBTExplorer = moBTExplorer
            If (oHangUzenetForm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                moBTExplorer.UpdateHangUzenet(oHangUzenetForm.oBTHangUzenet)
            End If

            KuldhetoHangUzenetekListaFrissitese()

            oHangUzenetForm = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnHangUzenetModositasa_Click}" & ex.Message)
        End Try
    End Sub


    Private Sub lstHangUzenetek_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstHangUzenetek.SelectedIndexChanged
        ' SelectedIndexChanged also fires when the selection is cleared, so the ID is read only
        ' while a row is selected.
        If lstHangUzenetek.SelectedItems.Count > 0 Then
            Dim iHangUzenetId As Int32
            iHangUzenetId = lstHangUzenetek.SelectedItems(0).Text
            Dim sHangFilePath As String

            sHangFilePath = moBTExplorer.RetrieveHangUzenetFile(iHangUzenetId)
        End If
    End Sub

    ''Kérhető hang üzenet lejátszása
    Private Sub btnHangUzenetLejatszas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHangUzenetLejatszas.Click
        Try
            If lstHangUzenetek.SelectedItems.Count = 0 Then
                MessageBox.Show(My.Resources.Resources.NincsKivalasztottLejatszandoHangUzenet, modMain.GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim _selectedHangUzenetId As Int32
            _selectedHangUzenetId = lstHangUzenetek.SelectedItems(0).Text

            Dim oBTHangUzenet As clsBTHangUzenet

            ' The message is reloaded by ID, so a row whose message no longer exists gives an
            ' information box instead of a player.
            oBTHangUzenet = moBTExplorer.GetHangUzenet(_selectedHangUzenetId)
            If oBTHangUzenet Is Nothing Then
                MessageBox.Show(My.Resources.Resources.KivalasztottHangUzenetNemTalalhato, modMain.GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim oMediaPlayerForm As New MediaPlayerForm
            oMediaPlayerForm.oBTExplorer = moBTExplorer
            ' The player caption includes the message's note, sHangUzenetMegjegyzes.
            oMediaPlayerForm.Text = "Playing mp3 - " & oBTHangUzenet.sHangUzenetMegjegyzes
            oMediaPlayerForm.oBTHangUzenet = oBTHangUzenet

            ' ShowDialog blocks until the player window is closed, so only one message plays from
            ' here at a time.
            oMediaPlayerForm.ShowDialog()

            oMediaPlayerForm = Nothing

        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnHangUzenetLejatszas_Click}" & ex.Message)
        End Try
    End Sub
#End Region

#Region "PARTNER"
    ''' <summary>
    ''' Edits a partner; unlike the message editors, a missing selection or a partner that is not
    ''' found ends the handler without any message box.
    ''' </summary>
    Private Sub btnPartnerModositas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPartnerModositas.Click
        Try
            If lstPartnerek.SelectedItems.Count = 0 Then
                Exit Sub
            End If

            Dim _selectedPartnerId As Int32
            _selectedPartnerId = lstPartnerek.SelectedItems(0).Text

            Dim oBTPartner As clsBTPartner
            oBTPartner = moBTExplorer.GetPartner(_selectedPartnerId)
            If oBTPartner Is Nothing Then
                Exit Sub
            End If

            Dim oPartnerForm As New PartnerForm
            oPartnerForm.Text = "Partner üzenet módosítása"
            oPartnerForm.oBTPartner = oBTPartner
            If (oPartnerForm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                ' Changes are saved only on OK; the partner list is reloaded in both cases.
                moBTExplorer.UpdatePartner(oPartnerForm.oBTPartner)
            End If

            PartnerekListaFrissitese()

            oPartnerForm = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnPartnerModositas_Click}" & ex.Message)
        End Try
    End Sub
#End Region

#Region "Statisztikák fölő fül subTAB-jai"

    Private Sub btnSzovegesUzenetekNyomtatasa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSzovegesUzenetekNyomtatasa.Click


    End Sub


    Private Sub btnPartnerekNyomtatas_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPartnerekNyomtatas.Click
    End Sub


    Private Sub btnPartnerStatisztika_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPartnerStatisztika.Click
    End Sub

    Private Sub btnStatisztikaNyomtatasa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatisztikaNyomtatasa.Click
    End Sub
#End Region

#Region "Automatikus jelentések füll"
    Private Sub lstAutomatikusJelentesek_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAutomatikusJelentesek.SelectedIndexChanged
    End Sub

    '' Regisztráció  ''T4
    Private Sub btnSaveRegisztracio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveRegisztracio.Click
        Try
            Dim oBeallitasok As clsBeallitasok = moBTExplorer.GetBeallitasok

            oBeallitasok.ProductKey = txtProductKey.Text
            moBTExplorer.SetBeallitasok(oBeallitasok)

            BeallitasokTabFrissitese()
            MessageBox.Show(My.Resources.Resources.TermekkulcsMentve, modMain.GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnSaveRegisztracio_Click}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the settings and passes the same object straight back to SetBeallitasok, then
    ''' reloads the settings tab.
    ''' </summary>
    Private Sub btnSaveEmailErtesitesekBeallitasa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveEmailErtesitesekBeallitasa.Click
        Try
            Dim oBeallitasok As clsBeallitasok = moBTExplorer.GetBeallitasok
            moBTExplorer.SetBeallitasok(oBeallitasok)
            BeallitasokTabFrissitese()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnSaveEmailErtesitesekBeallitasa_Click}" & ex.Message)
        End Try
    End Sub

#End Region


    '' Szövegesüzenet sorrendezése beállítása
    Private Sub lstSzovegesUzenetek_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstSzovegesUzenetek.ColumnClick
        ' Column header clicks: a click on the current sort column reverses the order, and a click
        ' on another column sorts by it ascending.
        Try
            ' E.g. sorted by column 2 ascending: clicking column 2 gives descending, and clicking
            ' column 3 gives column 3 ascending.
            If e.Column = oLVCS_KuldendoSzovegesUzenetek.SortColumn Then
                If oLVCS_KuldendoSzovegesUzenetek.Order = SortOrder.Ascending Then
                    oLVCS_KuldendoSzovegesUzenetek.Order = SortOrder.Descending
                Else
                    oLVCS_KuldendoSzovegesUzenetek.Order = SortOrder.Ascending
                End If
            Else
                oLVCS_KuldendoSzovegesUzenetek.SortColumn = e.Column
                oLVCS_KuldendoSzovegesUzenetek.Order = SortOrder.Ascending
            End If

            ' Sort makes the ListView order its items again with its item sorter, now that
            ' SortColumn or Order has changed.
            Me.lstSzovegesUzenetek.Sort()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".lstSzovegesUzenetek_ColumnClick}" & ex.Message)
        End Try
    End Sub

    Private Sub lstSzovegesUzenetek_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSzovegesUzenetek.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Creates a contact-card message: a fresh clsBTNevjegyUzenet is filled by NevjegyUzenetForm,
    ''' inserted only on OK, and the contact-card list is then reloaded in either case.
    ''' </summary>
    Private Sub btnUjNevjegyUzenet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUjNevjegyUzenet.Click
        Try
            Dim oNevjegyUzenetForm As New NevjegyUzenetForm
            oNevjegyUzenetForm.Text = My.Resources.Resources.UjNevjegyUzenet 'Új név/dátum üzenet"
            oNevjegyUzenetForm.oBTNevjegyUzenet = New clsBTNevjegyUzenet
            oNevjegyUzenetForm.oBTExplorer = moBTExplorer
            If (oNevjegyUzenetForm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                moBTExplorer.InsertUjNevjegyUzenet(oNevjegyUzenetForm.oBTNevjegyUzenet)
            End If

            KuldhetoNevjegyekListaFrissitese()

            oNevjegyUzenetForm = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".btnUjNevjegyUzenet_Click}" & ex.Message)
        End Try
    End Sub

End Class
