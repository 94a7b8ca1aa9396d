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

        Friend ReadOnly Property _1() As String
            Get
                Return ResourceManager.GetString("_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _10() As String
            Get
                Return ResourceManager.GetString("_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _11() As String
            Get
                Return ResourceManager.GetString("_11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _12() As String
            Get
                Return ResourceManager.GetString("_12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _13() As String
            Get
                Return ResourceManager.GetString("_13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _14() As String
            Get
                Return ResourceManager.GetString("_14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _15() As String
            Get
                Return ResourceManager.GetString("_15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _16() As String
            Get
                Return ResourceManager.GetString("_16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _17() As String
            Get
                Return ResourceManager.GetString("_17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _18() As String
            Get
                Return ResourceManager.GetString("_18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _19() As String
            Get
                Return ResourceManager.GetString("_19", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _2() As String
            Get
                Return ResourceManager.GetString("_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _20() As String
            Get
                Return ResourceManager.GetString("_20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _21() As String
            Get
                Return ResourceManager.GetString("_21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _22() As String
            Get
                Return ResourceManager.GetString("_22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _23() As String
            Get
                Return ResourceManager.GetString("_23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _24() As String
            Get
                Return ResourceManager.GetString("_24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _25() As String
            Get
                Return ResourceManager.GetString("_25", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _26() As String
            Get
                Return ResourceManager.GetString("_26", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _27() As String
            Get
                Return ResourceManager.GetString("_27", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _28() As String
            Get
                Return ResourceManager.GetString("_28", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _29() As String
            Get
                Return ResourceManager.GetString("_29", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _3() As String
            Get
                Return ResourceManager.GetString("_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _30() As String
            Get
                Return ResourceManager.GetString("_30", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _31() As String
            Get
                Return ResourceManager.GetString("_31", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _32() As String
            Get
                Return ResourceManager.GetString("_32", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _33() As String
            Get
                Return ResourceManager.GetString("_33", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _34() As String
            Get
                Return ResourceManager.GetString("_34", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _35() As String
            Get
                Return ResourceManager.GetString("_35", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _36() As String
            Get
                Return ResourceManager.GetString("_36", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _37() As String
            Get
                Return ResourceManager.GetString("_37", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _38() As String
            Get
                Return ResourceManager.GetString("_38", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _39() As String
            Get
                Return ResourceManager.GetString("_39", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _4() As String
            Get
                Return ResourceManager.GetString("_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _40() As String
            Get
                Return ResourceManager.GetString("_40", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _41() As String
            Get
                Return ResourceManager.GetString("_41", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _42() As String
            Get
                Return ResourceManager.GetString("_42", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _43() As String
            Get
                Return ResourceManager.GetString("_43", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _44() As String
            Get
                Return ResourceManager.GetString("_44", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _45() As String
            Get
                Return ResourceManager.GetString("_45", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _46() As String
            Get
                Return ResourceManager.GetString("_46", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _47() As String
            Get
                Return ResourceManager.GetString("_47", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _48() As String
            Get
                Return ResourceManager.GetString("_48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _49() As String
            Get
                Return ResourceManager.GetString("_49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _5() As String
            Get
                Return ResourceManager.GetString("_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _6() As String
            Get
                Return ResourceManager.GetString("_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _7() As String
            Get
                Return ResourceManager.GetString("_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _8() As String
            Get
                Return ResourceManager.GetString("_8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _9() As String
            Get
                Return ResourceManager.GetString("_9", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
