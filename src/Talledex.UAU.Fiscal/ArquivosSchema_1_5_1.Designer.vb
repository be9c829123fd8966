
'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class ArquivosSchema_1_5_1

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
        MyBase.New()
    End Sub

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.ArquivosSchema_1_5_1", GetType(ArquivosSchema_1_5_1).Assembly)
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
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property envioLoteEventos_v1_05_01() As String
        Get
            Return ResourceManager.GetString("envioLoteEventos_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property evt1000InfoContribuinte_v1_05_01() As String
        Get
            Return ResourceManager.GetString("evt1000InfoContribuinte_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property evt1070TabProcesso_v1_05_01() As String
        Get
            Return ResourceManager.GetString("evt1070TabProcesso_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property evt2010TomadorServicos_v1_05_01() As String
        Get
            Return ResourceManager.GetString("evt2010TomadorServicos_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property evt2020PrestadorServicos_v1_05_01() As String
        Get
            Return ResourceManager.GetString("evt2020PrestadorServicos_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property evt2030RecursoRecebidoAssociacao_v1_05_01() As String
        Get
            Return ResourceManager.GetString("evt2030RecursoRecebidoAssociacao_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property evt2040RecursoRepassadoAssociacao_v1_05_01() As String
        Get
            Return ResourceManager.GetString("evt2040RecursoRepassadoAssociacao_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property evt2050InfoProdRural_v1_05_01() As String
        Get
            Return ResourceManager.GetString("evt2050InfoProdRural_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property evt2055AquisicaoProdRural_v1_05_01() As String
        Get
            Return ResourceManager.GetString("evt2055AquisicaoProdRural_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property evt2060InfoCPRB_v1_05_01() As String
        Get
            Return ResourceManager.GetString("evt2060InfoCPRB_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property evt2098ReabreEvPer_v1_05_01() As String
        Get
            Return ResourceManager.GetString("evt2098ReabreEvPer_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property evt2099Fechamento_v1_05_01() As String
        Get
            Return ResourceManager.GetString("evt2099Fechamento_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property evt3010EspDesportivo_v1_05_01() As String
        Get
            Return ResourceManager.GetString("evt3010EspDesportivo_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property evt9000Exclusao_v1_05_01() As String
        Get
            Return ResourceManager.GetString("evt9000Exclusao_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property retorno5001TotalizadorEvento_v1_05_01() As String
        Get
            Return ResourceManager.GetString("retorno5001TotalizadorEvento_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property retorno5011TotalizadorContribuinte_v1_05_01() As String
        Get
            Return ResourceManager.GetString("retorno5011TotalizadorContribuinte_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property retornoLoteEventos_v1_05_01() As String
        Get
            Return ResourceManager.GetString("retornoLoteEventos_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property retornoRecibosChaveEvento_v1_05_01() As String
        Get
            Return ResourceManager.GetString("retornoRecibosChaveEvento_v1_05_01", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property xmldsig_core_schema() As String
        Get
            Return ResourceManager.GetString("xmldsig_core_schema", resourceCulture)
        End Get
    End Property
End Class
