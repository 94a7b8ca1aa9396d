Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.lstBTDevices = New System.Windows.Forms.ListView
        Me.ColumnHeaderBTdeviceAddress = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderBTDeviceName = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TabMain = New System.Windows.Forms.TabControl
        Me.TabMainPageBTStatusz = New System.Windows.Forms.TabPage
        Me.oTableLayoutPanelProcesses = New System.Windows.Forms.TableLayoutPanel
        Me.lstKuldesFolyamatok = New System.Windows.Forms.ListView
        Me.ColumnHeaderKuldesFolyamatokBTAddress = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderKuldesFolyamatokBTStartTime = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderKuldesFolyamatokStatusz = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderKuldesFolyamatokTipus = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderKuldesFolyamatokAzonosito = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.lblFolyamatbanLevoKuldesekSzama = New System.Windows.Forms.Label
        Me.lblSikeresUzenetKuldesekSzama = New System.Windows.Forms.Label
        Me.TabMainPageBTKuldendoSzovegesUzenetek = New System.Windows.Forms.TabPage
        Me.oTableLayoutPanelTextMessages = New System.Windows.Forms.TableLayoutPanel
        Me.lstSzovegesUzenetek = New System.Windows.Forms.ListView
        Me.lstSzovegesUzenetekColumnUzenetId = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.lstSzovegesUzenetekColumnPartner = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.lstSzovegesUzenetekColumnUzenetSzovege = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.lstSzovegesUzenetekColumnErvenyessegKezdete = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.lstSzovegesUzenetekColumnErvenyessegVege = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.lstSzovegesUzenetekColumnStatusz = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnSzovegesUzenetModositas = New System.Windows.Forms.Button
        Me.btnUjSzovegesUzenet = New System.Windows.Forms.Button
        Me.btnSzovegesUzenetekNyomtatasa = New System.Windows.Forms.Button
        Me.btnSzovegesUzenetTorlese = New System.Windows.Forms.Button
        Me.TabMainPageBTKuldendoKepesUzenetek = New System.Windows.Forms.TabPage
        Me.oTableLayoutPanelPictureMessages = New System.Windows.Forms.TableLayoutPanel
        Me.lstKepesUzenetek = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.pcbxKepesUzenetPreview = New System.Windows.Forms.PictureBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.btnUjKepesUzenet = New System.Windows.Forms.Button
        Me.btnKepesUzenetModositasa = New System.Windows.Forms.Button
        Me.btnKepesUzenetTorlese = New System.Windows.Forms.Button
        Me.TabMainPageBTKuldendoHangUzenetek = New System.Windows.Forms.TabPage
        Me.oTableLayoutPanelMp3Messages = New System.Windows.Forms.TableLayoutPanel
        Me.lstHangUzenetek = New System.Windows.Forms.ListView
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader32 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.btnUjKuldendoHangUzenet = New System.Windows.Forms.Button
        Me.btnHangUzenetLejatszas = New System.Windows.Forms.Button
        Me.btnHangUzenetTorles = New System.Windows.Forms.Button
        Me.btnHangUzenetModositasa = New System.Windows.Forms.Button
        Me.TabMainPageBTKuldendoNevjegyek = New System.Windows.Forms.TabPage
        Me.oTableLayoutPanelBusinessCard = New System.Windows.Forms.TableLayoutPanel
        Me.lstNevjegyUzenetek = New System.Windows.Forms.ListView
        Me.ColumnHeader45 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader47 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader46 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader48 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader49 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader50 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.btnUjNevjegyUzenet = New System.Windows.Forms.Button
        Me.btnNevjegyUzenetTorles = New System.Windows.Forms.Button
        Me.btnNevjegyUzenetModositas = New System.Windows.Forms.Button
        Me.TabMainPageBTKuldendoKozonsegesFileok = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.lstKozonsegesFileUzenetek = New System.Windows.Forms.ListView
        Me.ColumnHeader51 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader52 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader53 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader54 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader55 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader56 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.btnUjKuldendoCommonFile = New System.Windows.Forms.Button
        Me.btnCommonFileTorles = New System.Windows.Forms.Button
        Me.btnCommonFileModositasa = New System.Windows.Forms.Button
        Me.TabMainPageBTFogadottSzovegesUzenetek = New System.Windows.Forms.TabPage
        Me.lstFogadottSzovegesUzenetek = New System.Windows.Forms.ListView
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TabMainPageBTKerhetoHangUzenetek = New System.Windows.Forms.TabPage
        Me.btnUjKerhetoHangUzenet = New System.Windows.Forms.Button
        Me.lstKerhetoHangUzenetek = New System.Windows.Forms.ListView
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TabMainPageBTPartnerek = New System.Windows.Forms.TabPage
        Me.btnPartnerStatisztika = New System.Windows.Forms.Button
        Me.btnPartnerekNyomtatas = New System.Windows.Forms.Button
        Me.btnPartnerModositas = New System.Windows.Forms.Button
        Me.btnUjPartner = New System.Windows.Forms.Button
        Me.lstPartnerek = New System.Windows.Forms.ListView
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader33 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TabMainPageBeallitasok = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnPayment = New System.Windows.Forms.Button
        Me.btnRestartCampaign = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkUzenetElutasitasFigyelembeVetel = New System.Windows.Forms.CheckBox
        Me.btnSaveMessageSendingSettings = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkSSL = New System.Windows.Forms.CheckBox
        Me.txtSMTPServer = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtSMTPPort = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtJelszo = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtEmailFiok = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnSaveEmailErtesitesekBeallitasa = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbJelenlevokKeresesiPeriodusa = New System.Windows.Forms.ComboBox
        Me.btnBeallitasokMegsem = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtEvlevanRadioName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnBeallitasokOK = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbJelenlevokMegjelenitesiModja = New System.Windows.Forms.ComboBox
        Me.cmbFogadottUzenetekLejaratiIdeje = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtRendszerKey = New System.Windows.Forms.TextBox
        Me.btnSaveRegisztracio = New System.Windows.Forms.Button
        Me.txtProductKey = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TabMainPageStatisztikak = New System.Windows.Forms.TabPage
        Me.btnStatisztikaNyomtatasa = New System.Windows.Forms.Button
        Me.lstValaszthatoStatisztikak = New System.Windows.Forms.ListView
        Me.ColumnHeader39 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader40 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader41 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TabMainPageAutomatikusJelentesek = New System.Windows.Forms.TabPage
        Me.btnAutomatikusJelentesBeallitasa = New System.Windows.Forms.Button
        Me.lstAutomatikusJelentesek = New System.Windows.Forms.ListView
        Me.ColumnHeader44 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader34 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader42 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader35 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader36 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader38 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader37 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader43 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.oTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel
        Me.lblJelenlevoEszkozokSzama = New System.Windows.Forms.Label
        Me.lblBDDeviceSearchingProgress = New System.Windows.Forms.Label
        Me.TabMain.SuspendLayout()
        Me.TabMainPageBTStatusz.SuspendLayout()
        Me.oTableLayoutPanelProcesses.SuspendLayout()
        Me.TabMainPageBTKuldendoSzovegesUzenetek.SuspendLayout()
        Me.oTableLayoutPanelTextMessages.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabMainPageBTKuldendoKepesUzenetek.SuspendLayout()
        Me.oTableLayoutPanelPictureMessages.SuspendLayout()
        CType(Me.pcbxKepesUzenetPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabMainPageBTKuldendoHangUzenetek.SuspendLayout()
        Me.oTableLayoutPanelMp3Messages.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TabMainPageBTKuldendoNevjegyek.SuspendLayout()
        Me.oTableLayoutPanelBusinessCard.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabMainPageBTKuldendoKozonsegesFileok.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TabMainPageBTFogadottSzovegesUzenetek.SuspendLayout()
        Me.TabMainPageBTKerhetoHangUzenetek.SuspendLayout()
        Me.TabMainPageBTPartnerek.SuspendLayout()
        Me.TabMainPageBeallitasok.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabMainPageStatisztikak.SuspendLayout()
        Me.TabMainPageAutomatikusJelentesek.SuspendLayout()
        Me.oTableLayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstBTDevices
        '
        Me.lstBTDevices.AccessibleDescription = Nothing
        Me.lstBTDevices.AccessibleName = Nothing
        Me.lstBTDevices.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.lstBTDevices, "lstBTDevices")
        Me.lstBTDevices.BackgroundImage = Nothing
        Me.lstBTDevices.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderBTdeviceAddress, Me.ColumnHeaderBTDeviceName})
        Me.lstBTDevices.Font = Nothing
        Me.lstBTDevices.FullRowSelect = True
        Me.lstBTDevices.GridLines = True
        Me.lstBTDevices.MultiSelect = False
        Me.lstBTDevices.Name = "lstBTDevices"
        Me.lstBTDevices.UseCompatibleStateImageBehavior = False
        Me.lstBTDevices.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderBTdeviceAddress
        '
        resources.ApplyResources(Me.ColumnHeaderBTdeviceAddress, "ColumnHeaderBTdeviceAddress")
        '
        'ColumnHeaderBTDeviceName
        '
        resources.ApplyResources(Me.ColumnHeaderBTDeviceName, "ColumnHeaderBTDeviceName")
        '
        'TabMain
        '
        Me.TabMain.AccessibleDescription = Nothing
        Me.TabMain.AccessibleName = Nothing
        resources.ApplyResources(Me.TabMain, "TabMain")
        Me.TabMain.BackgroundImage = Nothing
        Me.TabMain.Controls.Add(Me.TabMainPageBTStatusz)
        Me.TabMain.Controls.Add(Me.TabMainPageBTKuldendoSzovegesUzenetek)
        Me.TabMain.Controls.Add(Me.TabMainPageBTKuldendoKepesUzenetek)
        Me.TabMain.Controls.Add(Me.TabMainPageBTKuldendoHangUzenetek)
        Me.TabMain.Controls.Add(Me.TabMainPageBTKuldendoNevjegyek)
        Me.TabMain.Controls.Add(Me.TabMainPageBTKuldendoKozonsegesFileok)
        Me.TabMain.Controls.Add(Me.TabMainPageBTFogadottSzovegesUzenetek)
        Me.TabMain.Controls.Add(Me.TabMainPageBTKerhetoHangUzenetek)
        Me.TabMain.Controls.Add(Me.TabMainPageBTPartnerek)
        Me.TabMain.Controls.Add(Me.TabMainPageBeallitasok)
        Me.TabMain.Controls.Add(Me.TabMainPageStatisztikak)
        Me.TabMain.Controls.Add(Me.TabMainPageAutomatikusJelentesek)
        Me.TabMain.Font = Nothing
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        '
        'TabMainPageBTStatusz
        '
        Me.TabMainPageBTStatusz.AccessibleDescription = Nothing
        Me.TabMainPageBTStatusz.AccessibleName = Nothing
        resources.ApplyResources(Me.TabMainPageBTStatusz, "TabMainPageBTStatusz")
        Me.TabMainPageBTStatusz.BackgroundImage = Nothing
        Me.TabMainPageBTStatusz.Controls.Add(Me.oTableLayoutPanelProcesses)
        Me.TabMainPageBTStatusz.Font = Nothing
        Me.TabMainPageBTStatusz.Name = "TabMainPageBTStatusz"
        Me.TabMainPageBTStatusz.UseVisualStyleBackColor = True
        '
        'oTableLayoutPanelProcesses
        '
        Me.oTableLayoutPanelProcesses.AccessibleDescription = Nothing
        Me.oTableLayoutPanelProcesses.AccessibleName = Nothing
        resources.ApplyResources(Me.oTableLayoutPanelProcesses, "oTableLayoutPanelProcesses")
        Me.oTableLayoutPanelProcesses.BackgroundImage = Nothing
        Me.oTableLayoutPanelProcesses.Controls.Add(Me.lstKuldesFolyamatok, 0, 0)
        Me.oTableLayoutPanelProcesses.Controls.Add(Me.lblFolyamatbanLevoKuldesekSzama, 0, 1)
        Me.oTableLayoutPanelProcesses.Controls.Add(Me.lblSikeresUzenetKuldesekSzama, 1, 1)
        Me.oTableLayoutPanelProcesses.Font = Nothing
        Me.oTableLayoutPanelProcesses.Name = "oTableLayoutPanelProcesses"
        '
        'lstKuldesFolyamatok
        '
        Me.lstKuldesFolyamatok.AccessibleDescription = Nothing
        Me.lstKuldesFolyamatok.AccessibleName = Nothing
        resources.ApplyResources(Me.lstKuldesFolyamatok, "lstKuldesFolyamatok")
        Me.lstKuldesFolyamatok.BackgroundImage = Nothing
        Me.lstKuldesFolyamatok.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderKuldesFolyamatokBTAddress, Me.ColumnHeaderKuldesFolyamatokBTStartTime, Me.ColumnHeaderKuldesFolyamatokStatusz, Me.ColumnHeaderKuldesFolyamatokTipus, Me.ColumnHeaderKuldesFolyamatokAzonosito})
        Me.oTableLayoutPanelProcesses.SetColumnSpan(Me.lstKuldesFolyamatok, 2)
        Me.lstKuldesFolyamatok.Font = Nothing
        Me.lstKuldesFolyamatok.FullRowSelect = True
        Me.lstKuldesFolyamatok.GridLines = True
        Me.lstKuldesFolyamatok.Name = "lstKuldesFolyamatok"
        Me.lstKuldesFolyamatok.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lstKuldesFolyamatok.UseCompatibleStateImageBehavior = False
        Me.lstKuldesFolyamatok.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderKuldesFolyamatokBTAddress
        '
        resources.ApplyResources(Me.ColumnHeaderKuldesFolyamatokBTAddress, "ColumnHeaderKuldesFolyamatokBTAddress")
        '
        'ColumnHeaderKuldesFolyamatokBTStartTime
        '
        resources.ApplyResources(Me.ColumnHeaderKuldesFolyamatokBTStartTime, "ColumnHeaderKuldesFolyamatokBTStartTime")
        '
        'ColumnHeaderKuldesFolyamatokStatusz
        '
        resources.ApplyResources(Me.ColumnHeaderKuldesFolyamatokStatusz, "ColumnHeaderKuldesFolyamatokStatusz")
        '
        'ColumnHeaderKuldesFolyamatokTipus
        '
        resources.ApplyResources(Me.ColumnHeaderKuldesFolyamatokTipus, "ColumnHeaderKuldesFolyamatokTipus")
        '
        'ColumnHeaderKuldesFolyamatokAzonosito
        '
        resources.ApplyResources(Me.ColumnHeaderKuldesFolyamatokAzonosito, "ColumnHeaderKuldesFolyamatokAzonosito")
        '
        'lblFolyamatbanLevoKuldesekSzama
        '
        Me.lblFolyamatbanLevoKuldesekSzama.AccessibleDescription = Nothing
        Me.lblFolyamatbanLevoKuldesekSzama.AccessibleName = Nothing
        resources.ApplyResources(Me.lblFolyamatbanLevoKuldesekSzama, "lblFolyamatbanLevoKuldesekSzama")
        Me.lblFolyamatbanLevoKuldesekSzama.Font = Nothing
        Me.lblFolyamatbanLevoKuldesekSzama.Name = "lblFolyamatbanLevoKuldesekSzama"
        '
        'lblSikeresUzenetKuldesekSzama
        '
        Me.lblSikeresUzenetKuldesekSzama.AccessibleDescription = Nothing
        Me.lblSikeresUzenetKuldesekSzama.AccessibleName = Nothing
        resources.ApplyResources(Me.lblSikeresUzenetKuldesekSzama, "lblSikeresUzenetKuldesekSzama")
        Me.lblSikeresUzenetKuldesekSzama.Font = Nothing
        Me.lblSikeresUzenetKuldesekSzama.Name = "lblSikeresUzenetKuldesekSzama"
        '
        'TabMainPageBTKuldendoSzovegesUzenetek
        '
        Me.TabMainPageBTKuldendoSzovegesUzenetek.AccessibleDescription = Nothing
        Me.TabMainPageBTKuldendoSzovegesUzenetek.AccessibleName = Nothing
        resources.ApplyResources(Me.TabMainPageBTKuldendoSzovegesUzenetek, "TabMainPageBTKuldendoSzovegesUzenetek")
        Me.TabMainPageBTKuldendoSzovegesUzenetek.BackgroundImage = Nothing
        Me.TabMainPageBTKuldendoSzovegesUzenetek.Controls.Add(Me.oTableLayoutPanelTextMessages)
        Me.TabMainPageBTKuldendoSzovegesUzenetek.Font = Nothing
        Me.TabMainPageBTKuldendoSzovegesUzenetek.Name = "TabMainPageBTKuldendoSzovegesUzenetek"
        Me.TabMainPageBTKuldendoSzovegesUzenetek.UseVisualStyleBackColor = True
        '
        'oTableLayoutPanelTextMessages
        '
        Me.oTableLayoutPanelTextMessages.AccessibleDescription = Nothing
        Me.oTableLayoutPanelTextMessages.AccessibleName = Nothing
        resources.ApplyResources(Me.oTableLayoutPanelTextMessages, "oTableLayoutPanelTextMessages")
        Me.oTableLayoutPanelTextMessages.BackgroundImage = Nothing
        Me.oTableLayoutPanelTextMessages.Controls.Add(Me.lstSzovegesUzenetek, 0, 0)
        Me.oTableLayoutPanelTextMessages.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.oTableLayoutPanelTextMessages.Font = Nothing
        Me.oTableLayoutPanelTextMessages.Name = "oTableLayoutPanelTextMessages"
        '
        'lstSzovegesUzenetek
        '
        Me.lstSzovegesUzenetek.AccessibleDescription = Nothing
        Me.lstSzovegesUzenetek.AccessibleName = Nothing
        resources.ApplyResources(Me.lstSzovegesUzenetek, "lstSzovegesUzenetek")
        Me.lstSzovegesUzenetek.BackgroundImage = Nothing
        Me.lstSzovegesUzenetek.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lstSzovegesUzenetekColumnUzenetId, Me.lstSzovegesUzenetekColumnPartner, Me.lstSzovegesUzenetekColumnUzenetSzovege, Me.lstSzovegesUzenetekColumnErvenyessegKezdete, Me.lstSzovegesUzenetekColumnErvenyessegVege, Me.lstSzovegesUzenetekColumnStatusz})
        Me.lstSzovegesUzenetek.Font = Nothing
        Me.lstSzovegesUzenetek.FullRowSelect = True
        Me.lstSzovegesUzenetek.GridLines = True
        Me.lstSzovegesUzenetek.MultiSelect = False
        Me.lstSzovegesUzenetek.Name = "lstSzovegesUzenetek"
        Me.lstSzovegesUzenetek.UseCompatibleStateImageBehavior = False
        Me.lstSzovegesUzenetek.View = System.Windows.Forms.View.Details
        '
        'lstSzovegesUzenetekColumnUzenetId
        '
        resources.ApplyResources(Me.lstSzovegesUzenetekColumnUzenetId, "lstSzovegesUzenetekColumnUzenetId")
        '
        'lstSzovegesUzenetekColumnPartner
        '
        resources.ApplyResources(Me.lstSzovegesUzenetekColumnPartner, "lstSzovegesUzenetekColumnPartner")
        '
        'lstSzovegesUzenetekColumnUzenetSzovege
        '
        resources.ApplyResources(Me.lstSzovegesUzenetekColumnUzenetSzovege, "lstSzovegesUzenetekColumnUzenetSzovege")
        '
        'lstSzovegesUzenetekColumnErvenyessegKezdete
        '
        resources.ApplyResources(Me.lstSzovegesUzenetekColumnErvenyessegKezdete, "lstSzovegesUzenetekColumnErvenyessegKezdete")
        '
        'lstSzovegesUzenetekColumnErvenyessegVege
        '
        resources.ApplyResources(Me.lstSzovegesUzenetekColumnErvenyessegVege, "lstSzovegesUzenetekColumnErvenyessegVege")
        '
        'lstSzovegesUzenetekColumnStatusz
        '
        resources.ApplyResources(Me.lstSzovegesUzenetekColumnStatusz, "lstSzovegesUzenetekColumnStatusz")
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.btnSzovegesUzenetModositas, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnUjSzovegesUzenet, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSzovegesUzenetekNyomtatasa, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSzovegesUzenetTorlese, 2, 0)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'btnSzovegesUzenetModositas
        '
        Me.btnSzovegesUzenetModositas.AccessibleDescription = Nothing
        Me.btnSzovegesUzenetModositas.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSzovegesUzenetModositas, "btnSzovegesUzenetModositas")
        Me.btnSzovegesUzenetModositas.BackgroundImage = Nothing
        Me.btnSzovegesUzenetModositas.Font = Nothing
        Me.btnSzovegesUzenetModositas.Name = "btnSzovegesUzenetModositas"
        '
        'btnUjSzovegesUzenet
        '
        Me.btnUjSzovegesUzenet.AccessibleDescription = Nothing
        Me.btnUjSzovegesUzenet.AccessibleName = Nothing
        resources.ApplyResources(Me.btnUjSzovegesUzenet, "btnUjSzovegesUzenet")
        Me.btnUjSzovegesUzenet.BackgroundImage = Nothing
        Me.btnUjSzovegesUzenet.Font = Nothing
        Me.btnUjSzovegesUzenet.Name = "btnUjSzovegesUzenet"
        '
        'btnSzovegesUzenetekNyomtatasa
        '
        Me.btnSzovegesUzenetekNyomtatasa.AccessibleDescription = Nothing
        Me.btnSzovegesUzenetekNyomtatasa.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSzovegesUzenetekNyomtatasa, "btnSzovegesUzenetekNyomtatasa")
        Me.btnSzovegesUzenetekNyomtatasa.BackgroundImage = Nothing
        Me.btnSzovegesUzenetekNyomtatasa.Font = Nothing
        Me.btnSzovegesUzenetekNyomtatasa.Name = "btnSzovegesUzenetekNyomtatasa"
        '
        'btnSzovegesUzenetTorlese
        '
        Me.btnSzovegesUzenetTorlese.AccessibleDescription = Nothing
        Me.btnSzovegesUzenetTorlese.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSzovegesUzenetTorlese, "btnSzovegesUzenetTorlese")
        Me.btnSzovegesUzenetTorlese.BackgroundImage = Nothing
        Me.btnSzovegesUzenetTorlese.Font = Nothing
        Me.btnSzovegesUzenetTorlese.Name = "btnSzovegesUzenetTorlese"
        '
        'TabMainPageBTKuldendoKepesUzenetek
        '
        Me.TabMainPageBTKuldendoKepesUzenetek.AccessibleDescription = Nothing
        Me.TabMainPageBTKuldendoKepesUzenetek.AccessibleName = Nothing
        resources.ApplyResources(Me.TabMainPageBTKuldendoKepesUzenetek, "TabMainPageBTKuldendoKepesUzenetek")
        Me.TabMainPageBTKuldendoKepesUzenetek.BackgroundImage = Nothing
        Me.TabMainPageBTKuldendoKepesUzenetek.Controls.Add(Me.oTableLayoutPanelPictureMessages)
        Me.TabMainPageBTKuldendoKepesUzenetek.Font = Nothing
        Me.TabMainPageBTKuldendoKepesUzenetek.Name = "TabMainPageBTKuldendoKepesUzenetek"
        Me.TabMainPageBTKuldendoKepesUzenetek.UseVisualStyleBackColor = True
        '
        'oTableLayoutPanelPictureMessages
        '
        Me.oTableLayoutPanelPictureMessages.AccessibleDescription = Nothing
        Me.oTableLayoutPanelPictureMessages.AccessibleName = Nothing
        resources.ApplyResources(Me.oTableLayoutPanelPictureMessages, "oTableLayoutPanelPictureMessages")
        Me.oTableLayoutPanelPictureMessages.BackgroundImage = Nothing
        Me.oTableLayoutPanelPictureMessages.Controls.Add(Me.lstKepesUzenetek, 0, 0)
        Me.oTableLayoutPanelPictureMessages.Controls.Add(Me.pcbxKepesUzenetPreview, 1, 0)
        Me.oTableLayoutPanelPictureMessages.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.oTableLayoutPanelPictureMessages.Font = Nothing
        Me.oTableLayoutPanelPictureMessages.Name = "oTableLayoutPanelPictureMessages"
        '
        'lstKepesUzenetek
        '
        Me.lstKepesUzenetek.AccessibleDescription = Nothing
        Me.lstKepesUzenetek.AccessibleName = Nothing
        resources.ApplyResources(Me.lstKepesUzenetek, "lstKepesUzenetek")
        Me.lstKepesUzenetek.BackgroundImage = Nothing
        Me.lstKepesUzenetek.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader31, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lstKepesUzenetek.Font = Nothing
        Me.lstKepesUzenetek.FullRowSelect = True
        Me.lstKepesUzenetek.GridLines = True
        Me.lstKepesUzenetek.MultiSelect = False
        Me.lstKepesUzenetek.Name = "lstKepesUzenetek"
        Me.lstKepesUzenetek.UseCompatibleStateImageBehavior = False
        Me.lstKepesUzenetek.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader31
        '
        resources.ApplyResources(Me.ColumnHeader31, "ColumnHeader31")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ColumnHeader3
        '
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        '
        'ColumnHeader4
        '
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        '
        'ColumnHeader5
        '
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        '
        'pcbxKepesUzenetPreview
        '
        Me.pcbxKepesUzenetPreview.AccessibleDescription = Nothing
        Me.pcbxKepesUzenetPreview.AccessibleName = Nothing
        resources.ApplyResources(Me.pcbxKepesUzenetPreview, "pcbxKepesUzenetPreview")
        Me.pcbxKepesUzenetPreview.BackgroundImage = Nothing
        Me.pcbxKepesUzenetPreview.Font = Nothing
        Me.pcbxKepesUzenetPreview.ImageLocation = Nothing
        Me.pcbxKepesUzenetPreview.Name = "pcbxKepesUzenetPreview"
        Me.pcbxKepesUzenetPreview.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AccessibleDescription = Nothing
        Me.TableLayoutPanel2.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackgroundImage = Nothing
        Me.oTableLayoutPanelPictureMessages.SetColumnSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnUjKepesUzenet, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnKepesUzenetModositasa, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnKepesUzenetTorlese, 2, 0)
        Me.TableLayoutPanel2.Font = Nothing
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'btnUjKepesUzenet
        '
        Me.btnUjKepesUzenet.AccessibleDescription = Nothing
        Me.btnUjKepesUzenet.AccessibleName = Nothing
        resources.ApplyResources(Me.btnUjKepesUzenet, "btnUjKepesUzenet")
        Me.btnUjKepesUzenet.BackgroundImage = Nothing
        Me.btnUjKepesUzenet.Font = Nothing
        Me.btnUjKepesUzenet.Name = "btnUjKepesUzenet"
        '
        'btnKepesUzenetModositasa
        '
        Me.btnKepesUzenetModositasa.AccessibleDescription = Nothing
        Me.btnKepesUzenetModositasa.AccessibleName = Nothing
        resources.ApplyResources(Me.btnKepesUzenetModositasa, "btnKepesUzenetModositasa")
        Me.btnKepesUzenetModositasa.BackgroundImage = Nothing
        Me.btnKepesUzenetModositasa.Font = Nothing
        Me.btnKepesUzenetModositasa.Name = "btnKepesUzenetModositasa"
        '
        'btnKepesUzenetTorlese
        '
        Me.btnKepesUzenetTorlese.AccessibleDescription = Nothing
        Me.btnKepesUzenetTorlese.AccessibleName = Nothing
        resources.ApplyResources(Me.btnKepesUzenetTorlese, "btnKepesUzenetTorlese")
        Me.btnKepesUzenetTorlese.BackgroundImage = Nothing
        Me.btnKepesUzenetTorlese.Font = Nothing
        Me.btnKepesUzenetTorlese.Name = "btnKepesUzenetTorlese"
        '
        'TabMainPageBTKuldendoHangUzenetek
        '
        Me.TabMainPageBTKuldendoHangUzenetek.AccessibleDescription = Nothing
        Me.TabMainPageBTKuldendoHangUzenetek.AccessibleName = Nothing
        resources.ApplyResources(Me.TabMainPageBTKuldendoHangUzenetek, "TabMainPageBTKuldendoHangUzenetek")
        Me.TabMainPageBTKuldendoHangUzenetek.BackgroundImage = Nothing
        Me.TabMainPageBTKuldendoHangUzenetek.Controls.Add(Me.oTableLayoutPanelMp3Messages)
        Me.TabMainPageBTKuldendoHangUzenetek.Font = Nothing
        Me.TabMainPageBTKuldendoHangUzenetek.Name = "TabMainPageBTKuldendoHangUzenetek"
        Me.TabMainPageBTKuldendoHangUzenetek.UseVisualStyleBackColor = True
        '
        'oTableLayoutPanelMp3Messages
        '
        Me.oTableLayoutPanelMp3Messages.AccessibleDescription = Nothing
        Me.oTableLayoutPanelMp3Messages.AccessibleName = Nothing
        resources.ApplyResources(Me.oTableLayoutPanelMp3Messages, "oTableLayoutPanelMp3Messages")
        Me.oTableLayoutPanelMp3Messages.BackgroundImage = Nothing
        Me.oTableLayoutPanelMp3Messages.Controls.Add(Me.lstHangUzenetek, 0, 0)
        Me.oTableLayoutPanelMp3Messages.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.oTableLayoutPanelMp3Messages.Font = Nothing
        Me.oTableLayoutPanelMp3Messages.Name = "oTableLayoutPanelMp3Messages"
        '
        'lstHangUzenetek
        '
        Me.lstHangUzenetek.AccessibleDescription = Nothing
        Me.lstHangUzenetek.AccessibleName = Nothing
        resources.ApplyResources(Me.lstHangUzenetek, "lstHangUzenetek")
        Me.lstHangUzenetek.BackgroundImage = Nothing
        Me.lstHangUzenetek.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader15, Me.ColumnHeader32, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19})
        Me.oTableLayoutPanelMp3Messages.SetColumnSpan(Me.lstHangUzenetek, 2)
        Me.lstHangUzenetek.Font = Nothing
        Me.lstHangUzenetek.FullRowSelect = True
        Me.lstHangUzenetek.GridLines = True
        Me.lstHangUzenetek.MultiSelect = False
        Me.lstHangUzenetek.Name = "lstHangUzenetek"
        Me.lstHangUzenetek.UseCompatibleStateImageBehavior = False
        Me.lstHangUzenetek.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader15
        '
        resources.ApplyResources(Me.ColumnHeader15, "ColumnHeader15")
        '
        'ColumnHeader32
        '
        resources.ApplyResources(Me.ColumnHeader32, "ColumnHeader32")
        '
        'ColumnHeader16
        '
        resources.ApplyResources(Me.ColumnHeader16, "ColumnHeader16")
        '
        'ColumnHeader17
        '
        resources.ApplyResources(Me.ColumnHeader17, "ColumnHeader17")
        '
        'ColumnHeader18
        '
        resources.ApplyResources(Me.ColumnHeader18, "ColumnHeader18")
        '
        'ColumnHeader19
        '
        resources.ApplyResources(Me.ColumnHeader19, "ColumnHeader19")
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AccessibleDescription = Nothing
        Me.TableLayoutPanel3.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.BackgroundImage = Nothing
        Me.TableLayoutPanel3.Controls.Add(Me.btnUjKuldendoHangUzenet, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnHangUzenetLejatszas, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnHangUzenetTorles, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnHangUzenetModositasa, 1, 0)
        Me.TableLayoutPanel3.Font = Nothing
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'btnUjKuldendoHangUzenet
        '
        Me.btnUjKuldendoHangUzenet.AccessibleDescription = Nothing
        Me.btnUjKuldendoHangUzenet.AccessibleName = Nothing
        resources.ApplyResources(Me.btnUjKuldendoHangUzenet, "btnUjKuldendoHangUzenet")
        Me.btnUjKuldendoHangUzenet.BackgroundImage = Nothing
        Me.btnUjKuldendoHangUzenet.Font = Nothing
        Me.btnUjKuldendoHangUzenet.Name = "btnUjKuldendoHangUzenet"
        '
        'btnHangUzenetLejatszas
        '
        Me.btnHangUzenetLejatszas.AccessibleDescription = Nothing
        Me.btnHangUzenetLejatszas.AccessibleName = Nothing
        resources.ApplyResources(Me.btnHangUzenetLejatszas, "btnHangUzenetLejatszas")
        Me.btnHangUzenetLejatszas.BackgroundImage = Nothing
        Me.btnHangUzenetLejatszas.Font = Nothing
        Me.btnHangUzenetLejatszas.Name = "btnHangUzenetLejatszas"
        '
        'btnHangUzenetTorles
        '
        Me.btnHangUzenetTorles.AccessibleDescription = Nothing
        Me.btnHangUzenetTorles.AccessibleName = Nothing
        resources.ApplyResources(Me.btnHangUzenetTorles, "btnHangUzenetTorles")
        Me.btnHangUzenetTorles.BackgroundImage = Nothing
        Me.btnHangUzenetTorles.Font = Nothing
        Me.btnHangUzenetTorles.Name = "btnHangUzenetTorles"
        '
        'btnHangUzenetModositasa
        '
        Me.btnHangUzenetModositasa.AccessibleDescription = Nothing
        Me.btnHangUzenetModositasa.AccessibleName = Nothing
        resources.ApplyResources(Me.btnHangUzenetModositasa, "btnHangUzenetModositasa")
        Me.btnHangUzenetModositasa.BackgroundImage = Nothing
        Me.btnHangUzenetModositasa.Font = Nothing
        Me.btnHangUzenetModositasa.Name = "btnHangUzenetModositasa"
        '
        'TabMainPageBTKuldendoNevjegyek
        '
        Me.TabMainPageBTKuldendoNevjegyek.AccessibleDescription = Nothing
        Me.TabMainPageBTKuldendoNevjegyek.AccessibleName = Nothing
        resources.ApplyResources(Me.TabMainPageBTKuldendoNevjegyek, "TabMainPageBTKuldendoNevjegyek")
        Me.TabMainPageBTKuldendoNevjegyek.BackgroundImage = Nothing
        Me.TabMainPageBTKuldendoNevjegyek.Controls.Add(Me.oTableLayoutPanelBusinessCard)
        Me.TabMainPageBTKuldendoNevjegyek.Font = Nothing
        Me.TabMainPageBTKuldendoNevjegyek.Name = "TabMainPageBTKuldendoNevjegyek"
        Me.TabMainPageBTKuldendoNevjegyek.UseVisualStyleBackColor = True
        '
        'oTableLayoutPanelBusinessCard
        '
        Me.oTableLayoutPanelBusinessCard.AccessibleDescription = Nothing
        Me.oTableLayoutPanelBusinessCard.AccessibleName = Nothing
        resources.ApplyResources(Me.oTableLayoutPanelBusinessCard, "oTableLayoutPanelBusinessCard")
        Me.oTableLayoutPanelBusinessCard.BackgroundImage = Nothing
        Me.oTableLayoutPanelBusinessCard.Controls.Add(Me.lstNevjegyUzenetek, 0, 0)
        Me.oTableLayoutPanelBusinessCard.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.oTableLayoutPanelBusinessCard.Font = Nothing
        Me.oTableLayoutPanelBusinessCard.Name = "oTableLayoutPanelBusinessCard"
        '
        'lstNevjegyUzenetek
        '
        Me.lstNevjegyUzenetek.AccessibleDescription = Nothing
        Me.lstNevjegyUzenetek.AccessibleName = Nothing
        resources.ApplyResources(Me.lstNevjegyUzenetek, "lstNevjegyUzenetek")
        Me.lstNevjegyUzenetek.BackgroundImage = Nothing
        Me.lstNevjegyUzenetek.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader45, Me.ColumnHeader47, Me.ColumnHeader46, Me.ColumnHeader48, Me.ColumnHeader49, Me.ColumnHeader50})
        Me.lstNevjegyUzenetek.Font = Nothing
        Me.lstNevjegyUzenetek.FullRowSelect = True
        Me.lstNevjegyUzenetek.GridLines = True
        Me.lstNevjegyUzenetek.MultiSelect = False
        Me.lstNevjegyUzenetek.Name = "lstNevjegyUzenetek"
        Me.lstNevjegyUzenetek.UseCompatibleStateImageBehavior = False
        Me.lstNevjegyUzenetek.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader45
        '
        resources.ApplyResources(Me.ColumnHeader45, "ColumnHeader45")
        '
        'ColumnHeader47
        '
        resources.ApplyResources(Me.ColumnHeader47, "ColumnHeader47")
        '
        'ColumnHeader46
        '
        resources.ApplyResources(Me.ColumnHeader46, "ColumnHeader46")
        '
        'ColumnHeader48
        '
        resources.ApplyResources(Me.ColumnHeader48, "ColumnHeader48")
        '
        'ColumnHeader49
        '
        resources.ApplyResources(Me.ColumnHeader49, "ColumnHeader49")
        '
        'ColumnHeader50
        '
        resources.ApplyResources(Me.ColumnHeader50, "ColumnHeader50")
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AccessibleDescription = Nothing
        Me.TableLayoutPanel4.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.BackgroundImage = Nothing
        Me.TableLayoutPanel4.Controls.Add(Me.btnUjNevjegyUzenet, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnNevjegyUzenetTorles, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnNevjegyUzenetModositas, 1, 0)
        Me.TableLayoutPanel4.Font = Nothing
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'btnUjNevjegyUzenet
        '
        Me.btnUjNevjegyUzenet.AccessibleDescription = Nothing
        Me.btnUjNevjegyUzenet.AccessibleName = Nothing
        resources.ApplyResources(Me.btnUjNevjegyUzenet, "btnUjNevjegyUzenet")
        Me.btnUjNevjegyUzenet.BackgroundImage = Nothing
        Me.btnUjNevjegyUzenet.Font = Nothing
        Me.btnUjNevjegyUzenet.Name = "btnUjNevjegyUzenet"
        '
        'btnNevjegyUzenetTorles
        '
        Me.btnNevjegyUzenetTorles.AccessibleDescription = Nothing
        Me.btnNevjegyUzenetTorles.AccessibleName = Nothing
        resources.ApplyResources(Me.btnNevjegyUzenetTorles, "btnNevjegyUzenetTorles")
        Me.btnNevjegyUzenetTorles.BackgroundImage = Nothing
        Me.btnNevjegyUzenetTorles.Font = Nothing
        Me.btnNevjegyUzenetTorles.Name = "btnNevjegyUzenetTorles"
        '
        'btnNevjegyUzenetModositas
        '
        Me.btnNevjegyUzenetModositas.AccessibleDescription = Nothing
        Me.btnNevjegyUzenetModositas.AccessibleName = Nothing
        resources.ApplyResources(Me.btnNevjegyUzenetModositas, "btnNevjegyUzenetModositas")
        Me.btnNevjegyUzenetModositas.BackgroundImage = Nothing
        Me.btnNevjegyUzenetModositas.Font = Nothing
        Me.btnNevjegyUzenetModositas.Name = "btnNevjegyUzenetModositas"
        '
        'TabMainPageBTKuldendoKozonsegesFileok
        '
        Me.TabMainPageBTKuldendoKozonsegesFileok.AccessibleDescription = Nothing
        Me.TabMainPageBTKuldendoKozonsegesFileok.AccessibleName = Nothing
        resources.ApplyResources(Me.TabMainPageBTKuldendoKozonsegesFileok, "TabMainPageBTKuldendoKozonsegesFileok")
        Me.TabMainPageBTKuldendoKozonsegesFileok.BackgroundImage = Nothing
        Me.TabMainPageBTKuldendoKozonsegesFileok.Controls.Add(Me.TableLayoutPanel5)
        Me.TabMainPageBTKuldendoKozonsegesFileok.Font = Nothing
        Me.TabMainPageBTKuldendoKozonsegesFileok.Name = "TabMainPageBTKuldendoKozonsegesFileok"
        Me.TabMainPageBTKuldendoKozonsegesFileok.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AccessibleDescription = Nothing
        Me.TableLayoutPanel5.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.BackgroundImage = Nothing
        Me.TableLayoutPanel5.Controls.Add(Me.lstKozonsegesFileUzenetek, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel6, 0, 1)
        Me.TableLayoutPanel5.Font = Nothing
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        '
        'lstKozonsegesFileUzenetek
        '
        Me.lstKozonsegesFileUzenetek.AccessibleDescription = Nothing
        Me.lstKozonsegesFileUzenetek.AccessibleName = Nothing
        resources.ApplyResources(Me.lstKozonsegesFileUzenetek, "lstKozonsegesFileUzenetek")
        Me.lstKozonsegesFileUzenetek.BackgroundImage = Nothing
        Me.lstKozonsegesFileUzenetek.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader51, Me.ColumnHeader52, Me.ColumnHeader53, Me.ColumnHeader54, Me.ColumnHeader55, Me.ColumnHeader56})
        Me.TableLayoutPanel5.SetColumnSpan(Me.lstKozonsegesFileUzenetek, 2)
        Me.lstKozonsegesFileUzenetek.Font = Nothing
        Me.lstKozonsegesFileUzenetek.FullRowSelect = True
        Me.lstKozonsegesFileUzenetek.GridLines = True
        Me.lstKozonsegesFileUzenetek.MultiSelect = False
        Me.lstKozonsegesFileUzenetek.Name = "lstKozonsegesFileUzenetek"
        Me.lstKozonsegesFileUzenetek.UseCompatibleStateImageBehavior = False
        Me.lstKozonsegesFileUzenetek.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader51
        '
        resources.ApplyResources(Me.ColumnHeader51, "ColumnHeader51")
        '
        'ColumnHeader52
        '
        resources.ApplyResources(Me.ColumnHeader52, "ColumnHeader52")
        '
        'ColumnHeader53
        '
        resources.ApplyResources(Me.ColumnHeader53, "ColumnHeader53")
        '
        'ColumnHeader54
        '
        resources.ApplyResources(Me.ColumnHeader54, "ColumnHeader54")
        '
        'ColumnHeader55
        '
        resources.ApplyResources(Me.ColumnHeader55, "ColumnHeader55")
        '
        'ColumnHeader56
        '
        resources.ApplyResources(Me.ColumnHeader56, "ColumnHeader56")
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AccessibleDescription = Nothing
        Me.TableLayoutPanel6.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel6, "TableLayoutPanel6")
        Me.TableLayoutPanel6.BackgroundImage = Nothing
        Me.TableLayoutPanel6.Controls.Add(Me.btnUjKuldendoCommonFile, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.btnCommonFileTorles, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.btnCommonFileModositasa, 1, 0)
        Me.TableLayoutPanel6.Font = Nothing
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        '
        'btnUjKuldendoCommonFile
        '
        Me.btnUjKuldendoCommonFile.AccessibleDescription = Nothing
        Me.btnUjKuldendoCommonFile.AccessibleName = Nothing
        resources.ApplyResources(Me.btnUjKuldendoCommonFile, "btnUjKuldendoCommonFile")
        Me.btnUjKuldendoCommonFile.BackgroundImage = Nothing
        Me.btnUjKuldendoCommonFile.Font = Nothing
        Me.btnUjKuldendoCommonFile.Name = "btnUjKuldendoCommonFile"
        '
        'btnCommonFileTorles
        '
        Me.btnCommonFileTorles.AccessibleDescription = Nothing
        Me.btnCommonFileTorles.AccessibleName = Nothing
        resources.ApplyResources(Me.btnCommonFileTorles, "btnCommonFileTorles")
        Me.btnCommonFileTorles.BackgroundImage = Nothing
        Me.btnCommonFileTorles.Font = Nothing
        Me.btnCommonFileTorles.Name = "btnCommonFileTorles"
        '
        'btnCommonFileModositasa
        '
        Me.btnCommonFileModositasa.AccessibleDescription = Nothing
        Me.btnCommonFileModositasa.AccessibleName = Nothing
        resources.ApplyResources(Me.btnCommonFileModositasa, "btnCommonFileModositasa")
        Me.btnCommonFileModositasa.BackgroundImage = Nothing
        Me.btnCommonFileModositasa.Font = Nothing
        Me.btnCommonFileModositasa.Name = "btnCommonFileModositasa"
        '
        'TabMainPageBTFogadottSzovegesUzenetek
        '
        Me.TabMainPageBTFogadottSzovegesUzenetek.AccessibleDescription = Nothing
        Me.TabMainPageBTFogadottSzovegesUzenetek.AccessibleName = Nothing
        resources.ApplyResources(Me.TabMainPageBTFogadottSzovegesUzenetek, "TabMainPageBTFogadottSzovegesUzenetek")
        Me.TabMainPageBTFogadottSzovegesUzenetek.BackgroundImage = Nothing
        Me.TabMainPageBTFogadottSzovegesUzenetek.Controls.Add(Me.lstFogadottSzovegesUzenetek)
        Me.TabMainPageBTFogadottSzovegesUzenetek.Font = Nothing
        Me.TabMainPageBTFogadottSzovegesUzenetek.Name = "TabMainPageBTFogadottSzovegesUzenetek"
        Me.TabMainPageBTFogadottSzovegesUzenetek.UseVisualStyleBackColor = True
        '
        'lstFogadottSzovegesUzenetek
        '
        Me.lstFogadottSzovegesUzenetek.AccessibleDescription = Nothing
        Me.lstFogadottSzovegesUzenetek.AccessibleName = Nothing
        resources.ApplyResources(Me.lstFogadottSzovegesUzenetek, "lstFogadottSzovegesUzenetek")
        Me.lstFogadottSzovegesUzenetek.BackgroundImage = Nothing
        Me.lstFogadottSzovegesUzenetek.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.lstFogadottSzovegesUzenetek.Font = Nothing
        Me.lstFogadottSzovegesUzenetek.FullRowSelect = True
        Me.lstFogadottSzovegesUzenetek.GridLines = True
        Me.lstFogadottSzovegesUzenetek.MultiSelect = False
        Me.lstFogadottSzovegesUzenetek.Name = "lstFogadottSzovegesUzenetek"
        Me.lstFogadottSzovegesUzenetek.UseCompatibleStateImageBehavior = False
        Me.lstFogadottSzovegesUzenetek.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        resources.ApplyResources(Me.ColumnHeader7, "ColumnHeader7")
        '
        'ColumnHeader8
        '
        resources.ApplyResources(Me.ColumnHeader8, "ColumnHeader8")
        '
        'ColumnHeader9
        '
        resources.ApplyResources(Me.ColumnHeader9, "ColumnHeader9")
        '
        'ColumnHeader10
        '
        resources.ApplyResources(Me.ColumnHeader10, "ColumnHeader10")
        '
        'TabMainPageBTKerhetoHangUzenetek
        '
        Me.TabMainPageBTKerhetoHangUzenetek.AccessibleDescription = Nothing
        Me.TabMainPageBTKerhetoHangUzenetek.AccessibleName = Nothing
        resources.ApplyResources(Me.TabMainPageBTKerhetoHangUzenetek, "TabMainPageBTKerhetoHangUzenetek")
        Me.TabMainPageBTKerhetoHangUzenetek.BackgroundImage = Nothing
        Me.TabMainPageBTKerhetoHangUzenetek.Controls.Add(Me.btnUjKerhetoHangUzenet)
        Me.TabMainPageBTKerhetoHangUzenetek.Controls.Add(Me.lstKerhetoHangUzenetek)
        Me.TabMainPageBTKerhetoHangUzenetek.Font = Nothing
        Me.TabMainPageBTKerhetoHangUzenetek.Name = "TabMainPageBTKerhetoHangUzenetek"
        Me.TabMainPageBTKerhetoHangUzenetek.UseVisualStyleBackColor = True
        '
        'btnUjKerhetoHangUzenet
        '
        Me.btnUjKerhetoHangUzenet.AccessibleDescription = Nothing
        Me.btnUjKerhetoHangUzenet.AccessibleName = Nothing
        resources.ApplyResources(Me.btnUjKerhetoHangUzenet, "btnUjKerhetoHangUzenet")
        Me.btnUjKerhetoHangUzenet.BackgroundImage = Nothing
        Me.btnUjKerhetoHangUzenet.Font = Nothing
        Me.btnUjKerhetoHangUzenet.Name = "btnUjKerhetoHangUzenet"
        '
        'lstKerhetoHangUzenetek
        '
        Me.lstKerhetoHangUzenetek.AccessibleDescription = Nothing
        Me.lstKerhetoHangUzenetek.AccessibleName = Nothing
        resources.ApplyResources(Me.lstKerhetoHangUzenetek, "lstKerhetoHangUzenetek")
        Me.lstKerhetoHangUzenetek.BackgroundImage = Nothing
        Me.lstKerhetoHangUzenetek.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14})
        Me.lstKerhetoHangUzenetek.Font = Nothing
        Me.lstKerhetoHangUzenetek.FullRowSelect = True
        Me.lstKerhetoHangUzenetek.GridLines = True
        Me.lstKerhetoHangUzenetek.MultiSelect = False
        Me.lstKerhetoHangUzenetek.Name = "lstKerhetoHangUzenetek"
        Me.lstKerhetoHangUzenetek.UseCompatibleStateImageBehavior = False
        Me.lstKerhetoHangUzenetek.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
        '
        'ColumnHeader11
        '
        resources.ApplyResources(Me.ColumnHeader11, "ColumnHeader11")
        '
        'ColumnHeader12
        '
        resources.ApplyResources(Me.ColumnHeader12, "ColumnHeader12")
        '
        'ColumnHeader13
        '
        resources.ApplyResources(Me.ColumnHeader13, "ColumnHeader13")
        '
        'ColumnHeader14
        '
        resources.ApplyResources(Me.ColumnHeader14, "ColumnHeader14")
        '
        'TabMainPageBTPartnerek
        '
        Me.TabMainPageBTPartnerek.AccessibleDescription = Nothing
        Me.TabMainPageBTPartnerek.AccessibleName = Nothing
        resources.ApplyResources(Me.TabMainPageBTPartnerek, "TabMainPageBTPartnerek")
        Me.TabMainPageBTPartnerek.BackgroundImage = Nothing
        Me.TabMainPageBTPartnerek.Controls.Add(Me.btnPartnerStatisztika)
        Me.TabMainPageBTPartnerek.Controls.Add(Me.btnPartnerekNyomtatas)
        Me.TabMainPageBTPartnerek.Controls.Add(Me.btnPartnerModositas)
        Me.TabMainPageBTPartnerek.Controls.Add(Me.btnUjPartner)
        Me.TabMainPageBTPartnerek.Controls.Add(Me.lstPartnerek)
        Me.TabMainPageBTPartnerek.Font = Nothing
        Me.TabMainPageBTPartnerek.Name = "TabMainPageBTPartnerek"
        Me.TabMainPageBTPartnerek.UseVisualStyleBackColor = True
        '
        'btnPartnerStatisztika
        '
        Me.btnPartnerStatisztika.AccessibleDescription = Nothing
        Me.btnPartnerStatisztika.AccessibleName = Nothing
        resources.ApplyResources(Me.btnPartnerStatisztika, "btnPartnerStatisztika")
        Me.btnPartnerStatisztika.BackgroundImage = Nothing
        Me.btnPartnerStatisztika.Font = Nothing
        Me.btnPartnerStatisztika.Name = "btnPartnerStatisztika"
        '
        'btnPartnerekNyomtatas
        '
        Me.btnPartnerekNyomtatas.AccessibleDescription = Nothing
        Me.btnPartnerekNyomtatas.AccessibleName = Nothing
        resources.ApplyResources(Me.btnPartnerekNyomtatas, "btnPartnerekNyomtatas")
        Me.btnPartnerekNyomtatas.BackgroundImage = Nothing
        Me.btnPartnerekNyomtatas.Font = Nothing
        Me.btnPartnerekNyomtatas.Name = "btnPartnerekNyomtatas"
        '
        'btnPartnerModositas
        '
        Me.btnPartnerModositas.AccessibleDescription = Nothing
        Me.btnPartnerModositas.AccessibleName = Nothing
        resources.ApplyResources(Me.btnPartnerModositas, "btnPartnerModositas")
        Me.btnPartnerModositas.BackgroundImage = Nothing
        Me.btnPartnerModositas.Font = Nothing
        Me.btnPartnerModositas.Name = "btnPartnerModositas"
        '
        'btnUjPartner
        '
        Me.btnUjPartner.AccessibleDescription = Nothing
        Me.btnUjPartner.AccessibleName = Nothing
        resources.ApplyResources(Me.btnUjPartner, "btnUjPartner")
        Me.btnUjPartner.BackgroundImage = Nothing
        Me.btnUjPartner.Font = Nothing
        Me.btnUjPartner.Name = "btnUjPartner"
        '
        'lstPartnerek
        '
        Me.lstPartnerek.AccessibleDescription = Nothing
        Me.lstPartnerek.AccessibleName = Nothing
        resources.ApplyResources(Me.lstPartnerek, "lstPartnerek")
        Me.lstPartnerek.BackgroundImage = Nothing
        Me.lstPartnerek.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader30, Me.ColumnHeader25, Me.ColumnHeader26, Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader29, Me.ColumnHeader33})
        Me.lstPartnerek.Font = Nothing
        Me.lstPartnerek.FullRowSelect = True
        Me.lstPartnerek.GridLines = True
        Me.lstPartnerek.MultiSelect = False
        Me.lstPartnerek.Name = "lstPartnerek"
        Me.lstPartnerek.UseCompatibleStateImageBehavior = False
        Me.lstPartnerek.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader30
        '
        resources.ApplyResources(Me.ColumnHeader30, "ColumnHeader30")
        '
        'ColumnHeader25
        '
        resources.ApplyResources(Me.ColumnHeader25, "ColumnHeader25")
        '
        'ColumnHeader26
        '
        resources.ApplyResources(Me.ColumnHeader26, "ColumnHeader26")
        '
        'ColumnHeader27
        '
        resources.ApplyResources(Me.ColumnHeader27, "ColumnHeader27")
        '
        'ColumnHeader28
        '
        resources.ApplyResources(Me.ColumnHeader28, "ColumnHeader28")
        '
        'ColumnHeader29
        '
        resources.ApplyResources(Me.ColumnHeader29, "ColumnHeader29")
        '
        'ColumnHeader33
        '
        resources.ApplyResources(Me.ColumnHeader33, "ColumnHeader33")
        '
        'TabMainPageBeallitasok
        '
        Me.TabMainPageBeallitasok.AccessibleDescription = Nothing
        Me.TabMainPageBeallitasok.AccessibleName = Nothing
        resources.ApplyResources(Me.TabMainPageBeallitasok, "TabMainPageBeallitasok")
        Me.TabMainPageBeallitasok.BackgroundImage = Nothing
        Me.TabMainPageBeallitasok.Controls.Add(Me.GroupBox5)
        Me.TabMainPageBeallitasok.Controls.Add(Me.btnRestartCampaign)
        Me.TabMainPageBeallitasok.Controls.Add(Me.GroupBox4)
        Me.TabMainPageBeallitasok.Controls.Add(Me.GroupBox3)
        Me.TabMainPageBeallitasok.Controls.Add(Me.GroupBox2)
        Me.TabMainPageBeallitasok.Controls.Add(Me.GroupBox1)
        Me.TabMainPageBeallitasok.Font = Nothing
        Me.TabMainPageBeallitasok.Name = "TabMainPageBeallitasok"
        Me.TabMainPageBeallitasok.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.AccessibleDescription = Nothing
        Me.GroupBox5.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.BackgroundImage = Nothing
        Me.GroupBox5.Controls.Add(Me.btnHelp)
        Me.GroupBox5.Controls.Add(Me.btnPayment)
        Me.GroupBox5.Font = Nothing
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'btnHelp
        '
        Me.btnHelp.AccessibleDescription = Nothing
        Me.btnHelp.AccessibleName = Nothing
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.BackgroundImage = Nothing
        Me.btnHelp.Font = Nothing
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnPayment
        '
        Me.btnPayment.AccessibleDescription = Nothing
        Me.btnPayment.AccessibleName = Nothing
        resources.ApplyResources(Me.btnPayment, "btnPayment")
        Me.btnPayment.BackgroundImage = Nothing
        Me.btnPayment.Font = Nothing
        Me.btnPayment.Name = "btnPayment"
        Me.btnPayment.UseVisualStyleBackColor = True
        '
        'btnRestartCampaign
        '
        Me.btnRestartCampaign.AccessibleDescription = Nothing
        Me.btnRestartCampaign.AccessibleName = Nothing
        resources.ApplyResources(Me.btnRestartCampaign, "btnRestartCampaign")
        Me.btnRestartCampaign.BackgroundImage = Nothing
        Me.btnRestartCampaign.Font = Nothing
        Me.btnRestartCampaign.Name = "btnRestartCampaign"
        Me.btnRestartCampaign.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.AccessibleDescription = Nothing
        Me.GroupBox4.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.BackgroundImage = Nothing
        Me.GroupBox4.Controls.Add(Me.chkUzenetElutasitasFigyelembeVetel)
        Me.GroupBox4.Controls.Add(Me.btnSaveMessageSendingSettings)
        Me.GroupBox4.Font = Nothing
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'chkUzenetElutasitasFigyelembeVetel
        '
        Me.chkUzenetElutasitasFigyelembeVetel.AccessibleDescription = Nothing
        Me.chkUzenetElutasitasFigyelembeVetel.AccessibleName = Nothing
        resources.ApplyResources(Me.chkUzenetElutasitasFigyelembeVetel, "chkUzenetElutasitasFigyelembeVetel")
        Me.chkUzenetElutasitasFigyelembeVetel.BackgroundImage = Nothing
        Me.chkUzenetElutasitasFigyelembeVetel.Font = Nothing
        Me.chkUzenetElutasitasFigyelembeVetel.Name = "chkUzenetElutasitasFigyelembeVetel"
        Me.chkUzenetElutasitasFigyelembeVetel.UseVisualStyleBackColor = True
        '
        'btnSaveMessageSendingSettings
        '
        Me.btnSaveMessageSendingSettings.AccessibleDescription = Nothing
        Me.btnSaveMessageSendingSettings.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSaveMessageSendingSettings, "btnSaveMessageSendingSettings")
        Me.btnSaveMessageSendingSettings.BackgroundImage = Nothing
        Me.btnSaveMessageSendingSettings.Font = Nothing
        Me.btnSaveMessageSendingSettings.Name = "btnSaveMessageSendingSettings"
        Me.btnSaveMessageSendingSettings.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.AccessibleDescription = Nothing
        Me.GroupBox3.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.BackgroundImage = Nothing
        Me.GroupBox3.Controls.Add(Me.chkSSL)
        Me.GroupBox3.Controls.Add(Me.txtSMTPServer)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtSMTPPort)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txtJelszo)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.txtEmailFiok)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.btnSaveEmailErtesitesekBeallitasa)
        Me.GroupBox3.Font = Nothing
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'chkSSL
        '
        Me.chkSSL.AccessibleDescription = Nothing
        Me.chkSSL.AccessibleName = Nothing
        resources.ApplyResources(Me.chkSSL, "chkSSL")
        Me.chkSSL.BackgroundImage = Nothing
        Me.chkSSL.Font = Nothing
        Me.chkSSL.Name = "chkSSL"
        Me.chkSSL.UseVisualStyleBackColor = True
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.AccessibleDescription = Nothing
        Me.txtSMTPServer.AccessibleName = Nothing
        resources.ApplyResources(Me.txtSMTPServer, "txtSMTPServer")
        Me.txtSMTPServer.BackgroundImage = Nothing
        Me.txtSMTPServer.Font = Nothing
        Me.txtSMTPServer.Name = "txtSMTPServer"
        '
        'Label12
        '
        Me.Label12.AccessibleDescription = Nothing
        Me.Label12.AccessibleName = Nothing
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Font = Nothing
        Me.Label12.Name = "Label12"
        '
        'txtSMTPPort
        '
        Me.txtSMTPPort.AccessibleDescription = Nothing
        Me.txtSMTPPort.AccessibleName = Nothing
        resources.ApplyResources(Me.txtSMTPPort, "txtSMTPPort")
        Me.txtSMTPPort.BackgroundImage = Nothing
        Me.txtSMTPPort.Font = Nothing
        Me.txtSMTPPort.Name = "txtSMTPPort"
        '
        'Label13
        '
        Me.Label13.AccessibleDescription = Nothing
        Me.Label13.AccessibleName = Nothing
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Font = Nothing
        Me.Label13.Name = "Label13"
        '
        'txtJelszo
        '
        Me.txtJelszo.AccessibleDescription = Nothing
        Me.txtJelszo.AccessibleName = Nothing
        resources.ApplyResources(Me.txtJelszo, "txtJelszo")
        Me.txtJelszo.BackgroundImage = Nothing
        Me.txtJelszo.Font = Nothing
        Me.txtJelszo.Name = "txtJelszo"
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Font = Nothing
        Me.Label11.Name = "Label11"
        '
        'txtEmailFiok
        '
        Me.txtEmailFiok.AccessibleDescription = Nothing
        Me.txtEmailFiok.AccessibleName = Nothing
        resources.ApplyResources(Me.txtEmailFiok, "txtEmailFiok")
        Me.txtEmailFiok.BackgroundImage = Nothing
        Me.txtEmailFiok.Font = Nothing
        Me.txtEmailFiok.Name = "txtEmailFiok"
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Font = Nothing
        Me.Label10.Name = "Label10"
        '
        'btnSaveEmailErtesitesekBeallitasa
        '
        Me.btnSaveEmailErtesitesekBeallitasa.AccessibleDescription = Nothing
        Me.btnSaveEmailErtesitesekBeallitasa.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSaveEmailErtesitesekBeallitasa, "btnSaveEmailErtesitesekBeallitasa")
        Me.btnSaveEmailErtesitesekBeallitasa.BackgroundImage = Nothing
        Me.btnSaveEmailErtesitesekBeallitasa.Font = Nothing
        Me.btnSaveEmailErtesitesekBeallitasa.Name = "btnSaveEmailErtesitesekBeallitasa"
        Me.btnSaveEmailErtesitesekBeallitasa.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.AccessibleDescription = Nothing
        Me.GroupBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackgroundImage = Nothing
        Me.GroupBox2.Controls.Add(Me.cmbJelenlevokKeresesiPeriodusa)
        Me.GroupBox2.Controls.Add(Me.btnBeallitasokMegsem)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtEvlevanRadioName)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.btnBeallitasokOK)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.cmbJelenlevokMegjelenitesiModja)
        Me.GroupBox2.Controls.Add(Me.cmbFogadottUzenetekLejaratiIdeje)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Font = Nothing
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'cmbJelenlevokKeresesiPeriodusa
        '
        Me.cmbJelenlevokKeresesiPeriodusa.AccessibleDescription = Nothing
        Me.cmbJelenlevokKeresesiPeriodusa.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbJelenlevokKeresesiPeriodusa, "cmbJelenlevokKeresesiPeriodusa")
        Me.cmbJelenlevokKeresesiPeriodusa.BackgroundImage = Nothing
        Me.cmbJelenlevokKeresesiPeriodusa.Font = Nothing
        Me.cmbJelenlevokKeresesiPeriodusa.Items.AddRange(New Object() {resources.GetString("cmbJelenlevokKeresesiPeriodusa.Items"), resources.GetString("cmbJelenlevokKeresesiPeriodusa.Items1"), resources.GetString("cmbJelenlevokKeresesiPeriodusa.Items2"), resources.GetString("cmbJelenlevokKeresesiPeriodusa.Items3"), resources.GetString("cmbJelenlevokKeresesiPeriodusa.Items4"), resources.GetString("cmbJelenlevokKeresesiPeriodusa.Items5"), resources.GetString("cmbJelenlevokKeresesiPeriodusa.Items6"), resources.GetString("cmbJelenlevokKeresesiPeriodusa.Items7"), resources.GetString("cmbJelenlevokKeresesiPeriodusa.Items8"), resources.GetString("cmbJelenlevokKeresesiPeriodusa.Items9"), resources.GetString("cmbJelenlevokKeresesiPeriodusa.Items10"), resources.GetString("cmbJelenlevokKeresesiPeriodusa.Items11")})
        Me.cmbJelenlevokKeresesiPeriodusa.Name = "cmbJelenlevokKeresesiPeriodusa"
        '
        'btnBeallitasokMegsem
        '
        Me.btnBeallitasokMegsem.AccessibleDescription = Nothing
        Me.btnBeallitasokMegsem.AccessibleName = Nothing
        resources.ApplyResources(Me.btnBeallitasokMegsem, "btnBeallitasokMegsem")
        Me.btnBeallitasokMegsem.BackgroundImage = Nothing
        Me.btnBeallitasokMegsem.Font = Nothing
        Me.btnBeallitasokMegsem.Name = "btnBeallitasokMegsem"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'txtEvlevanRadioName
        '
        Me.txtEvlevanRadioName.AccessibleDescription = Nothing
        Me.txtEvlevanRadioName.AccessibleName = Nothing
        resources.ApplyResources(Me.txtEvlevanRadioName, "txtEvlevanRadioName")
        Me.txtEvlevanRadioName.BackgroundImage = Nothing
        Me.txtEvlevanRadioName.Font = Nothing
        Me.txtEvlevanRadioName.Name = "txtEvlevanRadioName"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        '
        'btnBeallitasokOK
        '
        Me.btnBeallitasokOK.AccessibleDescription = Nothing
        Me.btnBeallitasokOK.AccessibleName = Nothing
        resources.ApplyResources(Me.btnBeallitasokOK, "btnBeallitasokOK")
        Me.btnBeallitasokOK.BackgroundImage = Nothing
        Me.btnBeallitasokOK.Font = Nothing
        Me.btnBeallitasokOK.Name = "btnBeallitasokOK"
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        '
        'cmbJelenlevokMegjelenitesiModja
        '
        Me.cmbJelenlevokMegjelenitesiModja.AccessibleDescription = Nothing
        Me.cmbJelenlevokMegjelenitesiModja.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbJelenlevokMegjelenitesiModja, "cmbJelenlevokMegjelenitesiModja")
        Me.cmbJelenlevokMegjelenitesiModja.BackgroundImage = Nothing
        Me.cmbJelenlevokMegjelenitesiModja.Font = Nothing
        Me.cmbJelenlevokMegjelenitesiModja.Items.AddRange(New Object() {resources.GetString("cmbJelenlevokMegjelenitesiModja.Items"), resources.GetString("cmbJelenlevokMegjelenitesiModja.Items1")})
        Me.cmbJelenlevokMegjelenitesiModja.Name = "cmbJelenlevokMegjelenitesiModja"
        '
        'cmbFogadottUzenetekLejaratiIdeje
        '
        Me.cmbFogadottUzenetekLejaratiIdeje.AccessibleDescription = Nothing
        Me.cmbFogadottUzenetekLejaratiIdeje.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbFogadottUzenetekLejaratiIdeje, "cmbFogadottUzenetekLejaratiIdeje")
        Me.cmbFogadottUzenetekLejaratiIdeje.BackgroundImage = Nothing
        Me.cmbFogadottUzenetekLejaratiIdeje.Font = Nothing
        Me.cmbFogadottUzenetekLejaratiIdeje.Items.AddRange(New Object() {resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items1"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items2"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items3"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items4"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items5"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items6"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items7"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items8"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items9"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items10"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items11"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items12"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items13"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items14"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items15"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items16"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items17"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items18"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items19"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items20"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items21"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items22"), resources.GetString("cmbFogadottUzenetekLejaratiIdeje.Items23")})
        Me.cmbFogadottUzenetekLejaratiIdeje.Name = "cmbFogadottUzenetekLejaratiIdeje"
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.txtRendszerKey)
        Me.GroupBox1.Controls.Add(Me.btnSaveRegisztracio)
        Me.GroupBox1.Controls.Add(Me.txtProductKey)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Font = Nothing
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'txtRendszerKey
        '
        Me.txtRendszerKey.AccessibleDescription = Nothing
        Me.txtRendszerKey.AccessibleName = Nothing
        resources.ApplyResources(Me.txtRendszerKey, "txtRendszerKey")
        Me.txtRendszerKey.BackgroundImage = Nothing
        Me.txtRendszerKey.Font = Nothing
        Me.txtRendszerKey.Name = "txtRendszerKey"
        '
        'btnSaveRegisztracio
        '
        Me.btnSaveRegisztracio.AccessibleDescription = Nothing
        Me.btnSaveRegisztracio.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSaveRegisztracio, "btnSaveRegisztracio")
        Me.btnSaveRegisztracio.BackgroundImage = Nothing
        Me.btnSaveRegisztracio.Font = Nothing
        Me.btnSaveRegisztracio.Name = "btnSaveRegisztracio"
        Me.btnSaveRegisztracio.UseVisualStyleBackColor = True
        '
        'txtProductKey
        '
        Me.txtProductKey.AccessibleDescription = Nothing
        Me.txtProductKey.AccessibleName = Nothing
        resources.ApplyResources(Me.txtProductKey, "txtProductKey")
        Me.txtProductKey.BackgroundImage = Nothing
        Me.txtProductKey.Font = Nothing
        Me.txtProductKey.Name = "txtProductKey"
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.Label9.Name = "Label9"
        '
        'TabMainPageStatisztikak
        '
        Me.TabMainPageStatisztikak.AccessibleDescription = Nothing
        Me.TabMainPageStatisztikak.AccessibleName = Nothing
        resources.ApplyResources(Me.TabMainPageStatisztikak, "TabMainPageStatisztikak")
        Me.TabMainPageStatisztikak.BackgroundImage = Nothing
        Me.TabMainPageStatisztikak.Controls.Add(Me.btnStatisztikaNyomtatasa)
        Me.TabMainPageStatisztikak.Controls.Add(Me.lstValaszthatoStatisztikak)
        Me.TabMainPageStatisztikak.Font = Nothing
        Me.TabMainPageStatisztikak.Name = "TabMainPageStatisztikak"
        Me.TabMainPageStatisztikak.UseVisualStyleBackColor = True
        '
        'btnStatisztikaNyomtatasa
        '
        Me.btnStatisztikaNyomtatasa.AccessibleDescription = Nothing
        Me.btnStatisztikaNyomtatasa.AccessibleName = Nothing
        resources.ApplyResources(Me.btnStatisztikaNyomtatasa, "btnStatisztikaNyomtatasa")
        Me.btnStatisztikaNyomtatasa.BackgroundImage = Nothing
        Me.btnStatisztikaNyomtatasa.Font = Nothing
        Me.btnStatisztikaNyomtatasa.Name = "btnStatisztikaNyomtatasa"
        '
        'lstValaszthatoStatisztikak
        '
        Me.lstValaszthatoStatisztikak.AccessibleDescription = Nothing
        Me.lstValaszthatoStatisztikak.AccessibleName = Nothing
        resources.ApplyResources(Me.lstValaszthatoStatisztikak, "lstValaszthatoStatisztikak")
        Me.lstValaszthatoStatisztikak.BackgroundImage = Nothing
        Me.lstValaszthatoStatisztikak.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader39, Me.ColumnHeader40, Me.ColumnHeader41})
        Me.lstValaszthatoStatisztikak.Font = Nothing
        Me.lstValaszthatoStatisztikak.FullRowSelect = True
        Me.lstValaszthatoStatisztikak.GridLines = True
        Me.lstValaszthatoStatisztikak.MultiSelect = False
        Me.lstValaszthatoStatisztikak.Name = "lstValaszthatoStatisztikak"
        Me.lstValaszthatoStatisztikak.UseCompatibleStateImageBehavior = False
        Me.lstValaszthatoStatisztikak.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader39
        '
        resources.ApplyResources(Me.ColumnHeader39, "ColumnHeader39")
        '
        'ColumnHeader40
        '
        resources.ApplyResources(Me.ColumnHeader40, "ColumnHeader40")
        '
        'ColumnHeader41
        '
        resources.ApplyResources(Me.ColumnHeader41, "ColumnHeader41")
        '
        'TabMainPageAutomatikusJelentesek
        '
        Me.TabMainPageAutomatikusJelentesek.AccessibleDescription = Nothing
        Me.TabMainPageAutomatikusJelentesek.AccessibleName = Nothing
        resources.ApplyResources(Me.TabMainPageAutomatikusJelentesek, "TabMainPageAutomatikusJelentesek")
        Me.TabMainPageAutomatikusJelentesek.BackgroundImage = Nothing
        Me.TabMainPageAutomatikusJelentesek.Controls.Add(Me.btnAutomatikusJelentesBeallitasa)
        Me.TabMainPageAutomatikusJelentesek.Controls.Add(Me.lstAutomatikusJelentesek)
        Me.TabMainPageAutomatikusJelentesek.Font = Nothing
        Me.TabMainPageAutomatikusJelentesek.Name = "TabMainPageAutomatikusJelentesek"
        Me.TabMainPageAutomatikusJelentesek.UseVisualStyleBackColor = True
        '
        'btnAutomatikusJelentesBeallitasa
        '
        Me.btnAutomatikusJelentesBeallitasa.AccessibleDescription = Nothing
        Me.btnAutomatikusJelentesBeallitasa.AccessibleName = Nothing
        resources.ApplyResources(Me.btnAutomatikusJelentesBeallitasa, "btnAutomatikusJelentesBeallitasa")
        Me.btnAutomatikusJelentesBeallitasa.BackgroundImage = Nothing
        Me.btnAutomatikusJelentesBeallitasa.Font = Nothing
        Me.btnAutomatikusJelentesBeallitasa.Name = "btnAutomatikusJelentesBeallitasa"
        '
        'lstAutomatikusJelentesek
        '
        Me.lstAutomatikusJelentesek.AccessibleDescription = Nothing
        Me.lstAutomatikusJelentesek.AccessibleName = Nothing
        resources.ApplyResources(Me.lstAutomatikusJelentesek, "lstAutomatikusJelentesek")
        Me.lstAutomatikusJelentesek.BackgroundImage = Nothing
        Me.lstAutomatikusJelentesek.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader44, Me.ColumnHeader34, Me.ColumnHeader42, Me.ColumnHeader35, Me.ColumnHeader36, Me.ColumnHeader38, Me.ColumnHeader37, Me.ColumnHeader43})
        Me.lstAutomatikusJelentesek.Font = Nothing
        Me.lstAutomatikusJelentesek.FullRowSelect = True
        Me.lstAutomatikusJelentesek.GridLines = True
        Me.lstAutomatikusJelentesek.MultiSelect = False
        Me.lstAutomatikusJelentesek.Name = "lstAutomatikusJelentesek"
        Me.lstAutomatikusJelentesek.UseCompatibleStateImageBehavior = False
        Me.lstAutomatikusJelentesek.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader44
        '
        resources.ApplyResources(Me.ColumnHeader44, "ColumnHeader44")
        '
        'ColumnHeader34
        '
        resources.ApplyResources(Me.ColumnHeader34, "ColumnHeader34")
        '
        'ColumnHeader42
        '
        resources.ApplyResources(Me.ColumnHeader42, "ColumnHeader42")
        '
        'ColumnHeader35
        '
        resources.ApplyResources(Me.ColumnHeader35, "ColumnHeader35")
        '
        'ColumnHeader36
        '
        resources.ApplyResources(Me.ColumnHeader36, "ColumnHeader36")
        '
        'ColumnHeader38
        '
        resources.ApplyResources(Me.ColumnHeader38, "ColumnHeader38")
        '
        'ColumnHeader37
        '
        resources.ApplyResources(Me.ColumnHeader37, "ColumnHeader37")
        '
        'ColumnHeader43
        '
        resources.ApplyResources(Me.ColumnHeader43, "ColumnHeader43")
        '
        'ColumnHeader20
        '
        resources.ApplyResources(Me.ColumnHeader20, "ColumnHeader20")
        '
        'ColumnHeader21
        '
        resources.ApplyResources(Me.ColumnHeader21, "ColumnHeader21")
        '
        'ColumnHeader22
        '
        resources.ApplyResources(Me.ColumnHeader22, "ColumnHeader22")
        '
        'ColumnHeader23
        '
        resources.ApplyResources(Me.ColumnHeader23, "ColumnHeader23")
        '
        'ColumnHeader24
        '
        resources.ApplyResources(Me.ColumnHeader24, "ColumnHeader24")
        '
        'oTableLayoutPanel
        '
        Me.oTableLayoutPanel.AccessibleDescription = Nothing
        Me.oTableLayoutPanel.AccessibleName = Nothing
        resources.ApplyResources(Me.oTableLayoutPanel, "oTableLayoutPanel")
        Me.oTableLayoutPanel.BackgroundImage = Nothing
        Me.oTableLayoutPanel.Controls.Add(Me.lblJelenlevoEszkozokSzama, 0, 1)
        Me.oTableLayoutPanel.Controls.Add(Me.lblBDDeviceSearchingProgress, 0, 1)
        Me.oTableLayoutPanel.Controls.Add(Me.lstBTDevices, 0, 0)
        Me.oTableLayoutPanel.Controls.Add(Me.TabMain, 1, 0)
        Me.oTableLayoutPanel.Font = Nothing
        Me.oTableLayoutPanel.Name = "oTableLayoutPanel"
        '
        'lblJelenlevoEszkozokSzama
        '
        Me.lblJelenlevoEszkozokSzama.AccessibleDescription = Nothing
        Me.lblJelenlevoEszkozokSzama.AccessibleName = Nothing
        resources.ApplyResources(Me.lblJelenlevoEszkozokSzama, "lblJelenlevoEszkozokSzama")
        Me.lblJelenlevoEszkozokSzama.Font = Nothing
        Me.lblJelenlevoEszkozokSzama.Name = "lblJelenlevoEszkozokSzama"
        '
        'lblBDDeviceSearchingProgress
        '
        Me.lblBDDeviceSearchingProgress.AccessibleDescription = Nothing
        Me.lblBDDeviceSearchingProgress.AccessibleName = Nothing
        resources.ApplyResources(Me.lblBDDeviceSearchingProgress, "lblBDDeviceSearchingProgress")
        Me.lblBDDeviceSearchingProgress.Font = Nothing
        Me.lblBDDeviceSearchingProgress.ForeColor = System.Drawing.Color.Black
        Me.lblBDDeviceSearchingProgress.Name = "lblBDDeviceSearchingProgress"
        '
        'MainForm
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.oTableLayoutPanel)
        Me.Font = Nothing
        Me.Icon = Nothing
        Me.Name = "MainForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TabMain.ResumeLayout(False)
        Me.TabMainPageBTStatusz.ResumeLayout(False)
        Me.oTableLayoutPanelProcesses.ResumeLayout(False)
        Me.oTableLayoutPanelProcesses.PerformLayout()
        Me.TabMainPageBTKuldendoSzovegesUzenetek.ResumeLayout(False)
        Me.oTableLayoutPanelTextMessages.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabMainPageBTKuldendoKepesUzenetek.ResumeLayout(False)
        Me.oTableLayoutPanelPictureMessages.ResumeLayout(False)
        CType(Me.pcbxKepesUzenetPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabMainPageBTKuldendoHangUzenetek.ResumeLayout(False)
        Me.oTableLayoutPanelMp3Messages.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TabMainPageBTKuldendoNevjegyek.ResumeLayout(False)
        Me.oTableLayoutPanelBusinessCard.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TabMainPageBTKuldendoKozonsegesFileok.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TabMainPageBTFogadottSzovegesUzenetek.ResumeLayout(False)
        Me.TabMainPageBTKerhetoHangUzenetek.ResumeLayout(False)
        Me.TabMainPageBTPartnerek.ResumeLayout(False)
        Me.TabMainPageBeallitasok.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabMainPageStatisztikak.ResumeLayout(False)
        Me.TabMainPageAutomatikusJelentesek.ResumeLayout(False)
        Me.oTableLayoutPanel.ResumeLayout(False)
        Me.oTableLayoutPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
