' Builds the text of one SQL Server query that lists purchase requisitions, or direct-billing
' requisitions, still awaiting approval that a given user may act on, together with that user's
' place in the approval chain. The function appends fragments to a StringBuilder in a strict
' order. First comes an inner derived table of unconfirmed requisitions, then a per-item APPLY
' with the value used for approval bands, a union of three approval-structure lookups, per-item
' approval counts, a permission check and optional filters. Nothing is executed here; the caller
' runs the returned string.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports System.Text
Imports Talledex.UAU.Comp.Aprovacao


Partial Public Class GerRequisicaoCompra

    ''' <summary>
    ''' Returns SQL text only. The string parameters are quoted into it after their apostrophes are
    ''' doubled, while the two integer filters and the type codes are written as numbers.
    ''' numeroRequisicao and codFornecedor default to Nothing, which for Integer is 0, and a value
    ''' of 0 or below adds no filter. tipoConsulta matters only through its underlying value: 0 adds
    ''' the next-approver and not-yet-approved-by-this-user conditions, and any other value leaves
    ''' them out. departamento and cargo, when non-empty, narrow the structure lookups to that
    ''' department and position.
    ''' </summary>
    Public Function MontarConsultaRequisicoesCompraPendentes(ByVal empresaObraSel As String, ByVal usuario As String, ByVal departamento As String, ByVal cargo As String, Optional ByVal numeroRequisicao As Integer = Nothing, Optional ByVal codFornecedor As Integer = Nothing, Optional ByVal tipoConsulta As EnTipoConsultaAprovacao = EnTipoConsultaAprovacao.Pendentes, Optional ByVal tipoRequisicaoCompra As Aprovacao.Enumeradores.TipoProcessoPainelAprovacao = Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.Requisicao) As String


        ' The fragments rely on append order. The first one leaves the inner WHERE of TabReq open,
        ' so the optional number and supplier filters must be appended after it and before the
        ' fragment that closes the derived table.
        Dim sb As New StringBuilder

        ' Any exception is rethrown unchanged with its original stack, so callers see the same
        ' error they would see without the Try block.
        Try

            ' Doubling each apostrophe keeps a quote inside these values within the SQL string
            ' literal they are formatted into; for example ab'c becomes ab''c. departamento and
            ' cargo are trimmed later, when their filters are built.
            empresaObraSel = Replace(empresaObraSel, "'", "''")
            usuario = Replace(usuario, "'", "''")
            departamento = Replace(departamento, "'", "''")
            cargo = Replace(cargo, "'", "''")

            ' tipoAvaliacao is written as the AprovEmpresa.Tipo_ApEmp value in every structure
            ' lookup, and prog is the program code checked in ObrUsrPerm and UsrProg. If
            ' tipoRequisicaoCompra is neither of the two handled values, these keep 0 and an empty
            ' string, and the final Origem_ReqComp filter is not appended.
            Dim tipoAvaliacao As Byte
            Dim prog As String = ""

            If tipoRequisicaoCompra = TipoProcessoPainelAprovacao.Requisicao Then
                tipoAvaliacao = 7
                prog = "ALREQUISICAOCOMPRA"
            ElseIf tipoRequisicaoCompra = TipoProcessoPainelAprovacao.FaturamentoDireto Then
                tipoAvaliacao = 10
                prog = "OBFATURAMENTODIRETO"
            End If


            ' PosicaoDoAprovador is evaluated top-down. A user who already approved the item gets
            ' 1, and structure type 3 returns its own SequenciaAprovador. Without sequence control
            ' the result is 0 unless the user already approved. Otherwise sequence minus one is
            ' compared with the item's approval count: sequence 3 with 2 approvals gives 2 = 2, so
            ' 0; sequence 2 with 3 approvals gives 1 < 3, so 1; sequence 4 with 2 approvals gives
            ' 3 > 2, so 2. The {0} slot, filled only when departamento is empty, turns the
            ' sequence-below-count case into 0 when the user has not approved.
            sb.Append(String.Format("SELECT DISTINCT TabReq.*, 
                                            CASE
                                               WHEN TotalDeAprovacoes.QtdAprovUsr > 0 THEN 1
                                               WHEN TabAprov.TipoEstruturaAprov = 3 THEN TabAprov.SequenciaAprovador
                                               WHEN TabAprov.TipoEstruturaAprov <> 3 AND  ControlaSequencia = 0 THEN CASE WHEN TotalDeAprovacoes.QtdAprovUsr > 0 THEN 1 ELSE 0 END
                                               {0}
                                               WHEN TabAprov.TipoEstruturaAprov <> 3 AND (TabAprov.SequenciaAprovador - 1 ) = TotalDeAprovacoes.QtdAprovacoes  THEN 0
                                               WHEN TabAprov.TipoEstruturaAprov <> 3 AND (TabAprov.SequenciaAprovador - 1 ) < TotalDeAprovacoes.QtdAprovacoes  THEN 1
                                               WHEN TabAprov.TipoEstruturaAprov <> 3 AND (TabAprov.SequenciaAprovador - 1 ) > TotalDeAprovacoes.QtdAprovacoes  THEN 2
                                               ELSE 0
                                            END As PosicaoDoAprovador,
                                            DATEDIFF(DAY, TabReq.DtPedido_ped, GETDATE()) As DiasTotais,
                                           CASE 
                                             WHEN TotalDeAprovacoes.DiasAprovacao IS NULL THEN DATEDIFF(DAY, TabReq.DtPedido_ped, GETDATE())
                                             ELSE TotalDeAprovacoes.DiasAprovacao
                                           END As DiasAprovacao,
                                           AprovacaoSeqUsuario
                        FROM( SELECT Num_ReqComp
                                    ,CodForn_ReqComp
                                    ,Estagio_ReqComp
                                    ,CASE WHEN Origem_ReqComp <= 2 THEN NumAc_ReqComp ELSE TabItens.NumContrato END NumAc_ReqComp
                                    ,Confirmada_ReqComp
                                    ,Origem_ReqComp
                                    ,CASE WHEN Origem_ReqComp <= 2 THEN Objeto_ac ELSE Contratos.Objeto_cont END Objeto_ac
                                   ,CASE
	                                 WHEN RequisicaoCompra.NumAc_ReqComp IS NOT NULL AND RequisicaoCompra.NumPedFrete_ReqComp IS NOT NULL THEN 'FOB - Frete a pagar para transportadora'
	                                 WHEN RequisicaoCompra.NumAc_ReqComp IS NOT NULL AND RequisicaoCompra.NumPedFrete_ReqComp IS NULL THEN 'CIF - Frete por conta do emitente'
	                                 ELSE 'FOB - Material a retirar'
                                 END AS TipoFrete
                               ,CASE
		                            WHEN RequisicaoCompra.NumOC_ReqComp = 0 THEN NULL
		                            ELSE NumOC_ReqComp
	                            END AS NumOC_ReqComp
                               ,Anexos_ped
                               ,CasaDecPreco_Ped
                               ,CasaDecQtde_Ped
                               ,cod_ped
                               ,DtPedido_ped
                               ,Empresa_ped
                               ,Obra_ped
                               ,Quem_ped
                               ,CASE WHEN Origem_ReqComp <= 2 THEN
						       CAST(ObsPedido_ped AS VARCHAR(MAX)) 
							ELSE
							   CAST(Justificativa_jrfd AS VARCHAR(MAX)) 
							END ObsPedido_ped
						   ,Num_jrfd
						   ,NumJusPadrao_jrfd
						   ,Descricao_jp
                               ,CONVERT(DATETIME, CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103), 103) AS DtPedido
                               ,CONVERT(VARCHAR, DtPedido_ped, 108) AS HoraPedido
                               ,CAST(CONVERT(VARCHAR, DtPedido_ped, 101) AS DATETIME) AS Data
                               ,nome_pes
                               ,Desc_emp
                               ,Codigo_emp
                               ,descr_obr
                               ,uf_obr
                               ,Total
                               ,ISNULL(AprovarPorTotalReq,'Nao') AS AprovarPorTotalReq
                               ,CASE
                                   WHEN Tipo_ReqComp = 1 and Origem_ReqComp = 3 THEN 1
                                   WHEN Tipo_ReqComp = 2 and Origem_ReqComp = 3 THEN 2
                                   WHEN Tipo_ReqComp = 2 and Origem_ReqComp = 4 then 3
							   ELSE Tipo_ReqComp
                                END AS Tipo_ReqComp
						   ,DiasPgtoAposEmissaoNF_ReqComp
						   ,DtPrevisaoEnt_ReqComp
						   ,DtVencimento_ReqComp
						   ,UF_pend
                           ,NumReqG_ReqComp
                           ,ControlaEst_ReqComp
                           ,AcompEnt_ReqComp
                        FROM Pedidos
                        INNER JOIN RequisicaoCompra AS RequisicaoCompra
	                        ON Pedidos.Empresa_ped = RequisicaoCompra.Empresa_ReqComp
		                        AND Pedidos.Obra_ped = RequisicaoCompra.Obra_ReqComp
		                        AND Pedidos.cod_ped = RequisicaoCompra.NumPed_ReqComp
                        LEFT JOIN AcordoCorporativo AS AcordoCorporativo
	                        ON RequisicaoCompra.NumAc_ReqComp = AcordoCorporativo.Num_ac
                        INNER JOIN Pessoas AS Pessoas
	                        ON RequisicaoCompra.CodForn_ReqComp = Pessoas.cod_pes
						LEFT JOIN PesEndereco ON CodPes_pend = cod_pes AND PesEndereco.Tipo_pend = 0
						LEFT JOIN JustificativaReqCompFatDireto ON Empresa_jrfd = Empresa_ReqComp 
                                AND Obra_jrfd = Obra_ReqComp 
                                AND NumPed_jrfd = NumPed_ReqComp 
                                AND NumReq_jrfd = Num_ReqComp
                        LEFT JOIN   [JustificativasPadrao]  AS [JustificativasPadrao]  ON  [JustificativaReqCompFatDireto].[NumJusPadrao_jrfd] = [JustificativasPadrao].[Num_jp]  
                        INNER JOIN Empresas AS Empresas
	                        ON Pedidos.Empresa_ped = Empresas.Codigo_emp
                        INNER JOIN Obras AS Obras
	                        ON Pedidos.Empresa_ped = Obras.Empresa_obr
		                        AND Pedidos.Obra_ped = Obras.cod_obr
                        INNER JOIN (SELECT
		                        *
	                        FROM fn_ListEmpObr('{1}', ',')) AS EmpObras
	                        ON Pedidos.Empresa_ped = EmpObras.Empresa
		                        AND Pedidos.Obra_ped = EmpObras.obra
                        OUTER APPLY(SELECT NumContrato,
	                        ISNULL(SUM(CAST((QtdeCot * PrecoOrc) AS NUMERIC(18, 2))), 0) AS Total
                        FROM    (
                                        SELECT Empresa_temp AS Empresa, Obra_temp AS Obra, NumPedido_temp AS NumPedido, Insumo_temp AS CompIns, ItemPed_Temp AS ItemPed, Confirmado_temp AS Confirmado, Excluido_temp AS Excluido, QtdeCot_temp AS QtdeCot, PrecoOrc_temp AS PrecoOrc, NumContServico_temp AS NumContrato FROM ItensCot_temp
                                        UNION ALL
                                        SELECT Empresa_ServTemp AS Empresa, Obra_ServTemp AS Obra, NumPedido_ServTemp AS NumPedido, Serv_ServTemp AS CompIns, ItemPed_ServTemp AS ItemPed, Confirmado_ServTemp AS Confirmado, Excluido_Servtemp AS Excluido, QtdeCot_ServTemp AS QtdeCot, PrecoOrc_ServTemp AS PrecoOrc, Contrato_ServTemp AS NumContrato FROM ItensCotServ_temp
                                        ) As ItensPedido
                        WHERE ItensPedido.Excluido = 0
                        AND ItensPedido.Empresa = RequisicaoCompra.Empresa_ReqComp
                        AND ItensPedido.Obra = RequisicaoCompra.Obra_ReqComp
                        AND ItensPedido.NumPedido = NumPed_ReqComp
                        GROUP BY NumContrato) AS TabItens
						LEFT JOIN Contratos ON Empresa_cont = Empresa_ReqComp 
                            AND Obra_cont = Obra_ReqComp 
                            AND Cod_cont = TabItens.NumContrato
                        CROSS APPLY(SELECT obrusr.Usr_uo
                                      FROM obrusr 
                                     WHERE obrusr.Emp_uo = RequisicaoCompra.Empresa_ReqComp
                                       AND obrusr.Obr_uo =  RequisicaoCompra.Obra_ReqComp
                                       AND obrusr.Usr_uo = '{2}') AS ObrasUsr
                        OUTER APPLY(SELECT cg.Valor_cfg AS AprovarPorTotalReq FROM
                        ConfigGerais cg
                        WHERE cg.Configuracao_cfg = 'WAprovarRequisicaoPorValTotal') TabConfAprov
                        WHERE RequisicaoCompra.Estagio_ReqComp  = 0
                          AND RequisicaoCompra.Confirmada_ReqComp = 0 ", If(String.IsNullOrEmpty(departamento), " WHEN TabAprov.TipoEstruturaAprov <> 3 AND (TabAprov.SequenciaAprovador - 1 ) < TotalDeAprovacoes.QtdAprovacoes AND TotalDeAprovacoes.QtdAprovUsr = 0 THEN 0", ""), empresaObraSel, usuario))

            ' Appended while the inner WHERE is still open, so this restricts TabReq before its
            ' closing parenthesis. A value of 0 or less, including the default, leaves the filter
            ' out.
            If numeroRequisicao > 0 Then
                sb.AppendLine(String.Format(" AND Num_ReqComp = {0} ", numeroRequisicao))
            End If

            ' The same rule applies to the supplier: only a positive code filters CodForn_ReqComp.
            If codFornecedor > 0 Then
                sb.AppendLine(String.Format(" AND CodForn_ReqComp = {0} ", codFornecedor))
            End If

            ' Closes TabReq and expands each requisition to one row per unconfirmed, non-deleted
            ' material or service item. TotalAprov, the value compared with approval bands, is the
            ' requisition Total when AprovarPorTotalReq is 'Sim', and otherwise the item's
            ' quantity times price. A zero becomes 0.01, so a zero-priced item still falls into a
            ' band starting at or below 0.01. A requisition with no such items disappears, because
            ' CROSS APPLY drops rows whose applied result is empty.
            sb.AppendLine(" ) AS TabReq 
                        CROSS APPLY(SELECT * , CASE WHEN AprovarPorTotalReq = 'Sim' THEN CASE WHEN TabReq.Total = 0 THEN 0.01 ELSE TabReq.Total END ELSE CASE WHEN ict.QtdeCot * ict.PrecoOrc = 0 THEN 0.01 ELSE ict.QtdeCot * ict.PrecoOrc END  END AS TotalAprov  
                                                   FROM(
                                                    SELECT Empresa_temp AS Empresa, Obra_temp AS Obra, NumPedido_temp AS NumPedido, Insumo_temp AS CompIns, ItemPed_Temp AS ItemPed, Confirmado_temp AS Confirmado, Excluido_temp AS Excluido, QtdeCot_temp AS QtdeCot, PrecoOrc_temp AS PrecoOrc FROM ItensCot_temp
                                                    UNION ALL
                                                    SELECT Empresa_ServTemp AS Empresa, Obra_ServTemp AS Obra, NumPedido_ServTemp AS NumPedido, Serv_ServTemp AS CompIns, ItemPed_ServTemp AS ItemPed, Confirmado_ServTemp AS Confirmado, Excluido_Servtemp AS Excluido, QtdeCot_ServTemp AS QtdeCot, PrecoOrc_ServTemp AS PrecoOrc FROM ItensCotServ_temp
                                                    ) ict
                                    WHERE ict.Empresa = TabReq.Empresa_ped
                                      AND ict.Obra = TabReq.Obra_ped
                                      AND ict.NumPedido = TabReq.cod_ped
                                      AND ict.Confirmado = 0
                                      AND ict.Excluido = 0) AS TabItens")

            ' Opens TabAprov, which yields the user's approval-structure row for the current item.
            ' The type 1 branch matches the user's UsrLot departments to the company's department
            ' sequence. It uses a site-specific AprovEmpresa of this type when one exists, and the
            ' company-wide one (Obra_ApEmp NULL) only when none does. ROW_NUMBER ordered by
            ' sequence, kept at RowNum = 1 outside, leaves the lowest sequence when several
            ' departments match. A non-empty departamento limits matching to that department.
            sb.AppendLine(String.Format("CROSS APPLY ( /*'Regra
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
					                              Sempre deve considerar a primeira sequencia.
                                          */

                                           SELECT * FROM ( 
                                            SELECT 1 As TipoEstruturaAprov,
                                            aed.Sequencia_ApEmpDep As SequenciaAprovador,
                                            '1' AS AprovacaoSeqUsuario,
                                            ae.ControlarSeq_ApEmp As ControlaSequencia,
                                             ROW_NUMBER() OVER (ORDER BY  aed.Sequencia_ApEmpDep ASC) AS RowNum
						                        FROM obrusr 
							                         INNER JOIN AprovEmpresa ae ON obrusr.Emp_uo = ae.Empresa_ApEmp 
							                         INNER JOIN AprovEmpDepartamento aed ON ae.Num_ApEmp = aed.Num_ApEmpDep 
							                         INNER JOIN UsrLot ul ON aed.CodDep_ApEmpDep = ul.Depto_ul  AND ul.User_ul = obrusr.Usr_uo 
							                         WHERE obrusr.Obr_uo =  TabReq.Obra_ped 
							                           AND obrusr.Emp_uo =  TabReq.Empresa_ped
							                           AND obrusr.Usr_uo = '{0}' 
							                           AND ae.Tipo_ApEmp = {1}
							                           AND ((ae.Obra_ApEmp IS NULL 
						                                        AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = TabReq.Empresa_ped  AND ap2.Obra_ApEmp = TabReq.Obra_ped  AND ap2.Tipo_ApEmp = {2})) 
						                                        OR (ae.Obra_ApEmp = TabReq.Obra_ped )
						                                   ) 
						                             {3}", usuario, tipoAvaliacao, tipoAvaliacao, If(Not String.IsNullOrEmpty(departamento), String.Concat(" AND  ul.Depto_ul = '", departamento.Trim(), "'") & "", "")))

            ' With sequence control on, the user's department must be the one at sequence
            ' (approvals already recorded for this item) + 1. For example, two approvals on the
            ' item give sequence 3, so only a user in the department at position 3 gets a row;
            ' with control off, any matching department qualifies. Service approvals carry a NULL
            ' item number, which ISNULL replaces with the current ItemPed, so they match on
            ' CompIns alone.
            If tipoConsulta = 0 Then
                sb.AppendLine("                   AND ((ae.ControlarSeq_ApEmp = 0) 
                                                         OR ( ae.ControlarSeq_ApEmp = 1 
                                                              AND   ul.Depto_ul = (SELECT aed2.CodDep_ApEmpDep FROM AprovEmpDepartamento aed2 
                                                                          WHERE aed2.Num_ApEmpDep = aed.Num_ApEmpDep
                                                                         AND aed2.Sequencia_ApEmpDep = (SELECT COUNT(1) + 1 
                                                                                                          FROM(SELECT Empresa_ApPedM As Empresa , Obra_ApPedM As Obra , NumPedido_ApPedM As Pedido , ItemPed_ApPedM As ItemPed , CodDep_ApPedM As CodDep , Insumo_ApPedM As CompIns , CodCargo_ApPedM As CodCargo , UsrAprov_ApPedM As Usuario FROM AprovacaoPedMat
                                                                                                          UNION ALL
                                                                                                            SELECT Empresa_ApPedS As Empresa , Obra_ApPedS As Obra , NumPedido_ApPedS As Pedido , NULL As ItemPed , CodDep_ApPedS As CodDep , Serv_ApPedS As CompIns , CodCargo_ApPedS As CodCargo , UsrAprov_ApPedS As Usuario FROM AprovacaoPedServ
                                                                                                            ) As apm2
         					                                              WHERE apm2.Empresa = TabItens.Empresa 
                                                                                                AND apm2.Obra = TabItens.Obra
                                                                                                AND apm2.Pedido = TabItens.NumPedido
                                                                                                AND apm2.CompIns = TabItens.CompIns
         			                              AND ISNULL(apm2.ItemPed, TabItens.ItemPed) = TabItens.ItemPed))))")
            End If

            ' Closes the type 1 branch and adds type 2, where the structure is chosen by value
            ' band. The branch takes the band whose initial and final values enclose TotalAprov,
            ' then matches that band's department-and-position pairs against the user's UsrLot
            ' entries. The same site-over-company rule and lowest-sequence row apply. departamento
            ' and cargo, when given, filter UsrLot by department and position.
            sb.AppendLine(String.Format(" ) As Estrutura WHERE Estrutura.RowNum = 1
                             UNION ALL
				                              SELECT * FROM (
                                          SELECT 2 As TipoEstruturaAprov,
                                              FaixaAprovDepartamento.Sequencia_fApDep As SequenciaAprovador,
                                              '1' AS AprovacaoSeqUsuario,
                                              ae.ControlarSeq_ApEmp As ControlaSequencia,
                                              ROW_NUMBER() OVER (ORDER BY FaixaAprovDepartamento.Sequencia_fApDep ASC) AS RowNum
						                         FROM obrusr 
							                         INNER JOIN AprovEmpresa ae ON obrusr.Emp_uo = ae.Empresa_ApEmp 
							                         INNER JOIN EstruturaAprovacao ON EstruturaAprovacao.Num_EstAp = ae.NumEstruturaAprovacao_ApEmp 
							                         INNER JOIN FaixaAprovacao 
								                        ON FaixaAprovacao.NumEstAp_faixaAp = EstruturaAprovacao.Num_EstAp 
							                           AND FaixaAprovacao.ValorInicial_faixaAp <= TabItens.TotalAprov 
							                           AND FaixaAprovacao.ValorFinal_faixaAp >=  TabItens.TotalAprov 
							                         INNER JOIN FaixaAprovDepartamento 
								                        ON FaixaAprovDepartamento.NumFaixaAp_fApDep = FaixaAprovacao.Num_FaixaAp 
							                           AND FaixaAprovDepartamento.NumEstAp_fApDep = FaixaAprovacao.NumEstAp_faixaAp 
							                         INNER JOIN UsrLot ul 
								                        ON ul.Depto_ul = FaixaAprovDepartamento.CodCadDepartamentos_fApDep 
							                          AND ul.Cargo_ul = FaixaAprovDepartamento.CodCadCargos_fApDep 
							                           AND ul.User_ul = obrusr.Usr_uo 
							                         WHERE ObrUsr.Obr_uo =  TabReq.Obra_ped 
							                           AND ObrUsr.Emp_uo =  TabReq.Empresa_ped
							                           AND ObrUsr.Usr_uo = '{0}' 
							                           AND ae.Tipo_ApEmp = {1}
							                           AND ((ae.Obra_ApEmp IS NULL 
							                           AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp =  TabReq.Empresa_ped  AND ap2.Obra_ApEmp = TabReq.Obra_ped  AND ap2.Tipo_ApEmp = {2})) 
							                           OR (ae.Obra_ApEmp = TabReq.Obra_ped )) 
                                                {3}
                                                {4}", usuario, tipoAvaliacao, tipoAvaliacao, If(Not String.IsNullOrEmpty(departamento), String.Concat(" AND  ul.Depto_ul = '", departamento.Trim(), "'") & "", ""), If(Not String.IsNullOrEmpty(cargo), String.Concat(" AND  ul.Cargo_ul = '", cargo.Trim(), "'") & "", "")))

            ' The type 2 form of the next-approver rule. Under sequence control, the band entry
            ' with the user's department and position must sit at sequence count + 1, where count
            ' is the number of approvals recorded for the item; with no approvals yet, that is
            ' sequence 1.
            If tipoConsulta = 0 Then
                sb.AppendLine("                    AND ((ae.ControlarSeq_ApEmp = 0) 
                                                         OR ( ae.ControlarSeq_ApEmp = 1 
                                                              AND   ul.Depto_ul = (SELECT FaixaAprovDepartamento.CodCadDepartamentos_fApDep 
                                                                                  FROM FaixaAprovDepartamento faixa 
                                                                                  WHERE faixa.CodCadDepartamentos_fApDep = FaixaAprovDepartamento.CodCadDepartamentos_fApDep 
                                                                                                             AND faixa.CodCadCargos_fApDep =FaixaAprovDepartamento.CodCadCargos_fApDep 
                                                                                  AND faixa.NumFaixaAp_fApDep = FaixaAprovacao.Num_FaixaAp 
                                                                                  AND faixa.NumEstAp_fApDep = FaixaAprovacao.NumEstAp_faixaAp 
                                                                                 AND faixa.Sequencia_fApDep = (SELECT COUNT(1) + 1 
             					                                                      FROM ( SELECT Empresa_ApPedM As Empresa , Obra_ApPedM As Obra , NumPedido_ApPedM As Pedido , ItemPed_ApPedM As ItemPed , CodDep_ApPedM As CodDep , Insumo_ApPedM As CompIns , CodCargo_ApPedM As CodCargo , UsrAprov_ApPedM As Usuario FROM AprovacaoPedMat
                                                                                                                           UNION ALL
                                                                                                                             SELECT Empresa_ApPedS As Empresa , Obra_ApPedS As Obra , NumPedido_ApPedS As Pedido , NULL As ItemPed , CodDep_ApPedS As CodDep , Serv_ApPedS As CompIns , CodCargo_ApPedS As CodCargo , UsrAprov_ApPedS As Usuario FROM AprovacaoPedServ
                                                                                                                           ) As AprovacoesPedidos
                                                                                                                               WHERE AprovacoesPedidos.Empresa = TabItens.Empresa 
                                                                                                                                 AND AprovacoesPedidos.Obra= TabItens.Obra
                                                                                                                                 AND AprovacoesPedidos.Pedido = TabItens.NumPedido
                                                                                                                                 AND AprovacoesPedidos.CompIns= TabItens.CompIns
             	                                                                                                    AND ISNULL(AprovacoesPedidos.ItemPed, TabItens.ItemPed) = TabItens.ItemPed))))")
            End If

            ' Type 3 applies only when no AprovEmpresa of this type exists for the company, either
            ' company-wide or for this site, so it never appears together with types 1 and 2,
            ' which both require such a row. Its SequenciaAprovador is the number of approvals
            ' this user already recorded on the item, or 0 when there are none. The closing
            ' parenthesis names the union TabAprov, and an item for which no branch returns a row
            ' is dropped by the CROSS APPLY.
            sb.AppendLine(String.Format(" ) As Estrutura WHERE Estrutura.RowNum = 1 
                             UNION ALL
                                       SELECT TOP 1 3 As TipoEstruturaAprov, 
                                              ISNULL(Aprovacoes.QtdAprovada,0) As SequenciaAprovador,
                                             '1' AS AprovacaoSeqUsuario,
                                             ae.ControlarSeq_ApEmp As ControlaSequencia,
                                             0 AS RowNum
                                       FROM obrusr 
						                        LEFT JOIN AprovEmpresa ae 
							                           ON obrusr.Emp_uo = ae.Empresa_ApEmp 
							                          AND ae.Obra_ApEmp IS NULL 
							                          AND ae.Tipo_ApEmp = {0}
						                        LEFT JOIN AprovEmpresa aeo 
							                           ON obrusr.Emp_uo = aeo.Empresa_ApEmp 
							                          AND aeo.Obra_ApEmp =  TabReq.Obra_ped 
							                          AND aeo.Tipo_ApEmp = {1}
					                           LEFT JOIN (SELECT count(*) As QtdAprovada , AprovacoesPedidos.Usuario
							                              FROM  (SELECT Empresa_ApPedM As Empresa , Obra_ApPedM As Obra , NumPedido_ApPedM As Pedido , ItemPed_ApPedM As ItemPed , CodDep_ApPedM As CodDep , Insumo_ApPedM As CompIns , CodCargo_ApPedM As CodCargo , UsrAprov_ApPedM As Usuario FROM AprovacaoPedMat
			                                                          UNION ALL
		                                                             SELECT Empresa_ApPedS As Empresa , Obra_ApPedS As Obra , NumPedido_ApPedS As Pedido , NULL As ItemPed , CodDep_ApPedS As CodDep , Serv_ApPedS As CompIns , CodCargo_ApPedS As CodCargo , UsrAprov_ApPedS As Usuario FROM AprovacaoPedServ
		                                                        ) As AprovacoesPedidos
                                                                       WHERE AprovacoesPedidos.Empresa = TabItens.Empresa 
                                                                           AND AprovacoesPedidos.Obra = TabItens.Obra
                                                                           And AprovacoesPedidos.Pedido = TabItens.NumPedido
                                                                           AND AprovacoesPedidos.CompIns= TabItens.CompIns
									                              AND ISNULL(AprovacoesPedidos.ItemPed,TabItens.ItemPed) = TabItens.ItemPed	
                                                                           AND AprovacoesPedidos.Usuario =  '{2}'
                                                                           GROUP BY AprovacoesPedidos.Usuario) As Aprovacoes
						                        ON Aprovacoes.Usuario =  obrusr.Usr_uo 
							                          WHERE obrusr.Obr_uo = TabReq.Obra_ped 
							                          AND obrusr.Emp_uo =  TabReq.Empresa_ped
							                          AND obrusr.Usr_uo =  '{3}' 
							                          AND NOT EXISTS (SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = TabReq.Empresa_ped AND (ap2.Obra_ApEmp IS NULL OR ap2.Obra_ApEmp = TabReq.Obra_ped) AND ap2.Tipo_ApEmp = {4})
				                  ) As TabAprov", tipoAvaliacao, tipoAvaliacao, usuario, usuario, tipoAvaliacao))

            ' TotalDeAprovacoes counts approvals on the item by all users and takes the days since
            ' the latest one. The nested QtdAprovUsr counts only this user's approvals, matched by
            ' company, site, order and item number but not by CompIns. Being an aggregate without
            ' GROUP BY, it always returns one row, with 0 counts and NULL days when there are no
            ' approvals, which the outer CASE expressions depend on.
            sb.AppendLine(String.Format("OUTER APPLY (SELECT count(*) As QtdAprovacoes, DATEDIFF(DAY, MAX(AprovacoesPedidos.DataAprovacao), GETDATE()) As DiasAprovacao,
                                                           (SELECT COUNT(*) AS QtdAprovUsr 
                                                                                  FROM  (SELECT Empresa_ApPedM As Empresa , Obra_ApPedM As Obra , NumPedido_ApPedM As Pedido , ItemPed_ApPedM As ItemPed , CodDep_ApPedM As CodDep , Insumo_ApPedM As CompIns , CodCargo_ApPedM As CodCargo , UsrAprov_ApPedM As Usuario , DataAprov_ApPedM As DataAprovacao FROM AprovacaoPedMat
			                                                                                UNION ALL
		                                                                                   SELECT Empresa_ApPedS As Empresa , Obra_ApPedS As Obra , NumPedido_ApPedS As Pedido , NULL As ItemPed , CodDep_ApPedS As CodDep , Serv_ApPedS As CompIns , CodCargo_ApPedS As CodCargo , UsrAprov_ApPedS As Usuario, DataAprov_ApPedS As DataAprovacao FROM AprovacaoPedServ
		                                                                                   ) As Aprov
								                                                      WHERE Aprov.Empresa = TabItens.Empresa 
										                                                      AND Aprov.Obra = TabItens.Obra
                                                                                    AND Aprov.Pedido = TabItens.NumPedido
                                                                                    AND ISNULL(ItemPed, TabItens.ItemPed) = TabItens.ItemPed
                                                                                    AND Aprov.Usuario = '{0}'
                                                                            ) AS QtdAprovUsr 
									                              FROM  (SELECT Empresa_ApPedM As Empresa , Obra_ApPedM As Obra , NumPedido_ApPedM As Pedido , ItemPed_ApPedM As ItemPed , CodDep_ApPedM As CodDep , Insumo_ApPedM As CompIns , CodCargo_ApPedM As CodCargo , UsrAprov_ApPedM As Usuario , DataAprov_ApPedM As DataAprovacao FROM AprovacaoPedMat
			                                                          UNION ALL
		                                                             SELECT Empresa_ApPedS As Empresa , Obra_ApPedS As Obra , NumPedido_ApPedS As Pedido , NULL As ItemPed , CodDep_ApPedS As CodDep , Serv_ApPedS As CompIns , CodCargo_ApPedS As CodCargo , UsrAprov_ApPedS As Usuario, DataAprov_ApPedS As DataAprovacao FROM AprovacaoPedServ
		                                                        ) As AprovacoesPedidos
                                                                       WHERE AprovacoesPedidos.Empresa = TabItens.Empresa 
                                                                           AND AprovacoesPedidos.Obra = TabItens.Obra
                                                                           And AprovacoesPedidos.Pedido = TabItens.NumPedido
                                                                           AND AprovacoesPedidos.CompIns= TabItens.CompIns
									                              AND ISNULL(AprovacoesPedidos.ItemPed,TabItens.ItemPed) = TabItens.ItemPed) As TotalDeAprovacoes", Trim(usuario)))

            ' Keeps a row when the user has no UsrProg entry for the program, when the site-level
            ' ObrUsrPerm level is at least 64, or when there is no site-level entry and the
            ' general UsrProg attribute is at least 64. For example, PermObra 32 with PermGeral
            ' 128 fails, because a site value exists and is below 64. PermObra NULL with PermGeral
            ' 128 passes.
            sb.AppendLine(String.Format(" WHERE EXISTS(SELECT * FROM(SELECT (SELECT ObrUsrPerm.Nivel_po
			                                               FROM ObrUsrPerm
			                                              WHERE ObrUsrPerm.Usr_po = '{0}'
				                                            AND ObrUsrPerm.Prg_po = '{1}'
				                                            AND ObrUsrPerm.Emp_po = TabItens.Empresa
				                                            AND ObrUsrPerm.Obra_po = TabItens.Obra) AS PermObra,				   
                                                        (SELECT up.Atrib_up
			                                               FROM   UsrProg AS up
			                                              WHERE  up.User_up = '{2}'
				                                            AND up.Prog_up = '{3}') AS PermGeral) AS TabPerm
                                                  WHERE ((TabPerm.PermGeral IS NULL) OR (TabPerm.PermObra >= {4}) OR (TabPerm.PermObra IS NULL AND TabPerm.PermGeral >= {5}))) ", usuario, prog, usuario, prog, Convert.ToInt32(64), Convert.ToInt32(64)))

            ' For the underlying value 0, items this user has already approved are excluded. They
            ' are matched on company, site, order, CompIns and item number, with the same NULL
            ' item rule for services.
            If tipoConsulta = 0 Then
                sb.AppendLine(String.Format("AND NOT EXISTS (SELECT NULL FROM  (SELECT Empresa_ApPedM As Empresa , Obra_ApPedM As Obra , NumPedido_ApPedM As Pedido , ItemPed_ApPedM As ItemPed , CodDep_ApPedM As CodDep , Insumo_ApPedM As CompIns , CodCargo_ApPedM As CodCargo , UsrAprov_ApPedM As Usuario FROM AprovacaoPedMat
			                                                    UNION ALL
		                                                       SELECT Empresa_ApPedS As Empresa , Obra_ApPedS As Obra , NumPedido_ApPedS As Pedido , NULL As ItemPed , CodDep_ApPedS As CodDep , Serv_ApPedS As CompIns , CodCargo_ApPedS As CodCargo , UsrAprov_ApPedS As Usuario FROM AprovacaoPedServ
		                                                  ) As AprovacoesPedidos
                                                        WHERE AprovacoesPedidos.Empresa = TabItens.Empresa 
                                                            AND AprovacoesPedidos.Obra = TabItens.Obra
                                                            And AprovacoesPedidos.Pedido = TabItens.NumPedido
                                                            AND AprovacoesPedidos.CompIns= TabItens.CompIns
									                        AND ISNULL(AprovacoesPedidos.ItemPed,TabItens.ItemPed) = TabItens.ItemPed	
                                                            AND AprovacoesPedidos.Usuario = '{0}') ", usuario))
            End If

            ' Origin 2 or below selects plain requisitions and above 2 selects direct-billing
            ' ones, in line with the origin-based column choices inside TabReq. These conditions
            ' extend the outer WHERE begun by the permission EXISTS, so they must be appended
            ' last.
            If tipoRequisicaoCompra = TipoProcessoPainelAprovacao.Requisicao Then
                sb.AppendLine("and Origem_ReqComp <= " & 2)
            ElseIf tipoRequisicaoCompra = TipoProcessoPainelAprovacao.FaturamentoDireto Then
                sb.AppendLine("and Origem_ReqComp > " & 2)
            End If


            ' The caller receives the TabReq columns plus PosicaoDoAprovador, DiasTotais,
            ' DiasAprovacao and AprovacaoSeqUsuario. DISTINCT merges per-item rows that are
            ' identical in all of these.
            Return sb.ToString()

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
