' Exposes sales endpoints over Web API: changing an installment's extension date, reading
' receivable and received installments and receipts, exporting the people linked to sales as XML,
' listing sale keys for a period, and importing sales from XML. Each action creates its own
' manager objects from the UAU component libraries, hands them the request fields, and turns the
' result into a response through ResponseHandler, Utilitarios or Ok. The authenticated user name
' comes from AutenticadorHandler and is passed to permission checks and writes, usually
' uppercased. Most actions map exceptions to ResponseHandler.ServerError, but two rethrow a new
' exception carrying the request parameters, and ImportacaoDeVenda has no handler.
Imports System.Net
Imports System.Web.Http
Imports System.Web.Http.Description
Imports System.Xml
Imports Talledex.UAU.Comp
Imports UAUApi.Models
Imports System.Data.SqlClient
Imports System.Data
Imports UAU.Vendas.DAL
Imports Talledex.UAU.Vendas.Modelos
Imports System.Collections.Generic
Imports System.Linq
Imports System.ComponentModel.DataAnnotations
Imports Microsoft.AspNet.WebApi.Versioning
Imports Talledex.UAU.DAL
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.Vendas.Repositorios
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Helpers.Extensoes

Namespace Venda
    Partial Public Class VendaController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Runs its checks in a fixed order: date validity, then fiscal closing for the new date,
        ''' then the user's permission, and only then the two writes. Each rejection goes back
        ''' through ResponseHandler.OkResultadoExecusao with Sucesso set to False, the same helper
        ''' used for success, so callers must read Sucesso and Mensagem rather than rely on the HTTP
        ''' outcome.
        ''' </summary>
        <Integracao>
        <Route("AlterarDataProrrogacao")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível alterar a data de prorrogação! - Nova data de prorrogação é inválida! - Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function AlterarDataProrrogacao(ByVal request As Models.Venda.AlterarDataProrrogacaoRequest) As IHttpActionResult
            Dim objGerVenda As New Talledex.UAU.Comp.GerVenda()
            Dim objFechamFiscal As New Talledex.UAU.Comp.GerFechamFiscal()
            Dim objGerPermissoes As New Talledex.UAU.Comp.GerPermissoes
            Dim objGerTipoVencimento As New Talledex.UAU.Comp.GerTipoVencimento
            Dim resultadoExec As New Talledex.UAU.Comp.ResultadoExecucao
            Dim strChaveTitu As String = String.Empty

            Try
                resultadoExec.Sucesso = False
                resultadoExec.Mensagem = "Não foi possível alterar a data de prorrogação!"
                If Not IsDate(request.dados_prorrogacao.DataNova) Then
                    resultadoExec.Mensagem = "Nova data de prorrogação é inválida!"
                    resultadoExec.Sucesso = False
                    Return ResponseHandler.OkResultadoExecusao(resultadoExec, "")
                End If
                ' The new date is passed in both date positions, with the company and True as the
                ' final flag. When the call reports no success, its own message is returned to the
                ' caller unchanged.
                Dim resultado As Talledex.UAU.Comp.ResultadoExecucao = objFechamFiscal.FechouCaixaContabil(request.dados_prorrogacao.DataNova, 0, request.dados_prorrogacao.Empresa, request.dados_prorrogacao.DataNova, 0, 0, "", True)
                If Not resultado.Sucesso Then
                    resultadoExec.Mensagem = resultado.Mensagem
                    resultadoExec.Sucesso = False
                    Return ResponseHandler.OkResultadoExecusao(resultadoExec, "")
                Else
                    ' The permission check comes after the fiscal check, so a closed period is
                    ' reported even to a user without permission on VEDATAPRORROGACAO.
                    Dim strUsuario As String = AutenticadorHandler.UsuarioAutenticado()
                    If Not objGerPermissoes.PossuiPermissao(strUsuario, "VEDATAPRORROGACAO", EnumPermissaoUAU.Alteracao) Then
                        resultadoExec.Mensagem = "O usuário, " & strUsuario & ", não possui permissão de ALTERAÇÃO no programa VEDATAPRORROGACAO!"
                        resultadoExec.Sucesso = False
                        Return ResponseHandler.OkResultadoExecusao(resultadoExec, "")
                    Else
                        ' Builds the title key as Venda-Parcela-Obra-TipoParcela-ParcelaGeral and
                        ' uppercases it. For example, venda 12, parcela 3, obra "ab01", tipo "p"
                        ' and parcela geral 5 give "12-3-AB01-P-5".
                        strChaveTitu = UCase(request.dados_prorrogacao.Venda & "-" & request.dados_prorrogacao.Parcela & "-" & request.dados_prorrogacao.Obra & "-" & request.dados_prorrogacao.TipoParcela & "-" & request.dados_prorrogacao.ParcelaGeral)
                        ' Any nonzero UsarDataUtil replaces DataNova with the date returned by
                        ' RetornaDataUtil. The fiscal-closing check above ran on the date as
                        ' received, not on this adjusted one.
                        If request.dados_prorrogacao.UsarDataUtil <> 0 Then
                            request.dados_prorrogacao.DataNova = objGerTipoVencimento.RetornaDataUtil(request.dados_prorrogacao.DataNova, 0, 0, "", 0)
                        End If
                        ' The old date goes through CStr and then CDate, so it is reparsed with
                        ' the current culture. The ResultadoExecucao returned here is replaced by
                        ' the next call's, so the response reflects only the receivable date
                        ' write.
                        resultadoExec = objGerVenda.GravarProrrogacao(strChaveTitu, request.dados_prorrogacao.Empresa, CDate(CStr(request.dados_prorrogacao.DataAntiga)), 1, strUsuario.CustomToUpper())
                        ' Only the date part of the new date is written. The numeric keys are sent
                        ' as strings.
                        resultadoExec = GravarDataContasReceber(request.dados_prorrogacao.DataNova.Date, request.dados_prorrogacao.Empresa.ToString(), request.dados_prorrogacao.Obra, request.dados_prorrogacao.Venda.ToString(), request.dados_prorrogacao.TipoParcela, request.dados_prorrogacao.Parcela.ToString(), request.dados_prorrogacao.ParcelaGeral.ToString())
                        Return ResponseHandler.OkResultadoExecusao(resultadoExec, "")
                    End If
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            Finally
                ' Clears the manager references on every exit path, including the early returns.
                objGerVenda = Nothing
                objFechamFiscal = Nothing
                objGerPermissoes = Nothing
                objGerTipoVencimento = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns the sale's installments recalculated to data_calculo as a JSON data table.
        ''' Before reading, it may open the shared connection and then deletes expired boletos, so
        ''' this read request also changes data.
        ''' </summary>
        <Integracao>
        <Route("BuscarParcelasAReceber")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(System.Data.DataSet))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function BuscarParcelasAReceber(ByVal request As Models.Venda.BuscarParcelasAReceberRequest) As IHttpActionResult
            Try

                Dim GerVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
                Dim objGerBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto

                ' UAUADODBUtil.Cnuau is a shared connection. It is opened with the default
                ' connection string only when none exists yet; otherwise the existing one is
                ' reused.
                If UAUADODBUtil.IsCnUauNothing Then
                    UAUADODBUtil.Cnuau = UAUADODBUtil.OPENSqlConnection(UAUADODBUtil.CarregarStringConexao(UAUADODBUtil.connStringUtilizar.Padrao))
                End If
                ' Runs on every call and tags the deletion with the Venda origin and the
                ' uppercased authenticated user.
                objGerBoleto.ExcluirBoletosExpirados(AutenticadorHandler.UsuarioAutenticado().CustomToUpper(), Talledex.UAU.Comp.EnumeradoresBoleto.EnumOrigemExclusaoBoleto.Venda)
                ' Passing data_calculo through ToShortDateString and back through CDate drops its
                ' time part, and the date is then supplied in two positions. The final string
                ' lists the ordering columns for the installments.
                Return Utilitarios.RetornaDataTableJson(GerVenda.RetornarParcelasReajustadasVenda(request.empresa, request.obra, request.num_ven, False, False, False, True, CDate(request.data_calculo.ToShortDateString), CDate(request.data_calculo.ToShortDateString), request.valor_presente, String.Empty, False, Date.MinValue, False, String.Empty, False, "ContasReceber.ComoParc_Prc, ContasReceber.DtJurParc_Prc, ContasReceber.Data_Prc"))
            Catch ex As Exception
                ' Rethrows instead of returning ServerError. The new exception carries the request
                ' parameters and only ex.Message, not the original exception or its stack trace.
                Throw New Exception("Erro. Params: " & "Empresa: " & CType(request.empresa, String) & " obra: " & request.obra & " num_venda: " & CType(request.num_ven, String) & " data_calculo: " & CType(request.data_calculo, String) & " valor_presente: " & CType(request.valor_presente, String) & " --- " & ex.Message)
            End Try
        End Function

        <Integracao>
        <Route("BuscarParcelasRecebidas")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(System.Data.DataSet))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function BuscarParcelasRecebidas(ByVal request As Models.Venda.BuscarParcelasRecebidasRequest) As IHttpActionResult
            Dim objCOMPGerVenda As New Talledex.UAU.Comp.GerVenda
            Dim objRsContasrecb As New UAUADODB.RecordsetClass

            Try
                ' Converts the recordset of received installments into a DataSet whose table is
                ' named "Recebidas", then serializes it as JSON.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(objCOMPGerVenda.BuscarContasRecebidas(request.empresa, request.obra, request.num_ven), "Recebidas"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Collects the requested sales that exist into a comma-separated key string and parses it
        ''' back into company/work groups. It then loads the linked people as a PessoaXSD data set
        ''' and returns that data as an XmlDocument.
        ''' </summary>
        <Integracao>
        <Route("ExportarPessoasDaVendaXml")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(System.Xml.XmlNode))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique a mensagem de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ExportarPessoasDaVendaXml(ByVal request As Models.Venda.ExportarPessoasDaVendaXmlRequest) As IHttpActionResult

            Dim arquivoXml As New XmlDocument
            Dim strChaveVenda As String = String.Empty
            Dim ValidacoesDaVenda As New Talledex.UAU.Vendas.Validacoes.ValidacoesDaVenda
            Dim objGerVenda As New Talledex.UAU.Comp.GerVenda

            Try
                ' A null lista_vendas throws at Count, and the catch below turns that into a
                ' ServerError.
                If request.lista_vendas.Count = 0 Then
                    Return ResponseHandler.BadRequest("Nenhuma venda informada.", "")
                Else
                    For Each item In request.lista_vendas
                        ' Sales that do not exist are skipped without any message. Only existing
                        ' ones contribute to the key string.
                        If ValidacoesDaVenda.ExisteNumeroDaVenda(item.Empresa, item.Obra, item.Venda) Then
                            ' Each key is appended with a leading comma and numeric parts padded
                            ' to five digits. For example, empresa 1, obra 23 and venda 7 append
                            ' ",00001-00023/00007".
                            strChaveVenda = strChaveVenda & "," & String.Format("{0:00000}", item.Empresa) & "-" & String.Format("{0:00000}", item.Obra) & "/" & String.Format("{0:00000}", item.Venda)
                        End If
                    Next

                    ' Reached when no listed sale exists. The BadRequest message is then this
                    ' empty string.
                    If String.IsNullOrEmpty(strChaveVenda) Then
                        Return ResponseHandler.BadRequest(strChaveVenda, "")
                    End If

                    Dim objEmpresaObra As New Talledex.UAU.Comp.GerVenda.EmpresaObraVenda
                    Dim lstEmpresaObra As New List(Of Talledex.UAU.Comp.GerVenda.EmpresaObraVenda)
                    ' The key string is parsed back into EmpresaObraVenda items, and those are
                    ' grouped by company and work before the people query.
                    lstEmpresaObra = objEmpresaObra.ConverterStringParaEmpresaObraVendas(strChaveVenda)
                    lstEmpresaObra = objEmpresaObra.AgruparEmpresaObra(lstEmpresaObra)
                    Dim ds As ImportaDados.PessoaXSD = objGerVenda.ConsultarPessoasVinculadasVendas(lstEmpresaObra)

                    Dim strXml As String

                    Dim objSerializador As New Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador

                    objSerializador.NameSpaceSerializarAdd("", "")
                    strXml = objSerializador.Serializar(ds)
                    ' Re-parses the serialized text so that Ok returns an XmlDocument instead of a
                    ' string.
                    arquivoXml.LoadXml(strXml)

                    Return Ok(arquivoXml)
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Concatenates the sale keys returned by period queries for each company/work filter, or
        ''' for all companies when no list is sent. It adds deed-change queries when
        ''' status_escrituracao is set, then removes repeated keys before returning one comma-joined
        ''' string.
        ''' </summary>
        <Integracao>
        <Route("RetornaChavesVendasPorPeriodo")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique a mensagem de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function RetornaChavesVendasPorPeriodo(ByVal request As Models.Venda.RetornaChavesVendasPorPeriodoRequest) As IHttpActionResult

            Dim strChavesVenda As String = String.Empty
            Dim repVendas As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
            Dim objGerObra As New Talledex.UAU.Comp.GerObras
            Dim objGerEmpresas As New Talledex.UAU.Comp.GerEmpresas

            Try

                ' Both dates are cut to their date part. Date.MinValue, the value of an unset
                ' Date, is rejected.
                If CDate(request.data_inicio.ToShortDateString) = Date.MinValue Or CDate(request.data_fim.ToShortDateString) = Date.MinValue Then
                    Return ResponseHandler.BadRequest("Datas inválidas.", "")
                End If

                ' A null list queries every company. An empty list skips all queries, so the
                ' response is an empty string.
                If Not IsNothing(request.listaEmpresaObra) Then
                    If Not request.listaEmpresaObra.Count = 0 Then

                        'Lógica de validação da lista de vendas
                        Dim codigosEmpresaObra As New HashSet(Of Tuple(Of Short?, String))()

                        For Each empresaObra In request.listaEmpresaObra
                            Dim tupla As Tuple(Of Short?, String) = Tuple.Create(empresaObra.codigoEmpresa, empresaObra.codigoObra)

                            If codigosEmpresaObra.Contains(tupla) Then
                                Return BadRequest("Combinação de código de empresa e obra já existe na lista.")
                            Else
                                codigosEmpresaObra.Add(tupla)
                            End If
                        Next

                        ' Garante que não existem códigos de empresa duplicado na lista
                        For Each tupla In codigosEmpresaObra
                            If tupla.Item2 Is Nothing Then
                                For Each tuplaComparacao In codigosEmpresaObra
                                    If tuplaComparacao.Item1 = tupla.Item1 AndAlso tuplaComparacao.Item2 Is Nothing Then
                                        If tuplaComparacao IsNot tupla Then
                                            Return BadRequest("Código de empresa " & tuplaComparacao.Item1 & " já existe na lista.")
                                        End If
                                    End If
                                Next
                            End If
                        Next
                        'Fim Lógica de validação da lista de vendas

                        For Each item In request.listaEmpresaObra

                            ' Picks the filter per item: company and work together, company with
                            ' status, or company alone. Items without a company code are skipped.
                            ' Because And does not short-circuit, both IsNothing tests are always
                            ' evaluated.
                            If Not IsNothing(item.codigoObra) And Not IsNothing(item.codigoEmpresa) Then

                                ' Each query's string is appended as is. Only the final comma
                                ' split separates the keys.
                                strChavesVenda = strChavesVenda & repVendas.BuscarVendasPorPeriodo(request.data_inicio.ToShortDateString, request.data_fim.ToShortDateString, request.statusVenda, item.codigoEmpresa, item.codigoObra)

                                ' With status_escrituracao set, sales with deed changes in the
                                ' period are added for the same filter.
                                If request.status_escrituracao Then
                                    strChavesVenda = strChavesVenda & repVendas.BuscarVendasComAlteracaoEscritura(request.data_inicio.ToShortDateString, request.data_fim.ToShortDateString, request.statusVenda, item.codigoEmpresa, item.codigoObra)
                                End If

                            ElseIf Not IsNothing(item.codigoEmpresa) And Not IsNothing(request.statusVenda) Then

                                strChavesVenda = strChavesVenda & repVendas.BuscarVendasPorPeriodo(request.data_inicio.ToShortDateString, request.data_fim.ToShortDateString, request.statusVenda, item.codigoEmpresa, "")
                                If request.status_escrituracao Then
                                    strChavesVenda = strChavesVenda & repVendas.BuscarVendasComAlteracaoEscritura(request.data_inicio.ToShortDateString, request.data_fim.ToShortDateString, request.statusVenda, item.codigoEmpresa, "")
                                End If

                            ElseIf Not IsNothing(item.codigoEmpresa) Then

                                ' Here the period query receives an empty status, while the
                                ' deed-change query below still receives request.statusVenda.
                                strChavesVenda = strChavesVenda & repVendas.BuscarVendasPorPeriodo(request.data_inicio.ToShortDateString, request.data_fim.ToShortDateString, "", item.codigoEmpresa, "")
                                If request.status_escrituracao Then
                                    strChavesVenda = strChavesVenda & repVendas.BuscarVendasComAlteracaoEscritura(request.data_inicio.ToShortDateString, request.data_fim.ToShortDateString, request.statusVenda, item.codigoEmpresa, "")
                                End If


                            End If

                        Next
                    End If

                Else

                    If Not IsNothing(request.statusVenda) Then
                        ' Nothing as the company code asks for sales of every company.
                        strChavesVenda = strChavesVenda & repVendas.BuscarVendasPorPeriodo(request.data_inicio.ToShortDateString, request.data_fim.ToShortDateString, request.statusVenda, Nothing, "")
                        If request.status_escrituracao Then
                            strChavesVenda = strChavesVenda & repVendas.BuscarVendasComAlteracaoEscritura(request.data_inicio.ToShortDateString, request.data_fim.ToShortDateString, request.statusVenda, Nothing, "")
                        End If

                    Else
                        strChavesVenda = strChavesVenda & repVendas.BuscarVendasPorPeriodo(request.data_inicio.ToShortDateString, request.data_fim.ToShortDateString, "", Nothing, "")
                        If request.status_escrituracao Then
                            strChavesVenda = strChavesVenda & repVendas.BuscarVendasComAlteracaoEscritura(request.data_inicio.ToShortDateString, request.data_fim.ToShortDateString, request.statusVenda, Nothing, "")
                        End If
                    End If

                End If

                ' Repeated keys are dropped, and only their first occurrence is kept. For example,
                ' ",x,y,x" splits into "", "x", "y", "x" and rejoins as ",x,y", so one empty entry
                ' can survive.
                Dim result As String() = strChavesVenda.Split(","c).Distinct().ToArray()

                Return Ok(String.Join(",", result))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Integracao>
        <Route("BuscarRecebimentosDaVenda")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(System.Data.DataSet))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function BuscarRecebimentosDaVenda(ByVal request As Models.Venda.BuscarRecebimentosDaVendaRequest) As IHttpActionResult
            Try
                Dim objGerVenda As New Talledex.UAU.Comp.GerVenda
                ' The parcelasnao_conciliadas flag is forwarded as given. The recordset becomes a
                ' table named "Recebimentos".
                Dim rs As UAUADODB.Recordset = objGerVenda.RetornaRecebimentoDaVenda(request.empresa, request.obra, request.venda, request.parcelasnao_conciliadas)
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(rs, "Recebimentos"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Imports the sales in xml_vendas, marking the units as Vendidas and recording the
        ''' uppercased user, and returns whatever Importar produces. With no Try block, malformed
        ''' XML or import errors propagate to the Web API pipeline.
        ''' </summary>
        <Integracao>
        <Route("ImportacaoDeVenda")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(System.Xml.XmlNode))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique a mensagem de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ImportacaoDeVenda(ByVal request As Models.Venda.ImportacaoDeVendaRequest) As IHttpActionResult
            Dim ColumnImportacaoVenda As New Talledex.UAU.Vendas.Importacao.ImportacaoVenda
            Dim xmlOrigem As New XmlDocument
            ' With no resolver, the parser fetches no external DTDs or entities referenced by the
            ' caller's XML.
            xmlOrigem.XmlResolver = Nothing
            xmlOrigem.LoadXml(request.xml_vendas)
            Return Me.Ok(ColumnImportacaoVenda.Importar(xmlOrigem, request.alterarnumerodas_vendas, Talledex.UAU.Comp.GerVenda.EnumMensagemStatusUnidade.Vendidas, AutenticadorHandler.UsuarioAutenticado().ToUpper()))
        End Function

        ''' <summary>
        ''' Runs the same import but inspects the structured result. Any inconsistency turns into a
        ''' BadRequest carrying the inconsistency text; otherwise PreencherRetornoVendaImportada
        ''' maps the result for the response.
        ''' </summary>
        <Integracao>
        <Route("ImportacaoVendaComRetorno")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Models.Venda.RetornoImportacaoVenda))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ImportacaoVendaComRetorno(ByVal request As Models.Venda.ImportacaoDeVendaRequest) As IHttpActionResult
            Try
                Dim ColumnImportacaoVenda As New Talledex.UAU.Vendas.Importacao.ImportacaoVenda
                Dim xmlOrigem As New XmlDocument
                Dim ImportacaoVendaRetorno As New Talledex.UAU.Vendas.Importacao.RetornoImportacaoVenda
                xmlOrigem.XmlResolver = Nothing
                xmlOrigem.LoadXml(request.xml_vendas)
                ImportacaoVendaRetorno = ColumnImportacaoVenda.ImportacaoVendaComRetorno(xmlOrigem, request.alterarnumerodas_vendas, Talledex.UAU.Comp.GerVenda.EnumMensagemStatusUnidade.Vendidas, AutenticadorHandler.UsuarioAutenticado().ToUpper())

                ' A single inconsistency is enough to reject the response, whatever else the
                ' import returned.
                If ImportacaoVendaRetorno.retornoImportacaoVendaXml.ListaDeInconsistencias.Count > 0 Then
                    Return ResponseHandler.BadRequest(ImportacaoVendaRetorno.retornoImportacaoVendaXml.Inconsistencias, "")
                Else
                    Return Ok(PreencherRetornoVendaImportada(ImportacaoVendaRetorno))
                End If

            Catch ex As Exception
                ' The serialized request, including the whole xml_vendas text, is embedded in the
                ' new exception's message. The original exception is not attached.
                Throw New Exception("Error. Params: " & Newtonsoft.Json.JsonConvert.SerializeObject(request) & " --- " & ex.Message)
            End Try

        End Function

    End Class

End Namespace
