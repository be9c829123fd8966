' Exposes boleto (bank payment slip) operations as Web API endpoints. Each action creates its own
' boleto manager from the component library and returns JSON, a plain string or a DTO. Friend
' helpers do the raw work: converting recordsets to DataSets, building "banco|seuNumero" keys and
' assembling messages. The public actions wrap those helpers in HTTP result handling. Every
' integration endpoint except the message and carnê ones first purges expired boletos for the
' upper-cased authenticated user, so later reads see the purged state. A boleto PDF comes either
' from a stored base64 value or from rendering a section report into a memory stream, while carnê
' PDFs go to the sales-side manager with a layout chosen from request flags.
Imports ADODB
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Web.Http
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports GrapeCity.ActiveReports.SectionReportModel
Imports Swashbuckle.Swagger.Annotations
Imports UAU.Repositorio
Imports UAU.VendasProxy
Imports UAUApi.Models.BoletoServices
Imports UAUApi.Models.PDFCarne
Imports UAUADODB
Imports GerBoletoSSD = Talledex.UAU.Vendas.Gerenciadores.GerBoleto

Namespace BoletoServices

    ''' <summary>
    ''' The route prefix carries an API version segment, so each action route below resolves as
    ''' api/v{version}/BoletoServices/ followed by its own route name.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/BoletoServices")>
    Public Class BoletoServicesController
        Inherits ApiController

        ''' <summary>
        ''' Friend lookup of one person's boletos. The manager returns an ADODB recordset, its Sort
        ''' is set to due date ascending, and the recordset is converted to a DataSet. The public
        ''' ConsultarBoletosDoCliente action maps those rows into DTOs. Any exception goes back to
        ''' the caller.
        ''' </summary>
        Friend Function ConsultarBoletosDoCliente(codPessoa As Integer, naoMostraBoletoVencido As Boolean, usuario As String, tipoUsuario As Integer) As DataSet
            Try
                Dim ger As New Talledex.UAU.Comp.Boletos.GerBoleto
                Dim rs As New ADODB.Recordset
                rs = ger.ConsultarBoletosCliente(codPessoa, naoMostraBoletoVencido, usuario, tipoUsuario)
                ' The sort is set on the recordset before it is handed to RetornaDataSet, and the
                ' text must name the recordset's field exactly or the sort fails.
                rs.Sort = "DataVenc_bol ASC"

                Return Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(rs)

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Same flow as the person lookup, but keyed by company, obra and sale number.
        ''' mostrasApenasUltimoBoleto defaults to False and is forwarded to the manager, which
        ''' applies its meaning. ConsultarBoletosReimpressao is the caller.
        ''' </summary>
        Friend Function ConsultarBoletosDoClientePorVenda(empresa As Integer, obra As String, venda As Integer, naoMostraBoletoVencido As Boolean, Optional mostrasApenasUltimoBoleto As Boolean = False) As DataSet
            Dim ger As New Talledex.UAU.Comp.Boletos.GerBoleto
            Dim rs As New ADODB.Recordset
            Try
                rs = ger.ConsultarBoletosClientePorVenda(empresa, obra, venda, naoMostraBoletoVencido, mostrasApenasUltimoBoleto)
                rs.Sort = "DataVenc_bol ASC"
                Return Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(rs)

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Mobile listing. cod_pessoa, the overdue flag, user, limit and where_clausule go straight
        ''' to the manager, and the recordset it returns is converted and serialized to JSON. No
        ''' sort and no purge of expired boletos happens on this path, unlike the other listings.
        ''' </summary>
        <Route("ConsultarBoletosDoClienteMob")>
        Public Function ConsultarBoletosDoClienteMob(ByVal request As ConsultarBoletosDoClienteMobRequest) As IHttpActionResult
            Dim ger As New Talledex.UAU.Comp.Boletos.GerBoleto
            Try
                Return Utilitarios.RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(ger.ConsultarBoletosClienteMob(request.cod_pessoa, request.naomostraboleto_vencido, request.usuario, request.limit, request.where_clausule)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Thin HTTP wrapper: the six string arguments select the Friend overload, and its one-row
        ''' DataSet is serialized as JSON. Failures there become a server error.
        ''' </summary>
        <Route("GerarBoletoDoBancoCorrespondente")>
        Public Function GerarBoletoDoBancoCorrespondente(request As GerarBoletoDoBancoCorrespondenteRequest) As IHttpActionResult

            Try
                Return Utilitarios.RetornaDataSetJson(GerarBoletoDoBancoCorrespondente(request.ident_banco, request.dig_banco, request.logo_banco, request.cedente_banco, request.campo_livre, request.carteira))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Returns the holder count for the given bank code and seu número as a bare value, passing
        ''' both strings straight to the Friend helper.
        ''' </summary>
        <Route("ObterQtdTitular")>
        Public Function ObterQtdTitular(request As ObterQtdTitularRequest) As IHttpActionResult

            Try
                Return Ok(ObterQtdTitular(request.cod_banco, request.seu_numero))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Returns the payer name text for the given holder count; the wording itself comes from
        ''' the manager through the Friend helper.
        ''' </summary>
        <Route("ObterNomeSacado")>
        Public Function ObterNomeSacado(request As ObterNomeSacadoRequest) As IHttpActionResult

            Try
                Return Ok(ObterNomeSacado(request.nome_sacado, request.qtd_titular))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Records the sending date for the boleto identified by nosso número and bank; success
        ''' answers 200 with no body.
        ''' </summary>
        <Route("AtualizarDataEnvioBoleto")>
        Public Function AtualizarDataEnvioBoleto(request As AtualizarDataEnvioBoletoRequest) As IHttpActionResult
            Dim ger As New Talledex.UAU.Comp.Boletos.GerBoleto
            Try
                ger.AtualizarDataEnvioBoleto(request.nosso_numero, request.cod_banco)
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Asks the manager to generate the correspondent-bank boleto, then builds a one-row table
        ''' with identBanco, digBanco, logoBanco and cedenteBanco as they stand after that call.
        ''' campoLivre and carteira are not part of the result, and carteira is "0" when the caller
        ''' omits it. There is no Try block here, so a manager failure goes straight to the public
        ''' wrapper.
        ''' </summary>
        Friend Function GerarBoletoDoBancoCorrespondente(identBanco As String, digBanco As String, logoBanco As String, cedenteBanco As String, campoLivre As String, Optional carteira As String = "0") As DataSet
            Dim ger As New Talledex.UAU.Comp.Boletos.GerBoleto
            Dim ds As New DataSet
            Dim dt As New DataTable
            dt.Columns.Add(New DataColumn("IdentBanco", GetType(String)))
            dt.Columns.Add(New DataColumn("DigBanco", GetType(String)))
            dt.Columns.Add(New DataColumn("LogoBanco", GetType(String)))
            dt.Columns.Add(New DataColumn("CedenteBanco", GetType(String)))

            ' The manager call comes before the row is filled, so the row reflects the variables
            ' after generation.
            ger.GerarBoletoCorrespondente(identBanco, digBanco, logoBanco, cedenteBanco, campoLivre, carteira)
            Dim dr As DataRow = dt.NewRow
            dr.Item("IdentBanco") = identBanco
            dr.Item("DigBanco") = digBanco
            dr.Item("LogoBanco") = logoBanco
            dr.Item("CedenteBanco") = cedenteBanco
            dt.Rows.Add(dr)
            ds.Tables.Add(dt)
            Return ds
        End Function

        ''' <summary>
        ''' Builds the printed instruction text in three ordered manager calls: read the print
        ''' status, build the base messages, then compose the final text. The last call takes the
        ''' instruction, fixed literal options, the grouped flag, the built message, the status, the
        ''' company and the boleto origin. Each step hands its result to the next through
        ''' mensagensBoleto and statusBoleto.
        ''' </summary>
        Friend Function ObterMensagemDoBoleto(seuNumero As Long, banco As Short, codEmpresa As Short, instrucao As String, carteira As String) As String
            Dim ger As New Talledex.UAU.Comp.Boletos.GerBoleto
            Dim statusBoleto As String = String.Empty
            Dim mensagensBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto.MensagensBoleto
            Try
                ' The grouped flag is set to False before MontarMensagens receives the structure,
                ' and the same flag is passed into the final composition.
                mensagensBoleto.BoletoAgrupado = False
                statusBoleto = ger.ObterStatusImpressaoBoleto(codEmpresa, banco, carteira, seuNumero)
                ' Each call returns the structure, and that return replaces the local copy, so
                ' later steps work on what the manager produced rather than the initial instance.
                mensagensBoleto = ger.MontarMensagens(codEmpresa, banco, seuNumero, False, mensagensBoleto)
                ' 65, 5 and the three True flags are fixed literals, so every message produced
                ' through this helper uses the same formatting options. The origin argument is
                ' looked up inline from bank and seu número.
                mensagensBoleto = ger.MontarMensagemDoBoleto(instrucao _
                                                   , 65 _
                                                   , 5 _
                                                   , True _
                                                   , True _
                                                   , True _
                                                   , mensagensBoleto.BoletoAgrupado _
                                                   , mensagensBoleto.MensagemMontada _
                                                   , statusBoleto _
                                                   , codEmpresa _
                                                   , ger.RetornarOrigemBoleto(banco, seuNumero))

                ' Only TextoMensagemImpresso leaves the method; the rest of the structure is
                ' discarded.
                Return mensagensBoleto.TextoMensagemImpresso

            Catch ex As Exception

                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Computes the barcode from bank, due date, nominal value and free field, with the
        ''' constant 9 passed as the second manager argument. Nothing is read from stored boleto
        ''' data here.
        ''' </summary>
        Friend Function ObterCodigoDeBarras(banco As String, dataVenc As Date, valorNominal As Double, campoLivre As String) As String
            Dim ger As New Talledex.UAU.Comp.Boletos.GerBoleto
            Try
                Return ger.MontarCodigoDeBarras(banco, 9, dataVenc, valorNominal, campoLivre)

            Catch ex As Exception

                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Converts a barcode into its typeable line through the manager; the public
        ''' ObterLinhaDigitavel action calls it with the barcode taken from the request.
        ''' </summary>
        Friend Function ObterLinhaDigitavelFriend(codigoDeBarras As String) As String
            Dim ger As New Talledex.UAU.Comp.Boletos.GerBoleto
            Try
                Return ger.MontarLinhaDigitavel(codigoDeBarras)

            Catch ex As Exception

                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Passes bank and seu número as strings to the manager's holder-count query and returns
        ''' its integer unchanged.
        ''' </summary>
        Friend Function ObterQtdTitular(banco As String, seuNumero As String) As Integer
            Dim ger As New Talledex.UAU.Comp.Boletos.GerBoleto
            Try
                Return ger.ConsultaQtdTitular(banco, seuNumero)
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Delegates to the manager, which combines the payer name with the holder count.
        ''' </summary>
        Friend Function ObterNomeSacado(nomeSacado As String, qtdTitular As Integer) As String
            Dim ger As New Talledex.UAU.Comp.Boletos.GerBoleto
            Try
                Return ger.NomeSacadoEoutros(nomeSacado, qtdTitular)
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Looks up a single boleto by the composite key "banco|seuNumero": for example, bank "1"
        ''' and number "250" give "1|250". The second manager argument is an empty string. The data,
        ''' PDF and barcode endpoints use the result and read BoletoBase64_bol and
        ''' CodigoDeBarras_Bol from its first table. ds is returned only when the lookup completed,
        ''' because Throw rethrows the original exception.
        ''' </summary>
        Friend Function ConsultarDadosDoBoleto(banco As String, seuNumero As String) As DataSet
            Dim ger As New Talledex.UAU.Comp.Boletos.GerBoleto
            Dim rs As New UAUADODB.Recordset
            Dim boletoStr As String = ""
            Dim ds As DataSet

            boletoStr = banco & "|" & seuNumero
            Try
                ds = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(ger.ConsultarDadosBoleto(boletoStr, String.Empty))
            Catch ex As Exception
                Throw
            End Try
            Return ds

        End Function

        ''' <summary>
        ''' Método REST para alterar a data de vencimento do boleto.
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns>IHttpActionResult, retornando os dados do boleto alterado.</returns>
        ''' <remarks></remarks>
        <Route("AlterarDataVencimento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(AlterarDataVencimentoResponse))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Parâmetros inválidos.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AlterarDataVencimento(request As AlterarDataVencimentoRequest) As IHttpActionResult

            Try

                ' excluir possíveis boletos expirados
                Dim gerBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto
                gerBoleto.ExcluirBoletosExpirados(AutenticadorHandler.UsuarioAutenticado.ToUpper, Talledex.UAU.Comp.EnumeradoresBoleto.EnumOrigemExclusaoBoleto.GerBoleto)

                ' chamar o módulo de boleto para alteração da data de vencimento
                Dim gerBoletoVendas As New UAU.VendasProxy.BoletoGerado
                Dim resultadoExecucao As Talledex.UAU.Comp.ResultadoExecucao
                ' The sales environment is built from the upper-cased authenticated user with True
                ' as the second argument. It goes into the proxy together with seu número, bank,
                ' company and the new due date.
                Dim ambienteVendas As New UAU.VendasProxy.AmbienteDllVendas(AutenticadorHandler.UsuarioAutenticado.ToUpper, True)
                resultadoExecucao = gerBoletoVendas.AlterarDataVencimento(ambienteVendas, request.seuNumero, request.codBanco, request.codEmpresa, request.novaDataVenc)
                ' On success the boleto is read back from the repository, so the response carries
                ' the stored values after the change. On failure the proxy's message becomes a
                ' 400.
                If resultadoExecucao.Sucesso Then
                    Return ObterAlterarDataVencimentoResponse(request.codBanco, request.seuNumero)
                Else
                    Return ResponseHandler.BadRequest(resultadoExecucao.Mensagem)
                End If

            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            End Try

        End Function

        ''' <summary>
        ''' Loads the boleto by bank and seu número through the repository entity; an empty view
        ''' (EOF) means no row and gives a 400.
        ''' </summary>
        Private Function ObterAlterarDataVencimentoResponse(codBanco As Integer, seuNumero As Long) As IHttpActionResult

            Dim boleto As New Talledex.UAU.Repositorio.Boleto
            boleto.LoadByPrimaryKey(codBanco, seuNumero)
            If boleto.DefaultView.EOF Then
                Return ResponseHandler.BadRequest("Boleto não encontrado")
            End If

            ' Dates, value, bank and seu número are copied as loaded. The text columns that can be
            ' Nothing are coalesced with If(x, String.Empty), so linha digitável, cedente, nosso
            ' número, instrução, carteira and campo livre never reach the client as null.
            Dim response As New AlterarDataVencimentoResponse
            response.dataEmissao = boleto.DataEmis_Bol
            response.valorDocumento = boleto.ValDoc_Bol
            response.codBanco = boleto.Banco_Bol
            response.seuNumero = boleto.SeuNum_Bol
            response.dataVencimento = boleto.DataVenc_bol
            response.localPgto = boleto.LocalPgto_Bol
            response.linhaDigitavel = If(boleto.LinhaDigitavel_Bol, String.Empty)
            response.dataGeracao = boleto.DataGera_Bol
            response.agCodCedente = If(boleto.AgCodCed_Bol, String.Empty)
            response.nossoNumero = If(boleto.NossoNum_Bol, String.Empty)
            response.instrucao = If(boleto.InstrucaoImp_bol, String.Empty)
            response.carteira = If(boleto.Carteira_Bol, String.Empty)
            response.campoLivre = If(boleto.CampoLivre_Bol, String.Empty)

            Return Ok(response)

        End Function

        ''' <summary>
        ''' Obtém os boletos disponíveis para o cliente verificar se está faltando algum, reimprimir e também para a funcionalidade
        ''' Alterar data de vencimento do boleto a partir de um número de uma venda.
        ''' </summary>
        ''' <returns>IHttpActionResult, retornando DataSetJson</returns>                
        <Route("ConsultarBoletosReimpressao")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Implementado apenas para usuários Do tipo pessoa! - Não existe pessoa cadastrada para acesso ao UAU Web com o login: XXX - Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarBoletosReimpressao(request As ConsultarBoletosReimpressaoRequest) As IHttpActionResult

            Dim ds As DataSet = Nothing
            Dim dtBoletosReimpressao As DataTable = Nothing

            Try

                ' excluir possíveis boletos expirados
                Dim gerBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto
                gerBoleto.ExcluirBoletosExpirados(AutenticadorHandler.UsuarioAutenticado.ToUpper, Talledex.UAU.Comp.EnumeradoresBoleto.EnumOrigemExclusaoBoleto.GerBoleto)

                ' Reuses the Friend sale lookup, so rows arrive after the recordset's due-date
                ' sort and with the optional last-boleto flag applied by the manager.
                ds = ConsultarBoletosDoClientePorVenda(
                    request.empresa,
                    request.obra,
                    request.num_venda,
                    request.naomostraboleto_vencido,
                    request.mostrarApenasUltimoBoleto)

                ' renomear a tabela principal de BoletosReimpressao
                If ds.Tables.Count > 0 Then
                    ' DefaultView.ToTable makes a copy of the first table named
                    ' "BoletosReimpressao". Only table 0 is kept, and any further tables from the
                    ' lookup are dropped.
                    dtBoletosReimpressao = ds.Tables(0).DefaultView.ToTable("BoletosReimpressao")
                End If

                ' The response is built from this new DataSet named BoletosReimpressao; when the
                ' lookup returned no tables it goes out empty with a 200.
                ds = New DataSet("BoletosReimpressao")

                ' adicionar a tabela renomeada no dataset novamente
                If Not dtBoletosReimpressao Is Nothing Then ds.Tables.Add(dtBoletosReimpressao)

                Return Utilitarios.RetornaDataSetJson(ds)

            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            End Try

        End Function

        ''' <summary>
        ''' Obtém os boletos disponíveis para o cliente verificar se está faltando algum, reimprimir e também para a funcionalidade
        ''' Alterar data de vencimento do boleto à partir de uma pessoa.
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns>IHttpActionResult, retornando a lista de boletos do cliente</returns>        
        <Route("ConsultarBoletosDoCliente")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of BoletoCliente)))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarBoletosDoCliente(request As ConsultarBoletosDoClienteRequest) As IHttpActionResult

            Try

                Dim ds As DataSet = Nothing
                Dim listaResponse As New List(Of BoletoCliente)

                ' excluir possíveis boletos expirados
                Dim gerBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto
                gerBoleto.ExcluirBoletosExpirados(AutenticadorHandler.UsuarioAutenticado.ToUpper, Talledex.UAU.Comp.EnumeradoresBoleto.EnumOrigemExclusaoBoleto.GerBoleto)

                ' The Friend lookup's sorted DataSet feeds the mapping loop below. The request
                ' fields are passed positionally, with tipo_usuario last.
                ds = ConsultarBoletosDoCliente(
                    request.codPessoa,
                    request.naoMostraBoletoVencido,
                    request.usuario,
                    request.tipo_usuario)

                ' Every row of every table becomes one BoletoCliente. Values are assigned straight
                ' from the row, and only the two e-mail dates are checked for DBNull.
                If ds.Tables.Count > 0 Then
                    For Each tabela As DataTable In ds.Tables
                        For Each row As DataRow In tabela.Rows
                            Dim boletoCliente As New BoletoCliente
                            boletoCliente.dataEmissao = row.Item("DataEmis_Bol")
                            boletoCliente.numeroRemessa = row.Item("NumArq_Bol")
                            boletoCliente.valorDocumento = row.Item("ValDoc_Bol")
                            boletoCliente.codBanco = row.Item("Banco_Bol")
                            boletoCliente.seuNumero = row.Item("SeuNum_Bol")
                            boletoCliente.dataVencimento = row.Item("DataVenc_bol")
                            boletoCliente.localPgto = row.Item("LocalPgto_Bol")
                            boletoCliente.linhaDigitavel = row.Item("LinhaDigitavel_Bol")
                            boletoCliente.dataGeracao = row.Item("DataGera_Bol")
                            boletoCliente.agCodCedente = row.Item("AgCodCed_Bol")
                            boletoCliente.nossoNumero = row.Item("NossoNum_Bol")
                            boletoCliente.instrucao = row.Item("Instrucao_Bol")
                            boletoCliente.carteira = row.Item("Carteira_Bol")
                            boletoCliente.campoLivre = row.Item("CampoLivre_Bol")
                            boletoCliente.nomeBanco = row.Item("Nome_banco")
                            boletoCliente.descricaoEmpresa = row.Item("Desc_emp")
                            boletoCliente.descricaoObra = row.Item("Descr_obr")
                            boletoCliente.codEmpresa = row.Item("Empresa_rea")
                            boletoCliente.obraParcela = row.Item("ObraPrc_Rea")
                            boletoCliente.numeroVenda = row.Item("NumVendPrc_Rea")
                            ' The e-mail dates are optional: when the column is DBNull the DTO
                            ' property keeps its default value.
                            If Not IsDBNull(row.Item("DataEnvioPorEmail_bol")) Then boletoCliente.dataEnvioPorEmail = row.Item("DataEnvioPorEmail_bol")
                            If Not IsDBNull(row.Item("DataReenvioPorEmail_bol")) Then boletoCliente.dataReenvioPorEmail = row.Item("DataReenvioPorEmail_bol")
                            boletoCliente.boletoEnviado = row.Item("BoletoEnviado")
                            listaResponse.Add(boletoCliente)
                        Next
                    Next
                End If

                Return Ok(listaResponse)

            Catch ex As Exception

                ' Unlike the other actions, failures here do not become a ResponseHandler result.
                ' A new exception is thrown that carries codPessoa, the overdue flag,
                ' tipo_usuario, usuario and the original message.
                Throw New Exception("Erro. Params: codPessoa: " & request.codPessoa & " naoMostraBoletoVencido: " & request.naoMostraBoletoVencido & " tipo_usuario: " & request.tipo_usuario & " usuario: " & request.usuario & " --- " & ex.Message)

            End Try

        End Function

        ''' <summary>
        ''' Gera pdf do boleto informando a ‘CodBanco’ e o ‘SeuNumero’ para o endpoint gerar as vias de impressão dos boletos do cliente.
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns>IHttpActionResult, retornando o Boleto em base64.</returns>        
        <Route("GerarPDFBoleto")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GerarPDFBoleto(request As GerarPDFBoletoRequest) As IHttpActionResult

            Dim ds As DataSet
            Dim secao As GrapeCity.ActiveReports.SectionReport = Nothing
            ' The stream is released in Finally on every path, including the early returns.
            Dim stream As New MemoryStream()
            Dim pdf = New PdfExport()

            Try

                ' excluir possíveis boletos expirados
                Dim gerBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto
                gerBoleto.ExcluirBoletosExpirados(AutenticadorHandler.UsuarioAutenticado.ToUpper, Talledex.UAU.Comp.EnumeradoresBoleto.EnumOrigemExclusaoBoleto.GerBoleto)

                ' The first table of the composite-key lookup holds both the cached PDF column and
                ' the report data.
                ds = ConsultarDadosDoBoleto(request.cod_banco, request.seu_numero)
                If ds.Tables.Count > 0 Then
                    If ds.Tables(0).Rows.Count > 0 Then

                        ' Verifica a existência do boleto em base64 em cache.
                        Dim boletoBase64 As String = String.Empty
                        ' BoletoBase64_bol acts as a cache: any non-empty text is returned as is
                        ' and no report is rendered. IIf evaluates both branches, which here are
                        ' plain constants.
                        If CBool(IIf(ds.Tables(0).Rows(0).Item("BoletoBase64_bol").ToString = "", False, True)) = True Then
                            boletoBase64 = ds.Tables(0).Rows(0).Item("BoletoBase64_bol").ToString
                            Return Ok(boletoBase64)
                        End If

                        ' Otherwise the report is bound to the first table, and UserData carries
                        ' ocultar_dados_pessoais for the report to read while it runs.
                        secao = New rptBoleto()
                        secao.DataSource = ds.Tables(0)
                        secao.UserData = request.ocultar_dados_pessoais
                        With secao
                            ' The page setup (no printer name, explicit A4 portrait and fixed
                            ' margins) is applied before Run, which lays out the pages that are
                            ' then exported.
                            .Document.Printer.PrinterName = ""
                            .PageSettings.DefaultPaperSize = False
                            .PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
                            .PageSettings.PaperKind = Drawing.Printing.PaperKind.A4
                            .PageSettings.Margins.Top = 0.354F
                            .PageSettings.Margins.Left = 0.528F
                            .PageSettings.Margins.Right = 0.158F
                            .PageSettings.Margins.Bottom = 0.315F
                            .Run()
                        End With

                        ' exportar o pdf em stream
                        pdf.Export(secao.Document, stream)
                        ' converter o stream para base64
                        boletoBase64 = Convert.ToBase64String(stream.ToArray())

                        Return Ok(boletoBase64)

                    Else
                        ' A missing row still answers 200 with a Portuguese text message, so
                        ' callers must tell it apart from base64 content; the no-table case below
                        ' answers the same way.
                        Return Ok("O boleto com Cod. Banco[" & request.cod_banco & "] e Seu Número[" & request.seu_numero & "] não foi localizado.")
                    End If

                Else
                    Return Ok("O boleto com Cod. Banco[" & request.cod_banco & "] e Seu Número[" & request.seu_numero & "] não foi localizado.")
                End If

            Catch ex As Exception
                ' Tratamento para erro de permissão ao abrir o relatório.
                If InStr(ex.Message, "O sistema não está conseguindo gravar\acessar o arquivo:") > 0 Then
                    Return ResponseHandler.BadRequest(ex.Message)
                Else
                    Return ResponseHandler.ServerError(ex)
                End If
            Finally
                ' secao is still Nothing when the cached value was returned or the lookup failed,
                ' hence the guard before Dispose.
                If secao IsNot Nothing Then
                    secao.Dispose()
                End If
                stream.Dispose()
            End Try

        End Function

        ''' <summary>
        ''' Obtém a mensagem de instrução impressa no boleto.
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns>IHttpActionResult, retornando a mensagem do boleto.</returns>        
        <Route("ObterMensagemDoBoleto")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ObterMensagemDoBoleto(request As ObterMensagemDoBoletoRequest) As IHttpActionResult
            Dim mensagem As String = ""
            Try
                ' Passes seu número, bank, company, instruction and carteira in the Friend
                ' helper's parameter order; this action runs no purge of expired boletos.
                mensagem = ObterMensagemDoBoleto(request.seu_numero, request.cod_banco, request.cod_empresa, request.instrucao, request.carteira)
                Return Ok(mensagem)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Obtém dados de um determinado boleto, informando o ‘CodBanco’ e o ‘SeuNumero’ do mesmo para reaver os dados atualizados.
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns>IHttpActionResult, retornando DataSetJson.</returns>        
        <Route("ConsultarDadosDoBoleto")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarDadosDoBoleto(request As ConsultarDadosDoBoletoRequest) As IHttpActionResult
            Try
                ' excluir possíveis boletos expirados
                Dim gerBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto
                gerBoleto.ExcluirBoletosExpirados(AutenticadorHandler.UsuarioAutenticado.ToUpper, Talledex.UAU.Comp.EnumeradoresBoleto.EnumOrigemExclusaoBoleto.GerBoleto)

                ' Returns the whole lookup DataSet as JSON, including the stored base64 PDF column
                ' when present.
                Return Utilitarios.RetornaDataSetJson(ConsultarDadosDoBoleto(request.cod_banco, request.seu_numero))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Obtém o código de barras de um determinado boleto.
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns>IHttpActionResult, retornando o código de barras do boleto.</returns>        
        <Route("ObterCodigoDeBarras")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ObterCodigoDeBarras(request As ObterCodigoDeBarrasRequest) As IHttpActionResult

            ' One manager instance serves only the purge; the barcode itself is computed by the
            ' Friend helper.
            Dim gerBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto
            Dim ds As DataSet
            Dim codigoDeBarras As String = ""

            Try
                ' excluir possíveis boletos expirados
                gerBoleto.ExcluirBoletosExpirados(AutenticadorHandler.UsuarioAutenticado.ToUpper, Talledex.UAU.Comp.EnumeradoresBoleto.EnumOrigemExclusaoBoleto.GerBoleto)

                ' And evaluates both checks, which is harmless because IsNullOrEmpty accepts
                ' Nothing. When bank and seu número are both given, the stored boleto is checked
                ' first. Otherwise the barcode is computed from bank, due date, nominal value and
                ' free field alone.
                If Not String.IsNullOrEmpty(request.cod_banco) And Not String.IsNullOrEmpty(request.seu_numero) Then

                    ' consulta dados do boleto - não do cod de barra
                    ds = ConsultarDadosDoBoleto(request.cod_banco, request.seu_numero)

                    If ds.Tables.Count > 0 Then
                        If ds.Tables(0).Rows.Count > 0 Then

                            ' The stored CodigoDeBarras_Bol is returned only when the stored
                            ' base64 PDF field is non-empty. A boleto found without it falls
                            ' through to computing the barcode from the request fields.
                            If CBool(IIf(ds.Tables(0).Rows(0).Item("BoletoBase64_bol").ToString = "", False, True)) = True Then
                                codigoDeBarras = ds.Tables(0).Rows(0).Item("CodigoDeBarras_Bol").ToString
                                Return Ok(codigoDeBarras)
                            End If

                            codigoDeBarras = ObterCodigoDeBarras(request.cod_banco, request.data_venc, request.valor_nominal, request.campo_livre)
                            Return Ok(codigoDeBarras)
                        Else
                            ' As in the PDF action, a missing boleto answers 200 with a text
                            ' message rather than an error status.
                            Return Ok("O boleto com Cod. Banco[" & request.cod_banco & "] e Seu Número[" & request.seu_numero & "] não foi localizado.")
                        End If
                    Else
                        Return Ok("O boleto com Cod. Banco[" & request.cod_banco & "] e Seu Número[" & request.seu_numero & "] não foi localizado.")
                    End If
                Else
                    ' This branch also handles a request with a bank but no seu número; the
                    ' barcode then depends only on the request values.
                    codigoDeBarras = ObterCodigoDeBarras(request.cod_banco, request.data_venc, request.valor_nominal, request.campo_livre)
                    Return Ok(codigoDeBarras)
                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Obtém a linha digitável de um determinado boleto à partir de um código de barras.
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns>IHttpActionResult, retornando a linha digitável do boleto.</returns>        
        <Route("ObterLinhaDigitavel")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ObterLinhaDigitavel(request As ObterLinhaDigitavelRequest) As IHttpActionResult

            Try

                ' excluir possíveis boletos expirados
                Dim gerBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto
                gerBoleto.ExcluirBoletosExpirados(AutenticadorHandler.UsuarioAutenticado.ToUpper, Talledex.UAU.Comp.EnumeradoresBoleto.EnumOrigemExclusaoBoleto.GerBoleto)

                ' The typeable line is derived from the barcode string in the request; no boleto
                ' lookup is made.
                Return Ok(ObterLinhaDigitavelFriend(request.codigode_barras))

            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            End Try

        End Function

        ''' <summary>
        ''' Obtém o status deste boleto, informando o ‘CodigoBanco’ e o ‘SeuNumero’.
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns>IHttpActionResult, retornando o status e a descrição do status do boleto.</returns>        
        <Route("ConsultarStatusBoleto")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(BoletoStatusRequest))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarStatusBoleto(request As ConsultarStatusBoletoRequest) As IHttpActionResult

            Dim gerBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto
            Dim rs As New UAUADODB.Recordset()
            Dim boletoStatus As New BoletoStatusRequest

            Try

                ' excluir possíveis boletos expirados
                gerBoleto.ExcluirBoletosExpirados(AutenticadorHandler.UsuarioAutenticado.ToUpper, Talledex.UAU.Comp.EnumeradoresBoleto.EnumOrigemExclusaoBoleto.GerBoleto)

                ' Same "banco|seuNumero" key format as the data lookup: codigoBanco 1 and
                ' seuNumero 250 give "1|250".
                Dim boletoStr As String = CStr(request.codigoBanco) & "|" & CStr(request.seuNumero)
                rs = gerBoleto.ConsultarStatusBoleto(boletoStr)

                ' Only the first record is read. With no record, an unfilled BoletoStatusRequest
                ' is returned with a 200.
                If Not rs.EOF Then
                    boletoStatus.codigoBanco = rs.Fields("Banco_Bol").Value
                    boletoStatus.seuNumero = rs.Fields("SeuNum_Bol").Value
                    boletoStatus.status = rs.Fields("Status_rea").Value
                    boletoStatus.descricaoStatus = rs.Fields("DescStatusBol").Value
                    boletoStatus.ocorrencia = rs.Fields("OcorrenciaExclusao_rea").Value
                    boletoStatus.descricaoOcorrencia = rs.Fields("DescOcorrencia").Value
                End If

                Return Ok(boletoStatus)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Builds a carnê PDF in base64, selecting boletos either by sale and remittance or by an
        ''' explicit list of boleto keys, with a page layout taken from two request flags. The
        ''' manager fills carneBase64 and reports success; on success the PDF is wrapped in a
        ''' one-element list. On failure the manager's text in the same variable becomes the 400
        ''' body.
        ''' </summary>
        <Route("GerarPDFCarne")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of PDFCarneResponse)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GerarPDFCarne(request As PDFCarneRequest) As IHttpActionResult
            Try
                Dim gerBoleto As New GerBoletoSSD
                Dim response As New PDFCarneResponse
                Dim carneBase64 As String = String.Empty
                Dim sucesso As Boolean

                ' A null body is rejected before any filter property is read.
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("Os dados estão inconsistentes.")
                End If

                ' The sale and remittance filter takes precedence over the key list. If both are
                ' absent, or the list is empty, sucesso stays False and carneBase64 stays empty,
                ' so the answer is a 400 with an empty message.
                If Not IsNothing(request.filtroVendaRemessa) Then

                    With request.filtroVendaRemessa

                        ' Layout order: two per page horizontally wins if both flags are set, then
                        ' three per page vertically, and one per page otherwise. The key-list
                        ' branch below uses the same order.
                        If request.CarneDoisBoletosPaginaNaHorizontal Then
                            ' carneBase64 is passed in for the manager to fill, and its content is
                            ' used afterwards as either the PDF or the failure text.
                            sucesso = gerBoleto.ObterCarneBase64ChaveRemessa(.empresa, .numeroRemessa, .obra, .venda, Talledex.UAU.Vendas.Gerenciadores.GerBoleto.TipoCarne.DoisBoletosPorPagina, carneBase64)
                        ElseIf request.CarneTresBoletosPaginaNaVertical Then
                            sucesso = gerBoleto.ObterCarneBase64ChaveRemessa(.empresa, .numeroRemessa, .obra, .venda, Talledex.UAU.Vendas.Gerenciadores.GerBoleto.TipoCarne.TresBoletosPorPaginaNaVertical, carneBase64)
                        Else
                            sucesso = gerBoleto.ObterCarneBase64ChaveRemessa(.empresa, .numeroRemessa, .obra, .venda, Talledex.UAU.Vendas.Gerenciadores.GerBoleto.TipoCarne.UmBoletoPorPagina, carneBase64)
                        End If

                    End With

                ElseIf Not IsNothing(request.filtroChavesBoleto) AndAlso request.filtroChavesBoleto.Count > 0 Then

                    ' All requested keys are joined into one string so a single manager call
                    ' renders every boleto into one carnê.
                    Dim chavesCarne As String = GerarChaveCarne(request.filtroChavesBoleto)

                    If request.CarneDoisBoletosPaginaNaHorizontal Then
                        sucesso = gerBoleto.ObterCarneBase64ChaveBoleto(chavesCarne, Talledex.UAU.Vendas.Gerenciadores.GerBoleto.TipoCarne.DoisBoletosPorPagina, carneBase64)
                    ElseIf request.CarneTresBoletosPaginaNaVertical Then
                        sucesso = gerBoleto.ObterCarneBase64ChaveBoleto(chavesCarne, Talledex.UAU.Vendas.Gerenciadores.GerBoleto.TipoCarne.TresBoletosPorPaginaNaVertical, carneBase64)
                    Else
                        sucesso = gerBoleto.ObterCarneBase64ChaveBoleto(chavesCarne, Talledex.UAU.Vendas.Gerenciadores.GerBoleto.TipoCarne.UmBoletoPorPagina, carneBase64)
                    End If

                End If

                ' The text is stored on the response before the success check, but the response is
                ' only sent when sucesso is True.
                response.carne = carneBase64

                If Not sucesso Then
                    Return BadRequest(carneBase64)
                End If

                Dim responseList As New List(Of PDFCarneResponse)
                responseList.Add(response)

                Return Ok(responseList)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Joins each key as "banco|seuNumero", with ", " between keys: for example, (1, 100) and
        ''' (2, 200) give "1|100, 2|200". The separator goes only before the second and later keys,
        ''' because the builder is empty on the first pass. An empty list would give "", but the
        ''' only caller checks Count &gt; 0 first.
        ''' </summary>
        Private Function GerarChaveCarne(filtroChavesCarne As List(Of FiltroChaveBoleto)) As String
            Dim stringBuilder As New StringBuilder

            For Each filtroChave In filtroChavesCarne
                If (stringBuilder.Length > 0) Then
                    stringBuilder.Append(", ")
                End If

                stringBuilder.Append(filtroChave.banco.ToString() & "|" & filtroChave.seuNumero.ToString())
            Next

            Return stringBuilder.ToString()
        End Function

    End Class

End Namespace
