Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Evlevan.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property NemRegisztraltVerzioFigyelmeztetes() As String
            Get
                Return ResourceManager.GetString("NemRegisztraltVerzioFigyelmeztetes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VisibleIdNemFileNev() As String
            Get
                Return ResourceManager.GetString("VisibleIdNemFileNev", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KozonsegesFileUzenetMegjegyzesHianyzik() As String
            Get
                Return ResourceManager.GetString("KozonsegesFileUzenetMegjegyzesHianyzik", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KozonsegesFileHianyzik() As String
            Get
                Return ResourceManager.GetString("KozonsegesFileHianyzik", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NincsKivalasztottUzenet() As String
            Get
                Return ResourceManager.GetString("NincsKivalasztottUzenet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KivalasztottUzenetNemTalalhato() As String
            Get
                Return ResourceManager.GetString("KivalasztottUzenetNemTalalhato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NincsKivalasztottLejatszandoHangUzenet() As String
            Get
                Return ResourceManager.GetString("NincsKivalasztottLejatszandoHangUzenet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KivalasztottHangUzenetNemTalalhato() As String
            Get
                Return ResourceManager.GetString("KivalasztottHangUzenetNemTalalhato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TermekkulcsMentve() As String
            Get
                Return ResourceManager.GetString("TermekkulcsMentve", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NincsKivalasztottNevjegyUzenet() As String
            Get
                Return ResourceManager.GetString("NincsKivalasztottNevjegyUzenet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KivalasztottNevjegyUzenetNemTalalhato() As String
            Get
                Return ResourceManager.GetString("KivalasztottNevjegyUzenetNemTalalhato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SulyosHibaProgramLeall() As String
            Get
                Return ResourceManager.GetString("SulyosHibaProgramLeall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UzenetKuldesiBeallitasokMentve() As String
            Get
                Return ResourceManager.GetString("UzenetKuldesiBeallitasokMentve", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KampanyUjrainditasMegerosites() As String
            Get
                Return ResourceManager.GetString("KampanyUjrainditasMegerosites", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UzenetTorlesMegerosites() As String
            Get
                Return ResourceManager.GetString("UzenetTorlesMegerosites", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KeresztnevHianyzik() As String
            Get
                Return ResourceManager.GetString("KeresztnevHianyzik", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VezeteknevHianyzik() As String
            Get
                Return ResourceManager.GetString("VezeteknevHianyzik", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UzenetSzovegeHianyzik() As String
            Get
                Return ResourceManager.GetString("UzenetSzovegeHianyzik", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JelenlevoEszkoz() As String
            Get
                Return ResourceManager.GetString("JelenlevoEszkoz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JelenlevoEszkozok() As String
            Get
                Return ResourceManager.GetString("JelenlevoEszkozok", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Folyamatban() As String
            Get
                Return ResourceManager.GetString("Folyamatban", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SzovegesUzenetTipus() As String
            Get
                Return ResourceManager.GetString("SzovegesUzenetTipus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HangUzenetMegjegyzesHianyzik() As String
            Get
                Return ResourceManager.GetString("HangUzenetMegjegyzesHianyzik", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KepesUzenetTipus() As String
            Get
                Return ResourceManager.GetString("KepesUzenetTipus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HangUzenetTipus() As String
            Get
                Return ResourceManager.GetString("HangUzenetTipus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NevjegyUzenetTipus() As String
            Get
                Return ResourceManager.GetString("NevjegyUzenetTipus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KozonsegesFileUzenetTipus() As String
            Get
                Return ResourceManager.GetString("KozonsegesFileUzenetTipus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DarabSikeresUzenetKuldes() As String
            Get
                Return ResourceManager.GetString("DarabSikeresUzenetKuldes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DarabUzenetKuldesAlatt() As String
            Get
                Return ResourceManager.GetString("DarabUzenetKuldesAlatt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UjSzovegesUzenet() As String
            Get
                Return ResourceManager.GetString("UjSzovegesUzenet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SzovegesUzenetModositasa() As String
            Get
                Return ResourceManager.GetString("SzovegesUzenetModositasa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UjKepesUzenet() As String
            Get
                Return ResourceManager.GetString("UjKepesUzenet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KepesUzenetModositasa() As String
            Get
                Return ResourceManager.GetString("KepesUzenetModositasa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HangFileHianyzik() As String
            Get
                Return ResourceManager.GetString("HangFileHianyzik", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UjKerhetoHangUzenet() As String
            Get
                Return ResourceManager.GetString("UjKerhetoHangUzenet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UnregisteredVersion() As String
            Get
                Return ResourceManager.GetString("UnregisteredVersion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HangUzenetModositasa() As String
            Get
                Return ResourceManager.GetString("HangUzenetModositasa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UjNevjegyUzenet() As String
            Get
                Return ResourceManager.GetString("UjNevjegyUzenet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NevjegyUzenetModositasa() As String
            Get
                Return ResourceManager.GetString("NevjegyUzenetModositasa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UjKozonsegesFileUzenet() As String
            Get
                Return ResourceManager.GetString("UjKozonsegesFileUzenet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KozonsegesFileUzenetModositasa() As String
            Get
                Return ResourceManager.GetString("KozonsegesFileUzenetModositasa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aktiv() As String
            Get
                Return ResourceManager.GetString("Aktiv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inaktiv() As String
            Get
                Return ResourceManager.GetString("Inaktiv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BTRadioNemTalalhato() As String
            Get
                Return ResourceManager.GetString("BTRadioNemTalalhato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HangUzenetVisibleIdHianyzik() As String
            Get
                Return ResourceManager.GetString("HangUzenetVisibleIdHianyzik", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HangUzenetVisibleIdNemFileNev() As String
            Get
                Return ResourceManager.GetString("HangUzenetVisibleIdNemFileNev", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KepesUzenetMegjegyzesHianyzik() As String
            Get
                Return ResourceManager.GetString("KepesUzenetMegjegyzesHianyzik", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KepFileHianyzik() As String
            Get
                Return ResourceManager.GetString("KepFileHianyzik", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VisibleIdHianyzik() As String
            Get
                Return ResourceManager.GetString("VisibleIdHianyzik", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
