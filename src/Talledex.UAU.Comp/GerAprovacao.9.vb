' Builds approval-panel queries and runs approval actions for payment, DVQ, medição, cotação,
' contract, order, planning and requisition processes. ConsultarProcessoAprovadoPorTipo routes a
' process type to another manager's query or to a helper in this class. The payment and cotação
' queries are assembled here as SQL text around subqueries produced by GerProcessoPagamento and
' GerCotacao, then run through a repository's LoadSqlRecordset. Approving or disapproving a
' payment always validates first and calls AprovarProcesso only after validation succeeds. The
' methods keep no state between calls; each creates the manager objects it needs.
Option Strict Off
Option Explicit On

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Aprovacao
Imports System.Text

Partial Public Class GerAprovacao
    Inherits UAU.Comp.DtoAprovacao


    ''' <summary>
    ''' Exactly one source is queried per type, and any type without a case throws. Only the
    ''' Requisicao branch uses tipoRequisicaoCompra. Only Planejamento uses departamento, cargo and
    ''' visualizarValoresObra. Every other branch receives just login and empresaObra.
    ''' </summary>
    Public Function ConsultarProcessoAprovadoPorTipo(tipo As Aprovacao.Enumeradores.TipoProcessoPainelAprovacao, login As String, Optional empresaObra As String = "", Optional departamento As String = "", Optional cargo As String = "", Optional tipoRequisicaoCompra As Aprovacao.Enumeradores.TipoProcessoPainelAprovacao = Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.Requisicao, Optional visualizarValoresObra As Boolean = False) As Recordset
        Try
            Dim rs As New UAUrecordset()
            Dim ConfiguracoesUAU As New GerConfiguracoesUAU()

            Select Case tipo
                Case Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.DVQ
                    Dim procPagamento As New GerProcessoPagamento()
                    rs = procPagamento.ConsultarDVQAprovadoPorUsuarioEmpresaObra(login, empresaObra)

                Case Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.Pagamento
                    Dim procPagamento As New GerProcessoPagamento()
                    rs = procPagamento.ConsultarPagamentoAprovadoPorUsuarioEmpresaObra(login, empresaObra)

                Case Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.Medicao
                    Dim medicao As New GerMedicao()
                    rs = medicao.ConsultarMedicaoAprovadaPorUsuarioEmpresaObra(login, empresaObra, 0, 0, 0)

                Case Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.Cotacao
                    ' Cotação is the only branch answered by this class's own SQL builder rather
                    ' than by another manager class.
                    rs = ConsultarTipoProcessoCotacaoAprovado(login, empresaObra)

                Case Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.ConfirmaCotacao
                    Dim simulacoes As New GerSimulacao()
                    rs = simulacoes.ConsultarConfCotacaoAprovadoPorUsuarioEmpresaObra(login, empresaObra, 0, 0)

                Case Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.Contrato
                    Dim contratos As New GerContratos()
                    rs = contratos.ConsultarContratoAprovadoPorUsuarioEmpresaObra(login, empresaObra)

                Case Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.Pedidos
                    Dim itensPedidosCompra As New GerItensPedidos()
                    ' Orders are always queried as EnTipoPedido.Material_Servico, with the fixed 0
                    ' and -1 arguments, so this dispatcher cannot narrow them further.
                    rs = itensPedidosCompra.ConsultarPedidoCompraAprovadoPorUsuarioEmpresaObra(login, empresaObra, 0, -1, Aprovacao.Enumeradores.EnTipoPedido.Material_Servico)

                Case Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.Planejamento
                    ' Planejamento is the only branch that names EnTipoConsultaAprovacao.Aprovados
                    ' explicitly. It also passes a fixed 1.
                    rs = ConsultarTipoProcessoPlanejamento(login, empresaObra, Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Aprovados, departamento, cargo, 1, visualizarValoresObra)
                Case Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.Requisicao
                    rs = ConsultarRequisicaoCompraComAprovUsuario(login, empresaObra, tipoRequisicaoCompra)
                Case Else
                    ' The message is shown as is, so any new enum value needs its own Case here or
                    ' it fails at run time.
                    Throw New Exception("Foi informado um tipo de processo inválido.")
            End Select

            Return rs

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its stack trace intact. This Catch
            ' adds no handling, and the same holds for every Catch in this file.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Pending DVQ instalments come from ConsultarDVQParcelasPorProcesso with a fixed 0 and two
    ''' empty strings, so only login and empresaObra filter the result. Approved DVQs use a
    ''' different query in the dispatcher above.
    ''' </summary>
    Public Function ConsultarTipoProcessoDVQ(login As String, empresaObra As String) As Recordset
        Try
            Dim procPagamento As New GerProcessoPagamento()
            Dim rs As New UAUrecordset()

            rs = procPagamento.ConsultarDVQParcelasPorProcesso(login, 0, "", "", empresaObra)

            Return rs
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Wraps the summarised payment-emission query as the derived table CONSULTA. It adds the
    ''' process total, a row number, a fixed approver position and two day counts per instalment
    ''' row.
    ''' </summary>
    Public Function ConsultarTipoProcessoPagamento(login As String, Optional empresaObra As String = "") As Recordset
        Try
            Dim procPagamento As New GerProcessoPagamento()

            Dim rs As New UAUrecordset()
            Dim aprovacoesProcessos As New AprovacoesProcessos()
            Dim listaAprovProcessos As New List(Of AprovacoesProcessos)
            Dim impressao As New Repositorio.Dados_Proc()

            Dim scriptCOnsultaProcessos As New StringBuilder
            Dim scriptProcessos As New StringBuilder

            ' The outer query relies on this inner query exposing Empresa_proc, Obra_Proc,
            ' Num_Proc and NumParc_Proc, because every join and apply below keys on them.
            scriptCOnsultaProcessos.Append(procPagamento.MontaConsultaProcEmissaoResumido(login, 0, 0, "", empresaObra, "0", False))

            scriptProcessos.Append("SELECT CONSULTA.*, SequenciaParcelaProcesso.NumSeqParcela_pps, DadosProcParam.QtdeParcelas_ProcPar,")

            ' This correlated sum covers all instalments with the same company, work and process
            ' number, so every instalment row carries the whole process value. Example:
            ' instalments of 100 and 250 both show 350.
            scriptProcessos.Append("(SELECT SUM(pp.ValorParc_Proc) AS TotalProcesso FROM Parc_Proc AS pp WHERE pp.Empresa_proc = CONSULTA.Empresa_proc AND pp.Num_Proc = CONSULTA.Num_Proc AND pp.Obra_Proc = CONSULTA.Obra_Proc ) as ValorProcesso, ")

            ' Numbering runs across the whole result by payment date, not per process, and rows
            ' with equal dates have no defined order between them.
            scriptProcessos.Append(" ROW_NUMBER() OVER(ORDER BY DtPagParc_Proc ASC) AS Row, ")

            ' Payment rows never compute an approver sequence. The position is 0 on every row,
            ' which the legend in MontarCrossApplySequenciaAprovador calls the current approver.
            scriptProcessos.Append(" 0 As PosicaoDoAprovador, ")

            ' dataInicial is the latest of the four confirmation and approval dates from the
            ' dataInicialEmissao apply below. If all four are null, DiasTotais is null.
            scriptProcessos.AppendLine(" DATEDIFF(DAY, dataInicialEmissao.dataInicial, GETDATE()) AS DiasTotais, ")
            ' DiasAprovacao falls back to DiasTotais when the instalment has no AprovEmissao row,
            ' because MAX over no rows is null. Example: no approvals and dataInicial five days
            ' ago gives 5 for both columns.
            scriptProcessos.AppendLine("  CASE 
                                        WHEN TotalDeAprovacoes.DiasAprovacao IS NULL THEN DATEDIFF(DAY, dataInicialEmissao.dataInicial, GETDATE())
                                        ELSE TotalDeAprovacoes.DiasAprovacao
                                    END AS DiasAprovacao")
            ' The SELECT list already names TotalDeAprovacoes and dataInicialEmissao, which are
            ' defined by the applies appended later. The append order SELECT, FROM, joins, applies
            ' must therefore stay as it is.
            scriptProcessos.Append(" FROM (" + scriptCOnsultaProcessos.ToString + ") As CONSULTA")

            ' A LEFT JOIN keeps instalments that have no DadosProcParam row. QtdeParcelas_ProcPar
            ' is then null.
            scriptProcessos.Append(" LEFT JOIN " +
                                   "   [DadosProcParam]  AS [DadosProcParam] " +
                                   " ON  CONSULTA.[Empresa_proc] = [DadosProcParam].[Empresa_ProcPar] " +
                                   " AND CONSULTA.Obra_proc = [DadosProcParam].Obra_ProcPar " +
                                   " AND CONSULTA.[Num_Proc] = [DadosProcParam].[NumProc_ProcPar]")

            ' This join matches on the instalment number as well as on the process, so
            ' NumSeqParcela_pps belongs to each instalment and is null when none is recorded.
            scriptProcessos.Append(" LEFT JOIN " +
                                   "   [SequenciaParcelaProcesso]  AS [SequenciaParcelaProcesso] " +
                                   " ON  CONSULTA.[Empresa_proc] = [SequenciaParcelaProcesso].[Empresa_pps] " +
                                               " AND  CONSULTA.[Obra_Proc] = [SequenciaParcelaProcesso].[Obra_pps] " +
                                               " AND  CONSULTA.[Num_Proc] = [SequenciaParcelaProcesso].[NumProc_pps]  " +
                                               " AND  CONSULTA.[NumParc_Proc] = [SequenciaParcelaProcesso].[NumParc_pps] ")

            ' An aggregate without GROUP BY always yields exactly one row, so every instalment
            ' keeps a TotalDeAprovacoes row. That row holds null when the instalment has no
            ' approvals.
            scriptProcessos.AppendLine(" 
                                      OUTER APPLY (SELECT DATEDIFF(DAY, MAX(ae.DataAprov_apv), GETDATE()) As DiasAprovacao
			                                       FROM AprovEmissao ae
			                                       WHERE ae.Empresa_apv = Empresa_proc
				                                      AND ae.NumProc_apv = Num_Proc
				                                      AND ae.NumParc_apv = NumParc_Proc
				                                      AND ae.Obra_apv = Obra_Proc) AS TotalDeAprovacoes ")
            ' The four dates are unioned as rows and MAX ignores nulls, so the latest filled date
            ' wins. Example: DataConfDt on the 1st, DataConfVl on the 10th and the other two null
            ' give the 10th.
            scriptProcessos.AppendLine("
                                      OUTER APPLY (select max(dataIniEmissao.dataini) dataInicial /* Feito assim, pois há parcelas que não tem DataAprovEmissao_proc */
			                                        from (select DataConfDt_Proc dataini union all 
			                                                     select DataConfVl_Proc dataini union all
			                                                     select DataConfQdade_Proc dataini union all
			                                                     select DataAprovEmissao_proc dataini) dataIniEmissao) dataInicialEmissao")

            Dim query = scriptProcessos.ToString
            ' The finished text runs through the Dados_Proc repository. Any SQL error surfaces as
            ' an exception rethrown below.
            Return impressao.LoadSqlRecordset(query)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The same status, Sim, goes to both the validation and the approval call. The trailing False
    ''' passed to AprovarProcesso is fixed.
    ''' </summary>
    Public Function AprovarProcessoPagamento(login As String, empresa As Integer, obra As String, numero As Integer, parcela As Integer, tipoDoc As Integer) As ResultadoExecucao
        Try
            Dim procPagamento As New GerProcessoPagamento()
            Dim result As New ResultadoExecucao

            Dim resultValidaAprovacao As ResultadoExecucao = procPagamento.ValidarAprovacaoProcesso(empresa, obra, numero, parcela, tipoDoc, login, GerProcessoPagamento.StatusAprovacaoProcesso.Sim)

            ' A failed validation is returned to the caller unchanged, with its own message, and
            ' AprovarProcesso is never called.
            If resultValidaAprovacao.Sucesso Then
                result = procPagamento.AprovarProcesso(empresa, obra, numero, parcela, tipoDoc, GerProcessoPagamento.StatusAprovacaoProcesso.Sim, login, False)
            Else
                result = resultValidaAprovacao
            End If

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Disapproval is the same AprovarProcesso call as approval, only with
    ''' StatusAprovacaoProcesso.Nao, and it goes through the same validate-first step.
    ''' </summary>
    Public Function DesaprovarProcessoPagamento(login As String, empresa As Integer, obra As String, numero As Integer, parcela As Integer, tipoDoc As Integer) As ResultadoExecucao
        Try
            Dim procPagamento As New GerProcessoPagamento()
            Dim result As New ResultadoExecucao

            Dim resultValidaAprovacao As ResultadoExecucao = procPagamento.ValidarAprovacaoProcesso(empresa, obra, numero, parcela, tipoDoc, login, GerProcessoPagamento.StatusAprovacaoProcesso.Nao)

            If resultValidaAprovacao.Sucesso Then
                result = procPagamento.AprovarProcesso(empresa, obra, numero, parcela, tipoDoc, GerProcessoPagamento.StatusAprovacaoProcesso.Nao, login, False)
            Else
                result = resultValidaAprovacao
            End If

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarTipoProcessoMedicao(login As String, tipoConsulta As Aprovacao.Enumeradores.EnTipoConsultaAprovacao, Optional empresaObra As String = "", Optional departamento As String = "", Optional cargo As String = "") As Recordset
        Try
            Dim medicao As New GerMedicao()
            Dim rs As New UAUrecordset()
            Dim aprovacoesProcessos As New AprovacoesProcessos()
            Dim listaAprovProcessos As New List(Of AprovacoesProcessos)

            ' tipoConsulta is forwarded, so this call serves whichever consult type the caller
            ' asks for despite the callee's name. The filter argument is the always-true condition
            ' " 1=1" and the other numeric and text arguments are fixed. The result's DefaultView
            ' is what gets returned.
            Return medicao.ConsultaMedicoesPendentes(login, -1, " 1=1", 0, "", departamento, cargo, empresaObra, tipoConsulta, 0, 0, 0).DefaultView

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only runs the text built by ConsultarTipoProcessoCotacaoQUERY through the Cotacao
    ''' repository, with tipoConsulta defaulting to Pendentes.
    ''' </summary>
    Public Function ConsultarTipoProcessoCotacao(login As String, Optional empresaObra As String = "", Optional departamento As String = "", Optional cargo As String = "", Optional tipoConsulta As Aprovacao.Enumeradores.EnTipoConsultaAprovacao = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes) As Recordset
        Try
            Dim rs As New UAUrecordset()
            Dim cotacaoRepo As New Repositorio.Cotacao()
            Dim query As String
            query = ConsultarTipoProcessoCotacaoQUERY(login, empresaObra, departamento, cargo, tipoConsulta)
            Return cotacaoRepo.LoadSqlRecordset(query)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns SQL text and touches no database. It joins the cotações from
    ''' GerCotacao.MontaConsultaCotacoesMob and adds the approver apply fragment, then
    ''' RetornaQuerySimulacoes receives both and returns the final query.
    ''' </summary>
    Public Function ConsultarTipoProcessoCotacaoQUERY(login As String, Optional empresasObras As String = "", Optional departamento As String = "", Optional cargo As String = "", Optional tipoConsulta As Aprovacao.Enumeradores.EnTipoConsultaAprovacao = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes) As String
        Try
            Dim simulacao As New GerCotacao()
            ' The join keys on quotation number and company only, so every simulation of a
            ' matching quotation is kept. The approved variant below adds the simulation number.
            Dim Query As String = String.Format("INNER JOIN ({0}) AS TabCotacao ON Simulacoes.NumCot_sml = TabCotacao.CodCotacao AND Simulacoes.Empresa_sml = TabCotacao.CodEmpresa", simulacao.MontaConsultaCotacoesMob(login, -1, -1, empresasObras, Nothing, tipoConsulta))
            Dim QueryAprovadores As String

            ' The approver fragment changes with tipoConsulta. Its sequence filters apply only for
            ' Pendentes.
            QueryAprovadores = MontarCrossApplySequenciaAprovador(login, departamento, cargo, tipoConsulta)
            Query = RetornaQuerySimulacoes(empresasObras, Query, QueryAprovadores, tipoConsulta, login, departamento)

            Return Query
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarTipoProcessoCotacaoAprovado(login As String, Optional empresaObra As String = "") As Recordset
        Try
            Dim rs As New UAUrecordset()
            Dim rsClone As New UAUrecordset()
            Dim simulacao As New GerCotacao()
            Dim cotacaoRepo As New Repositorio.Cotacao()
            Dim query As String = ConsultarTipoProcessoCotacaoAprovadoQUERY(login, empresaObra)

            ' The approved cotação query runs on the same Cotacao repository as the pending one.
            Return cotacaoRepo.LoadSqlRecordset(query)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' No approver fragment and no department are passed to RetornaQuerySimulacoes here.
    ''' tipoConsulta still defaults to Pendentes and is forwarded.
    ''' </summary>
    Public Function ConsultarTipoProcessoCotacaoAprovadoQUERY(login As String, empresasObras As String, Optional tipoConsulta As Aprovacao.Enumeradores.EnTipoConsultaAprovacao = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes) As String
        Try
            Dim rs As New UAUrecordset()
            Dim rsClone As New UAUrecordset()
            Dim simulacao As New GerCotacao()
            Dim cotacaoRepo As New Repositorio.Cotacao()

            ' This keeps only simulations where this login has an AprovacaoSimulacao row, matched
            ' on company, quotation and simulation number. Single quotes in the login are doubled
            ' before it is embedded.
            Dim Query As String = String.Format("INNER JOIN (
                           SELECT AprovacaoSimulacao.NumCot_apsim AS CodCotacao,
                                  AprovacaoSimulacao.Empresa_apsim AS CodEmpresa,
                                  AprovacaoSimulacao.NumSim_apsim
                           FROM   AprovacaoSimulacao
                           WHERE  UsrAprov_apsim = '{0}'
                       )                 AS TabCotacao
                       ON  Simulacoes.NumCot_sml = TabCotacao.CodCotacao
                       AND Simulacoes.Empresa_sml = TabCotacao.CodEmpresa
                       AND Simulacoes.Numero_Sml = TabCotacao.NumSim_apsim", Replace(login, "'", "''"))

            Query = RetornaQuerySimulacoes(empresasObras, Query, "", tipoConsulta, login, "")

            Return Query
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The fragment refers to empresa_sml, NumCot_sml, Numero_Sml and Total without qualifying
    ''' them, so it is valid only inside a query where those simulation columns are in scope.
    ''' Placeholders 0, 3, 7 and 8 take the user. Placeholders 1 and 4 take the department, 5 takes
    ''' the cargo, and 2 and 6 take the Pendentes-only sequence filters.
    ''' </summary>
    Private Function MontarCrossApplySequenciaAprovador(usuario As String, departamento As String, cargo As String, tipoConsulta As Aprovacao.Enumeradores.EnTipoConsultaAprovacao) As String
        Dim sql As New StringBuilder()
        ' If(x, "") turns Nothing into an empty string before Trim, so a missing department or
        ' cargo simply adds no filter.
        departamento = If(departamento, "").Trim
        cargo = If(cargo, "").Trim

        ' Branch 1 finds the user's department in the company's type 3 department structure.
        ' Branch 2 finds the user's department and cargo in the value range whose initial and
        ' final values enclose Total. In both, RowNum = 1 keeps only the lowest matching sequence.
        ' Branch 3 applies only when the company has no type 3 AprovEmpresa row, so it never
        ' coincides with the other two, and its sequence is the user's own approval count.
        Try
        ' Because this is a CROSS APPLY, a simulation for which no branch yields a row is dropped,
        ' so users outside every structure see nothing. For Pendentes with ControlarSeq 1, only
        ' the approver at sequence count + 1 passes. Example: with two approvals recorded, only
        ' sequence 3 sees the simulation. TotalDeAprovacoes always returns one row with the total
        ' approval count, the days since the latest approval and this user's count.
        sql.AppendLine(String.Format("CROSS APPLY ( /*'Regra
                                          ' -> TipoEstruturaAprov
                                          '     1 - Estrutura de Aprovação por Departamento
                                          '     2 - Estrutura de Aprovação por Faixa de Aprovação (Cargo e Departamento)
                                          '     3 - Não utilizar as aprovações acima e sim as configurações de qtd. de aprovação na empresa ou obra nos respectivos cadastros.
                                          ' ->  PosicaoDoAprovador
                                          '      0 - Atual - Aprovador atual do processo.
                                          '      1 - Anterior - Aprovador anterior do processo, ou seja, já aprovei e estou aguardando as outras aprovações.
                                          '      2 - Posterior - Aprovador posterior do processo, ou seja, estou aguardando as outras aprovações.
                                          ' ->  DiasTotais
                                          '      Representa a quantidade de dias entre a criação da medição até a ultima aprovação.
                                          ' ->  DiasAprovacao
                                          '      Representa a quantidade de dias da ultima aprovação com a data atual.
                                          'Obs: - A definição da Posicao está relacionado com a sequencia do usuário na estrutura e a quantidade de aprovações do processo.
			                                    - Colocado o TOP 1 para situações em que o usuário não seleciona departamento e o mesmo pertence a mais de uma sequência na estrutura,
					                              Sempre deve considerar a primeira sequencia.*/
                                     SELECT * FROM (
                                        SELECT 
                                         1 AS TipoEstruturaAprov,
			                            aed.Sequencia_ApEmpDep AS SequenciaAprovador,
			                            '1' AS AprovacaoSeqUsuario,
                                        ae.ControlarSeq_ApEmp As ControlaSequencia,
                                        ROW_NUMBER() OVER (ORDER BY  aed.Sequencia_ApEmpDep ASC) AS RowNum
			                            FROM AprovEmpresa ae
			                            INNER JOIN AprovEmpDepartamento aed
			                            ON ae.Num_ApEmp = aed.Num_ApEmpDep
			                            INNER JOIN UsrLot ul
			                            ON aed.CodDep_ApEmpDep = ul.Depto_ul
			                            WHERE ae.Empresa_ApEmp = empresa_sml
				                            AND ul.User_ul = '{0}'
				                            AND ae.Tipo_ApEmp = 3
				                            {1}
                                            {2}) As Estrutura WHERE Estrutura.RowNum = 1
                            UNION ALL
                              SELECT * FROM (
                                      SELECT 
                                     2 AS TipoEstruturaAprov,
			                            FaixaAprovDepartamento.Sequencia_fApDep AS SequenciaAprovador,
			                            '1' AS AprovacaoSeqUsuario,
                                     ae.ControlarSeq_ApEmp As ControlaSequencia,
                                     ROW_NUMBER() OVER (ORDER BY FaixaAprovDepartamento.Sequencia_fApDep ASC) AS RowNum
		                            FROM AprovEmpresa ae
		                            INNER JOIN EstruturaAprovacao
			                            ON EstruturaAprovacao.Num_EstAp = ae.NumEstruturaAprovacao_ApEmp
		                            INNER JOIN FaixaAprovacao
			                            ON FaixaAprovacao.NumEstAp_faixaAp = EstruturaAprovacao.Num_EstAp
				                            AND FaixaAprovacao.ValorInicial_faixaAp <= Total
				                            AND FaixaAprovacao.ValorFinal_faixaAp >= Total
		                            INNER JOIN FaixaAprovDepartamento
			                            ON FaixaAprovDepartamento.NumFaixaAp_fApDep = FaixaAprovacao.Num_FaixaAp
				                            AND FaixaAprovDepartamento.NumEstAp_fApDep = FaixaAprovacao.NumEstAp_faixaAp
		                            INNER JOIN UsrLot ul
			                            ON ul.Depto_ul = FaixaAprovDepartamento.CodCadDepartamentos_fApDep
				                            AND ul.Cargo_ul = FaixaAprovDepartamento.CodCadCargos_fApDep
		                            WHERE ae.Empresa_ApEmp = empresa_sml
			                            AND ul.User_ul = '{3}'
			                            AND ae.Tipo_ApEmp = 3
			                            {4}
                                        {5}
                                        {6}) As Estrutura WHERE Estrutura.RowNum = 1
                            UNION ALL
                                                 SELECT TOP 1
                                                                   3 AS TipoEstruturaAprov,
					                                                    ISNULL(Aprovacoes.QtdAprovada, 0) AS SequenciaAprovador,
			                                                            '1' AS AprovacaoSeqUsuario,
                                                                     0 As ControlaSequencia,
										                                 0 AS RowNum
					                                             FROM ConfigEmpresas AS ce
										                                 OUTER APPLY (SELECT COUNT(*) AS QtdAprovada, UsrAprov_apsim FROM AprovacaoSimulacao
							                                                            WHERE AprovacaoSimulacao.Empresa_apsim = empresa_sml
								                                                            AND AprovacaoSimulacao.NumCot_apsim = NumCot_sml
								                                                            AND AprovacaoSimulacao.NumSim_apsim = Numero_Sml
								                                                            AND AprovacaoSimulacao.UsrAprov_apsim = '{7}'
							                                                            GROUP BY AprovacaoSimulacao.UsrAprov_apsim) As Aprovacoes
									                                        WHERE ce.CodEmp_cfg = empresa_sml
						                                                     AND ce.Configuracao_cfg = 'WConfCotacao'
						                                                     AND ce.Valor_cfg >= 0
									                                         AND NOT EXISTS (SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa_sml AND ap2.Tipo_ApEmp = 3)			                     
		                                                 ) AS EstruturaAprov
                                           OUTER APPLY (SELECT COUNT(*) AS QtdAprovacoes, 
                                        DATEDIFF(DAY, MAX(DataAprov_ApSim), GETDATE()) As DiasAprovacao,
                                        (SELECT COUNT(*) AS QtdAprovUsr 
                                             FROM AprovacaoSimulacao Aprov
			                                  WHERE Aprov.Empresa_apsim = empresa_sml
				                                  AND Aprov.NumCot_apsim = NumCot_sml
                                                  AND Aprov.NumSim_apsim = Numero_Sml
                                                  AND Aprov.UsrAprov_apsim = '{8}'
                                        ) AS QtdAprovUsr 
                                                   FROM AprovacaoSimulacao
			                            WHERE AprovacaoSimulacao.Empresa_apsim = Empresa_sml
				                            AND AprovacaoSimulacao.NumCot_apsim = NumCot_sml
				                            AND AprovacaoSimulacao.NumSim_apsim = Numero_Sml
                            ) AS TotalDeAprovacoes ", Replace(usuario, "'", "''"),
    IIf(String.IsNullOrEmpty(departamento.Trim),
    "",
    String.Format("and ul.Depto_ul = '{0}'", Replace(departamento, "'", "''"))),
    If(tipoConsulta = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes, " And ((ae.ControlarSeq_ApEmp = 0) 
																				or (ae.ControlarSeq_ApEmp = 1 
																				AND   ul.Depto_ul = (SELECT aed2.CodDep_ApEmpDep
																							                                                          FROM AprovEmpDepartamento aed2
																							                                                         WHERE aed2.Num_ApEmpDep = aed.Num_ApEmpDep 
																							                                                           AND aed2.Sequencia_ApEmpDep = (SELECT COUNT(1) + 1
																																										                                                        FROM AprovacaoSimulacao as1
																																				                                                           WHERE as1.Empresa_apsim = empresa_sml
                                															                                                         AND as1.NumCot_apsim = NumCot_sml
																																																			                                                         AND as1.NumSim_apsim = Numero_Sml))))", ""),
    Replace(usuario, "'", "''"),
    IIf(String.IsNullOrEmpty(departamento.Trim),
    "",
    String.Format("AND ul.Depto_ul = '{0}'", Replace(departamento, "'", "''"))),
    IIf(String.IsNullOrEmpty(cargo.Trim),
    "",
    String.Format("AND ul.Cargo_ul = '{0}'", Replace(cargo, "'", "''"))),
    If(tipoConsulta = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes,
    " AND ((ae.ControlarSeq_ApEmp = 0) or (ae.ControlarSeq_ApEmp = 1  
                                							                                                    AND   ul.Depto_ul = (SELECT FaixaAprovDepartamento.CodCadDepartamentos_fApDep
                                								                                                          FROM FaixaAprovDepartamento faixa
                                								                                                         WHERE faixa.CodCadDepartamentos_fApDep = FaixaAprovDepartamento.CodCadDepartamentos_fApDep
                                                                                                              AND faixa.CodCadCargos_fApDep =FaixaAprovDepartamento.CodCadCargos_fApDep 
                                								                                                           AND faixa.NumFaixaAp_fApDep = FaixaAprovacao.Num_FaixaAp 
                                								                                                           AND faixa.NumEstAp_fApDep = FaixaAprovacao.NumEstAp_faixaAp
                                								                                                           AND faixa.Sequencia_fApDep = (SELECT COUNT(1) + 1 
                                												                                                                    FROM AprovacaoSimulacao as1
																																				                                                           WHERE as1.Empresa_apsim = empresa_sml
                                												                                                         AND as1.NumCot_apsim = NumCot_sml
																																																			                                                         AND as1.NumSim_apsim = Numero_Sml)))) ",
    ""),
    Replace(usuario, "'", "''"), Replace(Trim(usuario), "'", "''")))

     ' Only the text is returned. It runs later as part of the query that RetornaQuerySimulacoes
     ' builds.
     Return sql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
