''' <summary>
''' These are compile-time constants, so their values are inlined at each use and callers must be
''' rebuilt when one changes.
''' </summary>
Module modConst

    '------------------------------------------------------------------------------------
    '----- const
    Public Const cDataBaseFile As String = "bubu.sis"
    Public Const cMaxBTRequest As Integer = 5
    ''' <summary>
    ''' Because this is a constant False, any branch that tests it is fixed when the code is
    ''' compiled.
    ''' </summary>
    Public Const bCsakSajatMobil As Boolean = False
    Public Const cApplicationStartDelay As Integer = 10000
    Public Const cMessageVisszautasitasDelay As Integer = 5
    '----- const
    '------------------------------------------------------------------------------------
    '----- Enum
    Public Enum eFogadottSzovegesUzenetStatusz
        ''' <summary>
        ''' The explicit values fix the number each status maps to, whatever order the members are
        ''' listed in.
        ''' </summary>
        eFeldolgozatlan = 0
        eFeldolgozott = 1
    End Enum
    '----- Enum
    '------------------------------------------------------------------------------------

    Public Const cKuldottUzenetekRootFolder As String = "0"
    Public Const cSzovegesUzenetPrefix As String = "1"
    Public Const cKepesUzenetPrefix As String = "2"
    Public Const cHangUzenetPrefix As String = "3"
    Public Const cNevjegyUzenetPrefix As String = "5"
    Public Const cKozonsegesFileUzenetPrefix As String = "4"

End Module
