' Wraps the Cotacao endpoints of a remote web API, one method per endpoint, each packing its
' arguments into a request model, posting it as JSON and turning the reply into a .NET value.
' WsCotacao is itself the request handed to req.Execute, so each method sets Resource, attaches
' its body with AddJsonBody (ConsultarMarcaInsumo sends none) and then executes. Replies come back
' as raw text, a DataSet from JsonConvertCustom, a Newtonsoft-typed value, or a ResultadoExecucao.
' Outside the ResultadoExecucao methods, any status other than 200 OK becomes an exception from
' WebApiException.CriarException.
Imports System.Net
Imports Dradevio.Utils
Imports RestSharp
Imports UAUApi.Models
Imports UAUApi.Models.Cotacao
Imports UAUApi.Models.HistoricoInsumo
Imports Newtonsoft.Json
Imports UAUApi.Models.Cotacao.CotacaoIntegracao

Namespace wsCotacao
''' <summary>
''' Derives from UAUApiServRequest and uses Resource, AddJsonBody and req, none of which it
''' declares. It holds no fields of its own, so the only per-call state is what those members keep
''' on this instance.
''' </summary>
Public Class WsCotacao
    Inherits UAUApiServRequest

    ''' <summary>
    ''' Posts a ConsultarItensCotacaoPorObraRequest built by the caller and returns the reply body
    ''' untouched, leaving JSON parsing to the caller. ConsultarItensCotacaoPorObra near the end
    ''' builds the same request type from three values but calls a different endpoint.
    ''' </summary>
    Function ListarItensCotacaoPorObra(requestParams As Models.Cotacao.ConsultarItensCotacaoPorObraRequest) As String

        Dim response As RestResponse = Nothing
        Try

            ' Resource must be set before Execute because Me is the request that req sends. Every
            ' method in the class assigns it first, then adds the body, then executes, and that
            ' order is kept throughout.
            Resource = "Cotacao\ListarItensCotacaoPorObra"
            ' The parameter object is serialized as the body as is. Nothing here checks it for
            ' Nothing or fills in defaults.
            AddJsonBody(requestParams)

            ' Passing Me sends this instance, carrying the Resource and body just set, through
            ' req. No request object of its own is created.
            response = req.Execute(Me)
            ' Only 200 counts as success. 201, 204 or any other code, even within the 2xx range,
            ' goes to the error branch. For example, a 200 with body [] returns the text [], while
            ' a 400 never returns its body.
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                ' CriarException builds the exception from the whole response. The status and body
                ' therefore reach the caller through the exception rather than as a return value.
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the same exception object with its original stack trace.
            ' CriarException errors and failures raised inside AddJsonBody or Execute both reach
            ' the caller unchanged. The same Try/Catch shape repeats in every method below.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sends a ContaCotacoesMobRequest to QuantidadeCotacoesPorUsuario and returns the raw text.
    ''' ContaCotacoesMob below uses the same request type against its own endpoint and parses the
    ''' reply into a DataSet, so the two are not interchangeable even with identical input.
    ''' </summary>
    Function ContarCotacoes(requestParams As Models.Cotacao.ContaCotacoesMobRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\QuantidadeCotacoesPorUsuario"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Takes the whole ListarCotacoesUsuarioRequest from the caller, so any filtering is whatever
    ''' that object carries. The reply text comes back unparsed on 200.
    ''' </summary>
    Function ListarCotacoesPorUsuario(requestParams As Models.Cotacao.ListarCotacoesUsuarioRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ListarCotacoesPorUsuario"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Posts a caller-built AprovaSimulacaoMobRequest to AprovarSimulacaoCompra and returns text.
    ''' AprovaSimulacaoMob further down fills that same request type from separate arguments,
    ''' targets another endpoint and parses the reply as a Boolean.
    ''' </summary>
    Function AprovarSimulacao(requestParams As Models.Cotacao.AprovaSimulacaoMobRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\AprovarSimulacaoCompra"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Batch form of AprovarSimulacao. The whole batch goes out as one request, so a non-200 reply
    ''' raises a single exception for the call and nothing per item is reported here.
    ''' </summary>
    Function AprovarSimulacaoCompraEmLote(requestParams As Models.Cotacao.AprovaSimulacaoEmLoteMobRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\AprovarSimulacaoCompraEmLote"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Posts to ListarUsuarioJaAprovaram with the same request type that
    ''' ConsultaUsuariosQueJaAprovaramSimulacaoMob fills field by field. This one returns the reply
    ''' text; the other returns a DataSet.
    ''' </summary>
    Function UsuariosQueJaAprovaram(requestParams As Models.Cotacao.ConsultaUsuariosQueJaAprovaramSimulacaoMobRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ListarUsuarioJaAprovaram"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Returns the count as reply text, not as a number. ConsultarQuantidadeCotacaoPendentePorObra
    ''' below fills the same request type, calls a different endpoint and converts the text with
    ''' CInt.
    ''' </summary>
    Function RetornaQuantidadeCotacaoPendentePorObra(requestParams As Models.Cotacao.ConsultarQuantidadeCotacaoPendentePorObraRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\RetornaQuantidadeCotacaoPendentePorObra"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The method name and the endpoint differ: it posts a ListaAprovacoesSimulacaoRequest to
    ''' ListaAprovacaoDaCotacao and returns the reply text on 200.
    ''' </summary>
    Function ListaAprovacaoCotacaoPorObra(requestParams As Models.Cotacao.ListaAprovacoesSimulacaoRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ListaAprovacaoDaCotacao"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Takes the whole request, raises on any non-200 reply and returns the body text.
    ''' AprovarConfirmacaoCotacaoPorObra at the end of the class takes the list instead and returns
    ''' a ResultadoExecucao without comparing the status itself.
    ''' </summary>
    Function AprovarConfirmarCotacoesPorObra(requestParams As Models.Cotacao.AprovacaoConfirmacaoCotacaoPorObraRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\AprovarConfirmarCotacoesPorObra"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sends the caller's request unchanged, so a null departamento or cargo stays null here.
    ''' ConsultarCotacoesConfirmacaoPendente replaces both with empty strings before posting to its
    ''' own endpoint.
    ''' </summary>
    Function ListarCotacoesConfirmacaoPendente(requestParams As Models.Cotacao.CotacaoConfirmacaoPendenteRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ListarCotacoesConfirmacaoPendente"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Shares AprovacaoConfirmacaoSimulacaoRequest with ConsultarAprovacaoDaCotacaoPorObra, but
    ''' returns raw text instead of a deserialized list. It does not apply CShort to the company
    ''' code, so that narrowing happens wherever the caller builds the request.
    ''' </summary>
    Function RetornarDetalhesConfcotacao(requestParams As Models.Cotacao.AprovacaoConfirmacaoSimulacaoRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\RetornarDetalhesConfcotacao"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Text-returning twin of ConsultaSimulacoesMob. It uses the same request type but calls the
    ''' ListarSimulacoesUsuario endpoint.
    ''' </summary>
    Function ListarSimulacoesUsuario(requestParams As Models.Cotacao.ConsultaSimulacoesMobRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ListarSimulacoesUsuario"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Twin of ConsultaEmpresasSimulacaoMob that takes a ready request and returns text rather than
    ''' a DataSet.
    ''' </summary>
    Function ListarEmpresasSimulacao(requestParams As Models.Cotacao.ConsultaEmpresasSimulacaoMobRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ListarEmpresasSimulacao"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Twin of ConsultaFornecedoresSimulacaoMob that takes a ready request and returns the reply as
    ''' text instead of building a DataSet.
    ''' </summary>
    Function ListarFornecedoresSimulacao(requestParams As Models.Cotacao.ConsultaFornecedoresSimulacaoMobRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ListarFornecedoresSimulacao"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Takes the same request type as ListarParcelasSimulacaoPorFornecedor and the two
    ''' BuscarParcelas methods. Only the endpoint path separates it from the per-supplier Listar
    ''' method, and the object is sent as given, fornecedor included.
    ''' </summary>
    Function ListarParcelasSimulacao(requestParams As Models.Cotacao.BuscarParcelaSimulacaoFornRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ListarParcelasSimulacao"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' fornecedor comes only from the caller's request. Nothing in this method sets or checks it
    ''' before posting.
    ''' </summary>
    Function ListarParcelasSimulacaoPorFornecedor(requestParams As Models.Cotacao.BuscarParcelaSimulacaoFornRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ListarParcelasSimulacaoPorFornecedor"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Posts a ready ConsultaItensEmpresasMobRequest and returns text. ConsultaItensEmpresasMob
    ''' builds that request from five values and returns a DataSet.
    ''' </summary>
    Function ListarItensEmpresas(requestParams As Models.Cotacao.ConsultaItensEmpresasMobRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ListarItensEmpresas"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Posts a ready ConsultaItensFornecedorMobRequest and returns text. ConsultaItensFornecedorMob
    ''' fills the same type from six values and returns a DataSet.
    ''' </summary>
    Function ListarItensPorFornecedor(requestParams As Models.Cotacao.ConsultaItensFornecedorMobRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ListarItensPorFornecedor"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' This is the only method that takes a request from the HistoricoInsumo model namespace, yet
    ''' it is still posted under the Cotacao path. The reply is returned as text.
    ''' </summary>
    Function RetornaHistoricoInsumo(requestParams As Models.HistoricoInsumo.ConsultaHistoricoInsumoRequest) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\RetornaHistoricoInsumo"
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Stores nothing itself. The server URI and token go straight to UAUApiServRequest, so every
    ''' call made through this instance relies on what the base does with them.
    ''' </summary>
    Public Sub New(ByVal URIApiServer As String, ByVal token As String)
        MyBase.New(URIApiServer, token)
    End Sub
    'BuscarItensCotacao()
    '_________________________________________________________________________________________________
    Public Overloads Function BuscarItensCotacao(ByVal intNumCot As Integer, ByVal intEmpresa As Integer, ByVal bytCondPagto As [Byte],
ByVal intCodForn As Integer) As DataSet

        ' Builds the request from four positional values and converts a 200 reply into a DataSet.
        ' bytCondPagto is a Byte, so the payment-condition code is limited to 0–255; a caller
        ' converting 300 fails in that conversion before any request is built.
        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\BuscarItensCotacao"
            ' Each call creates a fresh request model, so no field values carry over from an
            ' earlier call on the same instance.
            Dim requestParams As New BuscarItensCotacaoRequest()
            requestParams.num_cot = intNumCot

            requestParams.empresa = intEmpresa

            requestParams.cond_pagto = bytCondPagto

            requestParams.cod_forn = intCodForn

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                ' The DataSet's tables and columns are whatever DeserializeDataSet makes of the
                ' reply. This class neither names nor checks them.
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sends the typed quantity dblQtdeDig together with the item's keys and reads the reply as a
    ''' JSON Boolean. The check itself runs on the server: a body of true gives True and false gives
    ''' False.
    ''' </summary>
    Public Overloads Function ValidaQtdeFornecedorComQtdeSolicitada(ByVal intEmpresa As Integer, ByVal intCotacao As Integer, ByVal intFornecedor As Integer, ByVal bytCondPagto As [Byte], ByVal strInsumoServ As [String],
ByVal bytTipoCot As [Byte], ByVal dblQtdeDig As [Double]) As Boolean

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ValidaQtdeFornecedorComQtdeSolicitada"
            Dim requestParams As New ValidaQtdeFornecedorComQtdeSolicitadaRequest()
            requestParams.empresa = intEmpresa

            requestParams.cotacao = intCotacao

            requestParams.fornecedor = intFornecedor

            requestParams.cond_pagto = bytCondPagto

            requestParams.insumo_serv = strInsumoServ

            requestParams.tipo_cot = bytTipoCot

            requestParams.qtde_dig = dblQtdeDig

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                ' A 200 body that is not a JSON boolean, such as an object, makes
                ' DeserializeObject throw. That exception is rethrown the same way as an HTTP
                ' error.
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the total as a Double parsed from the reply, so a body of 12.5 yields 12.5 and a
    ''' body of 3 yields 3.0. strSinalNumEnt is a String here, while BuscarItensEntregaInnerJoin
    ''' sends its entry-number sign as an Operand value.
    ''' </summary>
    Public Overloads Function RetornaQtdeTotalItensEntrega(ByVal intEmpresa As Integer, ByVal intForn As Integer, ByVal intCotacao As Integer, ByVal bytCondPagto As [Byte], ByVal strCodIns As [String], ByVal intNumEnt As Integer, ByVal strSinalNumEnt As [String]) As [Double]

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\RetornaQtdeTotalItensEntrega"
            Dim requestParams As New RetornaQtdeTotalItensEntregaRequest()
            requestParams.empresa = intEmpresa

            requestParams.codigo_fornecedor = intForn

            requestParams.cotacao = intCotacao

            requestParams.cond_pagto = bytCondPagto

            requestParams.codigo_insumo = strCodIns

            requestParams.num_ent = intNumEnt

            requestParams.sinalnum_ent = strSinalNumEnt

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of [Double])(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Only intNumCot is required. Omitted filters are sent as -1, not left out of the body, and
    ''' the sign defaults to Operand.Equal. Unlike the other overloads, bytCondPagto is an Integer
    ''' despite its prefix, so values above 255 are accepted here.
    ''' </summary>
    Public Overloads Function BuscarParcelaCot(ByVal intNumCot As Integer, Optional ByVal intEmpresa As Integer = -1, Optional ByVal bytCondPagto As Integer = -1, Optional ByVal intCodForn As Integer = -1, Optional ByVal intNumEnt As Integer = -1, Optional ByVal intNumParc As Integer = -1, Optional ByVal SinalNumParc As Operand = Operand.Equal) As DataSet

        ' Example: BuscarParcelaCot(15, 2) posts num_cot 15 and empresa 2, with cond_pagto,
        ' cod_forn, num_ent and num_parc each at -1. The reply becomes a DataSet through the same
        ' converter as the other Busca methods.
        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\BuscarParcelaCot"
            Dim requestParams As New BuscarParcelaCotRequest()
            requestParams.num_cot = intNumCot

            requestParams.empresa = intEmpresa

            requestParams.cond_pagto = bytCondPagto

            requestParams.cod_forn = intCodForn

            requestParams.num_ent = intNumEnt

            requestParams.num_parc = intNumParc

            requestParams.sinalnum_parc = SinalNumParc

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills a BuscarParcelaSimulacaoFornRequest, the type the Listar parcela methods accept
    ''' ready-made, with cotacao, empresa, fornecedor and simulacao. The result comes back as a
    ''' DataSet rather than text.
    ''' </summary>
    Public Overloads Function BuscarParcelasSimulacaoPorFornecedor(ByVal empresa As Int32, ByVal numCotacao As Int32, ByVal codFornecedor As Int32, ByVal numSimulacao As Int32) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\BuscarParcelasSimulacaoPorFornecedor"
            Dim requestParams As New BuscarParcelaSimulacaoFornRequest()
            requestParams.cotacao = numCotacao

            requestParams.empresa = empresa

            requestParams.fornecedor = codFornecedor

            requestParams.simulacao = numSimulacao

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reuses the supplier request type without assigning fornecedor, so that field goes out with
    ''' whatever value the model holds by default. The reply is returned as text, not as a DataSet
    ''' like its per-supplier sibling.
    ''' </summary>
    Public Overloads Function BuscarParcelasSimulacao(ByVal empresa As Int32, ByVal numCotacao As Int32, ByVal numSimulacao As Int32) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\BuscarParcelasSimulacao"
            Dim requestParams As New BuscarParcelaSimulacaoFornRequest()
            requestParams.cotacao = numCotacao

            requestParams.empresa = empresa

            requestParams.simulacao = numSimulacao

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    '****TELA: Condições de Pagtos
    Public Overloads Sub InserirAlteraComentFornFrete(ByVal intEmpresa As Integer, ByVal intForn As Integer, ByVal intCotacao As Integer, ByVal bytCondPagto As [Byte], ByVal bytTipoComent As [Byte], ByVal intEfetPgtoParc As Integer, ByVal strDtVencIni As [String], ByVal dblQtdeParc As [Double], ByVal dblIntevParc As [Double], ByVal strObsPgto As [String], ByVal strObsEntrega As [String], ByVal intTipoPgto As Integer, ByVal intTemFrete As Integer, ByVal intDiaIniVenc As Integer, ByVal intQtdeEnt As Integer, ByVal intIntervEnt As Integer)

        ' Sixteen arguments map one to one onto InserirAlteraComentFornFreteRequest with no local
        ' checks. strDtVencIni travels as the caller's string in whatever format it already has.
        ' As a Sub it returns nothing on success, and any reply body is ignored.
        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\InserirAlteraComentFornFrete"
            Dim requestParams As New InserirAlteraComentFornFreteRequest()
            requestParams.empresa = intEmpresa

            requestParams.codigo_fornecedor = intForn

            requestParams.cotacao = intCotacao

            requestParams.cond_pagto = bytCondPagto

            requestParams.tipo_coment = bytTipoComent

            requestParams.efet_pgto_parc = intEfetPgtoParc

            requestParams.dtvenc_ini = strDtVencIni

            ' The installment count and interval are Doubles here, while CalcularParcelas takes
            ' them as Int32. A fractional value such as 2.5 is therefore passed through untouched.
            requestParams.qtde_parc = dblQtdeParc

            requestParams.intev_parc = dblIntevParc

            requestParams.obs_pgto = strObsPgto

            requestParams.obs_entrega = strObsEntrega

            requestParams.tipo_pgto = intTipoPgto

            requestParams.tem_frete = intTemFrete

            requestParams.diaini_venc = intDiaIniVenc

            requestParams.freteqtde_ent = intQtdeEnt

            requestParams.interv_ent = intIntervEnt

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            ' Any status other than 200 raises, even when the body is empty.
            If response.StatusCode <> HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    '****TELA: Informações da Cotcação
    Public Overloads Function BuscarItensCotacao2(ByVal intNumCot As Integer, ByVal intEmpresa As Integer, ByVal bytCondPagto As [Byte], ByVal intCodForn As Integer, ByVal dblQtdeEnt As Double,
      ByVal strCodIns As String) As DataSet

        ' Extends BuscarItensCotacao's four keys with a delivery quantity and an item code, using
        ' its own request type and endpoint. dblQtdeEnt is a Double, so fractional quantities such
        ' as 0.5 reach the body as sent.
        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\BuscarItensCotacao2"
            Dim requestParams As New BuscarItensCotacao2Request()
            requestParams.num_cot = intNumCot

            requestParams.empresa = intEmpresa

            requestParams.cond_pagto = bytCondPagto

            requestParams.cod_forn = intCodForn

            requestParams.qtde_ent = dblQtdeEnt

            requestParams.codigo_insumo = strCodIns

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    '****TELA: Informações da Entrega
    Public Overloads Function BuscarItensEntregaRecordset(ByVal intNumCot As Integer, ByVal intEmpresa As Integer, ByVal bytCondPagto As [Byte], ByVal intCodForn As Integer, ByVal intNumEnt As Integer, ByVal strCodIns As [String]) As DataSet

        ' Looks up the items of one delivery number and item code. Unlike
        ' BuscarItensEntregaInnerJoin it has no sign argument, so only the entry number itself is
        ' sent.
        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\BuscarItensEntregaRecordset"
            Dim requestParams As New BuscarItensEntregaRecordsetRequest()
            requestParams.num_cot = intNumCot

            requestParams.empresa = intEmpresa

            requestParams.cond_pagto = bytCondPagto

            requestParams.cod_forn = intCodForn

            requestParams.num_ent = intNumEnt

            requestParams.codigo_insumo = strCodIns

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Takes the payment condition as Int32, while most sibling methods take it as Byte, so values
    ''' above 255 reach the request unchanged. The argument order (company, supplier, condition,
    ''' quotation, delivery) also differs from BuscarItensCotacao.
    ''' </summary>
    Public Overloads Function BuscaEntregas(ByVal intEmpresa As Int32, ByVal intForn As Int32, ByVal intCondPagto As Int32, ByVal intCotacao As Int32, ByVal intNumEnt As Int32) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\BuscaEntregas"
            Dim requestParams As New BuscaEntregasRequest()
            requestParams.empresa = intEmpresa

            requestParams.codigo_fornecedor = intForn

            requestParams.cond_pagto = intCondPagto

            requestParams.cotacao = intCotacao

            requestParams.num_ent = intNumEnt

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The Operand in SinalNumEnt is sent alongside num_ent as sinalnum_ent. For example,
    ''' Operand.Equal with 3 sends both values, and the server decides how to apply them. The item
    ''' code completes the key.
    ''' </summary>
    Public Overloads Function BuscarItensEntregaInnerJoin(ByVal intNumCot As Integer, ByVal intEmpresa As Integer, ByVal bytCondPagto As [Byte], ByVal intCodForn As Integer,
            ByVal intNumEnt As Integer, ByVal SinalNumEnt As Operand, ByVal strCodIns As [String]) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\BuscarItensEntregaInnerJoin"
            Dim requestParams As New BuscarItensEntregaInnerJoinRequest()
            requestParams.num_cot = intNumCot

            requestParams.empresa = intEmpresa

            requestParams.cond_pagto = bytCondPagto

            requestParams.cod_forn = intCodForn

            requestParams.num_ent = intNumEnt

            requestParams.sinalnum_ent = SinalNumEnt

            requestParams.codigo_insumo = strCodIns

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    '****TELA: Tela de Condições de Pagamento/Entrega
    Public Overloads Function BuscaComentFornFrete(ByVal intEmpresa As Integer, ByVal intNumCot As Integer, ByVal intCodForn As Integer, ByVal bytCondPagto As [Byte], ByVal bytTipoComent As [Byte]) As DataSet

        ' Uses the same key fields as InserirAlteraComentFornFrete and DeletaComentFornFrete:
        ' empresa, supplier, cond_pagto and tipo_coment. Both Byte arguments are limited to 0–255.
        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\BuscaComentFornFrete"
            Dim requestParams As New BuscaComentFornFreteRequest()
            requestParams.empresa = intEmpresa

            requestParams.num_cot = intNumCot

            requestParams.cod_forn = intCodForn

            requestParams.cond_pagto = bytCondPagto

            requestParams.tipo_coment = bytTipoComent

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The supplier code is Int64 here and goes into lng_forn, while other methods carry it as
    ''' Int32. tipo_cot is a Byte, limited to 0–255.
    ''' </summary>
    Public Overloads Function BuscarCotacao(ByVal intEmpresa As Int32, ByVal lngForn As Int64, ByVal bytTipoCot As Byte) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\BuscarCotacao"
            Dim requestParams As New BuscarCotacaoRequest()
            requestParams.empresa = intEmpresa

            requestParams.lng_forn = lngForn

            requestParams.tipo_cot = bytTipoCot

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Filters only by supplier and a status code, with no company key. The status is an Int32
    ''' passed as given.
    ''' </summary>
    Public Overloads Function BuscarCotacaoFornecedor(ByVal intCodForn As Int32, ByVal intStatus As Int32) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\BuscarCotacaoFornecedor"
            Dim requestParams As New BuscarCotacaoFornecedorRequest()
            requestParams.cod_forn = intCodForn

            requestParams.status = intStatus

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lookup keyed only by company and quotation number. The DataSet comes from the same converter
    ''' as the other DataSet methods.
    ''' </summary>
    Public Overloads Function BuscarCotacaoEmpresa(ByVal intEmpresa As Int32, ByVal intNumCot As Int32) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\BuscarCotacaoEmpresa"
            Dim requestParams As New BuscarCotacaoEmpresaRequest()
            requestParams.empresa = intEmpresa

            requestParams.num_cot = intNumCot

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Takes the same four arguments in the same order as BuscarItensCotacao, but uses a separate
    ''' request type and endpoint. With identical inputs, the method name alone picks the endpoint.
    ''' </summary>
    Public Overloads Function BuscarItensCotServ(ByVal intNumCot As Integer, ByVal intEmpresa As Integer, ByVal bytCondPagto As [Byte],
            ByVal intCodForn As Integer) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\BuscarItensCotServ"
            Dim requestParams As New BuscarItensCotServRequest()
            requestParams.num_cot = intNumCot

            requestParams.empresa = intEmpresa

            requestParams.cond_pagto = bytCondPagto

            requestParams.cod_forn = intCodForn

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sends one item's new quantity and price for a supplier and returns the Boolean in the reply.
    ''' intCodForn is Int64 and goes into intcod_forn. A 200 with false is not an error here, since
    ''' only non-200 statuses raise, so a False result has to be checked by the caller.
    ''' </summary>
    Public Overloads Function AtualizarQtdePrecoForn(ByVal intEmpresa As Int32,
                                                     ByVal intNumCot As Int32,
                                                     ByVal bytTipoCot As Byte,
                                                     ByVal strInsServ As String,
                                                     ByVal bytCondPag As Byte,
                                                     ByVal intCodForn As Int64,
                                                     ByVal dblQtde As Double,
                                                     ByVal dblPreco As Double) As Boolean

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\AtualizarQtdePrecoForn"
            Dim requestParams As New AtualizarQtdePrecoFornRequest()
            requestParams.empresa = intEmpresa

            requestParams.num_cot = intNumCot

            requestParams.tipo_cot = bytTipoCot

            requestParams.ins_serv = strInsServ

            requestParams.cond_pag = bytCondPag

            requestParams.intcod_forn = intCodForn

            requestParams.qtde = dblQtde

            requestParams.preco = dblPreco

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same error rule as the other Subs here: any non-OK status raises an error.
    ''' </summary>
    Public Overloads Sub AtualizaItemEntrega(ByVal intEmpresa As Integer, ByVal strCodIns As [String], ByVal intCotacao As Integer, ByVal bytCondPagto As [Byte], ByVal intForn As Integer, ByVal intNumEnt As Integer, ByVal dblQtde As [Double])

        ' Keys the update by company, item code, quotation, payment condition, supplier and
        ' delivery number, and sends dblQtde as the new quantity. No reply value is read.
        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\AtualizaItemEntrega"
            Dim requestParams As New AtualizaItemEntregaRequest()
            requestParams.empresa = intEmpresa

            requestParams.codigo_insumo = strCodIns

            requestParams.cotacao = intCotacao

            requestParams.cond_pagto = bytCondPagto

            requestParams.codigo_fornecedor = intForn

            requestParams.num_ent = intNumEnt

            requestParams.qtde = dblQtde

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            ' Any status other than 200 raises, even when the body is empty.
            If response.StatusCode <> HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same shape as AtualizaItemEntrega, with the item code replaced by an installment number. The
    ''' quantity goes into qtde and no reply value is read.
    ''' </summary>
    Public Overloads Sub AtualizaQtdeParcela(ByVal intEmpresa As Integer, ByVal intNumParc As Integer, ByVal intCotacao As Integer, ByVal bytCondPagto As [Byte], ByVal intForn As Integer, ByVal intNumEnt As Integer, ByVal dblQtde As [Double])

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\AtualizaQtdeParcela"
            Dim requestParams As New AtualizaQtdeParcelaRequest()
            requestParams.empresa = intEmpresa

            requestParams.num_parc = intNumParc

            requestParams.cotacao = intCotacao

            requestParams.cond_pagto = bytCondPagto

            requestParams.codigo_fornecedor = intForn

            requestParams.num_ent = intNumEnt

            requestParams.qtde = dblQtde

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            ' Any status other than 200 raises, even when the body is empty.
            If response.StatusCode <> HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the JSON Boolean from the reply, so a 200 with body false returns False without an
    ''' exception. The payment condition is an Int32 here.
    ''' </summary>
    Public Overloads Function DeletaParcelas(ByVal intEmpresa As Integer, ByVal intForn As Integer, ByVal intCotacao As Integer, ByVal intCondPagto As Integer,
            ByVal intNumEntrega As Integer, ByVal intParcela As Integer) As [Boolean]

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\DeletaParcelas"
            Dim requestParams As New DeletaParcelasRequest()
            requestParams.empresa = intEmpresa

            requestParams.codigo_fornecedor = intForn

            requestParams.cotacao = intCotacao

            requestParams.cond_pagto = intCondPagto

            requestParams.num_entrega = intNumEntrega

            requestParams.parcela = intParcela

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of [Boolean])(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns Object because the reply is deserialized without a target type. Newtonsoft gives a
    ''' boxed primitive, such as Boolean True for true, or a JObject or JArray for structured JSON,
    ''' so callers have to inspect which one they got.
    ''' </summary>
    Public Overloads Function DeletaItensEntrega(ByVal intEmpresa As Integer, ByVal intForn As Integer, ByVal intCondPagto As Integer, ByVal intNumCot As Integer,
            ByVal intNumEntrega As Integer, ByVal strCodIns As [String]) As [Object]

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\DeletaItensEntrega"
            Dim requestParams As New DeletaItensEntregaRequest()
            requestParams.empresa = intEmpresa

            requestParams.codigo_fornecedor = intForn

            requestParams.cond_pagto = intCondPagto

            requestParams.num_cot = intNumCot

            requestParams.num_entrega = intNumEntrega

            requestParams.codigo_insumo = strCodIns

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of [Object])(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' dataVencParc is a DateTime that the body serializer turns into JSON text. InserirEntrega, by
    ''' contrast, takes its delivery date as a caller-formatted string. The Boolean in the reply is
    ''' returned as is.
    ''' </summary>
    Public Overloads Function InserirParcelas(ByVal intEmpresa As Integer, ByVal intCotacao As Integer, ByVal intCondPagto As Integer, ByVal intCodForn As Integer, ByVal intParcela As Integer, ByVal dataVencParc As DateTime, ByVal dblValorVenc As [Double], ByVal intNumEnt As Integer) As [Boolean]

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\InserirParcelas"
            Dim requestParams As New InserirParcelasRequest()
            requestParams.empresa = intEmpresa

            requestParams.cotacao = intCotacao

            requestParams.cond_pagto = intCondPagto

            requestParams.cod_forn = intCodForn

            requestParams.parcela = intParcela

            requestParams.datavenc_parc = dataVencParc

            requestParams.valor_venc = dblValorVenc

            requestParams.num_ent = intNumEnt

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of [Boolean])(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Carries two dates in different forms: the delivery date as the string strDateEntrega, passed
    ''' unchanged, and dtDataCad as a DateTime. The Boolean in the reply is returned, and only a
    ''' non-200 status raises.
    ''' </summary>
    Public Overloads Function InserirEntrega(ByVal intEmpresa As Integer, ByVal intCotacao As Integer, ByVal intCondPagto As Integer, ByVal intForn As Integer, ByVal intNumEnt As Integer, ByVal strDateEntrega As [String], ByVal strUsrCad As [String], ByVal dtDataCad As DateTime, ByVal bytTipoComent As [Byte]) As [Boolean]

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\InserirEntrega"
            Dim requestParams As New InserirEntregaRequest()
            requestParams.empresa = intEmpresa

            requestParams.cotacao = intCotacao

            requestParams.cond_pagto = intCondPagto

            requestParams.codigo_fornecedor = intForn

            requestParams.num_ent = intNumEnt

            requestParams.date_entrega = strDateEntrega

            requestParams.usr_cad = strUsrCad

            requestParams.data_cad = dtDataCad

            requestParams.tipo_coment = bytTipoComent

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of [Boolean])(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Keyed by company, supplier, condition, quotation and delivery number, the same keys
    ''' InserirEntrega sends minus its date, user and comment-type fields. The reply's Boolean is
    ''' returned.
    ''' </summary>
    Public Overloads Function DeletaEntrega(ByVal intEmpresa As Integer, ByVal intForn As Integer, ByVal intCondPagto As Integer, ByVal intNumCot As Integer, ByVal intNumEntrega As Integer) As [Boolean]

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\DeletaEntrega"
            Dim requestParams As New DeletaEntregaRequest()
            requestParams.empresa = intEmpresa

            requestParams.codigo_fornecedor = intForn

            requestParams.cond_pagto = intCondPagto

            requestParams.num_cot = intNumCot

            requestParams.num_entrega = intNumEntrega

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of [Boolean])(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Takes the comment type as Integer while BuscaComentFornFrete takes it as Byte, so values
    ''' above 255 can be sent from here. The payment condition stays a Byte.
    ''' </summary>
    Public Overloads Function DeletaComentFornFrete(ByVal intEmpresa As Integer, ByVal intForn As Integer, ByVal bytCondPagto As [Byte], ByVal intNumCot As Integer, ByVal intTipoComent As Integer) As [Boolean]

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\DeletaComentFornFrete"
            Dim requestParams As New DeletaComentFornFreteRequest()
            requestParams.empresa = intEmpresa

            requestParams.codigo_fornecedor = intForn

            requestParams.cond_pagto = bytCondPagto

            requestParams.num_cot = intNumCot

            requestParams.tipo_coment = intTipoComent

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of [Boolean])(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sends one item code and quantity for a delivery identified by company, quotation, condition,
    ''' supplier and delivery number. The Boolean from the reply is returned unchanged.
    ''' </summary>
    Public Overloads Function InserirItensEntrega(ByVal intEmpresa As Integer, ByVal intCotacao As Integer, ByVal bytCondPagto As [Byte], ByVal intForn As Integer, ByVal intNumEnt As Integer, ByVal strCodIns As [String], ByVal dblQtde As [Double]) As [Boolean]

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\InserirItensEntrega"
            Dim requestParams As New InserirItensEntregaRequest()
            requestParams.empresa = intEmpresa

            requestParams.cotacao = intCotacao

            requestParams.cond_pagto = bytCondPagto

            requestParams.codigo_fornecedor = intForn

            requestParams.num_ent = intNumEnt

            requestParams.codigo_insumo = strCodIns

            requestParams.qtde = dblQtde

            AddJsonBody(requestParams)
            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of [Boolean])(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Single-key check: only cod_pes is sent, and True or False comes straight from the JSON
    ''' Boolean in the reply.
    ''' </summary>
    Public Overloads Function ExisteCotacaoVinculada(ByVal intCodPes As Integer) As [Boolean]

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ExisteCotacaoVinculada"
            Dim requestParams As New ExisteCotacaoVinculadaRequest()
            requestParams.cod_pes = intCodPes

            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of [Boolean])(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' One-field request. ConsultarCotacoesPorFornecedorCotacao adds a quotation code and calls a
    ''' separate endpoint, so narrowing the result is done by choosing the method, not by an
    ''' optional argument.
    ''' </summary>
    Public Function ConsultarCotacoesPorFornecedor(codigoFornecedor As Int32) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultarCotacoesPorFornecedor"
            Dim requestParams As New ConsultarCotacoesPorFornecedorRequest()
            requestParams.codigo_fornecedor = codigoFornecedor

            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Both codes are required Int32 values, so this method cannot leave either one out. Each goes
    ''' into its own request field.
    ''' </summary>
    Public Function ConsultarCotacoesPorFornecedorCotacao(codigoFornecedor As Int32, codigoCotacao As Int32) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultarCotacoesPorFornecedorCotacao"
            Dim requestParams As New ConsultarCotacoesPorFornecedorCotacaoRequest()
            requestParams.codigo_fornecedor = codigoFornecedor
            requestParams.codigo_cotacao = codigoCotacao

            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' The second argument goes into codigocotacao_geral, the same 'geral' key family used by
    ''' ConsultaCotacaoPorCotacaoGeral and ConsultarItensCotacaoPorCotacaoGeraleInsumo. The result
    ''' is a DataSet.
    ''' </summary>
    Public Function ConsultarCotacoesEspecificasPorFornecedorCotacaoGeral(codigoFornecedor As Int32, codigoCotacaoGeral As Int32) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultarCotacoesEspecificasPorFornecedorCotacaoGeral"
            Dim requestParams As New ConsultarCotacoesEspecificasPorFornecedorCotacaoGeralRequest()
            requestParams.codigo_fornecedor = codigoFornecedor
            requestParams.codigocotacao_geral = codigoCotacaoGeral

            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Wraps the ItensCotacao as item_info and never compares the status itself. For a non-200
    ''' reply this method raises nothing; the caller gets whatever CriarResultadoExecucao builds
    ''' from the code and the response.
    ''' </summary>
    Public Function GravarItensCotacao(itemInfo As Models.Cotacao.ItensCotacao) As UAUApi.Models.ResultadoExecucao

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\GravarItensCotacao"
            Dim requestParams As New GravarItensCotacaoRequest()
            requestParams.item_info = itemInfo
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The only method that sends no JSON body: it sets Resource and executes directly, so the
    ''' server receives just the path. The reply still goes through the 200 check and the DataSet
    ''' converter.
    ''' </summary>
    Public Function ConsultarMarcaInsumo() As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultarMarcaInsumo"

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The payment option is a Byte, so it is limited to 0–255. The three values go into their own
    ''' request type rather than the Busca request shapes with the same meaning.
    ''' </summary>
    Public Function ConsultarItensCotacao(codigoCotacao As Int32, opcaoDePagamento As Byte, codigoFornecedor As Int32) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultarItensCotacao"

            Dim requestParams As New ConsultarItensCotacaoRequest()
            requestParams.codigo_cotacao = codigoCotacao
            requestParams.opcaode_pagamento = opcaoDePagamento
            requestParams.codigo_fornecedor = codigoFornecedor

            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Takes the same three keys as ConsultarItensCotacao plus an item code. codigoCotacao fills
    ''' codigo_cotacao exactly as in the shorter method; only the endpoint refers to a general
    ''' quotation.
    ''' </summary>
    Public Function ConsultarItensCotacaoPorCotacaoGeraleInsumo(codigoCotacao As Int32, opcaoDePagamento As Byte, codigoFornecedor As Int32, codigoInsumo As String) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultarItensCotacaoPorCotacaoGeraleInsumo"

            Dim requestParams As New ConsultarItensCotacaoPorCotacaoGeraleInsumoRequest()
            requestParams.codigo_cotacao = codigoCotacao
            requestParams.opcaode_pagamento = opcaoDePagamento
            requestParams.codigo_fornecedor = codigoFornecedor
            requestParams.codigo_insumo = codigoInsumo

            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sends one ItensCotacao together with a list of ItensCotacao for the specific quotations, so
    ''' the server receives both in a single call. Like GravarItensCotacao it returns a
    ''' ResultadoExecucao instead of raising on status. The list is passed as given, and an empty or
    ''' Nothing list is not checked here.
    ''' </summary>
    Public Function GravarItensCotacaoAgrupada(itemInfo As Models.Cotacao.ItensCotacao, listaItensCotacoesEspecificas As List(Of Models.Cotacao.ItensCotacao)) As UAUApi.Models.ResultadoExecucao

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\GravarItensCotacaoAgrupada"
            Dim requestParams As New GravarItensCotacaoAgrupadaRequest()
            requestParams.item_info = itemInfo
            requestParams.listaitenscotacoes_especificas = listaItensCotacoesEspecificas
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Posts the first due date, count, interval, total and company, and reads the reply as a
    ''' Parcela_cot array. A reply holding three objects yields an array of length three, and a JSON
    ''' null yields Nothing. The array type matches what GravarParcelasDaCotacao takes.
    ''' </summary>
    Public Function CalcularParcelas(dataVencimentoPrimeiraParcela As Date, quantidadeParcelas As Int32, intervaloEntreParcelas As Int32, valorTotal As Double, codigoEmpresa As Int32) As Parcela_cot()

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\CalcularParcelas"
            Dim requestParams As New CalcularParcelasRequest()
            requestParams.datavencimento_primeira_parcela = dataVencimentoPrimeiraParcela
            requestParams.quantidade_parcelas = quantidadeParcelas
            ' The interval lands in ervaloentre_parcelas, the same field name
            ' GravarParcelasDaCotacao fills, so both calls carry it in the same form.
            requestParams.ervaloentre_parcelas = intervaloEntreParcelas
            requestParams.valor_total = valorTotal
            requestParams.codigo_empresa = codigoEmpresa

            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                ' A reply of [] gives a zero-length array rather than Nothing. Callers that loop
                ' without a null check rely on the server sending an array.
                Return JsonConvert.DeserializeObject(Of Parcela_cot())(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' One number field covers both general and specific quotations, so the caller decides which
    ''' kind the value refers to. statusWeb is a plain Int32. The result is whatever
    ''' CriarResultadoExecucao builds, and this method raises nothing for a non-200 status.
    ''' </summary>
    Public Function AtualizarStatusWebDaCotacao(codigoFornecedor As Int32, codigoEmpresa As Int32, numeroCotacaoGeralOuEspecifica As Int32, statusWeb As Int32) As UAUApi.Models.ResultadoExecucao

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\AtualizarStatusWebDaCotacao"
            Dim requestParams As New AtualizarStatusWebDaCotacaoRequest()
            requestParams.codigo_fornecedor = codigoFornecedor

            requestParams.codigo_empresa = codigoEmpresa
            requestParams.numerocotacaogeralou_especifica = numeroCotacaoGeralOuEspecifica
            requestParams.status_web = statusWeb
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Posts the installment array, the grouped flag, the interval and the user login in one
    ''' request, with cotacaoAgrupada as a JSON Boolean. Status handling follows the other Gravar
    ''' methods: no comparison with OK here.
    ''' </summary>
    Public Function GravarParcelasDaCotacao(listaDeParcelas As Parcela_cot(), cotacaoAgrupada As Boolean, intervaloEntreParcelas As Integer, loginUsuario As String) As UAUApi.Models.ResultadoExecucao

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\GravarParcelasDaCotacao"
            Dim requestParams As New GravarParcelasDaCotacaoRequest()
            requestParams.listade_parcelas = listaDeParcelas
            requestParams.cotacao_agrupada = cotacaoAgrupada
            requestParams.ervaloentre_parcelas = intervaloEntreParcelas
            requestParams.login_usuario = loginUsuario
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The returned date comes only from the reply, not from dataReferencia. A 200 body that is not
    ''' a JSON date raises during deserialization and is rethrown.
    ''' </summary>
    Public Function VerificaDisponibilidadeParaDataPagamento(dataReferencia As DateTime, codigoEmpresa As Int32) As DateTime

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\VerificaDisponibilidadeParaDataPagamento"
            Dim requestParams As New VerificaDisponibilidadeParaDataPagamentoRequest()
            requestParams.data_referencia = dataReferencia
            requestParams.codigo_empresa = codigoEmpresa
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of DateTime)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Wraps one ComentFornCot as info_comentforn_cot. ConsultarComentarioFornecedor below returns
    ''' the same type, so an object read there can be changed and passed back here.
    ''' </summary>
    Public Function GravarComentForn(infoComentFornCot As Models.Cotacao.ComentFornCot) As UAUApi.Models.ResultadoExecucao

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\GravarComentForn"
            Dim requestParams As New GravarComentFornRequest()
            requestParams.info_comentforn_cot = infoComentFornCot
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Uses the same five keys as BuscaComentFornFrete, but deserializes the reply into a single
    ''' ComentFornCot instead of a DataSet. A JSON null body gives Nothing.
    ''' </summary>
    Public Function ConsultarComentarioFornecedor(intEmpresa As Int32, intNumCot As Int32, intCodForn As Int32, bytCondPagto As Byte, bytTipoComent As Byte) As ComentFornCot

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultarComentarioFornecedor"
            Dim requestParams As New ConsultarComentarioFornecedorRequest()
            requestParams.empresa = intEmpresa
            requestParams.num_cot = intNumCot
            requestParams.cod_forn = intCodForn
            requestParams.cond_pagto = bytCondPagto
            requestParams.tipo_coment = bytTipoComent
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Models.Cotacao.ComentFornCot)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sends the delivery header and its items array in one request, unlike the separate
    ''' InserirEntrega and InserirItensEntrega calls. It returns a ResultadoExecucao and raises
    ''' nothing for status itself.
    ''' </summary>
    Public Function GravarEntregas(infoEntrega As Models.Cotacao.Entrega, listaItensEntrega As Models.Cotacao.ItensEntrega()) As UAUApi.Models.ResultadoExecucao

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\GravarEntregas"
            Dim requestParams As New GravarEntregasRequest()
            requestParams.info_entrega = infoEntrega
            requestParams.listaitens_entrega = listaItensEntrega
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Keyed by the user login and the general quotation code. usuario is sent even when Nothing,
    ''' with none of the empty-string replacement applied to departamento and cargo near the end of
    ''' the class.
    ''' </summary>
    Public Function ConsultaCotacaoPorCotacaoGeral(usuario As String, codCotacaoGeral As Int32) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultaCotacaoPorCotacaoGeral"
            Dim requestParams As New ConsultaCotacaoPorCotacaoGeralRequest()
            requestParams.usuario = usuario
            requestParams.codcotacao_geral = codCotacaoGeral
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Only usuario is set on ContaCotacoesMobRequest, so any other fields of that type keep their
    ''' defaults. The result here is a DataSet, while ContarCotacoes returns text for a caller-built
    ''' request.
    ''' </summary>
    Public Function ContaCotacoesMob(usuario As String) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ContaCotacoesMob"
            Dim requestParams As New ContaCotacoesMobRequest()
            requestParams.usuario = usuario
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' limit and row are sent as given, with no range check here. whereClausule is put into
    ''' where_clausule exactly as the caller wrote it, and department and role go in unchanged.
    ''' </summary>
    Public Function ConsultaCotacoesMob(usuario As String, limit As Int32, row As Int32, whereClausule As String, departamento As String, cargo As String) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultaCotacoesMob"
            Dim requestParams As New ConsultaCotacoesMobRequest()
            requestParams.usuario = usuario
            requestParams.limit = limit
            requestParams.row = row
            requestParams.where_clausule = whereClausule
            requestParams.departamento = departamento
            requestParams.cargo = cargo
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Single-quotation lookup that also carries the user's department and role. Unlike the two
    ''' pending-confirmation methods at the end, null department or role values are sent as they
    ''' are.
    ''' </summary>
    Public Function ConsultarCotacaoMob(empresa As Int32, cotacao As Int32, usuario As String, departamento As String, cargo As String) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultarCotacaoMob"
            Dim requestParams As New ConsultarCotacaoMobRequest()
            requestParams.empresa = empresa
            requestParams.cotacao = cotacao
            requestParams.usuario = usuario
            requestParams.departamento = departamento
            requestParams.cargo = cargo
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Eight arguments map straight onto ConsultaSimulacoesMobRequest, including the seCotacaoGeral
    ''' flag that the other simulation methods also send. permiteAprovForaSequencia is only
    ''' forwarded, so any effect it has is decided by the server.
    ''' </summary>
    Public Function ConsultaSimulacoesMob(usuario As String, codCotacao As Int32, seCotacaoGeral As Boolean, codEmpresa As Int32, tipoCotacao As Int32, departamento As String, cargo As String, permiteAprovForaSequencia As Boolean) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultaSimulacoesMob"
            Dim requestParams As New ConsultaSimulacoesMobRequest()
            requestParams.usuario = usuario
            requestParams.cod_cotacao = codCotacao
            requestParams.secotacao_geral = seCotacaoGeral
            requestParams.cod_empresa = codEmpresa
            requestParams.tipo_cotacao = tipoCotacao
            requestParams.departamento = departamento
            requestParams.cargo = cargo
            requestParams.permiteaprovfora_sequencia = permiteAprovForaSequencia
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sends the five-value key set (simulation, quotation type, quotation, general flag, company)
    ''' that ConsultaEmpresasSimulacaoMob, ConsultaItensSimulacaoMob and ConsultaItensEmpresasMob
    ''' also send. Only the request type and endpoint differ between them.
    ''' </summary>
    Public Function ConsultaFornecedoresSimulacaoMob(NumSimulacao As Int32, tipoCotacao As Int32, codCotacao As Int32, seCotacaoGeral As Boolean, codEmpresa As Int32) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultaFornecedoresSimulacaoMob"
            Dim requestParams As New ConsultaFornecedoresSimulacaoMobRequest()
            requestParams.num_simulacao = NumSimulacao
            requestParams.tipo_cotacao = tipoCotacao
            requestParams.cod_cotacao = codCotacao
            requestParams.secotacao_geral = seCotacaoGeral
            requestParams.cod_empresa = codEmpresa
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Uses the same key set as ConsultaFornecedoresSimulacaoMob. Its ready-request twin,
    ''' ListarEmpresasSimulacao, returns text instead of a DataSet.
    ''' </summary>
    Public Function ConsultaEmpresasSimulacaoMob(NumSimulacao As Int32, tipoCotacao As Int32, codCotacao As Int32, seCotacaoGeral As Boolean, codEmpresa As Int32) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultaEmpresasSimulacaoMob"
            Dim requestParams As New ConsultaEmpresasSimulacaoMobRequest()
            requestParams.num_simulacao = NumSimulacao
            requestParams.tipo_cotacao = tipoCotacao
            requestParams.cod_cotacao = codCotacao
            requestParams.secotacao_geral = seCotacaoGeral
            requestParams.cod_empresa = codEmpresa
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fills AprovaSimulacaoMobRequest from thirteen arguments and returns the JSON Boolean from
    ''' the reply. The value held in strMsn is sent as msn. A 200 with false returns False without
    ''' an exception.
    ''' </summary>
    Public Function AprovaSimulacaoMob(NumSimulacao As Int32, tipoCotacao As Int32, codCotacao As Int32, seCotacaoGeral As Boolean, codEmpresa As Int32, totSimulacao As Double, Usuario As String, ByRef strMsn As String, ValorTransporte As Double, departamento As String, cargo As String, codJustificativa As Int32, obsJustificativa As String) As Boolean

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\AprovaSimulacaoMob"
            Dim requestParams As New AprovaSimulacaoMobRequest()
            requestParams.num_simulacao = NumSimulacao
            requestParams.tipo_cotacao = tipoCotacao
            requestParams.cod_cotacao = codCotacao
            requestParams.secotacao_geral = seCotacaoGeral
            requestParams.cod_empresa = codEmpresa
            ' totSimulacao and ValorTransporte are Doubles sent as given, so for example 1500.75
            ' and 80 reach the body without rounding.
            requestParams.tot_simulacao = totSimulacao
            requestParams.usuario = Usuario
            requestParams.msn = strMsn 'OBS: Com certeza vai dar BO, passar o valor ao object Ok
            requestParams.valor_transporte = ValorTransporte
            requestParams.departamento = departamento
            requestParams.cargo = cargo
            requestParams.cod_justificativa = codJustificativa
            requestParams.obs_justificativa = obsJustificativa
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Unlike the other simulation queries, it sends no quotation type or general flag, only the
    ''' simulation, quotation, company and the user in usr.
    ''' </summary>
    Public Function ConsultaUsuariosQueJaAprovaramSimulacaoMob(NumSimulacao As Int32, codCotacao As Int32, codEmpresa As Int32, usr As String) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultaUsuariosQueJaAprovaramSimulacaoMob"
            Dim requestParams As New ConsultaUsuariosQueJaAprovaramSimulacaoMobRequest()
            requestParams.num_simulacao = NumSimulacao
            requestParams.cod_cotacao = codCotacao
            requestParams.cod_empresa = codEmpresa
            requestParams.usr = usr
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Uses the same five keys as ConsultaFornecedoresSimulacaoMob. The result is a DataSet built
    ''' from the reply.
    ''' </summary>
    Public Function ConsultaItensSimulacaoMob(NumSimulacao As Int32, tipoCotacao As Int32, codCotacao As Int32, seCotacaoGeral As Boolean, codEmpresa As Int32) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultaItensSimulacaoMob"
            Dim requestParams As New ConsultaItensSimulacaoMobRequest()
            requestParams.num_simulacao = NumSimulacao
            requestParams.tipo_cotacao = tipoCotacao
            requestParams.cod_cotacao = codCotacao
            requestParams.secotacao_geral = seCotacaoGeral
            requestParams.cod_empresa = codEmpresa
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds the supplier code, placed first in the signature, to the five simulation keys.
    ''' ListarItensPorFornecedor is the text-returning form that takes a ready request.
    ''' </summary>
    Public Function ConsultaItensFornecedorMob(CodFornecedor As Int32, NumSimulacao As Int32, tipoCotacao As Int32, codCotacao As Int32, seCotacaoGeral As Boolean, codEmpresa As Int32) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultaItensFornecedorMob"
            Dim requestParams As New ConsultaItensFornecedorMobRequest()
            requestParams.cod_fornecedor = CodFornecedor
            requestParams.num_simulacao = NumSimulacao
            requestParams.tipo_cotacao = tipoCotacao
            requestParams.cod_cotacao = codCotacao
            requestParams.secotacao_geral = seCotacaoGeral
            requestParams.cod_empresa = codEmpresa
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Five simulation keys and a DataSet result. ListarItensEmpresas sends the same request type
    ''' ready-made and returns text.
    ''' </summary>
    Public Function ConsultaItensEmpresasMob(NumSimulacao As Int32, tipoCotacao As Int32, codCotacao As Int32, seCotacaoGeral As Boolean, codEmpresa As Int32) As DataSet

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultaItensEmpresasMob"
            Dim requestParams As New ConsultaItensEmpresasMobRequest()
            requestParams.num_simulacao = NumSimulacao
            requestParams.tipo_cotacao = tipoCotacao
            requestParams.cod_cotacao = codCotacao
            requestParams.secotacao_geral = seCotacaoGeral
            requestParams.cod_empresa = codEmpresa
            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the request the text-returning ListarCotacoesConfirmacaoPendente expects ready-made,
    ''' but posts it to its own endpoint and normalizes the two text filters first.
    ''' </summary>
    Public Function ConsultarCotacoesConfirmacaoPendente(usuario As String, departamento As String, cargo As String, empObraSel As List(Of ObraCotacaoRequest)) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultarCotacoesConfirmacaoPendente"
            Dim requestParams As New CotacaoConfirmacaoPendenteRequest()
            requestParams.usuario = usuario
            ' empObraSel goes in as is. Unlike the two text fields, an empty or Nothing list is
            ' not replaced.
            requestParams.listaEmpObras = empObraSel
            ' If() maps Nothing and empty alike to an empty string, so the body always holds a
            ' string here: Nothing becomes an empty string, and a value such as 12 passes
            ' unchanged. cargo gets the same treatment on the next line.
            requestParams.departamento = If(String.IsNullOrEmpty(departamento), "", departamento)
            requestParams.cargo = If(String.IsNullOrEmpty(cargo), "", cargo)

            AddJsonBody(requestParams)

            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Takes the same inputs as ConsultarCotacoesConfirmacaoPendente but writes them into
    ''' differently named fields (loginUsuario, codigoDepartamento, codigoCargo) of another request
    ''' type, with the same empty-string rule for department and role.
    ''' </summary>
    Public Function ConsultarQuantidadeCotacaoPendentePorObra(usuario As String, departamento As String, cargo As String, empObraSel As List(Of ObraCotacaoRequest)) As Integer

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultarQuantidadeCotacaoPendentePorObra"
            Dim requestParams As New ConsultarQuantidadeCotacaoPendentePorObraRequest()
            requestParams.loginUsuario = usuario
            requestParams.listaEmpObras = empObraSel
            requestParams.codigoDepartamento = If(String.IsNullOrEmpty(departamento), "", departamento)
            requestParams.codigoCargo = If(String.IsNullOrEmpty(cargo), "", cargo)

            AddJsonBody(requestParams)

            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                ' CInt parses the reply text directly, so a body of 7 gives 7. Empty or
                ' non-numeric text, such as a JSON object, raises InvalidCastException, which the
                ' Catch rethrows.
                Return CInt(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a typed list of AprovacaoConfirmacaoSimulacao rather than text. A JSON array of two
    ''' objects yields two items, and a JSON null body yields Nothing instead of an empty list.
    ''' </summary>
    Public Function ConsultarAprovacaoDaCotacaoPorObra(codigoEmpresa As Int32, codigoObra As String, numeroSimulacao As Int32, numeroCotacao As Int32) As List(Of AprovacaoConfirmacaoSimulacao)

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultarAprovacaoDaCotacaoPorObra"
            Dim requestParams As New AprovacaoConfirmacaoSimulacaoRequest()
            ' CShort narrows the company code to 16 bits before sending. A value such as 40000
            ' exceeds 32767 and raises OverflowException here, before any request is made.
            requestParams.codigoEmpresa = CShort(codigoEmpresa)
            requestParams.codigoObra = codigoObra
            requestParams.numeroSimulacao = numeroSimulacao
            requestParams.numeroCotacao = numeroCotacao

            AddJsonBody(requestParams)

            response = req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of List(Of AprovacaoConfirmacaoSimulacao))(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the request from empresa, obra and cotacao and returns the reply text.
    ''' ListarItensCotacaoPorObra posts the same request type ready-made to a different endpoint.
    ''' </summary>
    Public Function ConsultarItensCotacaoPorObra(empresa As Int32, obra As String, cotacao As Int32) As String

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\ConsultarItensCotacaoPorObra"
            Dim requestParams As New ConsultarItensCotacaoPorObraRequest()
            requestParams.cotacao = cotacao
            requestParams.empresa = empresa
            requestParams.obra = obra

            AddJsonBody(requestParams)

            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Wraps the caller's list in one request and sends it in a single call. Like the Gravar
    ''' methods, it returns what CriarResultadoExecucao builds instead of raising on a non-200
    ''' status, the opposite of AprovarConfirmarCotacoesPorObra near the top.
    ''' </summary>
    Public Function AprovarConfirmacaoCotacaoPorObra(listaConfirmarAprovacaoCotacao As List(Of CotacoesConfirmacaoAprovacao)) As UAUApi.Models.ResultadoExecucao

        Dim response As RestResponse = Nothing
        Try

            Resource = "Cotacao\AprovarConfirmacaoCotacaoPorObra"
            Dim requestParams As New AprovacaoConfirmacaoCotacaoPorObraRequest()
            requestParams.listaConfirmarAprovacaoCotacao = listaConfirmarAprovacaoCotacao

            AddJsonBody(requestParams)

            response = req.Execute(Me)

            Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
End Namespace
