<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KepesUzenetForm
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnMegsem As System.Windows.Forms.Button
    Friend WithEvents chkAktiv As System.Windows.Forms.CheckBox
    Friend WithEvents lblErvenyessegKezdete As System.Windows.Forms.Label
    Friend WithEvents lblErvenyessegVege As System.Windows.Forms.Label
    Friend WithEvents dttpckErvenyessegKezdete As System.Windows.Forms.DateTimePicker
    Friend WithEvents dttpckErvenyessegVege As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtMegjegyzes As System.Windows.Forms.TextBox
    Friend WithEvents lblMegjegyzes As System.Windows.Forms.Label
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtPictureFilePath As System.Windows.Forms.TextBox
    Friend WithEvents btnImageFileTallozas As System.Windows.Forms.Button
    Friend WithEvents cmbPartnerek As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OpenPictureDialog As System.Windows.Forms.OpenFileDialog
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KepesUzenetForm))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnMegsem = New System.Windows.Forms.Button()
        Me.txtMegjegyzes = New System.Windows.Forms.TextBox()
        Me.chkAktiv = New System.Windows.Forms.CheckBox()
        Me.lblMegjegyzes = New System.Windows.Forms.Label()
        Me.lblErvenyessegKezdete = New System.Windows.Forms.Label()
        Me.lblErvenyessegVege = New System.Windows.Forms.Label()
        Me.dttpckErvenyessegKezdete = New System.Windows.Forms.DateTimePicker()
        Me.dttpckErvenyessegVege = New System.Windows.Forms.DateTimePicker()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.txtPictureFilePath = New System.Windows.Forms.TextBox()
        Me.btnImageFileTallozas = New System.Windows.Forms.Button()
        Me.OpenPictureDialog = New System.Windows.Forms.OpenFileDialog()
        Me.cmbPartnerek = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtVisibleIdentifier = New System.Windows.Forms.TextBox()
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
        'txtMegjegyzes
        '
        Me.txtMegjegyzes.AccessibleDescription = Nothing
        Me.txtMegjegyzes.AccessibleName = Nothing
        resources.ApplyResources(Me.txtMegjegyzes, "txtMegjegyzes")
        Me.txtMegjegyzes.BackgroundImage = Nothing
        Me.txtMegjegyzes.Font = Nothing
        Me.txtMegjegyzes.Name = "txtMegjegyzes"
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
        'lblMegjegyzes
        '
        Me.lblMegjegyzes.AccessibleDescription = Nothing
        Me.lblMegjegyzes.AccessibleName = Nothing
        resources.ApplyResources(Me.lblMegjegyzes, "lblMegjegyzes")
        Me.lblMegjegyzes.Font = Nothing
        Me.lblMegjegyzes.Name = "lblMegjegyzes"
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
        'lblFile
        '
        Me.lblFile.AccessibleDescription = Nothing
        Me.lblFile.AccessibleName = Nothing
        resources.ApplyResources(Me.lblFile, "lblFile")
        Me.lblFile.Font = Nothing
        Me.lblFile.Name = "lblFile"
        '
        'txtPictureFilePath
        '
        Me.txtPictureFilePath.AccessibleDescription = Nothing
        Me.txtPictureFilePath.AccessibleName = Nothing
        resources.ApplyResources(Me.txtPictureFilePath, "txtPictureFilePath")
        Me.txtPictureFilePath.BackgroundImage = Nothing
        Me.txtPictureFilePath.Font = Nothing
        Me.txtPictureFilePath.Name = "txtPictureFilePath"
        '
        'btnImageFileTallozas
        '
        Me.btnImageFileTallozas.AccessibleDescription = Nothing
        Me.btnImageFileTallozas.AccessibleName = Nothing
        resources.ApplyResources(Me.btnImageFileTallozas, "btnImageFileTallozas")
        Me.btnImageFileTallozas.BackgroundImage = Nothing
        Me.btnImageFileTallozas.Font = Nothing
        Me.btnImageFileTallozas.Name = "btnImageFileTallozas"
        '
        'OpenPictureDialog
        '
        Me.OpenPictureDialog.DefaultExt = "jpg"
        resources.ApplyResources(Me.OpenPictureDialog, "OpenPictureDialog")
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
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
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
        'KepesUzenetForm
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtVisibleIdentifier)
        Me.Controls.Add(Me.cmbPartnerek)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnImageFileTallozas)
        Me.Controls.Add(Me.txtPictureFilePath)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.dttpckErvenyessegVege)
        Me.Controls.Add(Me.dttpckErvenyessegKezdete)
        Me.Controls.Add(Me.lblErvenyessegVege)
        Me.Controls.Add(Me.lblErvenyessegKezdete)
        Me.Controls.Add(Me.lblMegjegyzes)
        Me.Controls.Add(Me.chkAktiv)
        Me.Controls.Add(Me.txtMegjegyzes)
        Me.Controls.Add(Me.btnMegsem)
        Me.Controls.Add(Me.btnOK)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "KepesUzenetForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtVisibleIdentifier As System.Windows.Forms.TextBox
End Class
