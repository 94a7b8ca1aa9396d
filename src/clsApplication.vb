''' <summary>
''' Runs the program's whole lifetime. It creates the event logger first, because both the normal
''' path and the error path log through it, and then creates the start form, the main form and the
''' Bluetooth explorer. The start form stays on screen while the explorer starts, and the explorer
''' is then handed to the main form, which is shown modally. When the main form closes,
''' StartApplication resumes, stops the explorer and logs the stop. The explorer is held WithEvents
''' so that its two search-failure events reach handlers here, which disable the main form, stop the
''' explorer, warn the user and exit.
''' </summary>
Public Class clsApplication

    '***************************************************************************
    '			
    'Modul felépítése:
    '1. Objektumdeklarációk
    '2. Indulási és kilépési események
    '3. Eseményfigyelések változóinak beállítása/törlése
    '4. Eseményfigyelések
    '5. Hibakezelések
    '***************************************************************************

    '*************************1. Objektumdeklarációk
    '*************************Alkalmazás form-jai
    '*************************Indító form
    Private moStartForm As StartForm

    '*************************A főablak
    Private moMainForm As MainForm

    '*************************Eseményfigyelés változói
    '*************************Bluetooth-on keresztül érhető felhasználói eszközöket felkutató objektum figyelése
    Private WithEvents moBTExplorer As clsBTExplorer

    '*************************Alkalmazás eseményei
    '*************************Eseménynaplózó osztály
    Private moEventLogger As clsEventLogger

    '*************************************************************************************************************
    '			2. Indulási és kilépési események
    '*************************************************************************************************************

    Public Sub StartApplication()
        Try
            '*************************Alkalmazás objektumainak létrehozása
            moEventLogger = New clsEventLogger     'Eseménynaplózó osztály létrehozása
            ' The start entry is written before any form or the explorer exists, so it is logged
            ' even if their creation fails.
            moEventLogger.LogInformation(System.Windows.Forms.Application.ProductName & " elindult.")

            moStartForm = New StartForm         'Az indító form létrehozása
            moMainForm = New MainForm           'A főablak létrehozása
            moBTExplorer = New clsBTExplorer    'Bluetooth-on keresztül érhető felhasználói 
            ' The start form is shown non-modally, so execution goes straight on to StartExplorer
            ' with the start form visible.
            moStartForm.Show()                  'elemeket felkutató objektum létrehozása. 
            '*************************Az eseményfigyelő változókhoz az objektumok hozzárendelése (csak a létrehozott objektumok esetén lehetséges)
            moBTExplorer.oBTExplorerLogger = moEventLogger
            ' The logger is assigned just before this call, so it is already set when the explorer
            ' starts; the start form closes only after this returns.
            moBTExplorer.StartExplorer()       'Alkalmazás objektumainak inicializálása
            moStartForm.Close()                 'Az indító form bezárása

            '*************************Az alkalmzás objektumainak átadása a használó 
            'objektumoknak (főform)
            moMainForm.moBTExplorer = moBTExplorer

            ' ShowDialog blocks until the main form closes, so the explorer is stopped and the
            ' stop is logged only after the user's session ends.
            moMainForm.ShowDialog()             'Főablak modális megjelenítése
            moBTExplorer.StopExplorer()         'Alkalmazás objektumainak bezárása
            moEventLogger.LogInformation(System.Windows.Forms.Application.ProductName & " leállt.")
        Catch ex As Exception
            ' Any exception from creation, startup or the modal session lands here; the entry
            ' joins the type name, the method name and the original message.
            moEventLogger.LogError(New Exception(Me.GetType.ToString & ".StartApplication}" & ex.Message))
            MessageBox.Show(My.Resources.SulyosHibaProgramLeall, GetMessageBoxCaption, _
                                                                MessageBoxButtons.OK, _
                                                                MessageBoxIcon.Error)
            moEventLogger.LogInformation(System.Windows.Forms.Application.ProductName & " leállt.")
        End Try
    End Sub

    '****************************************************************************************************************************************

    '*************************3. Eseményfigyelések változóinak beállítása (ha van saját készítésű osztály, annak eseményei)
    '*************************Az eseménynaplózó osztály esetén nincs szükség erre
    '4. Eseményfigyelések

    '****************************************************************************************************************************************


    '*************************Kritikus hiba esetén bezárja az alkalmazást
    Private Sub moBTExplorer_SearchBTDevicesException(ByVal ex As System.Exception) Handles moBTExplorer.SearchBTDevicesException
        ' The handler's own name goes into the entry, so a device-search failure can be told apart
        ' from a radio-search failure.
        moEventLogger.LogError(New Exception(Me.GetType.ToString & ".moBTExplorer_SearchBTDevicesException}" & ex.Message))
        ' The main form is disabled before the blocking message box, so it takes no input while
        ' the error is shown.
        moMainForm.Enabled = False
        moBTExplorer.StopExplorer()
        MessageBox.Show(My.Resources.SulyosHibaProgramLeall, GetMessageBoxCaption, _
                                                                MessageBoxButtons.OK, _
                                                                MessageBoxIcon.Error)
        moEventLogger.LogInformation(System.Windows.Forms.Application.ProductName & " leállt.")
        ' Application.Exit closes the open forms and ends their message loops, including the main
        ' form's modal dialog in StartApplication.
        System.Windows.Forms.Application.Exit()
    End Sub

    '***********************************************************************************************************************************************************************
    '5. Hibakezelések
    '*************************Kritikus hiba esetén bezárja az alkalmazást
    Private Sub moBTExplorer_SearchBTRadiosException(ByVal ex As System.Exception) Handles moBTExplorer.SearchBTRadiosException
        ' This follows the same fatal shutdown sequence as the device-search handler; only the
        ' name in the log entry differs.
        moEventLogger.LogError(New Exception(Me.GetType.ToString & ".moBTExplorer_SearchBTRadiosException}" & ex.Message))
        moMainForm.Enabled = False
        moBTExplorer.StopExplorer()
        MessageBox.Show(My.Resources.SulyosHibaProgramLeall, GetMessageBoxCaption, _
                                                                MessageBoxButtons.OK, _
                                                                MessageBoxIcon.Error)
        moEventLogger.LogInformation(System.Windows.Forms.Application.ProductName & " leállt.")
        System.Windows.Forms.Application.Exit()
    End Sub
End Class
