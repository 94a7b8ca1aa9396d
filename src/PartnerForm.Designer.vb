<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PartnerForm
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
        Me.lblUzenetSzovege = New System.Windows.Forms.Label
        Me.txtPartnerNeve = New System.Windows.Forms.TextBox
        Me.btnMegsem = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPartnerKapcsolattarto = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPartnerEmailCime = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPartnerTelefoszama = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPartnerCime = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPartnerKeresoSzavak = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lblUzenetSzovege
        '
        Me.lblUzenetSzovege.Location = New System.Drawing.Point(12, 9)
        Me.lblUzenetSzovege.Name = "lblUzenetSzovege"
        Me.lblUzenetSzovege.Size = New System.Drawing.Size(129, 16)
        Me.lblUzenetSzovege.TabIndex = 8
        Me.lblUzenetSzovege.Text = "Partner neve:"
        '
        'txtPartnerNeve
        '
        Me.txtPartnerNeve.Location = New System.Drawing.Point(173, 9)
        Me.txtPartnerNeve.Name = "txtPartnerNeve"
        Me.txtPartnerNeve.Size = New System.Drawing.Size(312, 20)
        Me.txtPartnerNeve.TabIndex = 7
        '
        'btnMegsem
        '
        Me.btnMegsem.Location = New System.Drawing.Point(103, 247)
        Me.btnMegsem.Name = "btnMegsem"
        Me.btnMegsem.Size = New System.Drawing.Size(75, 23)
        Me.btnMegsem.TabIndex = 10
        Me.btnMegsem.Text = "Mégsem"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(15, 247)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "Mentés"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(155, 17)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Partner kapcsolattartó:"
        '
        'txtPartnerKapcsolattarto
        '
        Me.txtPartnerKapcsolattarto.Location = New System.Drawing.Point(173, 137)
        Me.txtPartnerKapcsolattarto.Name = "txtPartnerKapcsolattarto"
        Me.txtPartnerKapcsolattarto.Size = New System.Drawing.Size(312, 20)
        Me.txtPartnerKapcsolattarto.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 107)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(155, 20)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Partner email címe:"
        '
        'txtPartnerEmailCime
        '
        Me.txtPartnerEmailCime.Location = New System.Drawing.Point(173, 104)
        Me.txtPartnerEmailCime.Name = "txtPartnerEmailCime"
        Me.txtPartnerEmailCime.Size = New System.Drawing.Size(312, 20)
        Me.txtPartnerEmailCime.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 17)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Partner telefonszáma:"
        '
        'txtPartnerTelefoszama
        '
        Me.txtPartnerTelefoszama.Location = New System.Drawing.Point(173, 71)
        Me.txtPartnerTelefoszama.Name = "txtPartnerTelefoszama"
        Me.txtPartnerTelefoszama.Size = New System.Drawing.Size(312, 20)
        Me.txtPartnerTelefoszama.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 16)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Partner címe:"
        '
        'txtPartnerCime
        '
        Me.txtPartnerCime.Location = New System.Drawing.Point(173, 39)
        Me.txtPartnerCime.Name = "txtPartnerCime"
        Me.txtPartnerCime.Size = New System.Drawing.Size(312, 20)
        Me.txtPartnerCime.TabIndex = 17
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 174)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(155, 17)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Partner kereső szavak:"
        '
        'txtPartnerKeresoSzavak
        '
        Me.txtPartnerKeresoSzavak.Location = New System.Drawing.Point(173, 171)
        Me.txtPartnerKeresoSzavak.Name = "txtPartnerKeresoSzavak"
        Me.txtPartnerKeresoSzavak.Size = New System.Drawing.Size(312, 20)
        Me.txtPartnerKeresoSzavak.TabIndex = 19
        '
        'PartnerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 290)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPartnerKeresoSzavak)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPartnerCime)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPartnerTelefoszama)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPartnerEmailCime)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPartnerKapcsolattarto)
        Me.Controls.Add(Me.btnMegsem)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblUzenetSzovege)
        Me.Controls.Add(Me.txtPartnerNeve)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "PartnerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblUzenetSzovege As System.Windows.Forms.Label
    Friend WithEvents txtPartnerNeve As System.Windows.Forms.TextBox
    Friend WithEvents btnMegsem As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPartnerKapcsolattarto As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPartnerEmailCime As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPartnerTelefoszama As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPartnerCime As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPartnerKeresoSzavak As System.Windows.Forms.TextBox
End Class
