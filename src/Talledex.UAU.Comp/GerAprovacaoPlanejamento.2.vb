' Reads and updates planning approval requests and their items for the approval screens. The class
' builds SQL text for two read-only queries: approved request items visible to a given approver,
' and the approval history of one request. It wraps the repository object
' SolicitacaoAprovacaoPlanejamento for insert, alter, delete, load, highest-number and cost-impact
' updates, reporting the outcome in a ResultadoExecucao. AprovarSolicitacao chains a load by key
' with an alter, and ValidarSolicitacao and VerificarPermissaoValorImpacto are checks meant to run
' before such changes. Each method creates its own repository objects, so no state is shared
' between calls.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports UAUADODB.CommandTypeEnum

Partial Public Class GerAprovacaoPlanejamento

    ''' <summary>
    ''' Pega as solicitacoes de aprovação aprovadas das empresas e obras de um usuário
    ''' </summary>
    ''' <param name="Usuario"></param>
    ''' <returns> registro de solicitacoes com as informações dos itens da solicitaçao  </returns>

    Public Function ConsultarSolicitacaoAprovadaPorUsuario(ByVal Usuario As String, empresaObra As String) As UAUADODB.Recordset

        ' The query text is passed to the repository object of this instance, which runs it and
        ' returns the recordset.
        Dim aprovacaoPlan As New AprovacaoPlanejamento
        Dim query As New StringBuilder

        Try

            ' Builds a UNION of two SELECTs wrapped as TabCompleta, then keeps only rows whose
            ' approver (UsrAprov_ApPlan) equals Usuario and whose StatusAprovacao_sap is 1. UNION
            ' matches columns by position, so both branches must list the same number of columns
            ' in the same order, which is why the first branch fills the columns it has no source
            ' for with 0, '' or NULL. UNION also drops rows that are identical across both
            ' branches. Single quotes are doubled in every inserted value so a quote inside it
            ' does not end the SQL string literal.
            query.Append(
                String.Format("SELECT *
                        FROM   (
                                   SELECT DISTINCT isap.Empresa_isap AS Empresa,
                                          isap.Obra_isap  AS Obra,
                                          CAST(isap.Prod_isap AS VARCHAR) + ' - ' + COALESCE(pp.Descricao_ppl, 'INDIRETO') AS Produto,
                                          CAST(isap.Contrato_isap AS VARCHAR) + ' - ' + COALESCE(Nome_pes, 'INDIRETO') AS Contrato,
                                          COALESCE(
                                              plantotal.Item_plt,
                                              isap.Item_isap + ' - Item Excluído no Planejamento'
                                          )               AS ItemPl,
                                          COALESCE(
                                              plantotal.Serv_plt,
                                              isap.Comp_isap + ' - Serviço Excluído no Planejamento'
                                          )               AS Composicao,
                                          ''              AS Insumo,
                                          COALESCE(
                                              PlanTotal.Descr_plt,
                                              (
                                                  SELECT c.Descr_comp
                                                  FROM   Composicoes c
                                                  WHERE  c.Cod_comp = isap.Comp_isap
                                              )
                                          )               AS DescInsumo,
                                          CASE 
                                               WHEN plantotal.Serv_plt = '-1' THEN NULL
                                               ELSE isap.PLMes_isap
                                          END             AS MesPL,
                                          0               AS Num_isap,
                                          0               AS TotalPlanejado_isap,
                                          0               AS SaldoPlanejado_isap,
                                          0               AS ValorSolicitado_isap,
                                          0               AS ValorAprovado_isap,
                                          CASE 
                                               WHEN plantotal.Serv_plt = '-1' THEN 0
                                               ELSE COALESCE(isap.QdadeAnterior_isap, 0)
                                          END             AS QdadeAnterior_isap,
                                          CASE 
                                               WHEN plantotal.Serv_plt = '-1' THEN 0
                                               ELSE COALESCE(isap.QdadeSolicitada_isap, 0)
                                          END             AS QdadeSolicitada_isap,
                                          CASE 
                                               WHEN plantotal.Serv_plt = '-1' THEN 0
                                               ELSE COALESCE(isap.QdadeAprovada_isap, 0)
                                          END             AS QdadeAprovada_isap,
                                          0               AS CoefAnterior_isap,
                                          0               AS CoefSolicitado_isap,
                                          0               AS CoefAprovado_isap,
                                          0               AS PrecoAnterior_isap,
                                          0               AS PrecoSolicitado_isap,
                                          0               AS PrecoAprovado_isap,
                                          ''              AS Observacao_isap,
                                          0               AS SaldoTotalSiPendente,
                                          0               AS G1G2_ins,
                                          ''              AS UsrCad_sap,
                                          NULL            AS DataCad_sap,
                                          0               AS StatusAprovacao_sap,
                                          0               AS QdadeServico,
                                          0               AS QdadeServicoAnt,
                                          0               AS QdadeServicoAprov,
                                          0               AS ReajusteSolicitacao_isap,
                                          0               AS Anexo,
                                          CASE 
                                               WHEN COALESCE(plantotal.Serv_plt, isap.Comp_isap) = '-1' THEN 0
                                               ELSE SelecaoAprovacao_isap
                                          END             AS SelecaoAprovacao_isap,
                                          isap.NumSap_isap,
                                          ap.UsrAprov_ApPlan
                                   FROM   ItensSolicitacaoAprovacaoPlanejamento isap
                                          LEFT JOIN PlanTotal
                                               ON  PlanTotal.Empresa_plt = isap.Empresa_isap
                                               AND PlanTotal.Obra_plt = isap.Obra_isap
                                               AND PlanTotal.Prod_plt = isap.Prod_isap
                                               AND PlanTotal.Contrato_plt = isap.Contrato_isap
                                               AND (
                                                       PlanTotal.Serv_plt = isap.Comp_isap
                                                       OR PlanTotal.Serv_plt = '-1'
                                                   )
                                               AND isap.Item_isap LIKE PlanTotal.Item_plt + '%'
                                          LEFT JOIN PlanProd pp
                                               ON  pp.Empresa_ppl = isap.Empresa_isap
                                               AND pp.Obra_ppl = isap.Obra_isap
                                               AND pp.Prod_ppl = isap.Prod_isap
                                               AND pp.Contrato_ppl = isap.Contrato_isap
                                          LEFT JOIN Pessoas p
                                               ON  p.cod_pes = pp.CodPes_ppl
                                          INNER JOIN (
                                               SELECT *
                                                   FROM   fn_ListEmpObr(
                                                              '{0}',
                                                              ','
                                                          )
                                               )                  AS EmpObr
                                               ON  isap.Empresa_isap = EmpObr.Empresa
                                               AND isap.Obra_isap = EmpObr.obra 
                                          INNER JOIN AprovacaoPlanejamento AS ap ON ap.NumSap_ApPlan = isap.NumSap_isap
                                   UNION
                                   SELECT DISTINCT isap.Empresa_isap AS Empresa,
                                          isap.Obra_isap          AS Obra,
                                          CAST(isap.Prod_isap AS VARCHAR) + ' - ' + COALESCE(pp.Descricao_ppl, 'INDIRETO') AS Produto,
                                          CAST(isap.Contrato_isap AS VARCHAR) + ' - ' + COALESCE(Nome_pes, 'INDIRETO') AS Contrato,
                                          COALESCE(
                                              plantotal.Item_plt,
                                              isap.Item_isap + ' - Item Excluído no Planejamento'
                                          )                       AS ItemPl,
                                          COALESCE(
                                              plantotal.Serv_plt,
                                              isap.Comp_isap + ' - Serviço Excluído no Planejamento'
                                          )                       AS Composicao,
                                          COALESCE(isap.Ins_isap, '') AS Insumo,
                                          COALESCE(
                                              i.Descr_ins,
                                              (
                                                  SELECT ig.Descr_ins
                                                  FROM   InsumosGeral ig
                                                  WHERE  ig.Cod_ins = isap.Ins_isap
                                              )
                                          )                       AS DescInsumo,
                                          isap.PLMes_isap         AS MesPL,
                                          isap.Num_isap,
                                          isap.TotalPlanejado_isap,
                                          isap.SaldoPlanejado_isap,
                                          isap.ValorSolicitado_isap,
                                          isap.ValorAprovado_isap,
                                          isap.CoefAnterior_isap  AS QdadeAnterior_isap,
                                          isap.CoefSolicitado_isap AS QdadeSolicitada_isap,
                                          isap.CoefAprovado_isap  AS QdadeAprovada_isap,
                                          isap.CoefAnterior_isap,
                                          isap.CoefSolicitado_isap,
                                          isap.CoefAprovado_isap,
                                          isap.PrecoAnterior_isap,
                                          isap.PrecoSolicitado_isap,
                                          isap.PrecoAprovado_isap,
                                          COALESCE(isap.Observacao_isap, '') AS Observacao_isap,
                                          COALESCE((Qdade_si * Preco_si), 0) AS SaldoTotalSiPendente,
                                          COALESCE(i.G1G2_ins, 0) AS G1G2_ins,
                                          sap.UsrCad_sap,
                                          sap.DataCad_sap,
                                          sap.StatusAprovacao_sap,
                                          isap.QdadeSolicitada_isap AS QdadeServico,
                                          isap.QdadeAnterior_isap AS QdadeServicoAnt,
                                          isap.QdadeAprovada_isap AS QdadeServicoAprov,
                                          isap.ReajusteSolicitacao_isap,
                                          ISNULL(ISAP.Anexo_isap, 0) AS Anexo,
                                          SelecaoAprovacao_isap,
                                          isap.NumSap_isap,
                                          ap.UsrAprov_ApPlan
                                   FROM   ItensSolicitacaoAprovacaoPlanejamento isap
                                          LEFT OUTER JOIN PlanTotal
                                               ON  PlanTotal.Empresa_plt = isap.Empresa_isap
                                               AND PlanTotal.Obra_plt = isap.Obra_isap
                                               AND PlanTotal.Prod_plt = isap.Prod_isap
                                               AND PlanTotal.Contrato_plt = isap.Contrato_isap
                                               AND (
                                                       PlanTotal.Serv_plt = isap.Comp_isap
                                                       OR PlanTotal.Serv_plt = '-1'
                                                   )
                                               AND isap.Item_isap = PlanTotal.Item_plt
                                          LEFT JOIN PlanProd pp
                                               ON  pp.Empresa_ppl = isap.Empresa_isap
                                               AND pp.Obra_ppl = isap.Obra_isap
                                               AND pp.Prod_ppl = isap.Prod_isap
                                               AND pp.Contrato_ppl = isap.Contrato_isap
                                          LEFT JOIN Pessoas p
                                               ON  p.cod_pes = pp.CodPes_ppl
                                          LEFT JOIN Insumos i
                                               ON  i.Empresa_ins = isap.Empresa_isap
                                               AND i.Obra_ins = isap.Obra_isap
                                               AND i.Cod_ins = isap.Ins_isap
                                          INNER JOIN SolicitacaoAprovacaoPlanejamento sap
                                               ON  sap.Num_sap = isap.NumSap_isap
                                          LEFT JOIN SiPend sp
                                               ON  sp.Empresa_si = isap.Empresa_isap
                                               AND sp.Obra_si = isap.Obra_isap
                                               AND sp.Prod_si = isap.Prod_isap
                                               AND sp.Contrato_si = isap.Contrato_isap
                                               AND sp.Item_si = isap.Item_isap
                                               AND sp.Comp_si = isap.Comp_isap
                                               AND sp.Ins_si = isap.Ins_isap
                                               AND sp.PlMes_si = isap.PLMes_isap
                                          INNER JOIN (
                                               SELECT *
                                                   FROM   fn_ListEmpObr(
                                                              '{1}',
                                                              ','
                                                          )
                                               )                  AS EmpObr
                                               ON  isap.Empresa_isap = EmpObr.Empresa
                                               AND isap.Obra_isap = EmpObr.obra 
                                           INNER JOIN AprovacaoPlanejamento AS ap ON ap.NumSap_ApPlan = sap.Num_sap
                               ) AS TabCompleta
                        WHERE TabCompleta.UsrAprov_ApPlan = '{2}' AND TabCompleta.StatusAprovacao_sap = 1
                        ORDER BY
                               TabCompleta.Produto,
                               TabCompleta.Contrato,
                               TabCompleta.ItemPl,
                               TabCompleta.MesPL,
                               TabCompleta.Insumo 
                        ", Replace(empresaObra, "'", "''"), Replace(empresaObra, "'", "''"), Replace(Usuario, "'", "''")))
            ' Values are already embedded in the SQL text, so no parameter collection is passed.
            Return aprovacaoPlan.LoadSqlRecordset(query.ToString, Nothing, adCmdStoredProc)

        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace. The other methods
            ' in this class use the same pattern.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns every approval record of one request, oldest approval first, with the cargo and
    ''' department descriptions joined in. A missing cargo or department yields an empty string
    ''' instead of NULL. NumeroSolicitacao is an Integer, so the formatted WHERE value is always a
    ''' plain number. The query runs through loadDefaultView, and the filled object is returned to
    ''' the caller.
    ''' </summary>
    Public Function ConsultarAprovacaoPlanejamentoPorSolicitacao(NumeroSolicitacao As Integer) As AprovacaoPlanejamento

        Dim aprovacao As New AprovacaoPlanejamento
        Dim SQLSelect As New StringBuilder

        Try

            SQLSelect.AppendLine(String.Format("SELECT  aprovpl.*,
                                     COALESCE(carg.Descr_cad,'') As DescCargo,
	                                  COALESCE(dp.Descr_cad,'') As DescDepartamento 
                             FROM AprovacaoPlanejamento aprovpl
                                 LEFT JOIN Cargos carg ON aprovpl.CodCargo_ApPlan = carg.Cod_cad
		                           LEFT JOIN Departamentos dp ON aprovpl.CodDep_ApPlan = dp.Cod_cad
	                          WHERE aprovpl.NumSap_ApPlan = {0}
                            ORDER BY aprovpl.DataAprov_ApPlan ASC", NumeroSolicitacao))

            aprovacao.loadDefaultView(SQLSelect.ToString())

            Return aprovacao

        Catch ex As Exception
            Throw
        End Try

    End Function

#Region " Funções de Repository "

    ''' <summary>
    ''' Inserts the request described by the info object through the repository.
    ''' </summary>
    Public Function InserirSolicitacaoAprovacaoPlanejamento(infoSolicitacaoAprovacaoPlanejamento As SolicitacaoAprovacaoPlanejamentoInfo) As ResultadoExecucao

        Dim Resultado As New ResultadoExecucao
        Dim solicitacaoAprovacaoPlanejamento As New SolicitacaoAprovacaoPlanejamento

        ' Sucesso becomes True only after Insert returns. If Insert throws, the exception
        ' propagates, so a caller never receives a result with Sucesso False from this method.
        ' AlterarSolicitacaoAprovacaoPlanejamento and ExcluirSolicitacaoAprovacaoPlanejamento
        ' follow the same rule.
        Resultado.Sucesso = False

        Try

            solicitacaoAprovacaoPlanejamento.Insert(infoSolicitacaoAprovacaoPlanejamento)

            Resultado.Sucesso = True

            Return Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The highest request number (Num_sap), 0 when there is none.
    ''' </summary>
    Public Function getMaxCodigoSolicitacao() As Integer
        Dim solicitacaoAprovacaoPlanejamento As New SolicitacaoAprovacaoPlanejamento
        Try
            ' The aggregate is aliased as Num_sap so that GetColumn below can read it back under
            ' that name. For example, with requests 3 and 7 stored, the method returns 7.
            solicitacaoAprovacaoPlanejamento.Query.AddResultColumn("ISNULL(MAX(Num_sap),0)", "Num_sap")
            solicitacaoAprovacaoPlanejamento.Query.Load()
            Return CInt(solicitacaoAprovacaoPlanejamento.GetColumn("Num_sap"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Persists changes to an existing request from its info object. AprovarSolicitacao uses this
    ''' method to save the approval fields.
    ''' </summary>
    Public Function AlterarSolicitacaoAprovacaoPlanejamento(infoSolicitacaoAprovacaoPlanejamento As SolicitacaoAprovacaoPlanejamentoInfo) As ResultadoExecucao

        Dim Resultado As New ResultadoExecucao
        Dim solicitacaoAprovacaoPlanejamento As New SolicitacaoAprovacaoPlanejamento

        Resultado.Sucesso = False

        Try

            solicitacaoAprovacaoPlanejamento.Alter(infoSolicitacaoAprovacaoPlanejamento)

            Resultado.Sucesso = True

            Return Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sets the request's cost impact to the sum of the requested values of the items it still
    ''' holds, 0 when it has none.
    ''' </summary>
    Public Sub AtualizarValorImpactoCustoSolicitacaoAprovacao(ByVal numSolicitacao As Integer)
        Dim solicitacaoAprovacaoPlanejamento As New SolicitacaoAprovacaoPlanejamento
        ' Holds the single Num_sap parameter. It is keyed by the same parameter object whose Name
        ' is written into the SQL text, so the placeholder and the value stay paired.
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New StringBuilder
        Try
            parametros.Add(SolicitacaoAprovacaoPlanejamento.Parameters.Num_sap, numSolicitacao)
            With strSQL
                .Append("UPDATE SolicitacaoAprovacaoPlanejamento ")
                ' The subquery's WHERE NumSap_isap = Num_sap refers to the row being updated, so
                ' each request sums only its own items. For example, items of 100.5 and 49.5 give
                ' 150.
                .Append("SET ValorImpactoCustoObra_sap = (SELECT ISNULL(SUM(ValorSolicitado_isap), 0) ")
                .Append("FROM ItensSolicitacaoAprovacaoPlanejamento WHERE NumSap_isap = Num_sap) ")
                .AppendFormat("WHERE Num_sap = {0}", SolicitacaoAprovacaoPlanejamento.Parameters.Num_sap.Name)
            End With
            ' Runs as plain text (adCmdText) with the parameter dictionary, unlike the formatted
            ' queries above.
            solicitacaoAprovacaoPlanejamento.ExecuteSql(strSQL.ToString, parametros, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the request identified by the info object through the repository.
    ''' </summary>
    Public Function ExcluirSolicitacaoAprovacaoPlanejamento(ByVal InfoSolicitacaoAprovacaoPlanejamento As SolicitacaoAprovacaoPlanejamentoInfo) As ResultadoExecucao

        Dim Resultado As New ResultadoExecucao
        Dim SolicitacaoAprovacaoPlanejamento As New SolicitacaoAprovacaoPlanejamento

        Resultado.Sucesso = False

        Try

            SolicitacaoAprovacaoPlanejamento.Delete(InfoSolicitacaoAprovacaoPlanejamento)

            Resultado.Sucesso = True

            Return Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' No conditions are added to Query before Load, and the loaded repository object itself is
    ''' returned for the caller to read.
    ''' </summary>
    Public Function ConsultarSolicitacaoAprovacaoPlanejamento() As SolicitacaoAprovacaoPlanejamento

        Dim solicitacaoAprovacaoPlanejamento As New SolicitacaoAprovacaoPlanejamento

        Try

            solicitacaoAprovacaoPlanejamento.Query.Load("AND")

            Return solicitacaoAprovacaoPlanejamento

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads one request by its number through the repository's primary-key lookup. The object is
    ''' returned even when Num_sap does not exist, so callers must check what was loaded.
    ''' </summary>
    Public Function ConsultarSolicitacaoAprovacaoPlanejamentoPorChave(ByVal Num_sap As Integer) As SolicitacaoAprovacaoPlanejamento

        Dim solicitacaoAprovacaoPlanejamento As New SolicitacaoAprovacaoPlanejamento

        Try

            solicitacaoAprovacaoPlanejamento.LoadByPrimaryKey(Num_sap)

            Return solicitacaoAprovacaoPlanejamento

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region " Funções Auxiliares "

    ''' <summary>
    ''' Aprova uma solicitação
    ''' </summary>
    ''' <param name="CodigoSap"></param>
    ''' <param name="Usuario"></param>
    ''' <returns></returns>
    Public Function AprovarSolicitacao(ByVal CodigoSap As Integer, Usuario As String, ByVal ValorImpactoCustoNaObra As Double) As ResultadoExecucao

        ' Loads the stored request, marks it approved and saves it through
        ' AlterarSolicitacaoAprovacaoPlanejamento. The result of that save is returned. The method
        ' does not check the current status; ValidarSolicitacao is the check in this class that
        ' rejects approved or rejected requests.
        Dim solicitacaoAprovacao As New SolicitacaoAprovacaoPlanejamentoInfo
        Dim solicitacaoAlteracao As New SolicitacaoAprovacaoPlanejamento
        Dim Resultado As New ResultadoExecucao

        Try

            Resultado.Sucesso = False

            ' The info object is built from the current database record, so fields not set below
            ' keep their stored values when the request is altered.
            solicitacaoAprovacao = ConsultarSolicitacaoAprovacaoPlanejamentoPorChave(CodigoSap).GetInfoData

            'alterando status
            solicitacaoAprovacao.StatusAprovacao_sap = 1
            ' Status 1 is the value that ValidarSolicitacao treats as approved and that
            ' ConsultarSolicitacaoAprovadaPorUsuario filters on.
            solicitacaoAprovacao.UsrAprov_sap = Usuario
            ' Now() records local server time, not UTC.
            solicitacaoAprovacao.DataAprovacao_sap = Now()
            ' The caller's value is stored as is, overwriting any sum that
            ' AtualizarValorImpactoCustoSolicitacaoAprovacao wrote earlier.
            solicitacaoAprovacao.ValorImpactoCustoObra_sap = ValorImpactoCustoNaObra

            Resultado = AlterarSolicitacaoAprovacaoPlanejamento(solicitacaoAprovacao)

            Return Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Starts from success and fails only for status 1 (approved) or 2 (rejected), each with its
    ''' own message. Any other status, such as 0, passes with no message.
    ''' </summary>
    Public Function ValidarSolicitacao(ByVal infoAprovacao As SolicitacaoAprovacaoPlanejamentoInfo) As ResultadoExecucao

        Dim Resultado As New ResultadoExecucao

        Try

            Resultado.Sucesso = True

            If infoAprovacao.StatusAprovacao_sap = 1 Then

                Resultado.Mensagem = "Não é possível executar essa ação em uma solicitação aprovada."
                Resultado.Sucesso = False

                Return Resultado

            ElseIf infoAprovacao.StatusAprovacao_sap = 2 Then

                Resultado.Mensagem = "Não é possível executar essa ação em uma solicitação reprovada."
                Resultado.Sucesso = False

                Return Resultado

            End If

            Return Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Decides whether a user may submit a request that affects planned cost. The checks run in a
    ''' fixed order, and only cases that fall through all of them reach the permission lookup for
    ''' program OBVALORSOLICPLAN.
    ''' </summary>
    Public Function VerificarPermissaoValorImpacto(ByVal LoginUsr As String, ByVal valor As Double, ByVal numeroItens As Integer) As ResultadoExecucao

        Dim Resultado As New ResultadoExecucao
        Dim GerPermissoes As New GerPermissoes
        Dim validadePermissao As New Seguranca.ValidadePermissao

        Try

            Resultado.Sucesso = False
            ' The message is cleared first, so a success result carries no text. Only failures set
            ' Mensagem.
            Resultado.LimparMensagem()

            ' An empty login or a negative item count fails immediately with a fixed message. VB's
            ' Or evaluates both sides, which is harmless here because both are simple comparisons.
            If String.IsNullOrEmpty(LoginUsr) Or numeroItens < 0 Then

                Resultado.Mensagem = "Erro ao validar a permissão do programa: OBVALORSOLICPLAN."
                Return Resultado

            ElseIf valor = 0 And numeroItens = 1 Then

                Resultado.Sucesso = True
                Return Resultado

            ElseIf valor >= 0 And numeroItens = 0 Then

                Resultado.Sucesso = True
                Return Resultado

            End If

            ' Asks GerPermissoes whether the login holds the approval authorization for
            ' OBVALORSOLICPLAN. The returned object carries both the verdict and a validation
            ' message.
            validadePermissao = GerPermissoes.UsuarioPossuiPermissao(LoginUsr, "OBVALORSOLICPLAN", EnumPermissaoUAU.Autorizacao_Aprovacao)

            If validadePermissao.TemPermissao = False Then

                Resultado.Sucesso = False
                ' The failure message is the permission module's own text, followed on a new line
                ' by the reason that the request affects planned cost.
                Resultado.Mensagem = validadePermissao.MensValidacao & vbNewLine & "Motivo: a solicitação impacta no custo do planejamento."

            Else

                Resultado.Sucesso = True

            End If

            Return Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
