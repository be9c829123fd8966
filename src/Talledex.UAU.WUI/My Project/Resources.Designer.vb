Option Strict On
Option Explicit On

' The project's resources: the images its forms and controls show, read from the embedded
' Talledex.UAU.WUI.Resources.resources (My Project/Resources.resx). An image not held there reads Nothing.

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.WUI.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Carregando() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Carregando", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Copiar() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Copiar", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Excel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Excel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Exportar() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Exportar", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Girar() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Girar", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Html() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Html", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Imagem() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Imagem", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Layout() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Layout", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RecursosUau_Excluir_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RecursosUau_Excluir_16x16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RecursosUau_Observ_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RecursosUau_Observ_16x16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _1473471753_resolutions_16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("1473471753_resolutions_16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _600v01() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("600v01", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _600v02() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("600v02", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copy() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("copy", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gnome_application_exit() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gnome_application_exit", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property label() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("label", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pdf() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pdf", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _0() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("0", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _4() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("4", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _5() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("5", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("6", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("7", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("8", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("9", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _10() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("10", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _11() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("11", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("12", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _13() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("13", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _14() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("14", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _15() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("15", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _17() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("17", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _18() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("18", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _19() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("19", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _20() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("20", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _21() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("21", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _22() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("22", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _23() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("23", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("24", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _25() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("25", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _26() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("26", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _27() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("27", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _28() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("28", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _29() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("29", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _30() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("30", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _31() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("31", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("32", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _33() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("33", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _34() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("34", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _35() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("35", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _36() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("36", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _37() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("37", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _38() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("38", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _39() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("39", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _40() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("40", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _41() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("41", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _42() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("42", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _43() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("43", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _44() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("44", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _45() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("45", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _46() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("46", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _47() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("47", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _48() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("48", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _49() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("49", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _50() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("50", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _51() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("51", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _52() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("52", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _53() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("53", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _54() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("54", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _55() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("55", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _56() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("56", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _57() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("57", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _58() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("58", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _59() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("59", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _60() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("60", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _61() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("61", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _62() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("62", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _63() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("63", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _64() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("64", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _65() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("65", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
