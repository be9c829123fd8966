' Exposes payment-process endpoints on a Web API controller: a query of payment processes,
' approval of DVQ instalments, and a listing of DVQ instalments, plus a private helper that turns
' request items into asset records. Each public action checks the request and the user's access to
' the company/site pairs it names, then calls a GerProcessoPagamento manager. Each one also turns
' any exception into a server-error response through ResponseHandler. The query builds
' comma-separated filter strings, the approval processes instalments in parallel and then restores
' request order, and the listing converts a recordset with a fill helper.
Imports System.Web.Http
Imports UAUApi.Models.ProcessoPagamento
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Newtonsoft.Json
Imports Swashbuckle.Swagger.Annotations
Imports System.Net
Imports FluentValidation.WebApi
Imports System.Web.Http.Description
Imports Microsoft.AspNet.WebApi.Versioning
Imports UAUApi.Models
Imports System.Web

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits ApiController

        ''' <summary>
        ''' Builds one asset record per purchased unit, so an item with Quantidade 3 produces three
        ''' AdicionarPatrimonio calls, and returns the list gathered by the Comp.ProcessoPagamento
        ''' instance. Items whose code is not found in the general input table are skipped.
        ''' </summary>
        Private Function PreencherInfoPatrimonio(processoPgto As UAUApi.Models.ProcessoPagamento.GravarProcessoRequest) As List(Of Talledex.UAU.Repositorio.PatrimonioInfo)
            Dim gerProcesso As New Talledex.UAU.Comp.ProcessoPagamento
            ' One PatrimonioInfo instance is created here and refilled for every unit added below,
            ' rather than a new instance per unit.
            Dim patrimonioInfo As New Talledex.UAU.Repositorio.PatrimonioInfo
            Dim InsumosGeral As New GerInsumosGeral
            Dim insgeralInfo As New Talledex.UAU.Repositorio.InsumosGeral
            Dim i As Integer
            Try
                For Each itemProcesso In processoPgto.Itens
                    ' With Quantidade zero or negative the range is empty, so the item adds
                    ' nothing.
                    For i = 0 To itemProcesso.Quantidade - 1
                        insgeralInfo = InsumosGeral.ConsultarInsumosGeralPorChave(itemProcesso.Item)
                        ' EOF on the lookup means the item code has no matching input row, so no
                        ' asset is added for that unit.
                        If Not insgeralInfo.DefaultView.EOF Then
                            patrimonioInfo.Empresa_Pat = processoPgto.Empresa
                            patrimonioInfo.Obra_Pat = processoPgto.Obra
                            patrimonioInfo.CodIns_Pat = itemProcesso.Item
                            ' Formatting Now as a short date and parsing it back drops the time of
                            ' day, so the acquisition date is midnight of the current day in the
                            ' server's culture.
                            patrimonioInfo.DataAquis_Pat = CDate(Now.ToString("d"))
                            patrimonioInfo.PrecoLoc_Pat = 0.0
                            ' An empty depreciation code on the input is stored as a database NULL
                            ' rather than as an empty string.
                            If String.IsNullOrEmpty(insgeralInfo.CodDeprec_ins) Then
                                patrimonioInfo.SetColumnNull(patrimonioInfo.ColumnNames.CodDeprec_Pat)
                            Else
                                patrimonioInfo.CodDeprec_Pat = insgeralInfo.CodDeprec_ins
                            End If
                            patrimonioInfo.TempoMinLoc_Pat = CShort(0)
                            patrimonioInfo.Status_Pat = CByte(0)
                            ' Capital depreciation is always left NULL for newly created assets.
                            patrimonioInfo.SetColumnNull(patrimonioInfo.ColumnNames.CapDep_Pat)
                            ' The storage location is handled the same way as the depreciation
                            ' code: copied when present, NULL when empty.
                            If String.IsNullOrEmpty(insgeralInfo.CodLocArm_Ins) Then
                                patrimonioInfo.SetColumnNull(patrimonioInfo.ColumnNames.CodLocArm_Pat)
                            Else
                                patrimonioInfo.CodLocArm_Pat = insgeralInfo.CodLocArm_Ins
                            End If
                            patrimonioInfo.ValPrecoUnit_Pat = itemProcesso.Preco
                            patrimonioInfo.IndUtilizacaoBem_pat = insgeralInfo.IndUtilizacaoBem_ins
                            patrimonioInfo.ValorVen_Pat = 0.0
                            patrimonioInfo.AprovDesap_Pat = CByte(0)
                            patrimonioInfo.Depreciar_Pat = True
                            gerProcesso.AdicionarPatrimonio(patrimonioInfo)
                        End If
                    Next
                Next
                Return gerProcesso.listaPatrimonio
            Catch ex As Exception
                ' Rethrows with the original stack trace, so the calling action's own handler
                ' decides the response.
                Throw
            End Try
        End Function

#Region "Consultar Processo"
        ''' <summary>
        ''' Realiza a consulta do processo de pagamento.
        ''' </summary>
        ''' <remarks>Válido para versões a partir da 10.6</remarks>
        <Route("ConsultarProcessos")>
        <Integracao()>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Models.ProcessoPagamento.ProcessoPagamento))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarProcessos(request As UAUApi.Models.ProcessoPagamento.ConsultarProcessoRequest) As IHttpActionResult
            ' The three filter strings below start empty, and a filter stays empty when its part
            ' of the request is absent.
            Dim gerProcesso As New Talledex.UAU.Comp.GerProcessoPagamento
            Dim rsProcessos As New RecordsetClass
            Dim Info As New Talledex.UAU.Comp.ResultadoExecucao
            Dim usuario As String
            Dim GerObras As New GerObras
            Dim InfoObra As New Talledex.UAU.Repositorio.Obras
            Dim GerenciadorPessoas As New GerPessoas
            Dim listaDadosProcessoPagamento As New Talledex.UAU.Repositorio.Dados_Proc

            Dim listaEmpresaObra_String As String = String.Empty
            Dim listaFornecedor_String As String = String.Empty
            Dim listaProcessos_String As String = String.Empty
            Dim periodoInicial As Date
            Dim periodoFinal As Date

            Try
                ' Only this authenticated user is checked for access; the user is not taken from
                ' the request body.
                usuario = AutenticadorHandler.UsuarioAutenticado()

                If (IsNothing(request)) Then
                    Return ResponseHandler.BadRequest("Dados incompletos para realizar a consulta.", "")
                End If

                If Not IsNothing(request.Processos) Then
                    If request.Processos.Count > 0 Then
                        ' Grouping by company and site means each distinct pair is checked once,
                        ' even if many processes share it.
                        Dim lstAgrupada = (From processo In request.Processos
                                           Group By processo.Empresa, processo.Obra Into Count()).ToList
                        If lstAgrupada.Count > 0 Then
                            For i = 0 To lstAgrupada.Count - 1
                                Dim verificar = GerObras.VerificarUsuarioAcessoNaObra(usuario, lstAgrupada(i).Empresa, lstAgrupada(i).Obra)
                                If Not verificar.Sucesso Then
                                    ' The first pair the user cannot access stops the whole query
                                    ' with an unauthorised response, and nothing is searched.
                                    Return ResponseHandler.NaoAutorizado("O usuário " & usuario & " não tem acesso a empresa e obra " & lstAgrupada(i).Empresa & " - " & lstAgrupada(i).Obra & ", ou a obra não existe.", "")
                                End If
                            Next
                        End If
                    End If
                End If

                If Not IsNothing(request.EmpresaObraPeriodo) Then
                    ' Pairs listed under EmpresaObraPeriodo go through the same per-pair access
                    ' check before any search runs.
                    Dim lstAgrupada = (From empresaObra In request.EmpresaObraPeriodo.EmpresaObra
                                       Group By empresaObra.Empresa, empresaObra.Obra Into Count()).ToList
                    If lstAgrupada.Count > 0 Then
                        For i = 0 To lstAgrupada.Count - 1
                            Dim verificar = GerObras.VerificarUsuarioAcessoNaObra(usuario, lstAgrupada(i).Empresa, lstAgrupada(i).Obra)
                            If Not verificar.Sucesso Then
                                Return ResponseHandler.NaoAutorizado("O usuário " & usuario & " não tem acesso a empresa e obra " & lstAgrupada(i).Empresa & "-" & lstAgrupada(i).Obra & " selecionada, ou a obra não existe.", "")
                            End If
                        Next
                    End If
                End If

                If Not IsNothing(request.EmpresaObraPeriodo) Then
                    ' Pairs are encoded as "Empresa|Obra" and joined with commas, for example
                    ' "1|A,2|B".
                    listaEmpresaObra_String = String.Join(",", request.EmpresaObraPeriodo.EmpresaObra.Select(Function(x) x.Empresa & "|" & x.Obra).ToList().ToArray())
                    periodoInicial = request.EmpresaObraPeriodo.PeriodoInicial
                    periodoFinal = request.EmpresaObraPeriodo.PeriodoFinal
                End If

                ' When both EmpresaObraPeriodo and FornecedorPeriodo are sent, this block runs
                ' last, so the supplier period overwrites the company/site period. When neither is
                ' sent, both dates keep the default Date value.
                If Not IsNothing(request.FornecedorPeriodo) Then
                    ' Each supplier CNPJ is wrapped in single quotes before joining, for example
                    ' "'123','456'", so the manager receives a quoted list.
                    listaFornecedor_String = String.Join(",", request.FornecedorPeriodo.Fornecedor.Select(Function(x) String.Format("'{0}'", x.cnpjFornecedor)).ToList().ToArray())
                    periodoInicial = request.FornecedorPeriodo.PeriodoInicial
                    periodoFinal = request.FornecedorPeriodo.PeriodoFinal
                End If

                If Not IsNothing(request.Processos) Then
                    ' Each process becomes "Empresa-Obra/NumeroProcesso" with numeric parts padded
                    ' to five digits, so Empresa 1 with process 15 gives "00001-…/00015".
                    listaProcessos_String = String.Join(",", request.Processos.Select(Function(x) String.Format("{0:00000}", x.Empresa) & "-" & String.Format("{0:00000}", x.Obra) & "/" & String.Format("{0:00000}", x.NumeroProcesso)).ToList().ToArray())
                End If

                ' The three strings and the period are passed together, and the manager applies
                ' whichever filters are non-empty.
                listaDadosProcessoPagamento = gerProcesso.ConsultarProcessosPagamento(listaEmpresaObra_String, listaFornecedor_String, listaProcessos_String, periodoInicial, periodoFinal)

                ' The result rows are copied into a DataSet before PreencherProcessoPagamento maps
                ' them to the response model.
                Return Ok(PreencherProcessoPagamento(MetodosGerais.RetornaDataSet(listaDadosProcessoPagamento.DefaultView)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

#End Region
#Region "DVQ"
        ''' <summary>
        ''' Realiza a aprovação de DVQ.
        ''' </summary>
        ''' <remarks>Válido para versões a partir da 10.7.6</remarks>
        <Route("AprovarDVQ")>
        <Integracao()>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AprovarDVQ(request As UAUApi.Models.ProcessoPagamento.DVQGravarRequest) As IHttpActionResult
            Dim retorno As IHttpActionResult

            Try
                Dim lstListaResultadoAux As New List(Of ResultadoExecucaoResponse)
                Dim lstListaParcAux As New List(Of Models.ProcessoPagamento.DVQParcelas)

                Dim pObrasAcesso As New GerObras
                ' Access is checked against request.usuario for every instalment, and the first
                ' failing pair rejects the whole request before anything is approved.
                For Each itemAcesso In request.parcelas
                    If Not pObrasAcesso.VerificarUsuarioAcessoNaObra(request.usuario, itemAcesso.codigo_empresa, itemAcesso.codigo_obra).Sucesso Then
                        Return ResponseHandler.BadRequest("O usuário " & request.usuario & " não tem acesso a empresa e obra " & itemAcesso.codigo_empresa & " - " & itemAcesso.codigo_obra & ", ou a obra não existe.", "")
                    End If
                Next

                ' The DVQ code is compared without regard to case, so "d", "v" and "q" are
                ' accepted. Any other value returns BadRequest without approving anything.
                If (request.dvq.ToUpper().Equals("D") Or request.dvq.ToUpper().Equals("V") Or request.dvq.ToUpper().Equals("Q")) Then
                    ' Instalments are approved concurrently, each with its own manager instance,
                    ' so results arrive in completion order rather than request order.
                    Parallel.ForEach(request.parcelas, Sub(item)
                                                           Dim gerenciador As New Talledex.UAU.Comp.GerProcessoPagamento
                                                           Dim resultado As ResultadoExecucaoResponse
                                                           If (request.dvq.ToUpper().Equals("D") Or request.dvq.ToUpper().Equals("V") Or request.dvq.ToUpper().Equals("Q")) Then
                                                               resultado = gerenciador.AprovarDVQ(item.empresa, item.obra, item.codigo_empresa, item.numero_processo, item.numero_parcela, request.usuario, request.dvq)
                                                           End If
                                                           ' The parcel and its result are added under one
                                                           ' lock, so position k in lstListaParcAux always
                                                           ' corresponds to position k in lstListaResultadoAux.
                                                           SyncLock lstListaParcAux
                                                               lstListaParcAux.Add(item)
                                                               lstListaResultadoAux.Add(resultado)
                                                           End SyncLock
                                                       End Sub)
                Else
                    Return BadRequest("Os dados do parâmetro DVQ não possui as letras [D], [V] ou [Q].")
                End If

                Dim lstListaResultado As New List(Of ResultadoExecucaoResponse)
                ' Rebuilds the results in the order of request.parcelas by finding, for each
                ' requested instalment, the parallel entry with the same company, process and
                ' instalment number.
                For Each itemPci As Models.ProcessoPagamento.DVQParcelas In request.parcelas
                    For indexParcAux As Integer = 0 To (lstListaParcAux.Count)
                        If ((lstListaParcAux(indexParcAux).codigo_empresa = itemPci.codigo_empresa) _
                           And (lstListaParcAux(indexParcAux).numero_processo = itemPci.numero_processo) _
                           And (lstListaParcAux(indexParcAux).numero_parcela = itemPci.numero_parcela)) Then


                            lstListaResultado.Add(lstListaResultadoAux(indexParcAux))
                            ' Only the first match is used, so two requested instalments with
                            ' identical keys both receive the first matching result.
                            Exit For
                        End If
                    Next
                Next

                ' The response body is the list of per-instalment execution results, one per
                ' requested instalment.
                retorno = Ok(lstListaResultado)

            Catch ex As Exception
                retorno = ResponseHandler.ServerError(ex, "")
            End Try

            Return retorno

        End Function


        ''' <summary>
        ''' Retornar parcelas DVQ.
        ''' </summary>
        ''' <remarks>Válido para versões a partir da 10.7.6</remarks>
        <Route("RetornarParcelasDVQ")>
        <Integracao()>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function RetornarParcelasDVQ(request As UAUApi.Models.ProcessoPagamento.RetornarParcelasDVQRequest) As IHttpActionResult
            ' Validations run in a fixed order (user, company, access, supplier), and the first
            ' failure returns a message naming the offending value.
            Dim retorno As IHttpActionResult
            Try
                Dim pOBPagar As New GerProcessoPagamento
                Dim pUsarios As New GerUsuarios
                Dim pEmpresas As New GerEmpresas
                Dim pObras As New GerObras
                Dim pPessoas As New GerPessoas
                Dim pInfo As New Talledex.UAU.Repositorio.Usuarios
                Dim pInfoEmpresa As New Talledex.UAU.Repositorio.Empresas
                Dim pInfoPessoa As New Talledex.UAU.Repositorio.Pessoas
                Dim pInfoExecucao As New Talledex.UAU.Comp.ResultadoExecucao
                Dim pRs As Recordset = New RecordsetClass
                Dim lstParcelaProcPag As List(Of Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.DTOs.DVQParcelas)

                ' RowCount zero on the key lookup means the user does not exist.
                If pUsarios.ConsultarUsuarioPorChave(request.Usuario).RowCount = 0 Then
                    Return BadRequest(String.Format("Usuário [{0}] não foi encontrado.", request.Usuario))
                End If
                ' The company code is converted with CShort, so a value outside the Short range
                ' throws and ends in the server-error response.
                If pEmpresas.ConsultarEmpresaChave(CShort(request.Empresa)).RowCount = 0 Then
                    Return BadRequest(String.Format("Empresa de código [{0}] não foi encontrada.", request.Empresa))
                End If
                If pObras.VerificarUsuarioAcessoNaObra(request.Usuario, request.Empresa, request.Obra).Sucesso = False Then
                    Return ResponseHandler.BadRequest("O usuário [" & request.Usuario & "] não tem acesso a empresa e obra [" & CStr(request.Empresa) & "-" & request.Obra & "] selecionada, ou a obra não existe.", "")
                End If
                ' An empty supplier code skips the supplier check, and the query is not restricted
                ' by supplier.
                If request.fornecedor <> "" Then
                    ' The supplier code must parse as an Integer and belong to an active person,
                    ' and a non-numeric code throws into the catch below.
                    If pPessoas.ConsultarPessoasAtivaPorChave(CInt(request.fornecedor)).RowCount = 0 Then
                        Return BadRequest(String.Format("Pessoa(Fornecedor) de código [{0}] não foi encontrada.", request.fornecedor))
                    End If
                End If

                ''Recebo no parametro EMP|OBR
                pRs = pOBPagar.RetornarParcelasDVQ(request.Usuario, CStr(request.Empresa), request.Obra, request.Empresa.ToString & "|" & request.Obra, request.numeroproc, request.fornecedor, request.notafiscal, request.inicial, request.final)

                ' The recordset returned by the manager, with the company passed both alone and
                ' inside an "Empresa|Obra" string, is mapped to DVQ instalment DTOs.
                lstParcelaProcPag = PreencherListaParcelasDVQ(pRs)

                retorno = Ok(lstParcelaProcPag)

            Catch ex As Exception
                ' Any exception, including conversion failures in the checks above, is returned as
                ' a server error instead of propagating.
                retorno = ResponseHandler.ServerError(ex, "")
            End Try

            Return retorno
        End Function
#End Region

    End Class
End Namespace
