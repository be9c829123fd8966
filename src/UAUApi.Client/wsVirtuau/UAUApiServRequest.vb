' Builds authenticated JSON POST requests to the UAU API server and hands out one service object
' per API area. UAUApiServRequest is a RestRequest that sets its headers and method at
' construction and owns a RestClient, req, pointed at the server URI. Subclasses such as wsVirtuau
' set Resource, add a JSON body and send themselves through req, turning any non-200 answer into a
' WebApiException. UAUWeb_WS keeps the server URI and token and passes them to a newly built
' service object on every accessor call.
Imports RestSharp
Imports Dradevio.Utils.Classes

#Region "Request de postagem (Virtuau)"
Namespace wsVirtuau
    Public Class wsVirtuau
        Inherits UAUApiServRequest

        ''' <summary>
        ''' The token goes to the base constructor, which adds it as the authorization header when
        ''' it is not Nothing.
        ''' </summary>
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)

        End Sub

        ''' <summary>
        '''  Obtem a URL da pagina de login automatico
        ''' </summary>
        ''' <param name="termoPesquisa">Código do relacionamento Real Virtuau </param>
        ''' <returns></returns>
        ''' <remarks></remarks>           
        Public Function ObterLinksVirtuau(termoPesquisa As String) As String
            ' Declared outside the Try, so it stays Nothing if the request building below throws.
            Dim response As RestResponse = Nothing
            Try
                ' The resource path is resolved against the BaseUrl that req received at
                ' construction.
                Resource = "Virtuau\ObterLinksVirtuau"
                Dim Request As New Models.Virtuau.ObterLinksVirtuauRequest With {
                    .termo_pesquisa = termoPesquisa
                }
                ' Serializes the request model into the POST body, matching the JSON content-type
                ' header set by the base class.
                AddJsonBody(Request)

                ' The request sends itself through its own client. The cast is needed because
                ' CriarException takes a RestResponse.
                response = DirectCast(req.Execute(Me), RestResponse)

                ' Only 200 counts as success. The body is a JSON string literal, so deserializing
                ' removes its quotes and escapes: a body of "abc" in quotes returns abc.
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Dim resultado = Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
                    Return resultado
                Else
                    ' Any other outcome, including a request that never completed, is raised
                    ' through WebApiException, which parses the body or the transport error.
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                ' Rethrowing with Throw keeps the original stack trace.
                Throw
            End Try
        End Function

    End Class

End Namespace
#End Region

#Region "Request Uau"
''' <summary>
''' Classe base para o request do UAU
''' </summary>
''' <remarks></remarks>
Public MustInherit Class UAUApiServRequest
    Inherits RestRequest

    ''' <summary>
    ''' Every request built here carries the fixed header from Constantes, a JSON content type and
    ''' POST. It also owns a new RestClient, and New Uri throws at once if URIApiServer is not an
    ''' absolute URI.
    ''' </summary>
    Public Sub New(ByVal URIApiServer As String, ByVal token As String)
        MyBase.New()
        ' This header is added no matter which token the caller passes.
        MyBase.AddHeader(Constantes.TAG_HEADER_AUTORIZATION_TALLEDEX, Constantes.TokenTalledex)

        ' When the token is Nothing, no authorization header is sent, but the fixed header from
        ' Constantes still is.
        If Not token Is Nothing Then
            MyBase.AddHeader("authorization", token)
        End If

        MyBase.AddHeader("content-type", "application/json")
        MyBase.Method = Method.POST

        req = New RestClient() With {.BaseUrl = New Uri(URIApiServer)}
    End Sub

    ''' <summary>
    ''' This variant sends neither the fixed header nor an authorization header. It sets only the
    ''' content type, the method and the client.
    ''' </summary>
    Public Sub New(ByVal URIApiServer As String)
        MyBase.New()


        MyBase.AddHeader("content-type", "application/json")
        MyBase.Method = Method.POST

        req = New RestClient() With {.BaseUrl = New Uri(URIApiServer)}
    End Sub

    ''' <summary>
    ''' Shared and fixed, this returns the value from Constantes, not the per-instance token given
    ''' to the constructor.
    ''' </summary>
    Public Shared ReadOnly Property token As String
        Get
            Return Constantes.TokenTalledex
        End Get
    End Property

    ''' <summary>
    ''' Public so subclasses can execute through it. Its BaseUrl is set once in the constructor.
    ''' </summary>
    Public req As RestClient
