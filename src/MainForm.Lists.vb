Imports InTheHand.Net.Bluetooth
Imports InTheHand.Net


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region "Properties"
    ''' <summary>
    ''' Source of every list on this form: the tab refresh methods read their collections and
    ''' settings from it, and its events drive the device list. If it is Nothing when a tab is
    ''' selected, the refresh fails with a NullReferenceException, which is rethrown wrapped with
    ''' the method name.
    ''' </summary>
    Public WithEvents moBTExplorer As clsBTExplorer

#End Region

#Region "Private SUB"
    ''' <summary>
    ''' The explorer raises its events on its worker threads, and Mono's Windows Forms is not safe
    ''' for control changes from them. Such a call is handed to the window's thread without waiting
    ''' (the window's thread waits for the workers when the explorer stops) and is dropped while the
    ''' window has no handle (not yet shown or already closed). True when the caller must return.
    ''' </summary>
    Private Function AblakSzalaraAtadva(ByVal oHivas As MethodInvoker) As Boolean
        If Me.IsHandleCreated AndAlso Not Me.InvokeRequired Then Return False
        Try
            Me.BeginInvoke(oHivas)
        Catch ex As InvalidOperationException
            ' The window has no handle: the call is dropped.
        End Try
        Return True
    End Function
    Private Sub moBTExplorer_FogadottSzovegesUzenetFutoTextChanged(ByVal sNewText As String) Handles moBTExplorer.FogadottSzovegesUzenetFutoTextChanged


    End Sub
    ''' <summary>
    ''' Rebuilds the device list from the finished search result. Each device becomes one row,
    ''' coloured by whether it offers OBEX Push, and the count label is updated. The list is cleared
    ''' first, so the rows always mirror only the latest search.
    ''' </summary>
    Private Sub moBTExplorer_SearchBTDevicesFinished(ByVal colBTDevices As colBTDevice) Handles moBTExplorer.SearchBTDevicesFinished
        If AblakSzalaraAtadva(Sub() moBTExplorer_SearchBTDevicesFinished(colBTDevices)) Then Return
        Try

            Dim objBTDevice As clsBTDevice
            Dim ObjListItem As ListViewItem
            Dim eCurView As View

            Me.lstBTDevices.ArrangeIcons()

            Me.lstBTDevices.Items.Clear()

            ' The view is set to Details on every call, so whatever view the user or designer
            ' chose, rows are always shown as columns after a search.
            eCurView = View.Details
            Me.lstBTDevices.View = eCurView

            ' An empty collection leaves the list cleared, and the count label then reads "0 "
            ' followed by resource JelenlevoEszkoz.
            For Each objBTDevice In colBTDevices

                ObjListItem = New ListViewItem
                ' The row text depends on the current view. In Details, the first column holds the
                ' device ID and the name goes into the sub-item added below.
                Select Case Me.lstBTDevices.View
                    Case View.Details
                        ObjListItem.Text = objBTDevice.BTDeviceId
                    Case View.List
                        ObjListItem.Text = objBTDevice.BTDeviceId & Chr(13) & Chr(10) & objBTDevice.BTDeviceName
                End Select

                ' The index points into the list view's image list, so the picture id must stay
                ' within that list's range for an icon to show.
                ObjListItem.ImageIndex = objBTDevice.iDevicePictureId
                ObjListItem.SubItems.Add(objBTDevice.BTDeviceName)
                ' Green marks a device that reports the OBEX Push service, which is the one
                ' content can be pushed to. Red marks every other device.
                If objBTDevice.OBEXPushServiceInstalled Then
                    ObjListItem.ForeColor = Color.Green
                Else
                    ObjListItem.ForeColor = Color.Red
                End If

                Me.lstBTDevices.Items.Add(ObjListItem)
                ' Only clears the local reference; the item itself stays owned by the list view.
                ObjListItem = Nothing

            Next
            ' The progress text is cleared because the search has ended; the Refresh calls below
            ' repaint it at once.
            Me.lblBDDeviceSearchingProgress.Text = ""
            ' Counts of zero and one share resource JelenlevoEszkoz, and two or more use
            ' JelenlevoEszkozok. For example, 3 devices gives "3 " & JelenlevoEszkozok and 1 device
            ' gives "1 " & JelenlevoEszkoz.
            Select Case colBTDevices.Count
                Case 0, 1
                    Me.lblJelenlevoEszkozokSzama.Text = colBTDevices.Count & " " & My.Resources.JelenlevoEszkoz
                Case Else
                    Me.lblJelenlevoEszkozokSzama.Text = colBTDevices.Count & " " & My.Resources.JelenlevoEszkozok
            End Select

            ' Refresh repaints the labels immediately instead of waiting for the next paint cycle.
            Me.lblJelenlevoEszkozokSzama.Refresh()
            Me.lblBDDeviceSearchingProgress.Refresh()
            Me.lstBTDevices.Enabled = True
        Catch ex As Exception
            ' The new exception carries the form type, the method name followed by "}", and the
            ' caught message, with no inner exception attached. This wrapping pattern repeats in
            ' every method below.
            Throw New Exception(Me.GetType.ToString() & ".moBTExplorer_SearchBTDevicesFinished}" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Every time a tab is selected, its list is rebuilt from moBTExplorer, so each tab shows the
    ''' data as it was at the moment of selection. The status and automatic-report tabs trigger no
    ''' refresh here.
    ''' </summary>
    Private Sub TabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabMain.SelectedIndexChanged

        ' Assigning the Object sender straight to a TabControl relies on implicit narrowing, which
        ' compiles only with Option Strict Off.
        Dim oTabControl As TabControl = sender
        If oTabControl.SelectedTab Is TabMainPageBTStatusz Then
        ElseIf oTabControl.SelectedTab Is TabMainPageBTKuldendoSzovegesUzenetek Then
            Me.KuldhetoSzovegesUzenetekListaFrissitese()
        ElseIf oTabControl.SelectedTab Is TabMainPageBTKuldendoKepesUzenetek Then
            Me.KuldhetoKepesUzenetekListaFrissitese()
        ElseIf oTabControl.SelectedTab Is TabMainPageBTKuldendoHangUzenetek Then
            Me.KuldhetoHangUzenetekListaFrissitese()
        ElseIf oTabControl.SelectedTab Is TabMainPageBTKuldendoNevjegyek Then
            Me.KuldhetoNevjegyekListaFrissitese()
        ElseIf oTabControl.SelectedTab Is TabMainPageBTKuldendoKozonsegesFileok Then
            Me.KuldhetoKozonsegesFileUzenetekListaFrissitese()
        ElseIf oTabControl.SelectedTab Is TabMainPageBeallitasok Then
            Me.BeallitasokTabFrissitese()
        ElseIf oTabControl.SelectedTab Is TabMainPageBTFogadottSzovegesUzenetek Then
            Me.FogadottSzovegesUzenetekListaFrissitese()
        ElseIf oTabControl.SelectedTab Is TabMainPageBTKerhetoHangUzenetek Then
            Me.KerhetoHangUzenetekListaFrissitese()
        ElseIf oTabControl.SelectedTab Is TabMainPageBTPartnerek Then
            Me.PartnerekListaFrissitese()
        ElseIf oTabControl.SelectedTab Is TabMainPageStatisztikak Then
            Me.ValaszthatoStatisztikakListaFrissitese()
        ElseIf oTabControl.SelectedTab Is TabMainPageAutomatikusJelentesek Then
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the sendable file messages list. Each row holds ID, partner, note, validity start,
    ''' validity end and active text, then gets a colour from the active flag and the validity
    ''' window. The text, contact-card, picture and sound lists below follow the same steps.
    ''' </summary>
    Private Sub KuldhetoKozonsegesFileUzenetekListaFrissitese()
        Try
            Me.lstKozonsegesFileUzenetek.Items.Clear()
            For Each objUzenet As clsBTKozonsegesFileUzenet In Me.moBTExplorer.OsszesKuldhetoKozonsegesFileUzenet
                Dim LstItm As New ListViewItem
                LstItm.Text = objUzenet.iUzenetId
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.sPartnerNev))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.sKozonsegesFileUzenetMegjegyzes))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.dtErvenyessegKezdete))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.dtErvenyessegVege))
                ' IIf evaluates both resource strings and picks Aktiv for an active message and Inaktiv
                ' otherwise.
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, IIf(objUzenet.bAktiv, My.Resources.Aktiv, My.Resources.Inaktiv)))
                Me.lstKozonsegesFileUzenetek.Items.Add(LstItm)
                If objUzenet.bAktiv Then
                    ' A row is green only when the message is active and now lies between the
                    ' start and one day after the end. If the end holds midnight of a day, the row
                    ' stays green until midnight of the next day, so the whole end day counts. If
                    ' the end holds 18:00, it stays green until 18:00 the following day.
                    If Now >= objUzenet.dtErvenyessegKezdete And objUzenet.dtErvenyessegVege.AddDays(1) >= Now Then
                        LstItm.ForeColor = Color.Green
                    Else
                        LstItm.ForeColor = Color.Red
                    End If
                Else
                    LstItm.ForeColor = Color.Red
                End If
                ' Only drops the local reference; the row remains in the list.
                LstItm = Nothing
            Next
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString() & ".KuldhetoKozonsegesFileUzenetekListaFrissitese}" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same rebuild as the file list, but the third column shows the message text itself instead of
    ''' a note.
    ''' </summary>
    Private Sub KuldhetoSzovegesUzenetekListaFrissitese()
        Try
            Me.lstSzovegesUzenetek.Items.Clear()
            For Each objUzenet As clsBTSzovegesUzenet In Me.moBTExplorer.OsszesKuldhetoSzovegesUzenet
                Dim LstItm As New ListViewItem
                LstItm.Text = objUzenet.iUzenetId
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.sPartnerNev))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.sUzenetSzovege))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.dtErvenyessegKezdete))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.dtErvenyessegVege))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, IIf(objUzenet.bAktiv, My.Resources.Aktiv, My.Resources.Inaktiv)))
                Me.lstSzovegesUzenetek.Items.Add(LstItm)
                If objUzenet.bAktiv Then
                    ' Same validity test as the file list: active, started, and not more than one
                    ' day past the end.
                    If Now >= objUzenet.dtErvenyessegKezdete And objUzenet.dtErvenyessegVege.AddDays(1) >= Now Then
                        LstItm.ForeColor = Color.Green
                    Else
                        LstItm.ForeColor = Color.Red
                    End If
                Else
                    LstItm.ForeColor = Color.Red
                End If
                LstItm = Nothing
            Next
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString() & ".KuldhetoSzovegesUzenetekListaFrissitese}" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Contact-card rows show the full name and company from the card instead of a partner name and
    ''' note. The columns and colouring are otherwise the same as the other sendable lists.
    ''' </summary>
    Private Sub KuldhetoNevjegyekListaFrissitese()
        Try
            Me.lstNevjegyUzenetek.Items.Clear()
            For Each objUzenet As clsBTNevjegyUzenet In Me.moBTExplorer.OsszesKuldhetoNevjegyUzenet
                Dim LstItm As New ListViewItem
                LstItm.Text = objUzenet.iUzenetId
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.GetFullName))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.GetCompany))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.dtErvenyessegKezdete))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.dtErvenyessegVege))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, IIf(objUzenet.bAktiv, My.Resources.Aktiv, My.Resources.Inaktiv)))

                Me.lstNevjegyUzenetek.Items.Add(LstItm)
                If objUzenet.bAktiv Then
                    ' Green only while active and within start to end plus one day.
                    If Now >= objUzenet.dtErvenyessegKezdete And objUzenet.dtErvenyessegVege.AddDays(1) >= Now Then
                        LstItm.ForeColor = Color.Green
                    Else
                        LstItm.ForeColor = Color.Red
                    End If
                Else
                    LstItm.ForeColor = Color.Red
                End If
                LstItm = Nothing
            Next
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString() & ".KuldhetoNevjegyekListaFrissitese}" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the statistics list with two fixed rows. Nothing here reads data from moBTExplorer, so
    ''' the list is identical every time the tab is opened.
    ''' </summary>
    Private Sub ValaszthatoStatisztikakListaFrissitese()
        Try
            Me.lstValaszthatoStatisztikak.Items.Clear()


            Dim LstItm As New ListViewItem
            LstItm.Text = "Sikeres üzenetküldések eloszlása"
            LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, "Óránkénti eloszlás dátum szűréssel."))
            ' The integer is converted implicitly to the sub-item text "2". The second row below
            ' carries "3" the same way.
            LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, 2))
            Me.lstValaszthatoStatisztikak.Items.Add(LstItm)
            LstItm = Nothing

            LstItm = New ListViewItem
            LstItm.Text = "Vásárlók jelenlétének eloszlása"
            LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, "Óránkénti eloszlás dátum szűréssel."))
            LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, 3))
            Me.lstValaszthatoStatisztikak.Items.Add(LstItm)
            LstItm = Nothing

        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString() & ".ValaszthatoStatisztikakListaFrissitese}" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the partner list with one row per partner: ID, name, contact person, phone, e-mail,
    ''' address and search keywords. No colouring is applied.
    ''' </summary>
    Private Sub PartnerekListaFrissitese()
        Try
            Me.lstPartnerek.Items.Clear()

            For Each objPartner As clsBTPartner In Me.moBTExplorer.OsszesPartner
                Dim LstItm As New ListViewItem
                LstItm.Text = objPartner.iPartnerId
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objPartner.sPartnerNev))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objPartner.sPartnerKapcsolattarto))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objPartner.sPartnerTelefonszam))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objPartner.sPartnerEmailCim))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objPartner.sPartnerCim))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objPartner.sPartnerKeresoSzavak))

                Me.lstPartnerek.Items.Add(LstItm)
                LstItm = Nothing
            Next


        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString() & ".PartnerekListaFrissitese}" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the settings tab controls from the explorer's key and settings object.
    ''' </summary>
    Private Sub BeallitasokTabFrissitese()
        Try
            Dim sBeallitasString As String
            Dim objItem As Object

            sBeallitasString = ""

            Me.txtRendszerKey.Text = Me.moBTExplorer.RendszerKey
            ' GetBeallitasok is called separately on this line and the next. The With block below
            ' evaluates it only once for all of its members.
            Me.txtProductKey.Text = Me.moBTExplorer.GetBeallitasok.ProductKey
            Me.chkUzenetElutasitasFigyelembeVetel.Checked = Me.moBTExplorer.GetBeallitasok.UzenetElutasitasFigyelembeVetel

            With Me.moBTExplorer.GetBeallitasok


                For Each objItem In Me.cmbJelenlevokKeresesiPeriodusa.Items
                    ' The combo items are compared as whole seconds against a setting held in
                    ' milliseconds. For example, an item "30" matches a stored 30000. If no item
                    ' matches, the current selection is left as it was, and a non-numeric item
                    ' would make CInt throw.
                    If CInt(objItem) * 1000 = .JelenlevokKeresesiPeriodusa Then
                        Me.cmbJelenlevokKeresesiPeriodusa.SelectedItem = objItem
                        Exit For
                    End If
                Next
                ' The display mode is not read from the settings. The item whose text equals this
                ' fixed string is selected whenever such an item exists.
                sBeallitasString = "listában"
                For Each objItem In Me.cmbJelenlevokMegjelenitesiModja.Items
                    If sBeallitasString = CStr(objItem) Then
                        Me.cmbJelenlevokMegjelenitesiModja.SelectedItem = objItem
                        Exit For
                    End If
                Next
            End With

        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString() & ".BeallitasokTabFrissitese}" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the sendable picture messages list, with the same columns and colouring as the file
    ''' list.
    ''' </summary>
    Private Sub KuldhetoKepesUzenetekListaFrissitese()
        Try
            Me.lstKepesUzenetek.Items.Clear()
            ' The preview image is disposed before the reference is cleared. This releases its
            ' resources, and setting it to Nothing right after keeps the PictureBox from painting
            ' a disposed image.
            If Not (Me.pcbxKepesUzenetPreview.Image Is Nothing) Then Me.pcbxKepesUzenetPreview.Image.Dispose()
            Me.pcbxKepesUzenetPreview.Image = Nothing
            For Each objUzenet As clsBTKepesUzenet In Me.moBTExplorer.OsszesKuldhetoKepesUzenet
                Dim LstItm As New ListViewItem
                LstItm.Text = objUzenet.iUzenetId
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.sPartnerNev))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.sKepesUzenetMegjegyzes))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.dtErvenyessegKezdete))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.dtErvenyessegVege))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, IIf(objUzenet.bAktiv, My.Resources.Aktiv, My.Resources.Inaktiv)))

                Me.lstKepesUzenetek.Items.Add(LstItm)
                If objUzenet.bAktiv Then
                    ' Green only while active and within start to end plus one day.
                    If Now >= objUzenet.dtErvenyessegKezdete And objUzenet.dtErvenyessegVege.AddDays(1) >= Now Then
                        LstItm.ForeColor = Color.Green
                    Else
                        LstItm.ForeColor = Color.Red
                    End If
                Else
                    LstItm.ForeColor = Color.Red
                End If
                LstItm = Nothing
            Next
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString() & ".KuldhetoKepesUzenetekListaFrissitese}" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the sendable sound messages list with partner and note columns, coloured like the
    ''' other sendable lists.
    ''' </summary>
    Private Sub KuldhetoHangUzenetekListaFrissitese()
        Try
            Me.lstHangUzenetek.Items.Clear()
            For Each objUzenet As clsBTHangUzenet In Me.moBTExplorer.OsszesKuldhetoHangUzenet
                Dim LstItm As New ListViewItem
                LstItm.Text = objUzenet.iUzenetId
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.sPartnerNev))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.sHangUzenetMegjegyzes))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.dtErvenyessegKezdete))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.dtErvenyessegVege))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, IIf(objUzenet.bAktiv, My.Resources.Aktiv, My.Resources.Inaktiv)))

                Me.lstHangUzenetek.Items.Add(LstItm)
                If objUzenet.bAktiv Then
                    ' Green only while active and within start to end plus one day.
                    If Now >= objUzenet.dtErvenyessegKezdete And objUzenet.dtErvenyessegVege.AddDays(1) >= Now Then
                        LstItm.ForeColor = Color.Green
                    Else
                        LstItm.ForeColor = Color.Red
                    End If
                Else
                    LstItm.ForeColor = Color.Red
                End If
                LstItm = Nothing
            Next
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString() & ".KuldhetoHangUzenetekListaFrissitese}" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the requestable sound messages list. Unlike the sendable lists it has no partner
    ''' column, and it formats the dates explicitly.
    ''' </summary>
    Private Sub KerhetoHangUzenetekListaFrissitese()
        Try
            Me.lstKerhetoHangUzenetek.Items.Clear()
            For Each objUzenet As clsBTHangUzenet In Me.moBTExplorer.OsszesKerhetoHangUzenet
                Dim LstItm As New ListViewItem
                LstItm.Text = objUzenet.iUzenetId
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, objUzenet.sHangUzenetMegjegyzes))
                ' The custom pattern prints a 24-hour clock with seconds, so a start at 2:05 PM
                ' shows its time as "14:05:00".
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, Format(objUzenet.dtErvenyessegKezdete, "yyyy.MM.dd. HH:mm:ss")))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, Format(objUzenet.dtErvenyessegVege, "yyyy.MM.dd. HH:mm:ss")))
                LstItm.SubItems.Add(New ListViewItem.ListViewSubItem(LstItm, IIf(objUzenet.bAktiv, My.Resources.Aktiv, My.Resources.Inaktiv)))

                Me.lstKerhetoHangUzenetek.Items.Add(LstItm)
                If objUzenet.bAktiv Then
                    ' Unlike the sendable lists, no extra day is added here, so the row turns red
                    ' as soon as the exact end time has passed. An end at 18:00 is red from
                    ' 18:00:01.
                    If Now >= objUzenet.dtErvenyessegKezdete And objUzenet.dtErvenyessegVege >= Now Then
                        LstItm.ForeColor = Color.Green
                    Else
                        LstItm.ForeColor = Color.Red
                    End If
                Else
                    LstItm.ForeColor = Color.Red
                End If
                LstItm = Nothing
            Next
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString() & ".KerhetoHangUzenetekListaFrissitese}" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The received text messages tab does no list work of its own.
    ''' </summary>
    Private Sub FogadottSzovegesUzenetekListaFrissitese()

        Try

            ' Delegates the rebuild to moBTExplorer_SikeresSzovegesUzenetFogadas, called with no
            ' arguments. Any error it raises is rewrapped with this method's name.
            Call Me.moBTExplorer_SikeresSzovegesUzenetFogadas()

        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString() & ".FogadottSzovegesUzenetekListaFrissitese}" & ex.Message)
        End Try

    End Sub
#End Region

End Class
