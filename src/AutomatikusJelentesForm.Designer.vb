<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutomatikusJelentesForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AutomatikusJelentesForm))
        Me.btnMegsem = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMegnevezes = New System.Windows.Forms.TextBox
        Me.chkAktiv = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtErtesitesiCim = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtRendszeresség = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtLeiras = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtTipus = New System.Windows.Forms.TextBox
        Me.txtIdozites = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnMegsem
        '
        Me.btnMegsem.Location = New System.Drawing.Point(103, 315)
        Me.btnMegsem.Name = "btnMegsem"
        Me.btnMegsem.Size = New System.Drawing.Size(75, 23)
        Me.btnMegsem.TabIndex = 10
        Me.btnMegsem.Text = "Mégsem"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(15, 315)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "Mentés"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Megnevezés:"
        '
        'txtMegnevezes
        '
        Me.txtMegnevezes.Location = New System.Drawing.Point(103, 18)
        Me.txtMegnevezes.Name = "txtMegnevezes"
        Me.txtMegnevezes.ReadOnly = True
        Me.txtMegnevezes.Size = New System.Drawing.Size(377, 20)
        Me.txtMegnevezes.TabIndex = 12
        '
        'chkAktiv
        '
        Me.chkAktiv.AutoSize = True
        Me.chkAktiv.Location = New System.Drawing.Point(103, 170)
        Me.chkAktiv.Name = "chkAktiv"
        Me.chkAktiv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAktiv.Size = New System.Drawing.Size(103, 17)
        Me.chkAktiv.TabIndex = 13
        Me.chkAktiv.Text = "Aktív:                "
        Me.chkAktiv.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(331, 170)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Típus: "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 206)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Értesítési cím:"
        '
        'txtErtesitesiCim
        '
        Me.txtErtesitesiCim.Location = New System.Drawing.Point(103, 203)
        Me.txtErtesitesiCim.Name = "txtErtesitesiCim"
        Me.txtErtesitesiCim.Size = New System.Drawing.Size(377, 20)
        Me.txtErtesitesiCim.TabIndex = 17
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 243)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Renszeresség:"
        '
        'txtRendszeresség
        '
        Me.txtRendszeresség.Location = New System.Drawing.Point(103, 240)
        Me.txtRendszeresség.Name = "txtRendszeresség"
        Me.txtRendszeresség.ReadOnly = True
        Me.txtRendszeresség.Size = New System.Drawing.Size(149, 20)
        Me.txtRendszeresség.TabIndex = 19
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 285)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Időzítés: "
        '
        'txtLeiras
        '
        Me.txtLeiras.Location = New System.Drawing.Point(104, 50)
        Me.txtLeiras.Multiline = True
        Me.txtLeiras.Name = "txtLeiras"
        Me.txtLeiras.ReadOnly = True
        Me.txtLeiras.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLeiras.Size = New System.Drawing.Size(377, 112)
        Me.txtLeiras.TabIndex = 23
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Leírás:"
        '
        'txtTipus
        '
        Me.txtTipus.Location = New System.Drawing.Point(381, 167)
        Me.txtTipus.Name = "txtTipus"
        Me.txtTipus.ReadOnly = True
        Me.txtTipus.Size = New System.Drawing.Size(100, 20)
        Me.txtTipus.TabIndex = 24
        '
        'txtIdozites
        '
        Me.txtIdozites.Location = New System.Drawing.Point(103, 282)
        Me.txtIdozites.Name = "txtIdozites"
        Me.txtIdozites.ReadOnly = True
        Me.txtIdozites.Size = New System.Drawing.Size(377, 20)
        Me.txtIdozites.TabIndex = 25
        '
        'AutomatikusJelentesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 375)
        Me.Controls.Add(Me.txtIdozites)
        Me.Controls.Add(Me.txtTipus)
        Me.Controls.Add(Me.txtLeiras)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtRendszeresség)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtErtesitesiCim)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkAktiv)
        Me.Controls.Add(Me.txtMegnevezes)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnMegsem)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AutomatikusJelentesForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnMegsem As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMegnevezes As System.Windows.Forms.TextBox
    Friend WithEvents chkAktiv As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtErtesitesiCim As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRendszeresség As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtLeiras As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTipus As System.Windows.Forms.TextBox
    Friend WithEvents txtIdozites As System.Windows.Forms.TextBox
End Class