End Class

''' <summary>
''' Holds one server URI and token pair and builds service objects from it. Nothing is cached, so
''' each accessor call returns a new instance.
''' </summary>
Public Class UAUWeb_WS

    ''' <summary>
    ''' Set only in the constructor and exposed read-only, so the pair stays fixed for the object's
    ''' life.
    ''' </summary>
    Private _Token As String
    Private _URIApiServer As String

    ''' <summary>
    ''' Neither value is checked here. A bad URI surfaces only when a service that chains to
    ''' UAUApiServRequest is created, as wsVirtuau does.
    ''' </summary>
    Public Sub New(ByVal URIApiServer As String, ByVal token As String)
        _Token = token
        _URIApiServer = URIApiServer
    End Sub

    ReadOnly Property Token() As String
        Get
            Return _Token
        End Get
    End Property

    ReadOnly Property URIApiServer() As String
        Get
            Return _URIApiServer
        End Get
    End Property


#Region "Métodos"

    ''' <summary>
    ''' Like every accessor below, this passes the stored URI and token to a new object on each
    ''' call, so holding the returned object avoids building another.
    ''' </summary>
    Public Function Autenticador() As wsAutenticador.Autenticador
        Return New wsAutenticador.Autenticador(URIApiServer, Token)
    End Function

    Public Function Boleto() As wsBoleto.BoletoServices
        Return New wsBoleto.BoletoServices(URIApiServer, Token)
    End Function

    Public Function BoletoOffline() As wsBoletoOffline.wsBoletoOffline
        Return New wsBoletoOffline.wsBoletoOffline(URIApiServer, Token)
    End Function

    Public Function Espelho() As wsEspelho.Espelho
        Return New wsEspelho.Espelho(URIApiServer, Token)
    End Function

    Public Function ExtratoCliente() As wsExtratoCliente.ExtratoDoCliente
        Return New wsExtratoCliente.ExtratoDoCliente(URIApiServer, Token)
    End Function

    Public Function Pessoas() As wsPessoas.Pessoas
        Return New wsPessoas.Pessoas(URIApiServer, Token)
    End Function

    Public Function RotinasGerais() As wsRotinasGerais.RotinasGerais
        Return New wsRotinasGerais.RotinasGerais(URIApiServer, Token)
    End Function

    Public Function Seguranca() As wsSeguranca.Seguranca
        Return New wsSeguranca.Seguranca(URIApiServer, Token)
    End Function

    Public Function AcompContratos() As wsAcompContratos.AcompContratos
        Return New wsAcompContratos.AcompContratos(URIApiServer, Token)
    End Function

    Public Function Cotacao() As wsCotacao.WsCotacao
        Return New wsCotacao.WsCotacao(URIApiServer, Token)
    End Function

    Public Function Terreno() As wsTerreno.Terreno
        Return New wsTerreno.Terreno(URIApiServer, Token)
    End Function

    Public Function Unidade() As wsUnidade.Unidade
        Return New wsUnidade.Unidade(URIApiServer, Token)
    End Function

    Public Function Pedido() As wsPedido.wsPedidoCompra
        Return New wsPedido.wsPedidoCompra(URIApiServer, Token)
    End Function

    Public Function Prospect() As wsProspect.Prospect
        Return New wsProspect.Prospect(URIApiServer, Token)
    End Function

    Public Function Shopping() As wsShopping.wsShopping
        Return New wsShopping.wsShopping(URIApiServer, Token)
    End Function

    Public Function Localidade() As wsLocalidade.Localidade
        Return New wsLocalidade.Localidade(URIApiServer, Token)
    End Function

    Public Function ConfigGerais() As wsConfigGerais.wsConfigGerais
        Return New wsConfigGerais.wsConfigGerais(URIApiServer, Token)
    End Function

    Public Function Proposta() As wsProposta.wsProposta
        Return New wsProposta.wsProposta(URIApiServer, Token)
    End Function

    Public Function ModeloVenda() As wsModeloVenda.wsModeloVenda
        Return New wsModeloVenda.wsModeloVenda(URIApiServer, Token)
    End Function

    Public Function Planejamento() As wsPlanejamento.wsPlanejamento
        Return New wsPlanejamento.wsPlanejamento(URIApiServer, Token)
    End Function

    Public Function Comissao() As wsComissao.wsComissao
        Return New wsComissao.wsComissao(URIApiServer, Token)
    End Function

    Public Function Anexo() As wsAnexo.Anexo
        Return New wsAnexo.Anexo(URIApiServer, Token)
    End Function

    Public Function Alcada() As wsAlcada.wsAlcada
        Return New wsAlcada.wsAlcada(URIApiServer, Token)
    End Function

    Public Function Empresa() As wsEmpresa.wsEmpresa
        Return New wsEmpresa.wsEmpresa(URIApiServer, Token)
    End Function

    Public Function Atendimento() As wsAtendimento.WsAtendimento
        Return New wsAtendimento.WsAtendimento(URIApiServer, Token)
    End Function

    Public Function GrupoRelacionamento() As wsGrupoRelacionamento.wsGrupoRelacionamento
        Return New wsGrupoRelacionamento.wsGrupoRelacionamento(URIApiServer, Token)
    End Function

    Public Function Usuarios() As wsUsuarios.wsUsuarios
        Return New wsUsuarios.wsUsuarios(URIApiServer, Token)
    End Function

    Public Function ProcessoPagamento() As wsProcessoPagamento.ProcessoPagamento
        Return New wsProcessoPagamento.ProcessoPagamento(URIApiServer, Token)
    End Function

    Public Function Questionario() As wsQuestionario.Questionario
        Return New wsQuestionario.Questionario(URIApiServer, Token)
    End Function

    Public Function Vendas() As wsVenda.wsVenda
        Return New wsVenda.wsVenda(URIApiServer, Token)
    End Function

    Public Function Reserva() As wsReserva.wsReserva
        Return New wsReserva.wsReserva(URIApiServer, Token)
    End Function

    ''' <summary>
    ''' Builds exactly what Vendas builds: the same wsVenda type with the same URI and token.
    ''' </summary>
    Public Function VendasUsuarioSite() As wsVenda.wsVenda
        Return New wsVenda.wsVenda(URIApiServer, Token)
    End Function

    Public Function InadimplenciaRecuperacao() As wsInadimplenciaRecuperacao.wsInadimplenciaRecuperacao
        Return New wsInadimplenciaRecuperacao.wsInadimplenciaRecuperacao(URIApiServer, Token)
    End Function

    Public Function IntegracaoSPC() As wsIntegracaoSPC.wsIntegracaoSPC
        Return New wsIntegracaoSPC.wsIntegracaoSPC(URIApiServer, Token)
    End Function

    Public Function LogInconsistencia() As wsLogInconsistencia.wsLogInconsistencia
        Return New wsLogInconsistencia.wsLogInconsistencia(URIApiServer, Token)
    End Function

    Public Function CorreioEletronico() As wsCorreioEletronico.wsCorreioEletronico
        Return New wsCorreioEletronico.wsCorreioEletronico(URIApiServer, Token)
    End Function

    Public Function MarcaIsumo() As WsMarca.WsMarca
        Return New WsMarca.WsMarca(URIApiServer, Token)
    End Function

    Public Function ContratoVenda() As wsContratoVenda.wsContratoVenda
        Return New wsContratoVenda.wsContratoVenda(URIApiServer, Token)
    End Function

    ''' <summary>
    ''' wsVirtuau chains to UAUApiServRequest, so each call creates its own RestClient and sends the
    ''' fixed header plus the stored token when it is not Nothing.
    ''' </summary>
    Public Function Virtuau() As wsVirtuau.wsVirtuau
        Return New wsVirtuau.wsVirtuau(URIApiServer, Token)
    End Function

    Public Function DiarioObra() As wsDiarioObra.wsDiarioObra
        Return New wsDiarioObra.wsDiarioObra(URIApiServer, Token)
    End Function

    Public Function Dashboard() As wsDashboards.wsDashboard
        Return New wsDashboards.wsDashboard(URIApiServer, Token)
    End Function

    Public Function AtualizacaoAutomatica() As wsAtualizacaoAutomatica.wsAtualizacaoAutomatica
        Return New wsAtualizacaoAutomatica.wsAtualizacaoAutomatica(URIApiServer, Token)
    End Function

    Public Function Registro() As wsRegistro.wsRegistro
        Return New wsRegistro.wsRegistro(URIApiServer, Token)
    End Function

    Public Function TipoCombustivel() As wsTipoCombustivel.wsTipoCombustivel
        Return New wsTipoCombustivel.wsTipoCombustivel(URIApiServer, Token)
    End Function

    Public Function Equipamento() As wsEquipamento.wsEquipamento
        Return New wsEquipamento.wsEquipamento(URIApiServer, Token)
    End Function

    Public Function Abastecimento() As wsAbastecimento.wsAbastecimento
        Return New wsAbastecimento.wsAbastecimento(URIApiServer, Token)
    End Function

    Public Function RelatorioIRPF() As wsRelatorioIRPF.wsRelatorioIRPF
        Return New wsRelatorioIRPF.wsRelatorioIRPF(URIApiServer, Token)
    End Function

    Public Function CategoriaEquipamento() As wsCategoriaEquipamento.wsCategoriaEquipamento
        Return New wsCategoriaEquipamento.wsCategoriaEquipamento(URIApiServer, Token)
    End Function

    Public Function CorEquipamento() As wsCorEquipamento.wsCorEquipamento
        Return New wsCorEquipamento.wsCorEquipamento(URIApiServer, Token)
    End Function

    Public Function DiarioEquipamento() As wsDiarioEquipamento.wsDiarioEquipamento
        Return New wsDiarioEquipamento.wsDiarioEquipamento(URIApiServer, Token)
    End Function

    Public Function RelatorioContabil() As wsRelatorioContabil.wsRelatorioContabil
        Return New wsRelatorioContabil.wsRelatorioContabil(URIApiServer, Token)
    End Function

    Public Function FechamentoFiscal() As wsFechamentoFiscal.wsFechamentoFiscal
        Return New wsFechamentoFiscal.wsFechamentoFiscal(URIApiServer, Token)
    End Function

    Public Function RevisaoGeral() As wsRevisaoGeral.wsRevisaoGeral
        Return New wsRevisaoGeral.wsRevisaoGeral(URIApiServer, Token)
    End Function

    Public Function GrupoPatrimonio() As wsGrupoPatrimonio.wsGrupoPatrimonio
        Return New wsGrupoPatrimonio.wsGrupoPatrimonio(URIApiServer, Token)
    End Function

    Public Function SubGrupoPatrimonio() As wsSubGrupoPat.wsSubGrupoPat
        Return New wsSubGrupoPat.wsSubGrupoPat(URIApiServer, Token)
    End Function

    Public Function MarcaModelo() As wsMarcaModelo.wsMarcaModelo
        Return New wsMarcaModelo.wsMarcaModelo(URIApiServer, Token)
    End Function

    Public Function RevisaoPatrimonio() As wsRevisaoPatrimonio.wsRevisaoPatrimonio
        Return New wsRevisaoPatrimonio.wsRevisaoPatrimonio(URIApiServer, Token)
    End Function

    Public Function Fvs() As wsFvs.wsFvs
        Return New wsFvs.wsFvs(URIApiServer, Token)
    End Function

    Public Function InsumosGeral() As wsInsumosGeral.wsInsumosGeral
        Return New wsInsumosGeral.wsInsumosGeral(URIApiServer, Token)
    End Function

    Public Function ManutencaoPatrimonio() As wsManutencaoPatrimonio.wsManutencaoPatrimonio
        Return New wsManutencaoPatrimonio.wsManutencaoPatrimonio(URIApiServer, Token)
    End Function

    Public Function RevisaoProgramada() As wsRevisaoProgramada.wsRevisaoProgramada
        Return New wsRevisaoProgramada.wsRevisaoProgramada(URIApiServer, Token)
    End Function

    Public Function ListaPrecoReferencia() As wsListaPrecoReferencia.wsListaPrecoReferencia
        Return New wsListaPrecoReferencia.wsListaPrecoReferencia(URIApiServer, Token)
    End Function

    Public Function ProcAcompanhamentoEntrega() As wsAcompanhamentoEntrega.wsAcompanhamentoEntrega
        Return New wsAcompanhamentoEntrega.wsAcompanhamentoEntrega(URIApiServer, Token)
    End Function

    Public Function CancelarReagruparProcessos() As wsCancelarReagruparProcessos.wsCancelarReagruparProcessos
        Return New wsCancelarReagruparProcessos.wsCancelarReagruparProcessos(URIApiServer, Token)
    End Function

    Public Function ManutencaoParcelas() As wsManutencaoParcelas.wsManutencaoParcelas
        Return New wsManutencaoParcelas.wsManutencaoParcelas(URIApiServer, Token)
    End Function

    Public Function AvaliacaoFornecedor() As wsAvaliacaoFornecedor.wsAvaliacaoFornecedor
        Return New wsAvaliacaoFornecedor.wsAvaliacaoFornecedor(URIApiServer, Token)
    End Function

    Public Function Fornecedor() As wsFornecedor.wsFornecedor
        Return New wsFornecedor.wsFornecedor(URIApiServer, Token)
    End Function

    Public Function Medicoes() As wsMedicao.wsMedicao
        Return New wsMedicao.wsMedicao(URIApiServer, Token)
    End Function

    ''' <summary>
    ''' Shared, so it needs no UAUWeb_WS instance. It takes its own logging URI and passes no token.
    ''' </summary>
    Public Shared Function Logging(URIApiLogging As String) As wsLogging.wsLogging
        Return New wsLogging.wsLogging(URIApiLogging)
    End Function

    Public Function Mobile() As wsMobile.wsMobile
        Return New wsMobile.wsMobile(URIApiServer, Token)
    End Function

    Public Function AprovacaoMobile() As wsAprovacaoMobile.wsAprovacaoMobile
        Return New wsAprovacaoMobile.wsAprovacaoMobile(URIApiServer, Token)
    End Function

    Public Function ContratoMaterialServico() As wsContratoMaterialServico.wsContratoMaterialServico
        Return New wsContratoMaterialServico.wsContratoMaterialServico(URIApiServer, Token)
    End Function

    Public Function HistoricoInsumo() As wsHistoricoInsumo.wsHistoricoInsumo
        Return New wsHistoricoInsumo.wsHistoricoInsumo(URIApiServer, Token)
    End Function

    Public Function JustificativaPadrao() As wsJustificativaPadrao.wsJustificativaPadrao
        Return New wsJustificativaPadrao.wsJustificativaPadrao(URIApiServer, Token)
    End Function

    Public Function CaixaObra() As wsCaixaObra.WsCaixaObra
        Return New wsCaixaObra.WsCaixaObra(URIApiServer, Token)
    End Function

    Public Function DashboardMobile() As WsDashboardMobile.WsDashboardMobile
        Return New WsDashboardMobile.WsDashboardMobile(URIApiServer, Token)
    End Function

    ''' <summary>
    ''' Unlike the others, this instance accessor passes only the stored URI and leaves out the
    ''' token.
    ''' </summary>
    Public Function SuporteNet() As wsSuportenet.wsSuporteNet
        Return New wsSuportenet.wsSuporteNet(URIApiServer)
    End Function
#End Region


End Class
#End Region
