
'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class ArquivosSchema_2_1_1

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
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.ArquivosSchema_2_1_1", GetType(ArquivosSchema_2_1_1).Assembly)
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

    Friend Shared ReadOnly Property R_1000_evtInfoContribuinte_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_1000_evtInfoContribuinte_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_1050_evt1050TabLig_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_1050_evt1050TabLig_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_1070_evtTabProcesso_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_1070_evtTabProcesso_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_2010_evtTomadorServicos_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_2010_evtTomadorServicos_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_2020_evtPrestadorServicos_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_2020_evtPrestadorServicos_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_2030_evtRecursoRecebidoAssociacao_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_2030_evtRecursoRecebidoAssociacao_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_2040_evtRecursoRepassadoAssociacao_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_2040_evtRecursoRepassadoAssociacao_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_2050_evtInfoProdRural_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_2050_evtInfoProdRural_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_2055_evt2055AquisicaoProdRural_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_2055_evt2055AquisicaoProdRural_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_2060_evtInfoCPRB_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_2060_evtInfoCPRB_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_2098_evtReabreEvPer_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_2098_evtReabreEvPer_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_2099_evtFechamento_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_2099_evtFechamento_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_3010_evtEspDesportivo_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_3010_evtEspDesportivo_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_4010_evt4010PagtoBeneficiarioPF_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_4010_evt4010PagtoBeneficiarioPF_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_4020_evt4020PagtoBeneficiarioPJ_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_4020_evt4020PagtoBeneficiarioPJ_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_4040_evt4040PagtoBenefNaoIdentificado_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_4040_evt4040PagtoBenefNaoIdentificado_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_4080_evt4080RetencaoRecebimento_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_4080_evt4080RetencaoRecebimento_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_4099_evt4099FechamentoDirf_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_4099_evt4099FechamentoDirf_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_9000_evtExclusao_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_9000_evtExclusao_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_9001_evtTotal_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_9001_evtTotal_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_9005_evtRet_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_9005_evtRet_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_9011_evtTotalContrib_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_9011_evtTotalContrib_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R_9015_evtRetCons_v2_01_01_A() As String
        Get
            Return ResourceManager.GetString("R_9015_evtRetCons_v2_01_01_A", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property xmldsig_core_schema() As String
        Get
            Return ResourceManager.GetString("xmldsig_core_schema", resourceCulture)
        End Get
    End Property
End Class
