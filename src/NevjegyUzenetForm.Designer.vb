<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NevjegyUzenetForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMiddleName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSuffix As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtJobTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBusinessPhoneCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtHomePhoneCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxPhoneCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents txtMobilePhoneCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents txtMobilePhoneAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxPhoneAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtHomePhoneAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtBusinessPhoneAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtMobilePhoneLocalNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxPhoneLocalNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtHomePhoneLocalNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtBusinessPhoneLocalNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtMobilePhoneExtension As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxPhoneExtension As System.Windows.Forms.TextBox
    Friend WithEvents txtHomePhoneExtension As System.Windows.Forms.TextBox
    Friend WithEvents txtBusinessPhoneExtension As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtWebPageAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtVisibleIdentifier As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NevjegyUzenetForm))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnMegsem = New System.Windows.Forms.Button
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.chkAktiv = New System.Windows.Forms.CheckBox
        Me.lblUzenetSzovege = New System.Windows.Forms.Label
        Me.lblErvenyessegKezdete = New System.Windows.Forms.Label
        Me.lblErvenyessegVege = New System.Windows.Forms.Label
        Me.dttpckErvenyessegKezdete = New System.Windows.Forms.DateTimePicker
        Me.dttpckErvenyessegVege = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbPartnerek = New System.Windows.Forms.ComboBox
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtMiddleName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSuffix = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtJobTitle = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtBusinessPhoneCountryCode = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtHomePhoneCountryCode = New System.Windows.Forms.TextBox
        Me.txtFaxPhoneCountryCode = New System.Windows.Forms.TextBox
        Me.txtMobilePhoneCountryCode = New System.Windows.Forms.TextBox
        Me.txtMobilePhoneAreaCode = New System.Windows.Forms.TextBox
        Me.txtFaxPhoneAreaCode = New System.Windows.Forms.TextBox
        Me.txtHomePhoneAreaCode = New System.Windows.Forms.TextBox
        Me.txtBusinessPhoneAreaCode = New System.Windows.Forms.TextBox
        Me.txtMobilePhoneLocalNumber = New System.Windows.Forms.TextBox
        Me.txtFaxPhoneLocalNumber = New System.Windows.Forms.TextBox
        Me.txtHomePhoneLocalNumber = New System.Windows.Forms.TextBox
        Me.txtBusinessPhoneLocalNumber = New System.Windows.Forms.TextBox
        Me.txtMobilePhoneExtension = New System.Windows.Forms.TextBox
        Me.txtFaxPhoneExtension = New System.Windows.Forms.TextBox
        Me.txtHomePhoneExtension = New System.Windows.Forms.TextBox
        Me.txtBusinessPhoneExtension = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtWebPageAddress = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtEmailAddress = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtVisibleIdentifier = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.AccessibleDescription = Nothing
        Me.btnOK.AccessibleName = Nothing
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.BackgroundImage = Nothing
        Me.btnOK.Font = Nothing
        Me.btnOK.Name = "btnOK"
        '
        'btnMegsem
        '
        Me.btnMegsem.AccessibleDescription = Nothing
        Me.btnMegsem.AccessibleName = Nothing
        resources.ApplyResources(Me.btnMegsem, "btnMegsem")
        Me.btnMegsem.BackgroundImage = Nothing
        Me.btnMegsem.Font = Nothing
        Me.btnMegsem.Name = "btnMegsem"
        '
        'txtTitle
        '
        Me.txtTitle.AccessibleDescription = Nothing
        Me.txtTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.txtTitle, "txtTitle")
        Me.txtTitle.BackgroundImage = Nothing
        Me.txtTitle.Font = Nothing
        Me.txtTitle.Name = "txtTitle"
        '
        'chkAktiv
        '
        Me.chkAktiv.AccessibleDescription = Nothing
        Me.chkAktiv.AccessibleName = Nothing
        resources.ApplyResources(Me.chkAktiv, "chkAktiv")
        Me.chkAktiv.BackgroundImage = Nothing
        Me.chkAktiv.Font = Nothing
        Me.chkAktiv.Name = "chkAktiv"
        '
        'lblUzenetSzovege
        '
        Me.lblUzenetSzovege.AccessibleDescription = Nothing
        Me.lblUzenetSzovege.AccessibleName = Nothing
        resources.ApplyResources(Me.lblUzenetSzovege, "lblUzenetSzovege")
        Me.lblUzenetSzovege.Font = Nothing
        Me.lblUzenetSzovege.Name = "lblUzenetSzovege"
        '
        'lblErvenyessegKezdete
        '
        Me.lblErvenyessegKezdete.AccessibleDescription = Nothing
        Me.lblErvenyessegKezdete.AccessibleName = Nothing
        resources.ApplyResources(Me.lblErvenyessegKezdete, "lblErvenyessegKezdete")
        Me.lblErvenyessegKezdete.Font = Nothing
        Me.lblErvenyessegKezdete.Name = "lblErvenyessegKezdete"
        '
        'lblErvenyessegVege
        '
        Me.lblErvenyessegVege.AccessibleDescription = Nothing
        Me.lblErvenyessegVege.AccessibleName = Nothing
        resources.ApplyResources(Me.lblErvenyessegVege, "lblErvenyessegVege")
        Me.lblErvenyessegVege.Font = Nothing
        Me.lblErvenyessegVege.Name = "lblErvenyessegVege"
        '
        'dttpckErvenyessegKezdete
        '
        Me.dttpckErvenyessegKezdete.AccessibleDescription = Nothing
        Me.dttpckErvenyessegKezdete.AccessibleName = Nothing
        resources.ApplyResources(Me.dttpckErvenyessegKezdete, "dttpckErvenyessegKezdete")
        Me.dttpckErvenyessegKezdete.BackgroundImage = Nothing
        Me.dttpckErvenyessegKezdete.CalendarFont = Nothing
        Me.dttpckErvenyessegKezdete.Font = Nothing
        Me.dttpckErvenyessegKezdete.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dttpckErvenyessegKezdete.Name = "dttpckErvenyessegKezdete"
        '
        'dttpckErvenyessegVege
        '
        Me.dttpckErvenyessegVege.AccessibleDescription = Nothing
        Me.dttpckErvenyessegVege.AccessibleName = Nothing
        resources.ApplyResources(Me.dttpckErvenyessegVege, "dttpckErvenyessegVege")
        Me.dttpckErvenyessegVege.BackgroundImage = Nothing
        Me.dttpckErvenyessegVege.CalendarFont = Nothing
        Me.dttpckErvenyessegVege.Font = Nothing
        Me.dttpckErvenyessegVege.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dttpckErvenyessegVege.Name = "dttpckErvenyessegVege"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'cmbPartnerek
        '
        Me.cmbPartnerek.AccessibleDescription = Nothing
        Me.cmbPartnerek.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbPartnerek, "cmbPartnerek")
        Me.cmbPartnerek.BackgroundImage = Nothing
        Me.cmbPartnerek.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPartnerek.Font = Nothing
        Me.cmbPartnerek.FormattingEnabled = True
        Me.cmbPartnerek.Name = "cmbPartnerek"
        '
        'txtFirstName
        '
        Me.txtFirstName.AccessibleDescription = Nothing
        Me.txtFirstName.AccessibleName = Nothing
        resources.ApplyResources(Me.txtFirstName, "txtFirstName")
        Me.txtFirstName.BackgroundImage = Nothing
        Me.txtFirstName.Font = Nothing
        Me.txtFirstName.Name = "txtFirstName"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'txtMiddleName
        '
        Me.txtMiddleName.AccessibleDescription = Nothing
        Me.txtMiddleName.AccessibleName = Nothing
        resources.ApplyResources(Me.txtMiddleName, "txtMiddleName")
        Me.txtMiddleName.BackgroundImage = Nothing
        Me.txtMiddleName.Font = Nothing
        Me.txtMiddleName.Name = "txtMiddleName"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'txtLastName
        '
        Me.txtLastName.AccessibleDescription = Nothing
        Me.txtLastName.AccessibleName = Nothing
        resources.ApplyResources(Me.txtLastName, "txtLastName")
        Me.txtLastName.BackgroundImage = Nothing
        Me.txtLastName.Font = Nothing
        Me.txtLastName.Name = "txtLastName"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'txtSuffix
        '
        Me.txtSuffix.AccessibleDescription = Nothing
        Me.txtSuffix.AccessibleName = Nothing
        resources.ApplyResources(Me.txtSuffix, "txtSuffix")
        Me.txtSuffix.BackgroundImage = Nothing
        Me.txtSuffix.Font = Nothing
        Me.txtSuffix.Name = "txtSuffix"
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'txtJobTitle
        '
        Me.txtJobTitle.AccessibleDescription = Nothing
        Me.txtJobTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.txtJobTitle, "txtJobTitle")
        Me.txtJobTitle.BackgroundImage = Nothing
        Me.txtJobTitle.Font = Nothing
        Me.txtJobTitle.Name = "txtJobTitle"
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        '
        'txtCompany
        '
        Me.txtCompany.AccessibleDescription = Nothing
        Me.txtCompany.AccessibleName = Nothing
        resources.ApplyResources(Me.txtCompany, "txtCompany")
        Me.txtCompany.BackgroundImage = Nothing
        Me.txtCompany.Font = Nothing
        Me.txtCompany.Name = "txtCompany"
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        '
        'txtBusinessPhoneCountryCode
        '
        Me.txtBusinessPhoneCountryCode.AccessibleDescription = Nothing
        Me.txtBusinessPhoneCountryCode.AccessibleName = Nothing
        resources.ApplyResources(Me.txtBusinessPhoneCountryCode, "txtBusinessPhoneCountryCode")
        Me.txtBusinessPhoneCountryCode.BackgroundImage = Nothing
        Me.txtBusinessPhoneCountryCode.Font = Nothing
        Me.txtBusinessPhoneCountryCode.Name = "txtBusinessPhoneCountryCode"
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.Label8.Name = "Label8"
        '
        'txtHomePhoneCountryCode
        '
        Me.txtHomePhoneCountryCode.AccessibleDescription = Nothing
        Me.txtHomePhoneCountryCode.AccessibleName = Nothing
        resources.ApplyResources(Me.txtHomePhoneCountryCode, "txtHomePhoneCountryCode")
        Me.txtHomePhoneCountryCode.BackgroundImage = Nothing
        Me.txtHomePhoneCountryCode.Font = Nothing
        Me.txtHomePhoneCountryCode.Name = "txtHomePhoneCountryCode"
        '
        'txtFaxPhoneCountryCode
        '
        Me.txtFaxPhoneCountryCode.AccessibleDescription = Nothing
        Me.txtFaxPhoneCountryCode.AccessibleName = Nothing
        resources.ApplyResources(Me.txtFaxPhoneCountryCode, "txtFaxPhoneCountryCode")
        Me.txtFaxPhoneCountryCode.BackgroundImage = Nothing
        Me.txtFaxPhoneCountryCode.Font = Nothing
        Me.txtFaxPhoneCountryCode.Name = "txtFaxPhoneCountryCode"
        '
        'txtMobilePhoneCountryCode
        '
        Me.txtMobilePhoneCountryCode.AccessibleDescription = Nothing
        Me.txtMobilePhoneCountryCode.AccessibleName = Nothing
        resources.ApplyResources(Me.txtMobilePhoneCountryCode, "txtMobilePhoneCountryCode")
        Me.txtMobilePhoneCountryCode.BackgroundImage = Nothing
        Me.txtMobilePhoneCountryCode.Font = Nothing
        Me.txtMobilePhoneCountryCode.Name = "txtMobilePhoneCountryCode"
        '
        'txtMobilePhoneAreaCode
        '
        Me.txtMobilePhoneAreaCode.AccessibleDescription = Nothing
        Me.txtMobilePhoneAreaCode.AccessibleName = Nothing
        resources.ApplyResources(Me.txtMobilePhoneAreaCode, "txtMobilePhoneAreaCode")
        Me.txtMobilePhoneAreaCode.BackgroundImage = Nothing
        Me.txtMobilePhoneAreaCode.Font = Nothing
        Me.txtMobilePhoneAreaCode.Name = "txtMobilePhoneAreaCode"
        '
        'txtFaxPhoneAreaCode
        '
        Me.txtFaxPhoneAreaCode.AccessibleDescription = Nothing
        Me.txtFaxPhoneAreaCode.AccessibleName = Nothing
        resources.ApplyResources(Me.txtFaxPhoneAreaCode, "txtFaxPhoneAreaCode")
        Me.txtFaxPhoneAreaCode.BackgroundImage = Nothing
        Me.txtFaxPhoneAreaCode.Font = Nothing
        Me.txtFaxPhoneAreaCode.Name = "txtFaxPhoneAreaCode"
        '
        'txtHomePhoneAreaCode
        '
        Me.txtHomePhoneAreaCode.AccessibleDescription = Nothing
        Me.txtHomePhoneAreaCode.AccessibleName = Nothing
        resources.ApplyResources(Me.txtHomePhoneAreaCode, "txtHomePhoneAreaCode")
        Me.txtHomePhoneAreaCode.BackgroundImage = Nothing
        Me.txtHomePhoneAreaCode.Font = Nothing
        Me.txtHomePhoneAreaCode.Name = "txtHomePhoneAreaCode"
        '
        'txtBusinessPhoneAreaCode
        '
        Me.txtBusinessPhoneAreaCode.AccessibleDescription = Nothing
        Me.txtBusinessPhoneAreaCode.AccessibleName = Nothing
        resources.ApplyResources(Me.txtBusinessPhoneAreaCode, "txtBusinessPhoneAreaCode")
        Me.txtBusinessPhoneAreaCode.BackgroundImage = Nothing
        Me.txtBusinessPhoneAreaCode.Font = Nothing
        Me.txtBusinessPhoneAreaCode.Name = "txtBusinessPhoneAreaCode"
        '
        'txtMobilePhoneLocalNumber
        '
        Me.txtMobilePhoneLocalNumber.AccessibleDescription = Nothing
        Me.txtMobilePhoneLocalNumber.AccessibleName = Nothing
        resources.ApplyResources(Me.txtMobilePhoneLocalNumber, "txtMobilePhoneLocalNumber")
        Me.txtMobilePhoneLocalNumber.BackgroundImage = Nothing
        Me.txtMobilePhoneLocalNumber.Font = Nothing
        Me.txtMobilePhoneLocalNumber.Name = "txtMobilePhoneLocalNumber"
        '
        'txtFaxPhoneLocalNumber
        '
        Me.txtFaxPhoneLocalNumber.AccessibleDescription = Nothing
        Me.txtFaxPhoneLocalNumber.AccessibleName = Nothing
        resources.ApplyResources(Me.txtFaxPhoneLocalNumber, "txtFaxPhoneLocalNumber")
        Me.txtFaxPhoneLocalNumber.BackgroundImage = Nothing
        Me.txtFaxPhoneLocalNumber.Font = Nothing
        Me.txtFaxPhoneLocalNumber.Name = "txtFaxPhoneLocalNumber"
        '
        'txtHomePhoneLocalNumber
        '
        Me.txtHomePhoneLocalNumber.AccessibleDescription = Nothing
        Me.txtHomePhoneLocalNumber.AccessibleName = Nothing
        resources.ApplyResources(Me.txtHomePhoneLocalNumber, "txtHomePhoneLocalNumber")
        Me.txtHomePhoneLocalNumber.BackgroundImage = Nothing
        Me.txtHomePhoneLocalNumber.Font = Nothing
        Me.txtHomePhoneLocalNumber.Name = "txtHomePhoneLocalNumber"
        '
        'txtBusinessPhoneLocalNumber
        '
        Me.txtBusinessPhoneLocalNumber.AccessibleDescription = Nothing
        Me.txtBusinessPhoneLocalNumber.AccessibleName = Nothing
        resources.ApplyResources(Me.txtBusinessPhoneLocalNumber, "txtBusinessPhoneLocalNumber")
        Me.txtBusinessPhoneLocalNumber.BackgroundImage = Nothing
        Me.txtBusinessPhoneLocalNumber.Font = Nothing
        Me.txtBusinessPhoneLocalNumber.Name = "txtBusinessPhoneLocalNumber"
        '
        'txtMobilePhoneExtension
        '
        Me.txtMobilePhoneExtension.AccessibleDescription = Nothing
        Me.txtMobilePhoneExtension.AccessibleName = Nothing
        resources.ApplyResources(Me.txtMobilePhoneExtension, "txtMobilePhoneExtension")
        Me.txtMobilePhoneExtension.BackgroundImage = Nothing
        Me.txtMobilePhoneExtension.Font = Nothing
        Me.txtMobilePhoneExtension.Name = "txtMobilePhoneExtension"
        '
        'txtFaxPhoneExtension
        '
        Me.txtFaxPhoneExtension.AccessibleDescription = Nothing
        Me.txtFaxPhoneExtension.AccessibleName = Nothing
        resources.ApplyResources(Me.txtFaxPhoneExtension, "txtFaxPhoneExtension")
        Me.txtFaxPhoneExtension.BackgroundImage = Nothing
        Me.txtFaxPhoneExtension.Font = Nothing
        Me.txtFaxPhoneExtension.Name = "txtFaxPhoneExtension"
        '
        'txtHomePhoneExtension
        '
        Me.txtHomePhoneExtension.AccessibleDescription = Nothing
        Me.txtHomePhoneExtension.AccessibleName = Nothing
        resources.ApplyResources(Me.txtHomePhoneExtension, "txtHomePhoneExtension")
        Me.txtHomePhoneExtension.BackgroundImage = Nothing
        Me.txtHomePhoneExtension.Font = Nothing
        Me.txtHomePhoneExtension.Name = "txtHomePhoneExtension"
        '
        'txtBusinessPhoneExtension
        '
        Me.txtBusinessPhoneExtension.AccessibleDescription = Nothing
        Me.txtBusinessPhoneExtension.AccessibleName = Nothing
        resources.ApplyResources(Me.txtBusinessPhoneExtension, "txtBusinessPhoneExtension")
        Me.txtBusinessPhoneExtension.BackgroundImage = Nothing
        Me.txtBusinessPhoneExtension.Font = Nothing
        Me.txtBusinessPhoneExtension.Name = "txtBusinessPhoneExtension"
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Font = Nothing
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Font = Nothing
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        Me.Label12.AccessibleDescription = Nothing
        Me.Label12.AccessibleName = Nothing
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Font = Nothing
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        Me.Label13.AccessibleDescription = Nothing
        Me.Label13.AccessibleName = Nothing
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Font = Nothing
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        Me.Label14.AccessibleDescription = Nothing
        Me.Label14.AccessibleName = Nothing
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Font = Nothing
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        Me.Label15.AccessibleDescription = Nothing
        Me.Label15.AccessibleName = Nothing
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Font = Nothing
        Me.Label15.Name = "Label15"
        '
        'txtWebPageAddress
        '
        Me.txtWebPageAddress.AccessibleDescription = Nothing
        Me.txtWebPageAddress.AccessibleName = Nothing
        resources.ApplyResources(Me.txtWebPageAddress, "txtWebPageAddress")
        Me.txtWebPageAddress.BackgroundImage = Nothing
        Me.txtWebPageAddress.Font = Nothing
        Me.txtWebPageAddress.Name = "txtWebPageAddress"
        '
        'Label16
        '
        Me.Label16.AccessibleDescription = Nothing
        Me.Label16.AccessibleName = Nothing
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Font = Nothing
        Me.Label16.Name = "Label16"
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.AccessibleDescription = Nothing
        Me.txtEmailAddress.AccessibleName = Nothing
        resources.ApplyResources(Me.txtEmailAddress, "txtEmailAddress")
        Me.txtEmailAddress.BackgroundImage = Nothing
        Me.txtEmailAddress.Font = Nothing
        Me.txtEmailAddress.Name = "txtEmailAddress"
        '
        'Label17
        '
        Me.Label17.AccessibleDescription = Nothing
        Me.Label17.AccessibleName = Nothing
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Font = Nothing
        Me.Label17.Name = "Label17"
        '
        'txtVisibleIdentifier
        '
        Me.txtVisibleIdentifier.AccessibleDescription = Nothing
        Me.txtVisibleIdentifier.AccessibleName = Nothing
        resources.ApplyResources(Me.txtVisibleIdentifier, "txtVisibleIdentifier")
        Me.txtVisibleIdentifier.BackgroundImage = Nothing
        Me.txtVisibleIdentifier.Font = Nothing
        Me.txtVisibleIdentifier.Name = "txtVisibleIdentifier"
        '
        'Label18
        '
        Me.Label18.AccessibleDescription = Nothing
        Me.Label18.AccessibleName = Nothing
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Font = Nothing
        Me.Label18.Name = "Label18"
        '
        'NevjegyUzenetForm
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.txtVisibleIdentifier)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtWebPageAddress)
        Me.Controls.Add(Me.txtEmailAddress)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtMobilePhoneExtension)
        Me.Controls.Add(Me.txtFaxPhoneExtension)
        Me.Controls.Add(Me.txtHomePhoneExtension)
        Me.Controls.Add(Me.txtBusinessPhoneExtension)
        Me.Controls.Add(Me.txtMobilePhoneLocalNumber)
        Me.Controls.Add(Me.txtFaxPhoneLocalNumber)
        Me.Controls.Add(Me.txtHomePhoneLocalNumber)
        Me.Controls.Add(Me.txtBusinessPhoneLocalNumber)
        Me.Controls.Add(Me.txtMobilePhoneAreaCode)
        Me.Controls.Add(Me.txtFaxPhoneAreaCode)
        Me.Controls.Add(Me.txtHomePhoneAreaCode)
        Me.Controls.Add(Me.txtBusinessPhoneAreaCode)
        Me.Controls.Add(Me.txtMobilePhoneCountryCode)
        Me.Controls.Add(Me.txtFaxPhoneCountryCode)
        Me.Controls.Add(Me.txtHomePhoneCountryCode)
        Me.Controls.Add(Me.txtBusinessPhoneCountryCode)
        Me.Controls.Add(Me.txtCompany)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtJobTitle)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSuffix)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtLastName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtMiddleName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.cmbPartnerek)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dttpckErvenyessegVege)
        Me.Controls.Add(Me.dttpckErvenyessegKezdete)
        Me.Controls.Add(Me.lblErvenyessegVege)
        Me.Controls.Add(Me.lblErvenyessegKezdete)
        Me.Controls.Add(Me.lblUzenetSzovege)
        Me.Controls.Add(Me.chkAktiv)
        Me.Controls.Add(Me.btnMegsem)
        Me.Controls.Add(Me.btnOK)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NevjegyUzenetForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnMegsem As System.Windows.Forms.Button
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents chkAktiv As System.Windows.Forms.CheckBox
    Friend WithEvents lblUzenetSzovege As System.Windows.Forms.Label
    Friend WithEvents lblErvenyessegKezdete As System.Windows.Forms.Label
    Friend WithEvents lblErvenyessegVege As System.Windows.Forms.Label
    Friend WithEvents dttpckErvenyessegKezdete As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dttpckErvenyessegVege As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbPartnerek As System.Windows.Forms.ComboBox
End Class
