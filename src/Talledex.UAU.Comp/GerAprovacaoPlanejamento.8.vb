' Builds and runs the SQL that finds, for each planning approval request, where a given user
' stands in its approval flow and how many days it has waited. It also compares original planning
' data with altered planning data read from temporary tables.
' GerarListaDadosDaAprovavaoSolicitacaoPl gets its query text from
' MontarConsultarDadosDaAprovacaoPl and maps each returned row to a DTOSolicitacaoAprovPl. The
' comparison methods share state through mapPlanejamento.TabelaExecucao, which they point at the
' original or the altered temporary table before each read, so that property decides what every
' query helper reads. ConsultarAlteracoesPlanejamentoOrigComAlterado also fills the class fields
' listaOriginalCompPl and listaAlteradaCompPl, reading the original table first so its quantities
' can be copied onto the altered rows.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Enums
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Interfaces
Imports System.Collections.Generic
Imports System.Collections.Concurrent
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Newtonsoft.Json
Imports UAUADODB
Imports Talledex.UAU.Comp.Services
Imports System.Web

Partial Public Class GerAprovacaoPlanejamento



#Region "Faixa de Aprovação"

    ''' <summary>
    ''' Returns the SQL text only; nothing is executed here. The PosicaoDoAprovador CASE is checked
    ''' top down: any approval already given by the user gives 1, type 3 gives its
    ''' SequenciaAprovador, and an uncontrolled sequence gives 0. Otherwise the user's sequence
    ''' minus one is compared with the request's approval count. Example: sequence 3 with 2
    ''' approvals gives 2 = 2, so 0 (current). Sequence 2 with 2 approvals gives 1 &lt; 2, so 1,
    ''' unless no department was passed, in which case the extra WHEN returns 0 first. Sequence 4
    ''' with 2 approvals gives 3 &gt; 2, so 2.
    ''' </summary>
    Private Function MontarConsultarDadosDaAprovacaoPl(ByVal listaSolicitacoesPl As List(Of ClsSolicitacaoAprovacaoPlanejamento), usuario As String, Optional departamento As String = "", Optional cargo As String = "") As String
        Dim sql As String
        Dim stb As New StringBuilder
        ' Single quotes are doubled because each value is placed inside a quoted SQL literal; a
        ' Nothing argument becomes an empty string first, and department and cargo are also
        ' trimmed.
        Dim usuarioSql As String = If(usuario, "").Replace("'", "''")
        Dim departamentoSql As String = If(departamento, "").Trim.Replace("'", "''")
        Dim cargoSql As String = If(cargo, "").Trim.Replace("'", "''")
        ' The concatenated request list goes to fn_ListEmpObrNum with a comma separator, and its
        ' rows supply the Empresa, Obra and Numero columns joined to
        ' SolicitacaoAprovacaoPlanejamento.
        Dim listaSolicitacoesSql As String = If(MontarStringConcatenadaSolicitacaoAprovPL(listaSolicitacoesPl), "").Replace("'", "''")
        Try
            ' CROSS APPLY unions three branches per request. Type 1 comes from the company's
            ' department structure. Type 2 comes from the approval range whose initial and final
            ' values contain ValorImpactoCustoObra_sap and whose department and cargo match the
            ' user. Type 3 applies only when no Tipo_ApEmp 4 configuration exists for the company
            ' or the work. Types 1 and 2 keep RowNum 1, the user's lowest sequence, and a
            ' work-specific configuration replaces the company-wide one. Requests for which no
            ' branch returns a row are dropped, while OUTER APPLY keeps rows whether or not
            ' approvals exist. Department and cargo filters are appended only for non-empty
            ' arguments.
            stb.AppendLine($"
                                          /*'Regra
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
                                    SELECT EmpObr.*,
                                     EstruturaAprov.ControlaSequencia As ControlaSequencia,
		                               CASE
                                          WHEN TotalDeAprovacoes.QtdAprovUsr > 0 THEN 1
		                                    WHEN EstruturaAprov.TipoEstruturaAprov = 3 THEN EstruturaAprov.SequenciaAprovador
                                          WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND  EstruturaAprov.ControlaSequencia = 0 THEN CASE WHEN TotalDeAprovacoes.QtdAprovUsr > 0 THEN 1 ELSE 0 END
                                          {If(String.IsNullOrEmpty(departamento), " WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND (EstruturaAprov.SequenciaAprovador - 1 ) < TotalDeAprovacoes.QtdAprovacoes AND TotalDeAprovacoes.QtdAprovUsr = 0 THEN 0", "")}
		                                    WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND (EstruturaAprov.SequenciaAprovador - 1) = TotalDeAprovacoes.QtdAprovacoes THEN 0
		                                    WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND (EstruturaAprov.SequenciaAprovador - 1) < TotalDeAprovacoes.QtdAprovacoes THEN 1
		                                    WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND (EstruturaAprov.SequenciaAprovador - 1) > TotalDeAprovacoes.QtdAprovacoes THEN 2
                                          ELSE 0
	                                   END AS [PosicaoDoAprovador],
                                      CASE 
	                                       WHEN SolicitacaoPL.StatusAprovacao_sap = 0 THEN  DATEDIFF(DAY, SolicitacaoPL.DataCad_sap, GETDATE())
	                                       ELSE DATEDIFF(DAY, SolicitacaoPL.DataCad_sap, TotalDeAprovacoes.DtUltimaAprovacao)
                                       END [DiasTotais],
                                      CASE 
                                          WHEN TotalDeAprovacoes.DtUltimaAprovacao IS NULL THEN DATEDIFF(DAY, SolicitacaoPL.DataCad_sap, GETDATE())
                                          ELSE DATEDIFF(DAY, TotalDeAprovacoes.DtUltimaAprovacao, GETDATE())
                                       END As [DiasAprovacao]
				                              FROM fn_ListEmpObrNum('{listaSolicitacoesSql}',',') As EmpObr
                             INNER JOIN SolicitacaoAprovacaoPlanejamento As SolicitacaoPL
									      ON SolicitacaoPL.Empresa_sap = EmpObr.Empresa
									     AND SolicitacaoPL.Obra_sap = EmpObr.Obra
									     AND SolicitacaoPL.Num_sap = EmpObr.Numero 
                             CROSS APPLY (
                                            SELECT * FROM ( SELECT 1 AS TipoEstruturaAprov,
	                                                             aed.Sequencia_ApEmpDep AS SequenciaAprovador,
                                                                ae.ControlarSeq_ApEmp As ControlaSequencia,
                                                                ROW_NUMBER() OVER (ORDER BY  aed.Sequencia_ApEmpDep ASC) AS RowNum
	                                                         FROM obrusr
		                                                         INNER JOIN AprovEmpresa ae
			                                                         ON obrusr.Emp_uo = ae.Empresa_ApEmp
		                                                         INNER JOIN AprovEmpDepartamento aed
			                                                         ON ae.Num_ApEmp = aed.Num_ApEmpDep
		                                                         INNER JOIN UsrLot ul
			                                                         ON aed.CodDep_ApEmpDep = ul.Depto_ul
			                                                         AND ul.User_ul = obrusr.Usr_uo
		                                                         WHERE obrusr.Obr_uo = EmpObr.Obra
			                                                         AND obrusr.Emp_uo = EmpObr.Empresa
			                                                         AND obrusr.Usr_uo = '{usuarioSql}'
			                                                         AND ae.Tipo_ApEmp = 4
			                                                         AND ((ae.Obra_ApEmp IS NULL 
					                                                         AND NOT EXISTS (SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = EmpObr.Empresa AND ap2.Obra_ApEmp = EmpObr.obra AND ap2.Tipo_ApEmp = 4)
				                                                           )
				                                                         OR (ae.Obra_ApEmp = EmpObr.obra)
				                                                         )
			                                                          {If(Not String.IsNullOrEmpty(departamento), $" AND  ul.Depto_ul = '{departamentoSql}'", "")} ) As Estrutura WHERE Estrutura.RowNum = 1
	                              UNION ALL
	                              SELECT * FROM (
                                                   SELECT 
			                                          2 AS TipoEstruturaAprov
		                                             ,FaixaAprovDepartamento.Sequencia_fApDep AS SequenciaAprovador,
                                                   ae.ControlarSeq_ApEmp As ControlaSequencia,
                                                   ROW_NUMBER() OVER (ORDER BY FaixaAprovDepartamento.Sequencia_fApDep ASC) AS RowNum
		                                          FROM obrusr
		                                          INNER JOIN AprovEmpresa ae
			                                          ON obrusr.Emp_uo = ae.Empresa_ApEmp
		                                          INNER JOIN EstruturaAprovacao
			                                          ON EstruturaAprovacao.Num_EstAp = ae.NumEstruturaAprovacao_ApEmp
		                                          INNER JOIN FaixaAprovacao
			                                          ON FaixaAprovacao.NumEstAp_faixaAp = EstruturaAprovacao.Num_EstAp
			                                          AND FaixaAprovacao.ValorInicial_faixaAp <= SolicitacaoPL.ValorImpactoCustoObra_sap
			                                          AND FaixaAprovacao.ValorFinal_faixaAp >= SolicitacaoPL.ValorImpactoCustoObra_sap
		                                          INNER JOIN FaixaAprovDepartamento
			                                          ON FaixaAprovDepartamento.NumFaixaAp_fApDep = FaixaAprovacao.Num_FaixaAp
			                                          AND FaixaAprovDepartamento.NumEstAp_fApDep = FaixaAprovacao.NumEstAp_faixaAp
		                                          INNER JOIN UsrLot ul
			                                          ON ul.Depto_ul = FaixaAprovDepartamento.CodCadDepartamentos_fApDep
			                                          AND ul.Cargo_ul = FaixaAprovDepartamento.CodCadCargos_fApDep
			                                          AND ul.User_ul = obrusr.Usr_uo
		                                          WHERE ObrUsr.Obr_uo = EmpObr.obra
			                                          AND ObrUsr.Emp_uo = EmpObr.Empresa
			                                          AND ObrUsr.Usr_uo = '{usuarioSql}'
			                                          AND ae.Tipo_ApEmp = 4
			                                          AND ((ae.Obra_ApEmp IS NULL 
					                                          AND NOT EXISTS (SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = EmpObr.Empresa AND ap2.Obra_ApEmp = EmpObr.obra AND ap2.Tipo_ApEmp = 4)
					                                         )
					                                          OR (ae.Obra_ApEmp = EmpObr.obra)
				                                            )
                                                   {If(Not String.IsNullOrEmpty(departamento), $" AND  ul.Depto_ul = '{departamentoSql}'", "")}
                                                   {If(Not String.IsNullOrEmpty(cargo), $" AND  ul.Cargo_ul = '{cargoSql}'", "")}
                                               ) As Estrutura WHERE Estrutura.RowNum = 1
                                 UNION ALL
	                              SELECT
		                              3 AS TipoEstruturaAprov
	                                 ,ISNULL(Aprovacoes.QtdAprovada, 0) AS SequenciaAprovador,
                                    0 As ControlaSequencia,
                                    0 RowNum
	                              FROM obrusr
	                              LEFT JOIN AprovEmpresa ae
		                              ON obrusr.Emp_uo = ae.Empresa_ApEmp
		                              AND ae.Obra_ApEmp IS NULL
		                              AND ae.Tipo_ApEmp = 4
	                              LEFT JOIN AprovEmpresa aeo
		                              ON obrusr.Emp_uo = aeo.Empresa_ApEmp
		                              AND aeo.Obra_ApEmp = EmpObr.obra
		                              AND aeo.Tipo_ApEmp = 4
	                              LEFT JOIN (SELECT
			                              COUNT(*) AS QtdAprovada
		                                 ,UsrAprov_ApPlan
		                              FROM AprovacaoPlanejamento
		                              WHERE AprovacaoPlanejamento.NumSap_ApPlan = EmpObr.Numero
                                          AND AprovacaoPlanejamento.UsrAprov_ApPlan = '{usuarioSql}'
		                              GROUP BY UsrAprov_ApPlan) AS Aprovacoes
		                              ON Aprovacoes.UsrAprov_ApPlan = obrusr.Usr_uo
	                              WHERE obrusr.Obr_uo = EmpObr.obra
	                              AND obrusr.Emp_uo = EmpObr.Empresa
	                              AND obrusr.Usr_uo = '{usuarioSql}'
	                              AND NOT EXISTS (SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = EmpObr.Empresa AND (ap2.Obra_ApEmp IS NULL OR ap2.Obra_ApEmp = EmpObr.obra ) AND ap2.Tipo_ApEmp = 4)) As EstruturaAprov
	                              OUTER APPLY (SELECT COUNT(*) AS QtdAprovacoes, MAX(DataAprov_ApPlan) As DtUltimaAprovacao ,
                                                     (SELECT COUNT(*) AS QtdAprovUsr 
                                                         FROM AprovacaoPlanejamento Aprov
									                              WHERE  Aprov.NumSap_ApPlan = EmpObr.Numero
                                                            AND Aprov.UsrAprov_ApPlan = '{Microsoft.VisualBasic.Trim(usuarioSql)}'
                                                     ) AS QtdAprovUsr 
                                              FROM AprovacaoPlanejamento WHERE AprovacaoPlanejamento.NumSap_ApPlan = EmpObr.Numero) AS [TotalDeAprovacoes]")

            sql = stb.ToString

        Catch exe As Exception
            ' Rethrows the same exception unchanged, so callers see the original stack trace.
            Throw
        End Try

        Return sql
    End Function

    ''' <summary>
    ''' Runs the query built from the same arguments through the EstruturaAprovacao repository and
    ''' turns each row into a DTO. With no matching rows the list comes back empty. Departamento and
    ''' cargo narrow which of the user's structure entries are considered.
    ''' </summary>
    Public Function GerarListaDadosDaAprovavaoSolicitacaoPl(ByVal listaSolicitacoesPl As List(Of ClsSolicitacaoAprovacaoPlanejamento), usuario As String, Optional departamento As String = "", Optional cargo As String = "") As List(Of DTOSolicitacaoAprovPl)
        Dim rst As UAUADODB.Recordset
        Dim objeto As New Talledex.UAU.Repositorio.EstruturaAprovacao
        Dim sql As String
        Dim lst As New List(Of DTOSolicitacaoAprovPl)
        Try

            sql = MontarConsultarDadosDaAprovacaoPl(listaSolicitacoesPl, usuario, departamento, cargo)
            rst = objeto.LoadSqlRecordset(sql)
            While Not rst.EOF

                ' DiasTotais counts days from DataCad_sap to today while StatusAprovacao_sap is 0,
                ' and to the latest approval date otherwise. DiasAprovacao counts from the latest
                ' approval to today, or from creation when there are no approvals. Values are
                ' assigned straight from the ADO fields, so conversion to the DTO property types
                ' happens implicitly.
                lst.Add(New DTOSolicitacaoAprovPl() With {.EmpresaPl = rst.Fields("Empresa").Value,
                                                        .ObraPl = rst.Fields("Obra").Value,
                                                        .NumeroSolicitacaoAprovPl = rst.Fields("Numero").Value,
                                                        .PosicaoDoAprovador = rst.Fields("PosicaoDoAprovador").Value,
                                                        .DiasAprovacao = rst.Fields("DiasAprovacao").Value,
                                                        .DiasTotais = rst.Fields("DiasTotais").Value,
                                                        .ControlaSequencia = rst.Fields("ControlaSequencia").Value})
                ' Advancing the cursor is what lets the loop reach EOF; without it the same row
                ' would be added endlessly.
                rst.MoveNext()
            End While
            Return lst
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Alterações"

    ''' <summary>
    ''' Loads the original planning rows and then the altered ones for one company and work, storing
    ''' them in listaOriginalCompPl and listaAlteradaCompPl. A non-empty listaMesPl reads service
    ''' and input rows for those months; otherwise only input rows are read. Each original row's
    ''' QtdeServAnterior is set to its QuantidadeServPL. Each altered row then takes that value from
    ''' its matching original, so altered rows carry the quantity as it was before the change.
    ''' </summary>
    Public Sub ConsultarAlteracoesPlanejamentoOrigComAlterado(ByVal codEmpresa As Integer, codObra As String, listaMesPl As String, mapPlanejamento As IMapPlanejamentoTotal)
        Try
            Dim lc As New List(Of Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes.PlanejamentoModelo)()
            ' The query helpers read from whichever table TabelaExecucao names, so it is pointed
            ' at the original table before the first read and switched to the altered table before
            ' the second.
            mapPlanejamento.TabelaExecucao = mapPlanejamento.TabelaTempOrigPl
            ' In Visual Basic a Nothing string compares equal to "", so a null month list also
            ' takes the input-only path.
            If listaMesPl <> "" Then

                listaOriginalCompPl = ConsultarListaPlanejamentoServicoInsumo(mapPlanejamento, listaMesPl, codEmpresa, codObra)
            Else

                listaOriginalCompPl = ConsultarListaPlanejamentoInsumo(mapPlanejamento, codEmpresa, codObra)
            End If
            ' Must run before the altered list is processed, because
            ' VerificarQtdderDiferenteAprovacao copies QtdeServAnterior from these original rows.
            listaOriginalCompPl.ForEach(Sub(x) x.QtdeServAnterior = x.QuantidadeServPL)

            ' TabelaExecucao is still pointed at the altered table when this method returns.
            mapPlanejamento.TabelaExecucao = mapPlanejamento.TabelaTempAlterPl
            If listaMesPl <> "" Then

                listaAlteradaCompPl = ConsultarListaPlanejamentoServicoInsumo(mapPlanejamento, listaMesPl, codEmpresa, codObra)
            Else

                listaAlteradaCompPl = ConsultarListaPlanejamentoInsumo(mapPlanejamento, codEmpresa, codObra)
            End If

            ' Each altered row triggers a linear search of the original list, so the cost grows
            ' with the product of both list sizes.
            listaAlteradaCompPl.ForEach(Sub(y) VerificarQtdderDiferenteAprovacao(listaOriginalCompPl, y))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Gives the altered row the previous service quantity of the original row of the same
    ''' service and month. With no such original row it keeps its own.
    ''' </summary>
    Private Sub VerificarQtdderDiferenteAprovacao(ByVal listaOriginal As List(Of Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes.PlanejamentoModelo), ByVal itemAlterado As Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes.PlanejamentoModelo)
        ' InsumoPl is not among the keys, so when several original rows share these seven values,
        ' Find returns the first one in list order.
        Dim original = listaOriginal.Find(Function(x) x.EmpresaPl = itemAlterado.EmpresaPl AndAlso x.ObraPl = itemAlterado.ObraPl AndAlso
                                              x.ProdutoPl = itemAlterado.ProdutoPl AndAlso x.ContratoPl = itemAlterado.ContratoPl AndAlso
                                              x.ItemPl = itemAlterado.ItemPl AndAlso x.CompPl = itemAlterado.CompPl AndAlso x.MesPl = itemAlterado.MesPl)
        If original IsNot Nothing Then
            itemAlterado.QtdeServAnterior = original.QtdeServAnterior
        End If
    End Sub

    ''' <summary>
    ''' Fills the previous quantity, coefficient and price of one approval item from the original
    ''' temporary table, modifying the object it received in place and returning it. When blnInsumos
    ''' is True the input-only query is used. Otherwise the service and input query runs for the
    ''' item's month, with the day removed by RemoverDia.
    ''' </summary>
    Public Function MontarInfoDadosAnterior(infoItensAprovacao As ItensSolicitacaoAprovacaoPlanejamentoInfo, Mapeamento As IMapPlanejamentoTotal, Optional blnInsumos As Boolean = False) As ItensSolicitacaoAprovacaoPlanejamentoInfo
        Dim resultado As New ResultadoExecucao

        Try
            'Lista com os dados do planejamento original.
            Dim lstPl As New List(Of Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes.PlanejamentoModelo)
            Dim lstPlAlterado As New List(Of Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes.PlanejamentoModelo)

            ' Mapeamento.TabelaExecucao is left pointing at the original table after the call.
            Mapeamento.TabelaExecucao = Mapeamento.TabelaTempOrigPl
            If blnInsumos Then
                lstPl = ConsultarListaPlanejamentoInsumo(Mapeamento, infoItensAprovacao.Empresa_isap, infoItensAprovacao.Obra_isap)
            Else
                lstPl = ConsultarListaPlanejamentoServicoInsumo(Mapeamento, RemoverDia(CStr(infoItensAprovacao.PLMes_isap)), infoItensAprovacao.Empresa_isap, infoItensAprovacao.Obra_isap)
            End If

            ' Rows are matched on product, contract, item, composition and input; month is not
            ' compared in this filter.
            lstPlAlterado.AddRange(From I In lstPl
                                   Where I.ProdutoPl = infoItensAprovacao.Prod_isap AndAlso
                                         I.ContratoPl = infoItensAprovacao.Contrato_isap AndAlso
                                         I.ItemPl = infoItensAprovacao.Item_isap AndAlso
                                         I.CompPl = infoItensAprovacao.Comp_isap AndAlso
                                         I.InsumoPl = infoItensAprovacao.Ins_isap
                                   Select I)
            ' With no matching row the three previous fields keep whatever values they already
            ' had; with several matches, the first in query order wins.
            If lstPlAlterado.Count > 0 Then
                infoItensAprovacao.QdadeAnterior_isap = lstPlAlterado.Item(0).QuantidadeServPL
                infoItensAprovacao.CoefAnterior_isap = lstPlAlterado.Item(0).QtdeInsumoPL
                infoItensAprovacao.PrecoAnterior_isap = lstPlAlterado.Item(0).PrecoInsumoPL
            End If
            Return infoItensAprovacao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns every column of the table currently named by mapPlan.TabelaExecucao for one company
    ''' and work, sorted by company, work, product, contract, item, composition and input. Callers
    ''' must set TabelaExecucao before calling.
    ''' </summary>
    Public Function ConsultarTabelaTemporaria(codEmpresa As Integer, codObra As String, mapPlan As IMapPlanejamentoTotal) As UAUADODB.Recordset
        Try
            Dim rstSaida As New UAUADODB.RecordsetClass
            Dim objPlan As New Talledex.UAU.Repositorio.CompIns
            Dim strSQL As New StringBuilder
            ' The company code is an Integer and goes into the SQL as a number. The work code
            ' becomes a string literal, so its single quotes are doubled. Table and column names
            ' are taken from the mapping as given.
            Dim codObraSql As String = If(codObra, "").Replace("'", "''")

            With strSQL
                .Append($"SELECT * FROM {mapPlan.TabelaExecucao}")
                .Append($" WHERE {mapPlan.EmpresaPlField} = {codEmpresa}")
                .Append($" AND {mapPlan.ObraPlField} = '{codObraSql}'")
                .Append($" ORDER BY {mapPlan.EmpresaPlField},{mapPlan.ObraPlField},{mapPlan.ProdutoPlField},{mapPlan.ContratoPlField},{mapPlan.ItemPlField},{mapPlan.ComposicaoPlField},{mapPlan.InsumoPlField}")
            End With

            Dim rst = objPlan.LoadSqlRecordset(strSQL.ToString)
            Return rst
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
