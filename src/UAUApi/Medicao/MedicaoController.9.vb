' Exposes Web API actions that list, detail, approve and disapprove contract measurements, each
' building a component per call, passing the request fields through and wrapping the result in an
' HTTP response. The authenticated user always comes from AutenticadorHandler.UsuarioAutenticado.
' Read actions return Ok with the component's list or DTO, and most map exceptions to
' ResponseHandler.ServerError. AprovarMedicoes handles each measurement on its own and reports one
' outcome per measurement. DesaprovarMedicoesContrato runs the whole batch inside the thread's
' TransactionMgr, so one failure rolls back the work done under it.
Imports System.Web
Imports System.Web.Http
Imports System.Web.Http.Description
Imports UAUApi.Models.Medicao
Imports System.Web.Http.Results
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Comp
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports UAUApi.SoapPrecos
Imports Talledex.UAU.Comp.Configuracao.Model
Imports Talledex.UAU.Comp.Aprovacao
Imports Talledex.UAU.Repositorio.Base
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Medicao.DTOs
Imports System.Web.UI.WebControls

Namespace Medicao

    Partial Public Class MedicaoController
        Inherits System.Web.Http.ApiController

        <Route("RetornarMedicoesMultiplasEmpresas")>
        Function RetornarMedicoesMultiplasEmpresas(request As RetornarMedicoesMultiplasEmpresasRequest) As IHttpActionResult
            Try

                Dim integration As New Talledex.UAU.Comp.IntegracaoMobileAPI.Medicao.MedicaoIntegration
                Dim cGerLogUso As New Talledex.UAU.Comp.GerLogUsoSistema

                ' When listaEmpObra is Nothing or empty, listEmpObra stays empty and String.Join
                ' below yields an empty string.
                Dim listStringEmpObra As String = ""
                Dim listEmpObra As New List(Of String)

                If (Not request.listaEmpObra Is Nothing) AndAlso (request.listaEmpObra.Count > 0) Then
                    listEmpObra = request.listaEmpObra.[Select](Function(x) x.empresa & "|" & x.obra).ToList
                End If

                listStringEmpObra = String.Join(",", listEmpObra.ToArray)

                ' Besides the request fields, the literals 0, "" and 1000 are passed positionally
                ' on every call, and tipoConsultaAprovacao is converted with CInt.
                Dim lista As List(Of MedicaoDTO) = integration.RetornarMedicoes(request.medicao, AutenticadorHandler.UsuarioAutenticado, 0, "", request.contrato, request.departamento, request.cargo, 1000, listStringEmpObra, CInt(request.tipoConsultaAprovacao), request.numero_dias)

                ' The usage log is written only after the query returns; if RetornarMedicoes
                ' throws, the Catch answers without logging.
                cGerLogUso.InserirLogUsoMobile(AutenticadorHandler.UsuarioAutenticado, "RetornarMedicoesMultiplasEmpresas", "Lista das medições pendentes de aprovação")

                Return Ok(lista)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        <Route("RetornarItensMedicao")>
        Function RetornarItensMedicao(request As ConsultaItensMedicoesPendentesRequest) As IHttpActionResult
            Try

                Dim integration As New Talledex.UAU.Comp.IntegracaoMobileAPI.Medicao.MedicaoIntegration

                Dim lista As List(Of GetItensMedicaoDTO) = integration.GetItensMedicao(request.empresa, request.contrato, request.cod_medicao)

                Return Ok(lista)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        <Route("RetornarAprovacaoMedicao")>
        Function RetornarAprovacaoMedicao(request As ConsultaAprovacaoMedicaoRequest) As IHttpActionResult
            Try

                Dim integration As New Talledex.UAU.Comp.IntegracaoMobileAPI.Medicao.MedicaoIntegration

                Dim lista As List(Of GetAprovacaoMedicaoDTO) = integration.GetAprovacaoMedicao(request.empresa, request.contrato, request.cod_medicao)

                Return Ok(lista)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("RetornarDetalhesMedicao")>
        Function RetornarDetalhesMedicao(request As ConsultaAprovacaoMedicaoRequest) As IHttpActionResult
            Dim integration As New Talledex.UAU.Comp.IntegracaoMobileAPI.Medicao.MedicaoIntegration
            Dim AprovacaoMedicao As New List(Of GetAprovacaoMedicaoDTO)
            AprovacaoMedicao = integration.GetAprovacaoMedicao(request.empresa, request.contrato, request.cod_medicao)
            Dim MedicaoItens As New List(Of GetItensMedicaoDTO)
            MedicaoItens = integration.GetItensMedicao(request.empresa, request.contrato, request.cod_medicao)
            Dim comment As New Talledex.UAU.Comp.IntegracaoMobileAPI.Commons.CommonsIntegration
            ' Builds the same key format that AprovarMedicoes uses for comments; empresa 1,
            ' contrato 25, medição 3 give "MEDICAO: 1-25-3".
            Dim stringEmp As String = "MEDICAO: " & request.empresa.ToString() & "-" & request.contrato & "-" & request.cod_medicao

            Dim qntAnexos As Integer
            qntAnexos = comment.QuantidadeDeComentariosAquivosAnexos(stringEmp, request.empresa, -1)

            Dim resultQuery As New GetDetalhesMedicaoDTO
            resultQuery.itens = MedicaoItens
            resultQuery.aprovacoes = AprovacaoMedicao
            resultQuery.qntAnexos = qntAnexos
            Return Ok(resultQuery)
        End Function

        <Route("AprovarMedicoes")>
        Function AprovarMedicoes(ByVal request As AprovaMedicoesRequest) As IHttpActionResult
            ' The thread's transaction manager is taken before the Try so that the Catch can roll
            ' it back.
            Dim trx As TransactionMgr = TransactionMgr.ThreadTransactionMgr
            Dim cMedicao As New GerMedicao
            Dim cMedicaoContrato As New MedicaoContrato
            Dim cIntegration As New Talledex.UAU.Comp.IntegracaoMobileAPI.Medicao.MedicaoIntegration
            Dim resultado As New ResultadoExecucao
            Dim cGerUsuario As New GerUsuarios
            Dim usuario As String = AutenticadorHandler.UsuarioAutenticado
            Try
                ' The department/cargo check runs only when a department is sent; a mismatch
                ' returns HTTP 200 with a single failure entry, and no measurement is processed.
                If Not String.IsNullOrEmpty(request.departamento) Then
                    Dim resultDepCargo As ResultadoExecucao = cGerUsuario.ValidarDepartamentoCargoExisteLotacaoUsuario(usuario, request.departamento, request.cargo)
                    If resultDepCargo.Sucesso = False Then
                        Dim resultErrorDepCargo As New ResultadoExecucaoResponse
                        resultErrorDepCargo.sucesso = False
                        resultErrorDepCargo.mensagem = "Usuário não pertence ao departamento/cargo informado."
                        Dim listResult As New List(Of ResultadoExecucaoResponse)
                        listResult.Add(resultErrorDepCargo)
                        Return Ok(listResult)
                    End If
                End If

                Dim valorMedicao As Double
                Dim resultado_medicao As ResultadoExecucao
                Dim listResultMed As New List(Of ResultadoExecucaoResponse)
                Dim resultErrorMed As ResultadoExecucaoResponse
                For Each med As AprovaMedicaoRequest In request.Medicoes
                    ' Validation uses the overload that takes separate values, with the fixed
                    ' flags False, True, True.
                    resultado_medicao = ValidarAprovacaoMedicaoContrato(med.empresa, med.contrato, med.cod_medicao, usuario, med.obra, request.departamento, request.cargo, False, True, True)
                    If Not resultado_medicao.Sucesso Then
                        listResultMed.Add(New ResultadoExecucaoResponse With {.sucesso = False, .mensagem = resultado_medicao.Mensagem})
                        Continue For
                    End If


                    'Antes de aprovar a medição, deverá ser verificado se existe saldo restante de adiantamento ou   
                    'desconto da fatura aglutinada que não está vinculado à medição. Caso exista, não deverá permitir aprovar a medição 
                    valorMedicao = cMedicao.BuscarValorLiquidoMedicao(med.empresa, med.contrato, med.cod_medicao)
                    Dim msgIpd86891 As String = ""
                    ' The net value fetched just above is what TestaAdiantamento checks against
                    ' the advance and direct-billing balance; a failure skips this measurement
                    ' only.
                    If (Not cMedicaoContrato.TestaAdiantamento(med.empresa, med.contrato, valorMedicao, aprovacao:=True, obra:=med.obra, ignorarEstorno:=True, Medicao:=med.cod_medicao, pMostrarMsgSaldoFaturamentoDireto:=False, fmtedit:="###,###,###,###,##0.000000")) Then
                        msgIpd86891 = "O saldo de faturamento direto excede o que ainda pode ser medido para este item." & vbNewLine & "Para seguir com a aprovação, é necessário vincular o saldo restante do faturamento direto à medição." & vbNewLine & IIf(msgIpd86891 <> "", msgIpd86891, "")
                        listResultMed.Add(New ResultadoExecucaoResponse With {.sucesso = False, .mensagem = msgIpd86891})
                        Continue For
                    End If

                    'Pendência 93892
                    Dim cGerDesc As New GerDescontosContrato
                    ' A failed minimum-retention check does not block approval; it records an
                    ' automatic comment under the measurement key and refreshes its attachment
                    ' links, then approval continues.
                    Dim resultValidacao As ResultadoExecucao = cGerDesc.ValidarValorMinimoRetencaoCalcDescMedicao(med.empresa, med.contrato, med.cod_medicao, "$")
                    If Not resultValidacao.Sucesso Then
                        Dim chaveCom As String = "MEDICAO: " & med.empresa & "-" & med.contrato & "-" & med.cod_medicao
                        Dim cGerAnexo As New GerAnexo
                        cGerAnexo.InserirComentario(GerAnexo.TipoComentario.MSG_Automatica, chaveCom, resultValidacao.Mensagem, Now, usuario.ToUpper, med.empresa, tipoSelecao:=GerAnexo.TipoSelecaoComentario.Automatica)
                        cGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Medicao, chaveCom, med.empresa, True)
                    End If

                    ' resultado is overwritten for each measurement, and the user name is
                    ' uppercased before being passed.
                    resultado = cMedicaoContrato.AprovarMedicoes(med.empresa, med.contrato, med.cod_medicao, usuario.ToUpper, med.obra, request.departamento, request.cargo, med.cod_justificativa, med.obs_justificativa)
                    resultErrorMed = New ResultadoExecucaoResponse()
                    If resultado.Sucesso Then
                        Dim rMedicao As New Talledex.UAU.Repositorio.Medicoes
                        ' The measurement is reloaded after approval so that the status and
                        ' Ultima_med tested below are the stored values.
                        rMedicao.LoadByPrimaryKey(med.cod_medicao, med.contrato, med.empresa)

                        ' Discounts and additions are recalculated only for status 1 or 2; any
                        ' other status goes straight to reporting success.
                        If rMedicao.Status_med = 1 Or rMedicao.Status_med = 2 Then
                            ' The component is prepared with the FormatarCasasDecPreco(2) value
                            ' and then recalculates this measurement, the same order the web
                            ' approval path uses.
                            cMedicaoContrato.PrepararAmbiente(False, (New FormatarUtil().FormatarCasasDecPreco(2)))
                            cMedicaoContrato.CalcularDescontosEAcrescimos(rMedicao.Empresa_med, rMedicao.Contrato_med, rMedicao.Cod_med)

                            'BEGIN RNCV-6726
                            If rMedicao.Ultima_med = 1 Then
                                trx.BeginTransaction()

                                resultado = cMedicaoContrato.AtualizaSituacaoContratoUltimaMedicao(med.empresa, med.contrato)
                                If Not resultado.Sucesso Then
                                    trx.RollbackTransaction()
                                Else
                                    trx.CommitTransaction()
                                End If

                            End If
                            'END RNCV-6726
                        End If

                        resultErrorMed.sucesso = True
                        ' A Nothing message compares equal to "" in VB, so this turns a Nothing
                        ' message into an empty string.
                        resultErrorMed.mensagem = If(resultado.Mensagem <> "", resultado.Mensagem, "")
                    Else
                        resultErrorMed.sucesso = False
                        resultErrorMed.mensagem = resultado.Mensagem
                    End If

                    listResultMed.Add(resultErrorMed)

                Next
                Dim cGerLogUso As New GerLogUsoSistema

                ' One log entry is written per batch, after all measurements, and only when no
                ' exception occurred.
                cGerLogUso.InserirLogUsoMobile(usuario, "AprovarMedicoes", "Aprovar medição")

                Return Ok(listResultMed)
            Catch ex As Exception
                ' Rolls back any transaction opened for a last-measurement update before the error
                ' response is built.
                If Not trx Is Nothing Then
                    trx.RollbackTransaction()
                End If
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        <Route("DesaprovarMedicoesContrato")>
        Function DesaprovarMedicoesContrato(ByVal request As DesaprovarMedicoesContratoRequest) As IHttpActionResult
            Dim cGerMedicao As New GerMedicao
            Dim cResultadoExecucao As New ResultadoExecucao
            Dim cIntegration As New Talledex.UAU.Comp.IntegracaoMobileAPI.Medicao.MedicaoIntegration
            Dim trx As TransactionMgr = TransactionMgr.ThreadTransactionMgr
            Try
                ' One transaction covers the whole batch, so the first failure rolls back the work
                ' done under it and returns BadRequest with that measurement's message.
                trx.BeginTransaction()
                For Each med As MedicaoRequest In request.Medicoes
                    ' The CInt conversions throw on values that can't be converted, which lands in
                    ' the Catch and rolls back the transaction.
                    cResultadoExecucao = cGerMedicao.DesaprovarMedicoesContrato(med.empresa, CInt(med.contrato), CInt(med.cod_medicao),
                                                                                med.statusAnteriorMedicao, request.justificativa, AutenticadorHandler.UsuarioAutenticado, "")
                    If Not cResultadoExecucao.Sucesso Then
                        trx.RollbackTransaction()
                        Return BadRequest(cResultadoExecucao.Mensagem)
                    End If

                Next
                trx.CommitTransaction()
                Return Ok(cResultadoExecucao)
            Catch ex As Exception
                trx.RollbackTransaction()
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        <Route("ConsultaAprovacoesAnteriores")>
        Function ConsultarAprovacoesAnteriores(request As List(Of ConsultaAprovacaoMedicaoRequest)) As IHttpActionResult
            Try
                Dim resultado As New ResultadoExecucao
                Dim cMedicao As New GerMedicao

                Dim aprovacao As New ConsultaUsuariosAprovacoesMedicaoRequest
                Dim usuarios As New List(Of String)
                Dim medicoes As New List(Of ConsultaUsuariosAprovacoesMedicaoRequest)

                ' Each request item triggers one approval query, and the output keeps the input
                ' order with one entry per item.
                For Each medicao As ConsultaAprovacaoMedicaoRequest In request
                    Dim dadosAprovacoes = cMedicao.ConsultaAprovacaoMedicao(medicao.empresa, medicao.contrato, medicao.cod_medicao)
                    ' Reads the first table of the result and builds a string from the
                    ' UsrAprov_apmed column of each row, giving the users who approved that
                    ' measurement.
                    usuarios = dadosAprovacoes.GetDataSet().Tables(0).AsEnumerable().[Select](Function(aprov) New String(CType(aprov("UsrAprov_apmed"), Char()))).ToList

                    aprovacao = New ConsultaUsuariosAprovacoesMedicaoRequest
                    aprovacao.cod_medicao = medicao.cod_medicao
                    aprovacao.contrato = medicao.contrato
                    aprovacao.empresa = medicao.empresa
                    aprovacao.usuarios = usuarios
                    medicoes.Add(aprovacao)

                Next
                Return Ok(medicoes)
            Catch ex As Exception
                ' The exception is rethrown instead of being mapped through ResponseHandler, so
                ' the Web API pipeline decides the error response.
                Throw
            End Try
        End Function

    End Class

End Namespace
