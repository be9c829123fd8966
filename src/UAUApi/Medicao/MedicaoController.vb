Imports System.Web.Http
Imports Talledex.UAU.AppService.Core
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Aprovacao
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.Comp.GerAnexo
Imports Talledex.UAU.Comp.GerMedicao
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models
Imports UAUApi.Models.Medicao

Namespace Medicao
<RoutePrefix("api/v{version:apiVersion}/Medicao")>
Partial Public Class MedicaoController
    Inherits System.Web.Http.ApiController

    Private Property listaItensMedicao As List(Of ItensMedicaoInfo)

    <Route("InicializarRelatorioMedicao")>
    Public Function InicializarRelatorioMedicao(request As InicializarRelatorioMedicaoRequest) As IHttpActionResult
        Try
            Dim rel_obras As New Talledex.UAU.Obras.RelatorioMedicao(request.empresa, request.obra, request.contrato, request.medicao, request.detalhar_desc_adiant, request.mostrar_obs_contrato, request.mostrar_estrutura_itens_med)
            Dim rel_medicao As UAUApi.Models.Medicao.RelatorioMedicao = Utilitarios.ConvertModelOrInfo(Of UAUApi.Models.Medicao.RelatorioMedicao)(rel_obras, New String() {"listatotaismedacumulada", "listatotaismedatual"})
            For Each totais In rel_obras.listaTotaisMedAcumulada.itens
                Dim total As UAUApi.Models.Medicao.listaTotais = Utilitarios.ConvertModelOrInfo(Of UAUApi.Models.Medicao.listaTotais)(totais, Nothing)
                rel_medicao.listaTotaisMedAcumulada.itens.Add(total)
            Next
            For Each totais In rel_obras.listaTotaisMedAtual.itens
                Dim total As UAUApi.Models.Medicao.listaTotais = Utilitarios.ConvertModelOrInfo(Of UAUApi.Models.Medicao.listaTotais)(totais, Nothing)
                rel_medicao.listaTotaisMedAtual.itens.Add(total)
            Next

            Return Ok(rel_medicao)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ContaMedicoesPendentes")>
    Public Function ContaMedicoesPendentes(request As ContaMedicoesPendentesRequest) As IHttpActionResult
        Try
            Dim med As New Talledex.UAU.Comp.GerMedicao
            Dim ds As New DataSet
            ds = med.ContaMedicoesPendentes(AutenticadorHandler.UsuarioAutenticado()).GetDataSet
            Return Utilitarios.RetornaDataSetJson(ds)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    Public Function QuantidadeMedicoesPendentes(login_usuario) As Integer
        Try
            Dim med As New Talledex.UAU.Comp.GerMedicao
            Dim ds As DataSet = med.ContaMedicoesPendentes(login_usuario).GetDataSet
            If ds.Tables(0).Rows.Count > 0 Then
                Dim row As DataRow = ds.Tables(0).Rows(0)
                Return row("Quantidade")
            End If
            Return 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    <Route("ConsultarMedicaoPendente")>
    Public Function ConsultarMedicaoPendente(request As ConsultarMedicaoPendenteRequest) As IHttpActionResult
        Try
            Dim med As New Talledex.UAU.Comp.GerMedicao
            Dim ds As New DataSet
            ds = med.ConsultarMedicaoPendente(AutenticadorHandler.UsuarioAutenticado(), request.empresa, request.obra, request.contrato, request.medicao, request.departamento, request.cargo)
            Return Utilitarios.RetornaDataSetJson(ds)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ConsultaMedicoesPendentesPorEmpresaObra")>
    Public Function ConsultaMedicoesPendentesPorEmpresaObra(request As ConsultaMedicoesPendentesPorEmpresaObraRequest) As IHttpActionResult
        Try
            Dim med As New Talledex.UAU.Comp.GerMedicao
            Dim ds As New DataSet()
            ds = med.ConsultaMedicoesPendentes(AutenticadorHandler.UsuarioAutenticado(), request.limit, request.where_clausule,
                                               request.empresa, request.obra, request.departamento, request.cargo, "",
                                               EnTipoConsultaAprovacao.PendentesUsuario, 0, 0, 0).GetDataSet
            Return Utilitarios.RetornaDataSetJson(ds)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ConsultaItensMedicoesPendentes")>
    Public Function ConsultaItensMedicoesPendentes(request As ConsultaItensMedicoesPendentesRequest) As IHttpActionResult
        Try
            Dim med As New Talledex.UAU.Comp.GerMedicao
            Dim ds As New DataSet
            ds = med.ConsultaItensMedicoesPendentes(request.empresa, request.contrato, request.cod_medicao).GetDataSet
            Return Utilitarios.RetornaDataSetJson(ds)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ConsultaAprovacaoMedicao")>
    Public Function ConsultaAprovacaoMedicao(request As ConsultaAprovacaoMedicaoRequest) As IHttpActionResult
        Try
            Dim med As New Talledex.UAU.Comp.GerMedicao
            Dim ds As New DataSet
            ds = med.ConsultaAprovacaoMedicao(request.empresa, request.contrato, request.cod_medicao).GetDataSet
            Return Utilitarios.RetornaDataSetJson(ds)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Aprova uma medição já existente. Essa função retorna 2 blocos de dados. O BLOCO1 é o resultado da aprovação.
    ''' </summary>
    ''' <param name="empresa">Código da empresa do contrato</param>
    ''' <param name="departamento">Departamento que de onde está partindo uma aprovação</param>
    ''' <param name="cargo">Cargo que está atuando na aprovação</param>
    ''' <param name="cod_justificativa">Código da justificativa de aprovação</param>
    ''' <param name="obs_justificativa">Observação da justificativa a ser registrada no histórico da aprovação</param>
    ''' <param name="contrato">Código do contrato</param>
    ''' <param name="cod_medicao">Código da medição</param>
    ''' <param name="usuario">Usuário que está tentando aprovar o contrato</param>
    ''' <param name="obra">Código da obra do contrato</param>
    <Route("AprovaMedicao")>
    Public Function AprovaMedicao(request As AprovaMedicaoRequest) As IHttpActionResult

        Dim Transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            Dim med As New GerMedicao
            Dim res As New Talledex.UAU.Comp.ResultadoExecucao
            Dim uss As New GerUsuarios
            Dim rep_med As New Medicoes
            Dim cont_med As New MedicaoContrato
            Dim ident_med As String
            Dim anexos As New GerAnexo
            Dim obj_desconto As New GerDescontosContrato
            If Not String.IsNullOrEmpty(request.departamento) AndAlso Not uss.ValidarDepartamentoCargoExisteLotacaoUsuario(AutenticadorHandler.UsuarioAutenticado(), request.departamento, request.cargo).Sucesso Then
                res.Mensagem = "Usuário não pertence ao departamento/cargo informado."
                Return ResponseHandler.OkResultadoExecusao(res, "")
            End If
            res = obj_desconto.ValidarValorMinimoRetencaoCalcDescMedicao(request.empresa, request.contrato, request.cod_medicao, "$")
            If Not res.Sucesso Then
                ident_med = "MEDICAO: " & request.empresa & "-" & request.contrato & "-" & request.cod_medicao
                anexos.InserirComentario(GerAnexo.TipoComentario.AlertaAprovacao, ident_med, res.Mensagem, Now, AutenticadorHandler.UsuarioAutenticado().ToUpper, request.empresa, Nothing, GerAnexo.TipoSelecaoComentario.Sistema, Nothing)
                anexos.AtualizarVinculos(TipoAnexo.Comentario, ident_med, request.empresa, True)
            End If

            res = cont_med.AprovaMedicao(request.empresa, request.contrato, request.cod_medicao, AutenticadorHandler.UsuarioAutenticado().ToUpper, request.obra, request.departamento, request.cargo, request.cod_justificativa, request.obs_justificativa, True)
            If res.Sucesso Then
                rep_med.LoadByPrimaryKey(request.cod_medicao, request.contrato, request.empresa)
                If rep_med.Ultima_med = SimNao.Sim And (rep_med.Status_med = StatusMedicao.Aberta Or
                        rep_med.Status_med = StatusMedicao.RejStandBy) Then
                    Transacao.BeginTransaction()
                    res = cont_med.AtualizaSituacaoContratoUltimaMedicao(request.empresa, request.contrato)
                    If Not res.Sucesso Then
                        Transacao.RollbackTransaction()
                    Else
                        Transacao.CommitTransaction()
                    End If
                    res.Sucesso = True
                End If
            End If
            Return ResponseHandler.OkResultadoExecusao(res, "")

        Catch ex As Exception
            If Transacao IsNot Nothing Then
                Transacao.RollbackTransaction()
            End If
            Return ResponseHandler.ServerError(ex, "")

        End Try
    End Function

    ''' <summary>
    ''' Esta função recebe como parâmetros a Empresa, Contrato, Código da Medição que está sendo aprovada, o Usuário que está tentando aprovar, Departamento e Cargo do Usuário que está aprovando.
    '''  A função valida se o Usuário tem permissão para aprovar o contrato/medição no Departamento/Cargo escolhido. Retornará um resultado de execução com sucesso TRUE e Mensagem vazia caso ele possa aprovar ou FALSO com mensagem de ERRO.
    ''' </summary>
    ''' <param name="empresa">Código da empresa do contrato</param>
    ''' <param name="departamento">Departamento que de onde está partindo uma aprovação</param>
    ''' <param name="cargo">Cargo que está atuando na aprovação</param>
    ''' <param name="contrato">Código do contrato</param>
    ''' <param name="cod_medicao">Código da medição</param>
    ''' <param name="usuario">Usuário que está tentando aprovar o contrato</param>
    ''' <param name="obra">Código da obra do contrato</param>
    <Route("ValidaAprovacaoMedicao")>
    Public Function ValidaAprovacaoMedicao(request As ValidaAprovacaoMedicaoRequest) As IHttpActionResult
        Try
            Dim val As New ValidacoesContrato
            Dim res As New Talledex.UAU.Comp.ResultadoExecucao
            res = val.ValidaAprovacaoMedicao(request.empresa, request.contrato, request.cod_medicao,
                                             request.usuario.ToUpper, request.obra, request.departamento, request.cargo,
                                             request.podeaprovarfora_sequencia, True, 0)
            Return ResponseHandler.OkResultadoExecusao(res, "")
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ConsultaItensMedicaoComAdiantamentoPorItem")>
    Public Function ConsultaItensMedicaoComAdiantamentoPorItem(request As ConsultaItensMedicaoComAdiantamentoPorItemRequest) As IHttpActionResult
        Try
            Dim med As New Talledex.UAU.Comp.GerMedicao
            Dim ds As New DataSet
            ds = med.ConsultaItensMedicaoComAdiantamentoPorItem(request.empresa, request.contrato, request.medicao).GetDataSet
            Return Utilitarios.RetornaDataSetJson(ds)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ValidarExclusaoItemMedicao")>
    Public Function ValidarExclusaoItemMedicao(request As ValidarExclusaoItemMedicaoRequest) As IHttpActionResult
        Try
            Dim listainfo As New GerMedicaoCOM
            Dim res As New Talledex.UAU.Comp.ResultadoExecucao
            res = listainfo.ValidarExclusaoItemMedicao(request.empresa, request.obra, request.contrato, request.medicao, request.item_medicao, request.item_contrato_medicao, request.usuario)
            Return ResponseHandler.OkResultadoExecusao(res, "")
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ValidarExclusaoAcompItemMedicao")>
    Public Function ValidarExclusaoAcompItemMedicao(request As ValidarExclusaoAcompItemMedicaoRequest) As IHttpActionResult
        Try
            Dim med As New GerMedicao
            Dim res As New Talledex.UAU.Comp.ResultadoExecucao
            res = med.ValidarExclusaoAcompItemMedicao(request.empresa, request.obra, request.contrato, request.medicao, request.usuario, request.valor_acomp_excluido, request.valor_medicao)
            Return ResponseHandler.OkResultadoExecusao(res, "")
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Essa função recebe como parâmetros o Contrato e a Medição que está sendo aprovada e o Usuário que está tentando aprovar.
    '''  A função tentará aprovar a medição fazendo as seguintes validações: se existe o usuário, obra, contrato e medição. Certificando-se de que esse usuário pode aprovar essa obra/contrato e medição.
    ''' </summary>
    ''' <param name="empresa">Código da empresa do contrato</param>
    ''' <param name="contrato">Código do contrato</param>
    ''' <param name="usuario">Usuário que está tentando aprovar o contrato</param>
    ''' <param name="medicao">Código da medição</param>
    ''' <param name="departamento">Departamento que de onde está partindo uma aprovação</param>
    ''' <param name="cargo">Cargo que está atuando na aprovação</param>
    ''' <param name="obra">Código da obra do contrato</param>
    <Route("AprovarMedicaoContratoWEB")>
    Public Function AprovarMedicaoContratoWEB(request As AprovarMedicaoContratoWEBRequest) As IHttpActionResult

        Dim med As New GerMedicao
        Dim res As New Talledex.UAU.Comp.ResultadoExecucao
        Dim uss As New GerUsuarios
        Dim cont_med As New MedicaoContrato(False)
        Dim rep_med As New Medicoes
        Dim clcul_med As New MedicaoContrato()
        Dim mensagem_valor_diferente As String
        Dim Transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim ident_med As String
        Dim anexos As New GerAnexo
        Dim obj_desconto As New GerDescontosContrato
        Dim valor_med As Double
        Dim msg_erro As String = ""

        Try
            res.Sucesso = True
            If Not String.IsNullOrEmpty(request.departamento) AndAlso Not uss.ValidarDepartamentoCargoExisteLotacaoUsuario(AutenticadorHandler.UsuarioAutenticado(), request.departamento, request.cargo).Sucesso Then
                res.Sucesso = False
                res.Mensagem = "Usuário não pertence ao departamento/cargo informado."
                Return ResponseHandler.OkResultadoExecusao(res)
            End If
            res = ValidarAprovacaoMedicaoContrato(request.empresa, request.contrato, request.medicao, AutenticadorHandler.UsuarioAutenticado(), request.obra, request.departamento, request.cargo, False, True, True)
            If Not res.Sucesso Then
                Return ResponseHandler.OkResultadoExecusao(res)
            End If
            'antes de passar pelo parametro da legislacao, vamos checar a interlocucao dos valores com o faturamento direto
            valor_med = med.BuscarValorLiquidoMedicao(request.empresa, request.contrato, request.medicao)
            If Not (clcul_med.TestaAdiantamento(request.empresa, request.contrato, valor_med, True, request.obra, 0, False, 0, msg_erro, True,
                                                request.medicao, False, "###,###,###,###,##0.000000")) Then
                res.Sucesso = False
                res.Mensagem = "O saldo de faturamento direto excede o que ainda pode ser medido para este item." & vbCrLf &
                               "Para seguir com a aprovação, é necessário vincular o saldo restante do faturamento direto à medição." & vbCrLf &
                               IIf(msg_erro <> "", msg_erro, "")
                Return ResponseHandler.OkResultadoExecusao(res)
            End If

            res = obj_desconto.ValidarValorMinimoRetencaoCalcDescMedicao(request.empresa, request.contrato, request.medicao, "$")
            If Not res.Sucesso Then
                ident_med = "MEDICAO: " & request.empresa & "-" & request.contrato & "-" & request.medicao
                anexos.InserirComentario(GerAnexo.TipoComentario.AlertaAprovacao, ident_med, res.Mensagem, Now, AutenticadorHandler.UsuarioAutenticado().ToUpper, request.empresa, Nothing, GerAnexo.TipoSelecaoComentario.Sistema)
                anexos.AtualizarVinculos(TipoAnexo.Comentario, ident_med, request.empresa, True)
            End If

            res = cont_med.AprovaMedicao(request.empresa, request.contrato, request.medicao, AutenticadorHandler.UsuarioAutenticado().ToUpper, request.obra, request.departamento, request.cargo, 0, "", False)
            If res.Sucesso Then
                rep_med.LoadByPrimaryKey(request.medicao, request.contrato, request.empresa)
                If rep_med.Status_med = StatusMedicao.Aberta Or rep_med.Status_med = StatusMedicao.RejStandBy Then
                    'Antes de verificar a última, como na aprovação ele não recalcula a medição, é preciso garantir que todos os registros estejam com o valor atualizado.
                    'Coloquei esse recálculo dentro da condição de status aberta, pois, como já garante que está com valor defasado com o delete, faz mais sentido aqui.
                    'Porém, se há necessidade de fazer em todos os casos, pode-se jogar para dentro dessa ou até definir como 1ª instrução da função. Como apelidar.
                    clcul_med.PrepararAmbiente(False, IIf(2 > 6, 6, 2))
                    clcul_med.CalcularDescontosEAcrescimos(rep_med.Empresa_med, rep_med.Contrato_med, rep_med.Cod_med)

                    If rep_med.Ultima_med = SimNao.Sim Then
                        Transacao.BeginTransaction()
                        res = cont_med.AtualizaSituacaoContratoUltimaMedicao(request.empresa, request.contrato)
                        If Not res.Sucesso Then
                            Transacao.RollbackTransaction()
                        Else
                            Transacao.CommitTransaction()
                        End If
                        res.Sucesso = True
                    End If
                End If
            End If
            'antes de retornar, vamos recalcular para atribuir os novos valores referentes ao aditivo_liquido_med
            'a recalculacao do ultimo item ja executaria o primeiro. Eh usado quando eh ultima medicao e possui saldo
            cont_med.CalcularDescontosEAcrescimos(request.empresa, request.contrato, request.medicao)
            Return ResponseHandler.OkResultadoExecusao(res)
        Catch ex As Exception
            If (Transacao IsNot Nothing) Then Transacao.RollbackTransaction()
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ValidarAprovacaoMedicaoContrato")>
    Public Function ValidarAprovacaoMedicaoContrato(request As ValidarAprovacaoMedicaoContratoRequest) As IHttpActionResult
        Try
            Return ResponseHandler.OkResultadoExecusao(ValidarAprovacaoMedicaoContrato(request.empresa,
                                                                                       request.contrato,
                                                                                       request.codigo_medicao,
                                                                                       request.usuario,
                                                                                       request.obra,
                                                                                       request.departamento,
                                                                                       request.cargo,
                                                                                       request.pode_aprovar_fora_sequencia,
                                                                                       request.validar_usuario_aprovou,
                                                                                       request.validar_excedente_med,
                                                                                       0), "")
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Esta função recebe como parâmetros o Contrato, o Código da Medição e o Usuário que está tentando aprovar. O método então verifica se o Usuário/Contrato/Medição realmente existe no sistema, ou seja, que o codigo da obra do contrato é de fato autêntico, que existem critérios de aprovação e etc... Retornará um resultado de execução com sucesso TRUE e Mensagem vazia caso ele possa aprovar ou FALSO com mensagem de ERRO.
    ''' </summary>
    ''' <param name="empresa">Código da empresa do contrato</param>
    ''' <param name="contrato">Código do contrato</param>
    ''' <param name="medicao">Código da medição</param>
    ''' <param name="departamento">Departamento que de onde está partindo uma aprovação</param>
    ''' <param name="cargo">Cargo que está atuando na aprovação</param>
    ''' <param name="usuario">Usuário que está tentando aprovar o contrato</param>
    <Route("ConsultarAprovacaoMedicaoPorUsuario")>
    Public Function ConsultarAprovacaoMedicaoPorUsuario(request As ConsultarAprovacaoMedicaoPorUsuarioRequest) As IHttpActionResult
        Try
            Dim med As New Talledex.UAU.Comp.GerMedicao
            Return ResponseHandler.OkResultadoExecusao(New Talledex.UAU.Comp.ResultadoExecucao With
                                                       {
                                                        .Sucesso = med.ConsultarAprovacaoMedicaoPorUsuario(request.contrato, request.codigo_medicao, request.empresa, request.usuario).RowCount > 0
                                                        }, "")

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("AdicionarItemEmMedicaoAberta")>
    Public Function AdicionarItemEmMedicaoAberta(request As AdicionarItemEmMedicaoAbertaRequest) As IHttpActionResult
        Try
            Dim reg_med As New GerMedicao
            Dim MsgResp As New Talledex.UAU.Comp.ResultadoExecucao
            Dim Resp(1) As String
            MsgResp = reg_med.AdicionarItemEmMedicaoAberta(reg_med.GerarListaInfoItensMedicao(request.data))
            Resp(0) = MsgResp.Sucesso.ToString
            Resp(1) = MsgResp.Mensagem
            Return Me.Ok(Resp)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("GerarMedicao")>
    Public Function GerarMedicao(request As GerarMedicaoRequest) As IHttpActionResult
        Try
            Dim med As New GerMedicao
            Dim ls_registrot As New GerMedicao.RetornoMedicao
            ls_registrot = med.GerarMedicao(med.GerarListaInfoMedicao(request.data), request.acao)
            Return Me.Ok(ls_registrot)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("BuscarNumeroProximaMedicao")>
    Public Function BuscarNumeroProximaMedicao(request As BuscarNumeroProximaMedicaoRequest) As IHttpActionResult
        Try
            Dim med As New GerMedicao
            Return Me.Ok(CInt(med.RetornarMaiorMedicaoPorContrato(request.codigo_empresa, request.codigo_contrato)) + 1)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ConsultarMunicipioPrestServicoAtivos")>
    Public Function ConsultarMunicipioPrestServicoAtivos() As IHttpActionResult
        Dim med As New GerMedicao
        Try
            Return Utilitarios.RetornaDataSetJson(med.ConsultarCidadesAtivas)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("VerificarSeContratoAprovado")>
    Public Function VerificarSeContratoAprovado(request As VerificarSeContratoAprovadoRequest) As IHttpActionResult
        Try
            Dim med As New GerMedicao
            Return ResponseHandler.OkResultadoExecusao(med.VerificarSeContratoAprovado(request.empresa,
                                                                                       request.contrato), "")
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

End Class
End Namespace
