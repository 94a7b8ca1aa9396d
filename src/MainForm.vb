Imports System

Imports InTheHand.Net
Imports InTheHand.Net.Sockets
Imports InTheHand.Net.Bluetooth
Imports InTheHand.Net.Bluetooth.AttributeIds


Imports System.Runtime.InteropServices 'for dllimport
Imports System.ComponentModel

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Deisgner generated code "

#Region "Windows form designer generated objects"

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means any method whose Handles clause names this ListView is wired to its events
    ''' automatically. Assigning another ListView to the field unhooks those handlers from the old
    ''' instance and hooks them to the new one. Friend access lets other code in the same assembly
    ''' reach the control directly.
    ''' </summary>
    Friend WithEvents lstBTDevices As System.Windows.Forms.ListView
    ''' <summary>
    ''' A column header has no behaviour of its own. The order in which headers are added to a
    ''' ListView's Columns collection decides which SubItems index each one shows, so reordering
    ''' them changes which value appears under which heading.
    ''' </summary>
    Friend WithEvents ColumnHeaderBTdeviceAddress As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderBTDeviceName As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Each TabPage field below is a page of this TabControl, and only the selected page is
    ''' visible. Controls on hidden pages still exist and can be read or updated, so code does not
    ''' need a page to be selected before filling its lists.
    ''' </summary>
    Friend WithEvents TabMain As System.Windows.Forms.TabControl
    Friend WithEvents TabMainPageBTStatusz As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Header field names carry no link to the list they sit in, and numbered names such as
    ''' ColumnHeader1 are no exception. The owning ListView is decided only by which Columns
    ''' collection the header is added to.
    ''' </summary>
    Friend WithEvents lstSzovegesUzenetekColumnUzenetSzovege As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstSzovegesUzenetek As System.Windows.Forms.ListView
    Friend WithEvents lstKepesUzenetek As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The PictureBox shows whatever Image is assigned to its Image property. Replacing that
    ''' property does not dispose the previous Image, so code that loads preview images is still
    ''' responsible for releasing the old one.
    ''' </summary>
    Friend WithEvents pcbxKepesUzenetPreview As System.Windows.Forms.PictureBox
    Friend WithEvents lstSzovegesUzenetekColumnUzenetId As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstKuldesFolyamatok As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderKuldesFolyamatokBTAddress As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderKuldesFolyamatokBTStartTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderKuldesFolyamatokStatusz As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderKuldesFolyamatokTipus As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderKuldesFolyamatokAzonosito As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' A Click handler for this button only runs if it is attached through a Handles clause or
    ''' AddHandler. Because the field is WithEvents, renaming it without updating the matching
    ''' Handles clauses causes a compile error rather than silently losing the handler.
    ''' </summary>
    Friend WithEvents btnUjSzovegesUzenet As System.Windows.Forms.Button
    Friend WithEvents btnSzovegesUzenetModositas As System.Windows.Forms.Button
    Friend WithEvents lstSzovegesUzenetekColumnErvenyessegKezdete As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstSzovegesUzenetekColumnErvenyessegVege As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstSzovegesUzenetekColumnStatusz As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnKepesUzenetModositasa As System.Windows.Forms.Button
    Friend WithEvents btnUjKepesUzenet As System.Windows.Forms.Button
    Friend WithEvents TabMainPageBeallitasok As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnBeallitasokMegsem As System.Windows.Forms.Button
    Friend WithEvents btnBeallitasokOK As System.Windows.Forms.Button
    ''' <summary>
    ''' SelectedIndex is -1 and SelectedItem is Nothing while no entry is chosen. Code that turns
    ''' the selection into a setting must handle that empty case before using the value.
    ''' </summary>
    Friend WithEvents cmbJelenlevokKeresesiPeriodusa As System.Windows.Forms.ComboBox
    Friend WithEvents TabMainPageBTKuldendoSzovegesUzenetek As System.Windows.Forms.TabPage
    Friend WithEvents TabMainPageBTKuldendoKepesUzenetek As System.Windows.Forms.TabPage
    Friend WithEvents TabMainPageBTFogadottSzovegesUzenetek As System.Windows.Forms.TabPage
    Friend WithEvents lstFogadottSzovegesUzenetek As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboBox can hold its entries as strings or objects. The selected entry comes back as
    ''' Object, so code reading it converts it to the type it needs, and a failed conversion
    ''' surfaces at that point.
    ''' </summary>
    Friend WithEvents cmbFogadottUzenetekLejaratiIdeje As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabMainPageBTKerhetoHangUzenetek As System.Windows.Forms.TabPage
    Friend WithEvents btnUjKerhetoHangUzenet As System.Windows.Forms.Button
    Friend WithEvents lstKerhetoHangUzenetek As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabMainPageBTKuldendoHangUzenetek As System.Windows.Forms.TabPage
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstHangUzenetek As System.Windows.Forms.ListView
    Friend WithEvents btnUjKuldendoHangUzenet As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' If DropDownStyle allows free text, the Text property can differ from every list entry. In
    ''' that case SelectedIndex stays -1 even though Text is not empty.
    ''' </summary>
    Friend WithEvents cmbJelenlevokMegjelenitesiModja As System.Windows.Forms.ComboBox
    Friend WithEvents lblFolyamatbanLevoKuldesekSzama As System.Windows.Forms.Label
    Friend WithEvents lblSikeresUzenetKuldesekSzama As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox.Text never returns Nothing; an empty box gives a zero-length string. A missing value
    ''' is therefore detected by checking the length, not by comparing with Nothing.
    ''' </summary>
    Friend WithEvents txtEvlevanRadioName As System.Windows.Forms.TextBox
    Friend WithEvents TabMainPageBTPartnerek As System.Windows.Forms.TabPage
    Friend WithEvents btnUjPartner As System.Windows.Forms.Button
    Friend WithEvents lstPartnerek As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstSzovegesUzenetekColumnPartner As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnHangUzenetModositasa As System.Windows.Forms.Button
    Friend WithEvents btnHangUzenetLejatszas As System.Windows.Forms.Button
    Friend WithEvents btnPartnerModositas As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSzovegesUzenetekNyomtatasa As System.Windows.Forms.Button
    Friend WithEvents btnPartnerekNyomtatas As System.Windows.Forms.Button
    Friend WithEvents btnPartnerStatisztika As System.Windows.Forms.Button
    ''' <summary>
    ''' Both registration key boxes are plain TextBoxes, so anything typed into them, including
    ''' leading or trailing spaces, comes back through Text unchanged unless the reading code trims
    ''' it.
    ''' </summary>
    Friend WithEvents txtProductKey As System.Windows.Forms.TextBox
    Friend WithEvents txtRendszerKey As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveRegisztracio As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TabMainPageStatisztikak As System.Windows.Forms.TabPage
    Friend WithEvents lstValaszthatoStatisztikak As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader39 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader40 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader41 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnStatisztikaNyomtatasa As System.Windows.Forms.Button
    Friend WithEvents TabMainPageAutomatikusJelentesek As System.Windows.Forms.TabPage
    Friend WithEvents btnAutomatikusJelentesBeallitasa As System.Windows.Forms.Button
    Friend WithEvents lstAutomatikusJelentesek As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader36 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader37 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader42 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader43 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader44 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSaveEmailErtesitesekBeallitasa As System.Windows.Forms.Button
    Friend WithEvents txtEmailFiok As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' The port arrives as text like every TextBox value, so it must be parsed before it can be
    ''' used as a number. Non-digit input or a value outside the valid port range 0 to 65535 will
    ''' fail or be rejected at that parsing step.
    ''' </summary>
    Friend WithEvents txtSMTPPort As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' Whether the characters are masked on screen depends on PasswordChar or
    ''' UseSystemPasswordChar. The Text property returns the plain characters either way.
    ''' </summary>
    Friend WithEvents txtJelszo As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSMTPServer As System.Windows.Forms.TextBox


#End Region
    ''' <summary>
    ''' Binds to shell32's ANSI entry point. Declare marshals String arguments as ANSI by default,
    ''' so the Alias has to name the A variant for the strings to arrive in the encoding it expects.
    ''' The shell signals success with a return value greater than 32, and smaller values are error
    ''' codes. nShowCmd is the window show state applied to whatever the shell opens.
    ''' </summary>
    Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As IntPtr



#End Region

    ''' <summary>
    ''' This ImageList is a plain field without WithEvents. It stays Nothing until code creates and
    ''' fills it, so a ListView pointed at it shows no icons before then. An ImageList holds native
    ''' image handles, so it is released through Dispose once it is no longer used.
    ''' </summary>
    Private oDeviceLargeIcons As ImageList

    ''' <summary>
    ''' Holds a ListViewColumnSorter instance. The field is Nothing until code assigns it, so
    ''' anything that uses it has to run after that assignment.
    ''' </summary>
    Private oLVCS_KuldendoSzovegesUzenetek As ListViewColumnSorter

End Class
