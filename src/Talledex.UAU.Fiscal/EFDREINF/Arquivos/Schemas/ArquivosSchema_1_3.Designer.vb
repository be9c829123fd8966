Option Strict On
Option Explicit On


Namespace EFDREINF.Arquivos.Schemas

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class ArquivosSchema_1_3

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.ArquivosSchema_1_3", GetType(ArquivosSchema_1_3).Assembly)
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

        Friend Shared ReadOnly Property envioLoteEventos_v1_03_00() As String
            Get
                Return ResourceManager.GetString("envioLoteEventos_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evtEspDesportivo_v1_03_00() As String
            Get
                Return ResourceManager.GetString("evtEspDesportivo_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evtExclusao_v1_03_00() As String
            Get
                Return ResourceManager.GetString("evtExclusao_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evtFechamento_v1_03_00() As String
            Get
                Return ResourceManager.GetString("evtFechamento_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evtInfoContribuinte_v1_03_00() As String
            Get
                Return ResourceManager.GetString("evtInfoContribuinte_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evtInfoCPRB_v1_03_00() As String
            Get
                Return ResourceManager.GetString("evtInfoCPRB_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evtInfoProdRural_v1_03_00() As String
            Get
                Return ResourceManager.GetString("evtInfoProdRural_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evtPrestadorServicos_v1_03_00() As String
            Get
                Return ResourceManager.GetString("evtPrestadorServicos_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evtReabreEvPer_v1_03_00() As String
            Get
                Return ResourceManager.GetString("evtReabreEvPer_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evtRecursoRecebidoAssociacao_v1_03_00() As String
            Get
                Return ResourceManager.GetString("evtRecursoRecebidoAssociacao_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evtRecursoRepassadoAssociacao_v1_03_00() As String
            Get
                Return ResourceManager.GetString("evtRecursoRepassadoAssociacao_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evtTabProcesso_v1_03_00() As String
            Get
                Return ResourceManager.GetString("evtTabProcesso_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evtTomadorServicos_v1_03_00() As String
            Get
                Return ResourceManager.GetString("evtTomadorServicos_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retornoLoteEventos_v1_03_00() As String
            Get
                Return ResourceManager.GetString("retornoLoteEventos_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retornoTotalizadorContribuinte_v1_03_00() As String
            Get
                Return ResourceManager.GetString("retornoTotalizadorContribuinte_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retornoTotalizadorEvento_v1_03_00() As String
            Get
                Return ResourceManager.GetString("retornoTotalizadorEvento_v1_03_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property xmldsig_core_schema() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
