Option Explicit On

Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.FileIO
Imports Evlevan.modMain

''' <summary>
''' Edits one clsBTNevjegyUzenet in place: Load copies its fields into the controls, and btnOK
''' copies them back only after every required-field check passes, so the caller reads the results
''' from the same object it passed in.
''' </summary>
Public Class NevjegyUzenetForm

    ''' <summary>
    ''' Must be set by the caller before the form is shown, because Load reads every field of it at
    ''' once. The form has no other copy of the data.
    ''' </summary>
    Public oBTNevjegyUzenet As clsBTNevjegyUzenet
    ''' <summary>
    ''' Must also be set before showing, since Load takes the window icon from it.
    ''' </summary>
    Public oBTExplorer As clsBTExplorer

    ''' <summary>
    ''' Fills every control from oBTNevjegyUzenet, and missing validity dates get defaults. If
    ''' either public field is Nothing, the exception surfaces from here as a wrapped exception.
    ''' </summary>
    Private Sub NevjegyUzenetForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = oBTExplorer.oApplicationIcon
            Me.txtFirstName.Text = oBTNevjegyUzenet.sFirstName
            Me.txtMiddleName.Text = oBTNevjegyUzenet.sMiddleName
            Me.txtLastName.Text = oBTNevjegyUzenet.sLastName
            Me.txtTitle.Text = oBTNevjegyUzenet.sTitle
            Me.txtSuffix.Text = oBTNevjegyUzenet.sSuffix
            Me.txtJobTitle.Text = oBTNevjegyUzenet.sJobTitle
            Me.txtCompany.Text = oBTNevjegyUzenet.sCompany
            Me.txtBusinessPhoneCountryCode.Text = oBTNevjegyUzenet.sBusinessPhoneCountryCode
            Me.txtBusinessPhoneAreaCode.Text = oBTNevjegyUzenet.sBusinessPhoneAreaCode
            Me.txtBusinessPhoneLocalNumber.Text = oBTNevjegyUzenet.sBusinessPhoneLocalNumber
            Me.txtBusinessPhoneExtension.Text = oBTNevjegyUzenet.sBusinessPhoneExtension
            Me.txtHomePhoneCountryCode.Text = oBTNevjegyUzenet.sHomePhoneCountryCode
            Me.txtHomePhoneAreaCode.Text = oBTNevjegyUzenet.sHomePhoneAreaCode
            Me.txtHomePhoneLocalNumber.Text = oBTNevjegyUzenet.sHomePhoneLocalNumber
            Me.txtHomePhoneExtension.Text = oBTNevjegyUzenet.sHomePhoneExtension
            Me.txtFaxPhoneCountryCode.Text = oBTNevjegyUzenet.sFaxPhoneCountryCode
            Me.txtFaxPhoneAreaCode.Text = oBTNevjegyUzenet.sFaxPhoneAreaCode
            Me.txtFaxPhoneLocalNumber.Text = oBTNevjegyUzenet.sFaxPhoneLocalNumber
            Me.txtFaxPhoneExtension.Text = oBTNevjegyUzenet.sFaxPhoneExtension
            Me.txtMobilePhoneCountryCode.Text = oBTNevjegyUzenet.sMobilePhoneCountryCode
            Me.txtMobilePhoneAreaCode.Text = oBTNevjegyUzenet.sMobilePhoneAreaCode
            Me.txtMobilePhoneLocalNumber.Text = oBTNevjegyUzenet.sMobilePhoneLocalNumber
            Me.txtMobilePhoneExtension.Text = oBTNevjegyUzenet.sMobilePhoneExtension
            Me.txtEmailAddress.Text = oBTNevjegyUzenet.sEmailAddress
            Me.txtWebPageAddress.Text = oBTNevjegyUzenet.sWebPageAddress
            ' A Date that was never assigned converts to an OA date of 0, so 0 is treated as "not
            ' set" and the picker starts at the current moment instead.
            If oBTNevjegyUzenet.dtErvenyessegKezdete.ToOADate() = 0 Then
                Me.dttpckErvenyessegKezdete.Value = Now()
            Else
                Me.dttpckErvenyessegKezdete.Value = oBTNevjegyUzenet.dtErvenyessegKezdete
            End If
            ' The same "not set" test applies here, and the default end is exactly one day after
            ' now. For example, opening at 10:00 gives an end of 10:00 the next day.
            If oBTNevjegyUzenet.dtErvenyessegVege.ToOADate() = 0 Then
                Me.dttpckErvenyessegVege.Value = Now.AddDays(1)
            Else
                Me.dttpckErvenyessegVege.Value = oBTNevjegyUzenet.dtErvenyessegVege
            End If
            If oBTNevjegyUzenet.bAktiv Then
                Me.chkAktiv.Checked = True
            Else
                Me.chkAktiv.Checked = False
            End If
            Me.txtVisibleIdentifier.Text = Me.oBTNevjegyUzenet.sVisibleId
        Catch ex As Exception
            ' Only the message text is carried into the new exception, prefixed with the type name
            ' and the method name.
            Throw New Exception(Me.GetType.ToString + ".NevjegyUzenetForm_Load}" + ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure with an information box.
    ''' Nothing is written to oBTNevjegyUzenet until all checks pass, so a rejected click leaves the
    ''' object exactly as it was.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            ' The test compares against "" without trimming, so only a completely empty box stops
            ' the save here; the same holds for the last name below.
            If Me.txtFirstName.Text = "" Then
                MessageBox.Show(My.Resources.KeresztnevHianyzik, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Me.txtLastName.Text = "" Then
                MessageBox.Show(My.Resources.VezeteknevHianyzik, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The trimmed text is written back into the box, so both the file-name check and the
            ' saved sVisibleId use the value without leading or trailing spaces. For example, "
            ' abc " is saved as "abc".
            Me.txtVisibleIdentifier.Text = Trim(Me.txtVisibleIdentifier.Text)
            If Trim(Me.txtVisibleIdentifier.Text) = "" Then
                MessageBox.Show(My.Resources.VisibleIdHianyzik, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The visible identifier must also pass IsValidFileName before anything is saved.
            If Not IsValidFileName(Me.txtVisibleIdentifier.Text) Then
                MessageBox.Show(My.Resources.VisibleIdNemFileNev, GetMessageBoxCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Every field is copied back, including empty optional ones, so clearing a box also
            ' clears the stored value.
            oBTNevjegyUzenet.sFirstName = Me.txtFirstName.Text
            oBTNevjegyUzenet.sMiddleName = Me.txtMiddleName.Text
            oBTNevjegyUzenet.sLastName = Me.txtLastName.Text
            oBTNevjegyUzenet.sTitle = Me.txtTitle.Text
            oBTNevjegyUzenet.sSuffix = Me.txtSuffix.Text
            oBTNevjegyUzenet.sJobTitle = Me.txtJobTitle.Text
            oBTNevjegyUzenet.sCompany = Me.txtCompany.Text
            oBTNevjegyUzenet.sBusinessPhoneCountryCode = Me.txtBusinessPhoneCountryCode.Text
            oBTNevjegyUzenet.sBusinessPhoneAreaCode = Me.txtBusinessPhoneAreaCode.Text
            oBTNevjegyUzenet.sBusinessPhoneLocalNumber = Me.txtBusinessPhoneLocalNumber.Text
            oBTNevjegyUzenet.sBusinessPhoneExtension = Me.txtBusinessPhoneExtension.Text
            oBTNevjegyUzenet.sHomePhoneCountryCode = Me.txtHomePhoneCountryCode.Text
            oBTNevjegyUzenet.sHomePhoneAreaCode = Me.txtHomePhoneAreaCode.Text
            oBTNevjegyUzenet.sHomePhoneLocalNumber = Me.txtHomePhoneLocalNumber.Text
            oBTNevjegyUzenet.sHomePhoneExtension = Me.txtHomePhoneExtension.Text
            oBTNevjegyUzenet.sFaxPhoneCountryCode = Me.txtFaxPhoneCountryCode.Text
            oBTNevjegyUzenet.sFaxPhoneAreaCode = Me.txtFaxPhoneAreaCode.Text
            oBTNevjegyUzenet.sFaxPhoneLocalNumber = Me.txtFaxPhoneLocalNumber.Text
            oBTNevjegyUzenet.sFaxPhoneExtension = Me.txtFaxPhoneExtension.Text
            oBTNevjegyUzenet.sMobilePhoneCountryCode = Me.txtMobilePhoneCountryCode.Text
            oBTNevjegyUzenet.sMobilePhoneAreaCode = Me.txtMobilePhoneAreaCode.Text
            oBTNevjegyUzenet.sMobilePhoneLocalNumber = Me.txtMobilePhoneLocalNumber.Text
            oBTNevjegyUzenet.sMobilePhoneExtension = Me.txtMobilePhoneExtension.Text
            oBTNevjegyUzenet.sEmailAddress = Me.txtEmailAddress.Text
            oBTNevjegyUzenet.sWebPageAddress = Me.txtWebPageAddress.Text
            oBTNevjegyUzenet.bAktiv = Me.chkAktiv.Checked
            oBTNevjegyUzenet.dtErvenyessegKezdete = Me.dttpckErvenyessegKezdete.Value
            oBTNevjegyUzenet.dtErvenyessegVege = Me.dttpckErvenyessegVege.Value
            oBTNevjegyUzenet.sVisibleId = Me.txtVisibleIdentifier.Text
            ' Setting DialogResult tells a ShowDialog caller that the object now holds the edited
            ' values.
            Me.DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString + ".btnOK_Click}" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Closes with Cancel and writes nothing back, so oBTNevjegyUzenet keeps the values it had when
    ''' the form was opened.
    ''' </summary>
    Private Sub btnMegsem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMegsem.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
