' Wraps the server's sale-related HTTP routes as blocking client calls that post JSON and turn the
' replies into DataSets, DataTables, XmlNodes, typed models or plain values. In each method,
' arguments are copied into a request model, the instance is pointed at one route, the instance
' itself is executed through the inherited req, and a 200 reply is deserialized while any other
' status goes to WebApiException. The server address and token are given once to the constructor
' and passed to the base class, which also supplies req. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Imports System.Collections.Generic
Imports UAUApi.Models
Imports UAUApi.Models.Venda
Imports RestSharp
Imports System.Net
Imports System.Xml
Imports UAUApi.Models.CalcularDesconto
Imports UAU.Utils
Imports Newtonsoft.Json

Namespace wsVenda

''' <summary>
''' Every public method follows one shape: it sets Resource, attaches a JSON body, executes through
''' req and maps the status code. Resource and body are set on this instance, so one instance must
''' not run overlapping calls. Queries throw WebApiException on any non-OK status. Methods returning
''' ResultadoExecucao hand the status back instead of throwing. The two Subs throw only when a
''' failing reply has a body.
''' </summary>
Public Class wsVenda
    Inherits UAUApi.Client.UAUApiServRequest

    ''' <summary>
    ''' Server address and token are only passed through to UAUApiServRequest. This class declares
    ''' no fields, so everything a call needs beyond its arguments comes from the base.
    ''' </summary>
    Sub New(ByVal URIApiServer As String, ByVal token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    ''' <summary>
    ''' No body is attached, so the request carries only the resource and whatever the base request
    ''' adds.
    ''' </summary>
    Public Function ConsultarUnidadesCompradasUsrLogado() As DataSet
        ' Declared outside the Try so it stays in scope in the Catch. It remains Nothing if
        ' req.Execute throws before returning.
        Dim response As RestResponse = Nothing

        Try
            Me.Resource = "Venda\ConsultarUnidadesCompradasUsrLogado"

            ' The instance itself is passed as the request, so the Resource just set, plus any
            ' body added, is what req sends. RestSharp's Execute blocks until a response or a
            ' failure comes back.
            response = req.Execute(Me)

            ' Only 200 counts as success. A 204 No Content, for example, takes the Else branch and
            ' throws rather than returning an empty DataSet.
            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' JsonConvertCustom turns the JSON content into a DataSet. This class does not
                ' check the shape first, so a malformed body surfaces as that helper's exception.
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                ' CriarException receives the whole response, so both the status and the body are
                ' available to it. The Throw goes straight into the Catch below.
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception unchanged with its original stack trace.
            ' Callers therefore see the WebApiException, a transport error or a deserialization
            ' error exactly as raised, and every Catch in this class behaves the same way.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one DataTable for a sale identified by company, Obra and sale number. DataCalculo
    ''' and BoletoAntecipado are passed through for the server to use.
    ''' </summary>
    Public Function ConsultarParcelasDaVenda(ByVal Empresa As Integer, ByVal Obra As String, ByVal NumVenda As Integer, _
                                             ByVal DataCalculo As DateTime, ByVal BoletoAntecipado As Boolean) As DataTable
        Dim response As RestResponse = Nothing
        Try

            Me.Resource = "Venda\ConsultarParcelasDaVenda"

            Dim req_body As New UAUApi.Models.Venda.ConsultarParcelasDaVendaRequest
            req_body.empresa = Empresa
            req_body.obra = Obra
            req_body.num_venda = NumVenda
            ' Unlike the other methods, this one sends the date as text. ToShortDateString drops
            ' the time and formats the date with the current culture's short date pattern, so the
            ' text sent depends on the culture of the calling thread.
            req_body.data_calculo = DataCalculo.ToShortDateString
            req_body.boleto_antecipado = BoletoAntecipado

            ' AddJsonBody serializes req_body as the request's JSON body. The field names the
            ' server sees are those of the model, such as num_venda, not these parameter names.
            Me.AddJsonBody(req_body)

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' Unlike the DataSet queries, this reply is read as a single table, so the JSON
                ' must fit what DeserializeDataTable expects.
                Return JsonConvertCustom.DeserializeDataTable(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Like ConsultarUnidadesCompradasUsrLogado, it takes no arguments and sends no body, so the
    ''' reply depends only on the route and on what the base request carries.
    ''' </summary>
    Public Function ConsultarTipoParcelas() As DataSet
        Dim response As RestResponse = Nothing

        Try
            Me.Resource = "Venda\ConsultarTipoParcelas"

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only the user code goes into the body. The reply comes back as a DataSet holding whatever
    ''' tables the server returns.
    ''' </summary>
    Public Function ConsultarEmpreendimentosCliente(ByVal CodigoUsuario As Integer) As DataSet
        Dim response As RestResponse = Nothing
        Try

            Me.Resource = "Venda\ConsultarEmpreendimentosCliente"

            Dim req_body As New UAUApi.Models.Venda.ConsultarEmpreendimentosClienteRequest
            req_body.codigo_usuario = CodigoUsuario

            Me.AddJsonBody(req_body)

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one company's configuration as a typed ConfigEmpresaDescontoPorAntecipacao rather
    ''' than as a DataSet.
    ''' </summary>
    Public Function BuscarConfigDescontoPorAntecipacaoEmpresa(ByVal Empresa As Integer) As ConfigEmpresaDescontoPorAntecipacao
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\BuscarConfigDescontoPorAntecipacaoEmpresa"

            Dim req_body As New BuscarConfigDescontoPorAntecipacaoEmpresaRequest
            req_body.empresa = Empresa

            Me.AddJsonBody(req_body)

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' A JSON null body yields Nothing rather than an exception, so callers should not
                ' assume an object is returned.
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of ConfigEmpresaDescontoPorAntecipacao)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Every input of the discount calculation is copied into the request, and no arithmetic
    ''' happens on the client. The Double returned is the server's result, unchanged.
    ''' </summary>
    Public Function CalcularDescontoPorAntecipacao(ByVal Valor As Double, ByVal DataInicioJuros As Date, ByVal DataVencimento As Date, _
                                                   ByVal DataDesconto As Date, ByVal Tipo_des As TipoDescontoParcela, _
                                                   ByVal Porc_des As Double, ByVal HabiteSe_des As Boolean, _
                                                   ByVal Obra As String, ByVal Empresa As Integer) As Double

        Dim response As RestResponse = Nothing

        Try
            Me.Resource = "Venda\CalcularDescontoPorAntecipacao"

            Dim req_body As New CalcularDescontoPorAntecipacaoRequest
            req_body.valor = Valor
            req_body.datainicio_juros = DataInicioJuros
            req_body.data_vencimento = DataVencimento
            req_body.data_desconto = DataDesconto
            req_body.tipo_des = Tipo_des
            req_body.porc_des = Porc_des
            req_body.habite_se_des = HabiteSe_des
            req_body.obra = Obra
            req_body.empresa = Empresa

            Me.AddJsonBody(req_body)

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' The response body must be a bare JSON number. Any other shape fails
                ' deserialization.
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Double)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps each of its thirteen arguments one to one onto GerarBoletoBancarioRequest. The flags
    ''' are not checked against one another here, so any combination reaches the server.
    ''' </summary>
    Public Function GerarBoletoBancario(ByVal Parcelas() As Models.Venda.ParcelasBoleto, ByVal DataCalculo As Date, ByVal Antecipar As Boolean, ByVal Reajustar As Boolean, ByVal ExcluirBoletoExpirado As Boolean, ByVal FormaArquivoCobranca As Models.Venda.TipoCobrancaBancaria, ByVal BoletoSacadoDetalhado As Boolean, ByVal CarneTresVias As Boolean, ByVal NaoValidarDadosPendentes As Boolean, ByVal AcrescentarResiduo As Boolean, ByVal UsarPadraoBoletoAvulso As Boolean, ByVal AgruparParcelas As Boolean, ByVal FormaAgruparPorVendas As Boolean) As Models.Venda.ParcelasBoletoRetorno
        Dim response As RestResponse = Nothing
        Try

            Me.Resource = "Venda\GerarBoletoBancario"

            Dim req_body As New GerarBoletoBancarioRequest
            ' ToList throws ArgumentNullException on a Nothing array, before any request is sent.
            ' An empty array is sent as an empty list.
            req_body.parcelas = Parcelas.ToList
            req_body.data_calculo = DataCalculo
            req_body.antecipar = Antecipar
            req_body.reajustar = Reajustar
            req_body.excluirboleto_expirado = ExcluirBoletoExpirado
            req_body.formaarquivo_cobranca = FormaArquivoCobranca
            req_body.boletosacado_detalhado = BoletoSacadoDetalhado
            req_body.carnetres_vias = CarneTresVias
            req_body.naovalidardados_pendentes = NaoValidarDadosPendentes
            req_body.acrescentar_residuo = AcrescentarResiduo
            req_body.usarpadraoboleto_avulso = UsarPadraoBoletoAvulso
            req_body.agrupar_parcelas = AgruparParcelas
            req_body.formaagruparpor_vendas = FormaAgruparPorVendas

            Me.AddJsonBody(req_body)

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' Json.NET's default settings skip JSON properties that ParcelasBoletoRetorno
                ' lacks. A null body gives Nothing.
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Models.Venda.ParcelasBoletoRetorno)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only the four key fields go into the body. The answer is the server's Boolean, with no
    ''' caching on this side, so each call makes a new request.
    ''' </summary>
    Public Function VerificaClienteInadimplente(ByVal Empresa As Integer, ByVal Obra As String, ByVal Venda As Integer, ByVal CodigoCliente As Integer) As Boolean
        Dim response As RestResponse = Nothing
        Try

            Me.Resource = "Venda\VerificaClienteInadimplente"

            Dim req_body As New VerificaClienteInadimplenteRequest
            req_body.empresa = Empresa
            req_body.obra = Obra
            req_body.venda = Venda
            req_body.codigo_cliente = CodigoCliente

            Me.AddJsonBody(req_body)

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' The body must be a bare JSON true or false.
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The DadosProrrogacao object is wrapped as the dados_prorrogacao property of the request
    ''' model. It therefore travels one level down in the JSON rather than as the whole body.
    ''' </summary>
    Public Function AlterarDataProrrogacao(ByVal DadosProrrogacao As Models.Venda.DadosProrrogacao) As UAUApi.Models.ResultadoExecucao
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\AlterarDataProrrogacao"

            Dim req_body As New AlterarDataProrrogacaoRequest
            req_body.dados_prorrogacao = DadosProrrogacao

            Me.AddJsonBody(req_body)
            response = req.Execute(Me)

            ' A non-OK status is not thrown here. It is passed to CriarResultadoExecucao, so
            ' callers must inspect the returned ResultadoExecucao.
            Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The thirteen inputs are copied unchanged into ConsultarDescontoAntecipacaoParcelaRequest,
    ''' and the discount is computed by the server.
    ''' </summary>
    Public Function ConsultarDescontoAntecipacaoParcela(ByVal Empresa As Integer, ByVal Obra As String, ByVal NumVenda As Integer, ByVal NumParc As Integer, _
                                                        ByVal NumParcGer As Integer, ByVal TipoParc As String, ByVal DataCalculo As DateTime, _
                                                        ByVal ValorParcela As Double, ByVal dataVencimento As DateTime, ByVal dataProrrogacao As DateTime, _
                                                        ByVal TotalParcelasSel As Integer, ByVal blnAntecipado As Boolean, ByVal TotalParaQuitacao As Integer) As Double
        Dim response As RestResponse = Nothing
        Try

            Me.Resource = "Venda\ConsultarDescontoAntecipacaoParcela"

            Dim req_body As New ConsultarDescontoAntecipacaoParcelaRequest
            req_body.empresa = Empresa
            req_body.obra = Obra
            req_body.num_venda = NumVenda
            req_body.num_parc = NumParc
            req_body.numparc_ger = NumParcGer
            req_body.tipo_parc = TipoParc
            ' Unlike ConsultarParcelasDaVenda, DataCalculo stays a DateTime here, so the
            ' serializer behind AddJsonBody, not the thread culture, decides how it is written.
            req_body.data_calculo = DataCalculo
            req_body.valor_parcela = ValorParcela
            req_body.data_vencimento = dataVencimento
            req_body.data_prorrogacao = dataProrrogacao
            req_body.totalparcelas_sel = TotalParcelasSel
            req_body.antecipado = blnAntecipado
            req_body.totalpara_quitacao = TotalParaQuitacao

            Me.AddJsonBody(req_body)

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' As in CalcularDescontoPorAntecipacao, the body must be a bare JSON number.
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Double)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends an XML batch of sales as text inside the JSON body, then converts the server's JSON
    ''' reply back into XML on the client.
    ''' </summary>
    Public Function ImportacaoDeVenda(ByVal XmlVendas As XmlNode, ByVal alterarNumeroDasVendas As Boolean) As XmlNode
        Dim response As RestResponse = Nothing

        Try
            Me.Resource = "Venda\ImportacaoDeVenda"

            Dim req_body As New ImportacaoDeVendaRequest
            ' InnerXml sends only the node's children as text. The node's own tag and attributes
            ' are not included. A Nothing node throws NullReferenceException before any request is
            ' made.
            req_body.xml_vendas = XmlVendas.InnerXml
            ' The flag is passed through as given, and nothing in this method renumbers the sales
            ' itself.
            req_body.alterarnumerodas_vendas = alterarNumeroDasVendas

            Me.AddJsonBody(req_body)

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' DeserializeXmlNode turns JSON objects into elements. For example,
                ' {"Retorno":{"Venda":"15"}} becomes <Retorno><Venda>15</Venda></Retorno>, held in
                ' a new XmlDocument that is returned as the XmlNode.
                Return Newtonsoft.Json.JsonConvert.DeserializeXmlNode(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' empresa is a Short here, unlike the Integer taken by several methods above, so a company
    ''' code above 32767 cannot be passed to this method.
    ''' </summary>
    Public Function BuscaParcRenegWeb(ByVal empresa As Short, ByVal obra As String, ByVal numVen As Integer, ByVal exibirParcEnvCob As Boolean, ByVal somenteParcAtraso As Boolean, ByVal parcelasEnviadasBanco As Boolean) As DataTable
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\BuscaParcRenegWeb"
            Dim req_body As New Models.Venda.BuscaParcRenegWebRequest

            req_body.empresa = empresa
            req_body.obra = obra
            req_body.num_ven = numVen
            req_body.exibirparcenv_cob = exibirParcEnvCob
            req_body.somenteparc_atraso = somenteParcAtraso
            req_body.parcelasenviadas_banco = parcelasEnviadasBanco

            Me.AddJsonBody(req_body)
            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataTable(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one DataTable for a single sale. dataCalculo and valorPresente are passed through
    ''' unchanged for the server to use.
    ''' </summary>
    Public Function BuscarParcelasAReceber(ByVal empresa As Short, ByVal obra As String, ByVal numVen As Integer, ByVal dataCalculo As Date, ByVal valorPresente As Boolean) As DataTable
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\BuscarParcelasAReceber"

            Dim req_body As New Models.Venda.BuscarParcelasAReceberRequest
            req_body.empresa = empresa
            req_body.obra = obra
            req_body.num_ven = numVen
            req_body.data_calculo = dataCalculo
            req_body.valor_presente = valorPresente

            Me.AddJsonBody(req_body)
            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataTable(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same three-field key as BuscarParcelasAReceber but sends no date or flag. The reply
    ''' is read as a DataSet, so it may hold several tables.
    ''' </summary>
    Public Function BuscarParcelasRecebidas(ByVal empresa As Short, ByVal obra As String, ByVal numVen As Integer) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\BuscarParcelasRecebidas"

            Dim req_body As New Models.Venda.BuscarParcelasRecebidasRequest
            req_body.empresa = empresa
            req_body.obra = obra
            req_body.num_ven = numVen

            Me.AddJsonBody(req_body)
            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only the three key fields vary between calls. The validation type set below is fixed, so
    ''' callers cannot select another validation through this method.
    ''' </summary>
    Public Function VendaHistPendente(ByVal empresa As Short, ByVal obra As String, ByVal numVen As Integer) As Boolean
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\VendaHistPendente"

            Dim req_body As New Models.Venda.VendaHistPendenteRequest
            req_body.empresa = empresa
            req_body.obra = obra
            req_body.num_ven = numVen
            req_body.tipoValidacao = 2 'padrao validacao de vendas, historico pendente 
            Me.AddJsonBody(req_body)
            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' As in VerificaClienteInadimplente, the result must be a bare JSON boolean.
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends four DataTables, three amounts, a flag, the user and the sale key in one request.
    ''' Nothing is returned, so success means only that no exception was raised.
    ''' </summary>
    Public Sub FinalizarRenegociacao(ByVal usuarioLogado As String, ByVal parcGeradas As DataTable, ByVal parcSelReneg As DataTable, ByVal grupoParcelas As DataTable, ByVal valDescReneg As Double, ByVal valAcrescReneg As Double, ByVal valReneg As Double, ByVal pendenteValidarAlcada As Boolean, ByVal venda As Integer, ByVal obra As String, ByVal empresa As Short, ByVal tabelaPlanoIdx As DataTable)
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\FinalizarRenegociacao"
            Dim req_body As New UAUApi.Models.Venda.FinalizarRenegociacaoRequest
            req_body.usuario_logado = usuarioLogado
            ' These DataTables go through the model's _add methods rather than property
            ' assignment, so those methods decide how their rows end up in the JSON.
            req_body.parc_geradas_add(parcGeradas)
            req_body.parcsel_reneg_add(parcSelReneg)
            req_body.grupo_parcelas_add(grupoParcelas)
            req_body.valdesc_reneg = valDescReneg
            req_body.valacresc_reneg = valAcrescReneg
            req_body.val_reneg = valReneg
            req_body.pendentevalidar_alcada = pendenteValidarAlcada
            req_body.venda = venda
            req_body.obra = obra
            req_body.empresa = empresa
            req_body.tabelaplano_idx_add(tabelaPlanoIdx)

            Me.AddJsonBody(req_body)
            response = req.Execute(Me)

            ' Any status other than 200 raises, even when the body is empty.
            If (response.StatusCode <> System.Net.HttpStatusCode.OK) Then
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' mensagemSecuritizacao is ByRef, but this method only reads it into the request. It never
    ''' assigns it, so the caller's variable keeps its value whatever the server replies.
    ''' </summary>
    Public Function VendaValidaParaManutencao(ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer, ByVal usrLogado As String, ByRef mensagemSecuritizacao As String) As UAUApi.Models.ResultadoExecucao
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\VendaValidaParaManutencao"
            Dim req_body As New UAUApi.Models.Venda.VendaValidaParaManutencaoRequest
            req_body.empresa = empresa
            req_body.obra = obra
            req_body.venda = venda
            req_body.usr_logado = usrLogado
            req_body.mensagem_securitizacao = mensagemSecuritizacao

            Me.AddJsonBody(req_body)
            response = req.Execute(Me)

            ' The outcome comes back through ResultadoExecucao rather than an exception, so
            ' callers must check it.
            Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a DataSet keyed by company, Obra and sale. The table layout comes entirely from the
    ''' server reply.
    ''' </summary>
    Public Function DetalhesDaVendaSelecionada(ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\DetalhesDaVendaSelecionada"
            Dim req_body As New UAUApi.Models.Venda.DetalhesDaVendaSelecionadaRequest

            req_body.empresa = empresa
            req_body.obra = obra
            req_body.venda = venda
            Me.AddJsonBody(req_body)
            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same three-field key as DetalhesDaVendaSelecionada, but the reply is read as one
    ''' DataTable instead of a DataSet.
    ''' </summary>
    Public Function ConsultarPlanoIndexadoresVenda(ByVal Empresa As Short, ByVal obra As String, ByVal venda As Integer) As DataTable
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\ConsultarPlanoIndexadoresVenda"
            Dim req_body As New UAUApi.Models.Venda.ConsultarPlanoIndexadoresVendaRequest

            req_body.empresa = Empresa
            req_body.obra = obra
            req_body.venda = venda
            Me.AddJsonBody(req_body)
            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataTable(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' One route serves both values of desbloquearVenda. The flag and the user name are sent as
    ''' given, and nothing is returned on success.
    ''' </summary>
    Public Sub GerenciaBloqueioVendaEmManutenco(ByVal Empresa As Short, ByVal obra As String, ByVal venda As Integer, ByVal usuarioLogado As String, ByVal desbloquearVenda As Boolean)
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\GerenciaBloqueioVendaEmManutenco"
            Dim req_body As New UAUApi.Models.Venda.GerenciaBloqueioVendaEmManutencoRequest

            req_body.empresa = Empresa
            req_body.obra = obra
            req_body.venda = venda
            req_body.usuario_logado = usuarioLogado
            req_body.desbloquear_venda = desbloquearVenda
            Me.AddJsonBody(req_body)
            response = req.Execute(Me)

            ' Any status other than 200 raises, even when the body is empty.
            If (response.StatusCode <> System.Net.HttpStatusCode.OK) Then
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A bodiless lookup like ConsultarTipoParcelas, returned as a DataSet.
    ''' </summary>
    Public Function BuscaTiposDeCustas() As DataSet
        Dim response As RestResponse = Nothing

        Try
            Me.Resource = "Venda\BuscaTiposDeCustas"

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The ExportaVendas selection is nested as dados_vendas. The JSON reply is converted into XML
    ''' on the client, not received as XML.
    ''' </summary>
    Public Function ExportarVendasXml(ByVal dadosVendas As Models.Venda.ExportaVendas) As XmlNode
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\ExportarVendasXml"

            Dim req_body As New Models.Venda.ExportarVendasXmlRequest
            req_body.dados_vendas = dadosVendas

            Me.AddJsonBody(req_body)

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' DeserializeXmlNode without a root name needs the JSON to have exactly one root
                ' property. Otherwise it throws instead of returning a node.
                Return JsonConvert.DeserializeXmlNode(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' listaVendas is nested as lista_vendas. An empty list is still posted, and the server's reply
    ''' to it decides the result.
    ''' </summary>
    Public Function ExportarPessoasDaVendaXml(ByVal listaVendas As List(Of Models.Venda.ChavesVendas)) As XmlNode
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\ExportarPessoasDaVendaXml"

            Dim req_body As New Models.Venda.ExportarPessoasDaVendaXmlRequest
            req_body.lista_vendas = listaVendas

            Me.AddJsonBody(req_body)

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' The same single-root-property requirement as ExportarVendasXml applies to this
                ' response.
                Return JsonConvert.DeserializeXmlNode(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' When statusVenda is omitted, 0 is still sent as an explicit value.
    ''' </summary>
    Public Function RetornaChavesVendasPorPeriodo(ByVal dataInicio As Date, ByVal dataFim As Date, ByVal statusEscrituracao As Boolean, Optional ByVal statusVenda As Integer = 0) As String
        Dim response As RestResponse = Nothing
        Try

            Me.Resource = "Venda\RetornaChavesVendasPorPeriodo"

            Dim req_body As New Models.Venda.RetornaChavesVendasPorPeriodoRequest
            ' No check that dataInicio is not after dataFim is made here, so a reversed period is
            ' sent as given.
            req_body.data_inicio = dataInicio
            req_body.data_fim = dataFim
            req_body.status_escrituracao = statusEscrituracao
            req_body.statusVenda = statusVenda

            Me.AddJsonBody(req_body)

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' The body must be a quoted JSON string. Plain unquoted text in the response fails
                ' deserialization.
                Return JsonConvert.DeserializeObject(Of String)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' parcelasNaoConciliadas is passed through unchanged alongside the three key fields, and the
    ''' reply is read as a DataSet.
    ''' </summary>
    Public Function BuscarRecebimentosDaVenda(ByVal Empresa As Short, ByVal obra As String, ByVal venda As Integer, ByVal parcelasNaoConciliadas As Boolean) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\BuscarRecebimentosDaVenda"

            Dim req_body As New UAUApi.Models.Venda.BuscarRecebimentosDaVendaRequest
            req_body.empresa = Empresa
            req_body.obra = obra
            req_body.venda = venda
            req_body.parcelasnao_conciliadas = parcelasNaoConciliadas

            Me.AddJsonBody(req_body)
            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Both DTOs travel in one body, as recebimento and formaPagamento, so a single call carries
    ''' the receipt and its payment form together.
    ''' </summary>
    Public Function ProcessarRecebimentoParcelas(ByVal dtoRecebimento As Models.Venda.DTORecebimentoSimplificado, ByVal dtoFormaPagamento As Models.Venda.DTOFormaPagamento) As UAUApi.Models.ResultadoExecucao
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\ProcessarRecebimentoParcelas"
            Dim req_body As New Models.Venda.ProcessarRecebimentoParcelasRequest
            req_body.recebimento = dtoRecebimento
            req_body.formaPagamento = dtoFormaPagamento

            Me.AddJsonBody(req_body)
            response = req.Execute(Me)
            ' The result is built from the status code, so a non-OK reply reaches the caller as a
            ' ResultadoExecucao, not as an exception.
            Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The CustaRequest list is nested as custas. A reply body of "Importado", quotes included,
    ''' returns the String Importado without quotes.
    ''' </summary>
    Public Function ImportacaoParcelasDeCustas(ByVal Custas As List(Of Models.Venda.CustaRequest)) As String
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "Venda\ImportacaoParcelasDeCustas"

            Dim req_body As New Models.Venda.ParcelasDeCustaRequest
            req_body.custas = Custas
            Me.AddJsonBody(req_body)

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' As in RetornaChavesVendasPorPeriodo, the response must be a JSON string literal.
                Return JsonConvert.DeserializeObject(Of String)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarStatusDeEscritura() As DataSet
        Dim response As RestResponse = Nothing

        Try
            ' This call goes to the RotinasGerais route, not Venda, although it sits in this
            ' class.
            Me.Resource = "RotinasGerais\BuscarStatusDeEscritura"

            ' Sends no body, so only the route distinguishes this call from the bodiless Venda
            ' lookups.
            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        Finally
            ' Finally runs after the return value or the exception is already fixed, so clearing
            ' response here does not change what the caller receives.
            response = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns a CampanhaVenda for one sale and date. That is the type
    ''' CalcularDescontoCampanhaAntecipacao takes as its first argument, so this result can be
    ''' passed straight to it.
    ''' </summary>
    Public Function BuscarCampanhaDescontoVenda(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal dataCalculo As Date) As CampanhaVenda
        Dim response As RestResponse = Nothing
        Try
            response = Nothing

            Me.Resource = "Venda\BuscarCampanhaDescontoVenda"

            Dim req_body As New CampanhaVendaRequest
            ' This request model uses PascalCase properties, unlike the snake_case models used
            ' elsewhere in the class.
            req_body.Empresa = empresa
            req_body.Obra = obra
            req_body.Venda = venda
            req_body.DataCalculo = dataCalculo
            Me.AddJsonBody(req_body)

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' A JSON null body deserializes to Nothing, so callers must handle a missing
                ' campaign.
                Return JsonConvert.DeserializeObject(Of CampanhaVenda)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        Finally
            response = Nothing
        End Try
    End Function

    ''' <summary>
    ''' This method turns the positional rows in lista into ParcelaCalculadaCampanha requests. The
    ''' campaign and calculation date are sent once for all rows.
    ''' </summary>
    Public Function CalcularDescontoCampanhaAntecipacao(ByVal CampanhaDeDesconto As CampanhaVenda, ByVal lista As List(Of Object), ByVal dataDeCalculo As Date) As List(Of CalcularDesconto.ParcelaCalculadaCampanha)
        Dim response As RestResponse = Nothing
        Try
            response = Nothing

            Me.Resource = "Venda\CalcularDescontoCampanhaAntecipacao"

            ' The request starts with the campaign and the date. Rows are appended to
            ' ParcelasCalculadas below in the order of lista, so the request keeps the caller's
            ' order.
            Dim req_body As New ParcelasCalculadasCampanhaRequest
            req_body.CampanhaDeDesconto = CampanhaDeDesconto
            req_body.DataCalculo = dataDeCalculo

            Dim CampoExtra() As String

            ' Each item in lista is indexed positionally and late-bound, so every item must expose
            ' at least six elements (0 to 5). A shorter item fails at run time. An empty lista
            ' still sends the request, with no parcels.
            For idx As Integer = 0 To lista.Count - 1
                ' A new object is built for each row, so no values carry over from the previous
                ' row.
                Dim vendaParc As New CalcularDesconto.ParcelaCalculadaCampanha
                ' Element 0 is a pipe-delimited key in the order
                ' Empresa|Obra|Venda|Tipo|Numero|NumeroGeral. Tipo is the fourth field, ahead of
                ' the two numbers. For example, "2|A01|15|P|3|7" gives Empresa 2, Obra A01, Venda
                ' 15, Tipo P, Numero 3 and NumeroGeral 7. A key with fewer than six fields throws
                ' IndexOutOfRangeException. Extra fields are ignored.
                CampoExtra = Split(lista(idx)(0), "|")

                ' Each field is a String from Split. Where the property is not a String,
                ' assignment relies on implicit conversion, so a field that doesn't convert, such
                ' as a non-numeric company code, throws here.
                vendaParc.Empresa = CampoExtra(0)
                vendaParc.Obra = CampoExtra(1)
                vendaParc.Venda = CampoExtra(2)
                vendaParc.Numero = CampoExtra(4)
                vendaParc.NumeroGeral = CampoExtra(5)
                vendaParc.Tipo = CampoExtra(3)
                ' Elements 1 to 5 map in this order: due date, extension date, corrected value,
                ' the DesconsiderarQuitacao flag and the interest start date. Each is converted
                ' implicitly to the property's type, so a value that doesn't convert throws here,
                ' before any request is sent.
                vendaParc.DataVencimento = lista(idx)(1)
                vendaParc.DataProrrogacao = lista(idx)(2)
                vendaParc.ValorCorrigido = lista(idx)(3)
                vendaParc.DesconsiderarQuitacao = lista(idx)(4)
                vendaParc.DataInicioJuros = lista(idx)(5)
                ' The discount always goes out as 0. The response is deserialized into the same
                ' ParcelaCalculadaCampanha type and returned as a new list, so the objects built
                ' here are not updated.
                vendaParc.ValorDescontoCalculado = 0

                req_body.ParcelasCalculadas.Add(vendaParc)
            Next

            ' The body is added once, after every row is built. A failure in any row therefore
            ' leaves no request sent.
            Me.AddJsonBody(req_body)

            response = req.Execute(Me)

            If response.StatusCode = System.Net.HttpStatusCode.OK Then
                ' A JSON null body gives Nothing instead of a list.
                Return JsonConvert.DeserializeObject(Of List(Of CalcularDesconto.ParcelaCalculadaCampanha))(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        Finally
            response = Nothing
        End Try
    End Function

End Class

End Namespace
