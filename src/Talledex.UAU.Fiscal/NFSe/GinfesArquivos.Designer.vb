Option Strict On
Option Explicit On

Namespace NFSe
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class GinfesArquivos
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New()
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.GinfesArquivos", GetType(GinfesArquivos).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property Ginfes() As String
            Get
                Return ResourceManager.GetString("Ginfes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_cancelar_nfse_envio_v03() As String
            Get
                Return ResourceManager.GetString("servico_cancelar_nfse_envio_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_cancelar_nfse_resposta_v03() As String
            Get
                Return ResourceManager.GetString("servico_cancelar_nfse_resposta_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_lote_rps_envio_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_lote_rps_envio_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_lote_rps_resposta_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_lote_rps_resposta_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_nfse_envio_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_nfse_envio_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_nfse_resposta_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_nfse_resposta_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_nfse_rps_envio_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_nfse_rps_envio_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_nfse_rps_resposta_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_nfse_rps_resposta_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_situacao_lote_rps_envio_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_situacao_lote_rps_envio_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_situacao_lote_rps_resposta_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_situacao_lote_rps_resposta_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_enviar_lote_rps_envio_v03() As String
            Get
                Return ResourceManager.GetString("servico_enviar_lote_rps_envio_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_enviar_lote_rps_resposta_v03() As String
            Get
                Return ResourceManager.GetString("servico_enviar_lote_rps_resposta_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tipos_v03() As String
            Get
                Return ResourceManager.GetString("tipos_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmldsig_core_schema20020212_v03() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema20020212_v03", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
