' Builds and checks the tax-reform deductions (types 9, 10 and 11) recorded on a contract
' measurement. MontarConsultaDescontosReformaTributariaPorMedicao only assembles SQL text. For
' each DescMedicao row it takes a tax type, either from TipoImposto_imp 15, 16 or 17 (mapped to 9,
' 10 and 11) or from DescontoContrato.Tipo_DescCon. It then works out a base value for the item,
' finds a city and state, takes the latest CBS or IBS rate and lowers it by the fiscal service
' code's reduction. TemDescontosReformaTributariaPorMedicao calls that builder with its own
' arguments, runs the text through SqlClientEntity and reports whether any row came back.
Imports System.Text
Imports System.Text.RegularExpressions
Imports UAUADODB
Imports Talledex.UAU.Obras.Constantes

Imports System.ComponentModel.DataAnnotations
Imports System.Linq
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Service
Imports Talledex.UAU.Fiscal
Imports System.Globalization.CultureInfo
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.ContratosObras
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports UAU.Reports.Services


Partial Public Class MedicaoContrato
    ' The interface _MedicaoContrato that ComClass declares is implemented by the class already; a class can't inherit it.
#If False Then
    Inherits MedicaoContrato._MedicaoContrato
#End If
    Implements IDisposable

    ''' <summary>
    ''' Returns SQL text only and does not execute it. Each resulting row is one payee (Nominal)
    ''' with its summed deduction (Valor).
    ''' </summary>
    Public Function MontarConsultaDescontosReformaTributariaPorMedicao(ByVal empresa As Int16,
                                                                        ByVal contrato As Integer, ByVal medicao As Integer, ByVal codFornecedor As Integer, Optional ByVal blnConsiderarMedicoesAnteriores As Boolean = False) As String
        ' The whole statement is written with one AppendLine call. The inner query groups by item
        ' (Item_descM) and rate, so each item gives one value. The outer query then adds these
        ' values per payee. The payee text is the tax code's NominalProc_Cimp or the discount's
        ' ChqNominal_DescCon, prefixed with "** ". When both are null, it falls back to the
        ' contract person's nome_pes.
        Dim SqlQry As New Text.StringBuilder()

        ' ValorBase is the item total minus the item's share of the measurement-level deductions
        ' (Tipo_DescM 0, CalcDesc_DescM 1, no item). With one item row of 1000, a measurement
        ' value of 5000 and such deductions of 500, the base is 1000 - (1000 / 5000) * 500 = 900.
        ' A CBS rate of 0.9 with a 60 percent reduction becomes 0.9 * (1 - 0.6) = 0.36, giving 900
        ' * 0.36 / 100 = 3.24.
        Try
            ' Placeholders: {0} company, {1} contract, {2} the comparison (" =" for this
            ' measurement only, " <=" to include every measurement numbered up to it) and {3} the
            ' measurement. Rows whose value rounds to 0.00 or less are dropped, and the rest are
            ' summed per payee.
            SqlQry.AppendLine(String.Format("SELECT TabFinal.Nominal, SUM(TabFinal.Valor) As Valor 
	                        FROM (
			                        SELECT '** ' + ISNULL(TabImpReformaTribMedicao.Fornecedor,nome_pes) As Nominal,
				                           CASE 
						                        WHEN TabCalculoImposto.Aliquota > 0  THEN TabMedicao.ValorBase * (ISNULL(TabCalculoImposto.Aliquota, 0) / 100)
						                        ELSE 0 
				                           END Valor FROM DescMedicao
				                        INNER JOIN Contratos ON Contratos.empresa_cont = DescMedicao.Empresa_DescM AND Contratos.cod_cont = DescMedicao.Contrato_DescM
				                        INNER JOIN Pessoas ON Pessoas.cod_pes = Contratos.CodPes_cont
				                        CROSS APPLY ( SELECT SUM(ItensMedicao.Total_Item) - ((SUM(ItensMedicao.Total_Item)/SUM(Medicoes.Valor_med)) * ISNULL(SUM(Aux.Valor_DescM),0)) As ValorBase FROM ItensMedicao
											                        INNER JOIN Medicoes 
												                        ON Medicoes.Empresa_med = ItensMedicao.Empresa_Item
													                        AND Medicoes.Cod_med =  DescMedicao.CodMed_DescM
													                        AND Medicoes.Contrato_med = DescMedicao.Contrato_DescM
											                        OUTER APPLY (SELECT SUM(DescM.Valor_DescM) AS Valor_DescM FROM DescMedicao DescM
												                        WHERE DescM.Empresa_DescM = DescMedicao.Empresa_DescM
													                        AND DescM.CodMed_DescM = DescMedicao.CodMed_DescM
													                        AND DescM.Contrato_DescM = DescMedicao.Contrato_DescM
													                        AND DescM.Tipo_DescM = 0 
													                        AND DescM.CalcDesc_DescM = 1
													                        AND DescM.Item_descM IS NULL) Aux
                                                                    WHERE ItensMedicao.Empresa_Item = DescMedicao.Empresa_DescM
                                                                      AND ItensMedicao.Contrato_Item = DescMedicao.Contrato_DescM
                                                                      AND ItensMedicao.CodMed_Item = DescMedicao.CodMed_DescM
                                                                      AND ItensMedicao.ItensCont_Item = DescMedicao.Item_descM
											                          GROUP BY ItensMedicao.ItensCont_Item
									            ) As TabMedicao
				                        OUTER APPLY (
					                        SELECT CodigoImposto.NominalProc_Cimp AS Fornecedor
							                        ,CASE 
							                        WHEN TipoImposto.TipoImposto_imp = 15 THEN 9
							                        WHEN TipoImposto.TipoImposto_imp = 16 THEN 10
							                        WHEN TipoImposto.TipoImposto_imp = 17 THEN 11
							                        END AS TipoImposto
					                        FROM TipoImposto
						                        INNER JOIN CodigoImposto ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp
						                        INNER JOIN DescMedicao Aux ON Aux.CodDescI_DescM = CodigoImposto.Num_Cimp AND Aux.TipoOrigem_DescM = 1
						                        WHERE Aux.Empresa_DescM = DescMedicao.Empresa_DescM
							                        AND Aux.Contrato_DescM = DescMedicao.Contrato_DescM
							                        AND Aux.CodMed_DescM = DescMedicao.CodMed_DescM
							                        AND Aux.CodDescI_DescM = DescMedicao.CodDescI_DescM
							                        AND TipoImposto_imp IN (15,16,17)
					                        UNION ALL
					                        SELECT DescontoContrato.ChqNominal_DescCon AS Fornecedor,DescontoContrato.Tipo_DescCon AS TipoImposto
						                        FROM DescontoContrato
							                        INNER JOIN DescMedicao Aux ON Aux.CodDescI_DescM = DescontoContrato.Cod_DescCon
						                        WHERE Aux.Empresa_DescM = DescMedicao.Empresa_DescM
							                        AND Aux.Contrato_DescM = DescMedicao.Contrato_DescM
							                        AND Aux.CodMed_DescM = DescMedicao.CodMed_DescM
							                        AND Aux.CodDescI_DescM = DescMedicao.CodDescI_DescM
							                        AND DescontoContrato.Tipo_DescCon IN (9,10,11)
					                        ) AS TabImpReformaTribMedicao
				                        OUTER APPLY (SELECT TOP 1 *
								                        FROM(SELECT Cidades.Num_cid AS NumCidade,Cidades.DescUF_cid AS UF
										                        FROM Cidades
											                        INNER JOIN Medicoes ON Medicoes.NumCid_med = Cidades.Num_cid
										                        WHERE Empresa_med = DescMedicao.Empresa_DescM
											                        AND Contrato_med = DescMedicao.Contrato_DescM
											                        AND Cod_med = DescMedicao.CodMed_DescM
									                        UNION ALL
									                        SELECT Cidades.Num_cid AS NumCidade,Cidades.DescUF_cid AS UF
										                        FROM Cidades
											                        INNER JOIN Obras ON Obras.NumCid_obr = Cidades.Num_cid
											                        INNER JOIN Contratos ON Contratos.Empresa_cont = DescMedicao.Empresa_DescM AND Contratos.Cod_cont = DescMedicao.Contrato_DescM
												                        WHERE Empresa_obr = Contratos.Empresa_cont
												                        AND cod_obr = Contratos.Obra_cont
									                        UNION ALL
									                        SELECT Cidades.Num_cid AS NumCidade,Cidades.DescUF_cid AS UF
										                        FROM Cidades
											                        INNER JOIN Empresas ON Empresas.NumCid_emp = Cidades.Num_cid
										                        WHERE Codigo_emp = DescMedicao.Empresa_DescM
									                        ) TabCidades
							                        ) TabCidades
				                        OUTER APPLY (SELECT TabImposto.DataInicio,TabImposto.TipoImposto
									                        ,CASE 
										                        WHEN TabImposto.TipoImposto = 9 THEN TabImposto.Aliquota * (1 - (ISNULL(SUM(TabReducaoImposto.PorcentReducaoCBS_csf), 0) / 100.0))
										                        WHEN TabImposto.TipoImposto IN (10,11) THEN ISNULL(TabImposto.Aliquota, 0) * (1 - (ISNULL(SUM(TabReducaoImposto.PorcentReducaoIBS_csf), 0) / 100.0))
									                        END AS Aliquota
								                        FROM (
									                        SELECT DataInicio,Aliquota,TipoImposto
									                        FROM (SELECT TOP 1 DataInicio_tcbs AS DataInicio,Aliquota_tcbs AS Aliquota,9 AS TipoImposto
											                        FROM TabCBS
												                        WHERE DataInicio_tcbs <= CAST(DATEADD(MONTH, DATEDIFF(MONTH, 0, GETDATE()), 0) AS DATE)
											                        ORDER BY DataInicio_tcbs DESC
										                        ) AS CBS
									                        UNION ALL
									                        SELECT DataInicio,Aliquota,TipoImposto
									                        FROM (SELECT TOP 1 DataInicio_tibse AS DataInicio,Aliquota_tibse AS Aliquota,10 AS TipoImposto
											                        FROM TabIBSEstadual
												                        WHERE DataInicio_tibse <= CAST(DATEADD(MONTH, DATEDIFF(MONTH, 0, GETDATE()), 0) AS DATE)
													                        AND DescUF_tibse = TabCidades.UF
											                        ORDER BY DataInicio_tibse DESC
										                        ) AS IBSMun
									                        UNION ALL
									                        SELECT DataInicio,Aliquota,TipoImposto
										                        FROM (SELECT TOP 1 DataInicio_tibsm AS DataInicio,Aliquota_tibsm AS Aliquota,11 AS TipoImposto
												                        FROM TabIBSMunicipal
													                        WHERE DataInicio_tibsm <= CAST(DATEADD(MONTH, DATEDIFF(MONTH, 0, GETDATE()), 0) AS DATE)
														                        AND NumCid_tibsm = TabCidades.NumCidade
												                        ORDER BY DataInicio_tibsm DESC
											                         ) AS IBSMun
								                        ) AS TabImposto
								                        OUTER APPLY (SELECT CodigoServicoFiscal.PorcentReducaoCBS_csf,CodigoServicoFiscal.PorcentReducaoIBS_csf
												                        FROM CodigoServicoFiscal
													                        INNER JOIN Composicoes ON CodigoServicoFiscal.Num_csf = Composicoes.NumCsf_comp
													                        INNER JOIN ItensMedicao Aux ON Ins_Item = Cod_comp
                                                               INNER JOIN Contratos ON Contratos.Empresa_cont = Aux.Empresa_Item AND Contratos.Cod_cont = Aux.Contrato_Item 
                                                               INNER JOIN ItensContrato 
																		         ON ItensContrato.Empresa_itens = Aux.Empresa_Item 
																			         AND ItensContrato.Contrato_itens = Aux.Contrato_Item
																			         AND ItensContrato.Item_itens = Aux.ItensCont_Item
																			         AND ItensContrato.TipoServMat_Itens = 0
											                        WHERE Aux.Empresa_Item = DescMedicao.Empresa_DescM
												                        AND Aux.CodMed_Item = DescMedicao.CodMed_DescM
												                        AND Aux.Contrato_Item = DescMedicao.Contrato_DescM
                                                            AND Aux.ItensCont_Item = DescMedicao.Item_descM
																         AND Contratos.ContratoAtual_cont = 1                         
											                        ) TabReducaoImposto
								                        WHERE TabImposto.TipoImposto = TabImpReformaTribMedicao.TipoImposto
									                        GROUP BY TabImposto.DataInicio,TabImposto.TipoImposto,TabImposto.Aliquota
							                        ) TabCalculoImposto
			                        WHERE TabImpReformaTribMedicao.TipoImposto IN (9,10,11)
			                           AND DescMedicao.Empresa_DescM = {0}
                                    AND DescMedicao.Contrato_DescM = {1}
                                    AND DescMedicao.CodMed_DescM {2}  {3}
			                        GROUP BY TabCalculoImposto.Aliquota,TabImpReformaTribMedicao.Fornecedor,Pessoas.nome_pes,TabMedicao.ValorBase,DescMedicao.Item_descM
                        ) AS TabFinal
                        WHERE ROUND(TabFinal.Valor,2) > 0 
                        GROUP BY TabFinal.Nominal", empresa, contrato, If(blnConsiderarMedicoesAnteriores, " <=", " ="), medicao))


            ' The returned text has all placeholders filled. For example, company 1, contract 20,
            ' measurement 7 and the flag set yield "DescMedicao.CodMed_DescM  <=  7". The CBS,
            ' state IBS and municipal IBS rates are each taken as the latest one whose start date
            ' is on or before the first day of the current month.
            Return SqlQry.ToString()

        Catch ex As Exception
            ' Rethrows unchanged, keeping the original stack trace for the caller.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the query returns at least one payee with a positive deduction. Takes the same
    ''' arguments as the query builder.
    ''' </summary>
    Public Function TemDescontosReformaTributariaPorMedicao(ByVal empresa As Int16,
        ByVal contrato As Integer, ByVal medicao As Integer, ByVal codFornecedor As Integer, Optional ByVal blnConsiderarMedicoesAnteriores As Boolean = False) As Boolean

        ' A new SqlClientEntity is created on each call and is used just to load the recordset for
        ' the built query.
        Dim sqlSatus As New Talledex.UAU.DAL.SqlClientEntity()
        ' Starts as Nothing, so a return before the query runs leaves no recordset behind. The
        ' later Is Nothing check also covers a load that yields no object.
        Dim rsStatus As UAUADODB.Recordset = Nothing
        ' Holds the built SQL text, which is checked for blank content before any database call is
        ' made.
        Dim sqlString As String

        ' The Try covers both building the text and loading it, so a failure in either step
        ' reaches the caller the same way.
        Try
            ' Uses the same optional flag, so the check covers earlier measurements exactly when
            ' the listing would.
            sqlString = Me.MontarConsultaDescontosReformaTributariaPorMedicao(empresa, contrato, medicao, codFornecedor, blnConsiderarMedicoesAnteriores)

            ' A blank query means nothing to check, so the result is false rather than an error.
            If String.IsNullOrWhiteSpace(sqlString) Then
                ' Returning here skips the database round trip entirely.
                Return False
            End If

            ' Runs the full payee query, although only whether a first row exists is used
            ' afterwards. Each returned row already has a value that rounds above 0.00, so any row
            ' at all counts as a deduction.
            rsStatus = sqlSatus.LoadSqlRecordset(sqlString)

            ' A missing recordset is reported as no deductions.
            If rsStatus Is Nothing Then
                ' The same false result as the blank-query case, so the caller cannot tell these
                ' cases apart from a measurement with no deductions.
                Return False
            End If

            ' EOF on open means no rows matched, so no deduction exists.
            Return Not (rsStatus.EOF)

        Catch ex As Exception
            ' Rethrows unchanged, so database errors reach the caller instead of reading as false.
            Throw
        End Try

    End Function

End Class
