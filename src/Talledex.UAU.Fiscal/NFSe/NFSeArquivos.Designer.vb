Option Strict On
Option Explicit On


Namespace NFSe
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class NFSeArquivos
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.NFSeArquivos", GetType(NFSeArquivos).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property Abaco() As String
            Get
                Return ResourceManager.GetString("Abaco", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BeloHorizonte() As String
            Get
                Return ResourceManager.GetString("BeloHorizonte", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property cabecalho_v03() As String
            Get
                Return ResourceManager.GetString("cabecalho_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ContagemNfseXSD() As String
            Get
                Return ResourceManager.GetString("ContagemNfseXSD", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ContagemXSLT() As String
            Get
                Return ResourceManager.GetString("ContagemXSLT", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property EmailEnvioNFSe() As String
            Get
                Return ResourceManager.GetString("EmailEnvioNFSe", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Fortaleza() As String
            Get
                Return ResourceManager.GetString("Fortaleza", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ImaAbrasf203() As String
            Get
                Return ResourceManager.GetString("ImaAbrasf203", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property IssNetOnLine() As String
            Get
                Return ResourceManager.GetString("IssNetOnLine", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property IssNetOnLine204() As String
            Get
                Return ResourceManager.GetString("IssNetOnLine204", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_CNC_v1_00() As String
            Get
                Return ResourceManager.GetString("Nacional_CNC_v1_00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_DPS_v1_00() As String
            Get
                Return ResourceManager.GetString("Nacional_DPS_v1_00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_DPS_v1_01() As String
            Get
                Return ResourceManager.GetString("Nacional_DPS_v1_01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_evento_v1_00() As String
            Get
                Return ResourceManager.GetString("Nacional_evento_v1_00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_evento_v1_01() As String
            Get
                Return ResourceManager.GetString("Nacional_evento_v1_01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_NFSe_v1_00() As String
            Get
                Return ResourceManager.GetString("Nacional_NFSe_v1_00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_NFSe_v1_01() As String
            Get
                Return ResourceManager.GetString("Nacional_NFSe_v1_01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_pedRegEvento_v1_00() As String
            Get
                Return ResourceManager.GetString("Nacional_pedRegEvento_v1_00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_pedRegEvento_v1_01() As String
            Get
                Return ResourceManager.GetString("Nacional_pedRegEvento_v1_01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_tiposCnc_v1_00() As String
            Get
                Return ResourceManager.GetString("Nacional_tiposCnc_v1_00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_tiposComplexos_v1_00() As String
            Get
                Return ResourceManager.GetString("Nacional_tiposComplexos_v1_00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_tiposComplexos_v1_01() As String
            Get
                Return ResourceManager.GetString("Nacional_tiposComplexos_v1_01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_tiposEventos_v1_00() As String
            Get
                Return ResourceManager.GetString("Nacional_tiposEventos_v1_00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_tiposEventos_v1_01() As String
            Get
                Return ResourceManager.GetString("Nacional_tiposEventos_v1_01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_tiposSimples_v1_00() As String
            Get
                Return ResourceManager.GetString("Nacional_tiposSimples_v1_00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_tiposSimples_v1_01() As String
            Get
                Return ResourceManager.GetString("Nacional_tiposSimples_v1_01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_xmldsig_core_schema_v1_00() As String
            Get
                Return ResourceManager.GetString("Nacional_xmldsig_core_schema_v1_00", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Nacional_xmldsig_core_schema_v1_01() As String
            Get
                Return ResourceManager.GetString("Nacional_xmldsig_core_schema_v1_01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property nfse() As String
            Get
                Return ResourceManager.GetString("nfse", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property nfse_pcrj_v01() As String
            Get
                Return ResourceManager.GetString("nfse_pcrj_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property nfse_v2_03_ima() As String
            Get
                Return ResourceManager.GetString("nfse_v2_03_ima", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property nfseNacional_xslt() As String
            Get
                Return ResourceManager.GetString("nfseNacional_xslt", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PedidoCancelamentoNFe_v01() As String
            Get
                Return ResourceManager.GetString("PedidoCancelamentoNFe_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PedidoConsultaCNPJ_v01() As String
            Get
                Return ResourceManager.GetString("PedidoConsultaCNPJ_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PedidoConsultaLote_v01() As String
            Get
                Return ResourceManager.GetString("PedidoConsultaLote_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PedidoConsultaNFe_v01() As String
            Get
                Return ResourceManager.GetString("PedidoConsultaNFe_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PedidoConsultaNFePeriodo_v01() As String
            Get
                Return ResourceManager.GetString("PedidoConsultaNFePeriodo_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PedidoEnvioLoteRPS_v01() As String
            Get
                Return ResourceManager.GetString("PedidoEnvioLoteRPS_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PedidoEnvioRPS_v01() As String
            Get
                Return ResourceManager.GetString("PedidoEnvioRPS_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PedidoInformacoesLote_v01() As String
            Get
                Return ResourceManager.GetString("PedidoInformacoesLote_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RetornoCancelamentoNFe_v01() As String
            Get
                Return ResourceManager.GetString("RetornoCancelamentoNFe_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RetornoConsulta_v01() As String
            Get
                Return ResourceManager.GetString("RetornoConsulta_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RetornoConsultaCNPJ_v01() As String
            Get
                Return ResourceManager.GetString("RetornoConsultaCNPJ_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RetornoEnvioLoteRPS_v01() As String
            Get
                Return ResourceManager.GetString("RetornoEnvioLoteRPS_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RetornoEnvioRPS_v01() As String
            Get
                Return ResourceManager.GetString("RetornoEnvioRPS_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RetornoInformacoesLote_v01() As String
            Get
                Return ResourceManager.GetString("RetornoInformacoesLote_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RioJaneiro() As String
            Get
                Return ResourceManager.GetString("RioJaneiro", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaoPaulo() As String
            Get
                Return ResourceManager.GetString("SaoPaulo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property schema_v204() As String
            Get
                Return ResourceManager.GetString("schema_v204", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property schema_v204_alterado() As String
            Get
                Return ResourceManager.GetString("schema_v204_alterado", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_cancelar_nfse_envio() As String
            Get
                Return ResourceManager.GetString("servico_cancelar_nfse_envio", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_cancelar_nfse_envio_v02() As String
            Get
                Return ResourceManager.GetString("servico_cancelar_nfse_envio_v02", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_cancelar_nfse_resposta() As String
            Get
                Return ResourceManager.GetString("servico_cancelar_nfse_resposta", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_cancelar_nfse_resposta_v02() As String
            Get
                Return ResourceManager.GetString("servico_cancelar_nfse_resposta_v02", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_lote_rps_envio() As String
            Get
                Return ResourceManager.GetString("servico_consultar_lote_rps_envio", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_lote_rps_envio_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_lote_rps_envio_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_lote_rps_resposta() As String
            Get
                Return ResourceManager.GetString("servico_consultar_lote_rps_resposta", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_lote_rps_resposta_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_lote_rps_resposta_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_nfse_envio() As String
            Get
                Return ResourceManager.GetString("servico_consultar_nfse_envio", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_nfse_envio_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_nfse_envio_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_nfse_resposta() As String
            Get
                Return ResourceManager.GetString("servico_consultar_nfse_resposta", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_nfse_resposta_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_nfse_resposta_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_nfse_rps_envio() As String
            Get
                Return ResourceManager.GetString("servico_consultar_nfse_rps_envio", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_nfse_rps_envio_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_nfse_rps_envio_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_nfse_rps_resposta() As String
            Get
                Return ResourceManager.GetString("servico_consultar_nfse_rps_resposta", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_nfse_rps_resposta_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_nfse_rps_resposta_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_situacao_lote_rps_envio() As String
            Get
                Return ResourceManager.GetString("servico_consultar_situacao_lote_rps_envio", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_situacao_lote_rps_envio_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_situacao_lote_rps_envio_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_situacao_lote_rps_resposta() As String
            Get
                Return ResourceManager.GetString("servico_consultar_situacao_lote_rps_resposta", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_consultar_situacao_lote_rps_resposta_v03() As String
            Get
                Return ResourceManager.GetString("servico_consultar_situacao_lote_rps_resposta_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_enviar_lote_rps_envio() As String
            Get
                Return ResourceManager.GetString("servico_enviar_lote_rps_envio", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_enviar_lote_rps_envio_v03() As String
            Get
                Return ResourceManager.GetString("servico_enviar_lote_rps_envio_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_enviar_lote_rps_resposta() As String
            Get
                Return ResourceManager.GetString("servico_enviar_lote_rps_resposta", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property servico_enviar_lote_rps_resposta_v03() As String
            Get
                Return ResourceManager.GetString("servico_enviar_lote_rps_resposta_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tipos_complexos() As String
            Get
                Return ResourceManager.GetString("tipos_complexos", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tipos_nfse_v01() As String
            Get
                Return ResourceManager.GetString("tipos_nfse_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tipos_simples() As String
            Get
                Return ResourceManager.GetString("tipos_simples", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tipos_v02() As String
            Get
                Return ResourceManager.GetString("tipos_v02", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tipos_v03() As String
            Get
                Return ResourceManager.GetString("tipos_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TiposNFe_v01() As String
            Get
                Return ResourceManager.GetString("TiposNFe_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmldsig_core_schema_v01() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema_v01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmldsig_core_schema_v011() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema_v011", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmldsig_core_schema20020212() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema20020212", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmldsig_core_schema20020212_v03() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema20020212_v03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmldsig_core_schema200202121() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema200202121", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property XTROnlineModel() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("XTROnlineModel", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaoPaulo_v02() As String
            Get
                Return ResourceManager.GetString("SaoPaulo_v02", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TiposNFe_v02() As String
            Get
                Return ResourceManager.GetString("TiposNFe_v02", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property xmldsig_core_schema_v02() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema_v02", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PedidoEnvioLoteRPS_v02() As String
            Get
                Return ResourceManager.GetString("PedidoEnvioLoteRPS_v02", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PedidoInformacoesLote_v02() As String
            Get
                Return ResourceManager.GetString("PedidoInformacoesLote_v02", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PedidoConsultaNFePeriodo_v02() As String
            Get
                Return ResourceManager.GetString("PedidoConsultaNFePeriodo_v02", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PedidoConsultaNFe_v02() As String
            Get
                Return ResourceManager.GetString("PedidoConsultaNFe_v02", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PedidoConsultaLote_v02() As String
            Get
                Return ResourceManager.GetString("PedidoConsultaLote_v02", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PedidoCancelamentoNFe_v02() As String
            Get
                Return ResourceManager.GetString("PedidoCancelamentoNFe_v02", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
