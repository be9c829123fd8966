' Builds, as text only, a SQL query that lists employee terminations for employments with more
' than one termination that has not been reinstated. Each row carries the termination's totals of
' provision and deduction items, grouped by their FGTS, INSS and IRRF flags. The fixed query is
' appended first, then an optional join that keeps only the company and project pairs in obrasSel,
' then the closing WHERE, outer filter and ORDER BY. That order must hold because the join has to
' come before the WHERE. The caller runs the returned text, and any error raised while building it
' is rethrown unchanged.
Option Strict Off
Option Explicit On


Imports UAU.Utils.Date
Imports UAU.BoletoRegistroOnLine

Imports UAU.Dal.Interfaces
Imports UAU.DAL

Imports UAU.GestaoArmazenamentos.Servicos

Imports UAU.Utils.Excel

Imports UAU.Dal.Contracts
Imports Newtonsoft.Json
Imports UAU.Repositorio
Imports Talledex.UAU.Comp.Configuracao
Imports System.Linq

Partial Public Class GerCalculoFolha
    Implements System.IDisposable

    ''' <summary>
    ''' Returns the text of a SELECT over Rescisao, CapacitacaoRH, Pessoas, ProvDescRescisao and
    ''' vwProvDesc. It opens no connection and runs nothing. obrasSel is either a
    ''' comma-separated list for fn_ListEmpObr or an empty string for no filter.
    ''' </summary>
    Public Function AtualizaBaseRescisaoComplementar_VisInc(obrasSel As String) As String

        ' AppendLine ends every piece with a line break, so the alias closing one piece and
        ' the keyword opening the next cannot run together into one token.
        Dim strSQL As New System.Text.StringBuilder
        ' The Try covers every append, so a failure on any piece returns no partial text. The
        ' eleven derived tables differ only in their filter. Eight take credits ('C'): Fgts_PD of
        ' S or D, Inss_PD of S, D or F, and Irrf_PD of S, D or F. Three take debits ('D') with
        ' VerbaInss_PD = 0, with Ferias_PD/DecTerceiro_PD of 1/1 for DescInssS, 0/1 for DescInssF
        ' and 1/0 for DescInssDT. To change one filter, edit its LEFT JOIN pair and both EXISTS
        ' tests, since all four repeat the same conditions.
        Try
            ' Each derived table sums Valor_PdRes per employment (NumCapRH_PdRes) and termination
            ' number (NumRes_PdRes). It keeps only items whose code has a vwProvDesc entry for the
            ' employee's company matching the flags, either company-wide (NumCapRH_PDFunc = 0) or
            ' for that employment. Because they are LEFT JOINs, a termination with no matching
            ' items still appears, with NULL totals. Its IRRF differences are then NULL, and Opcao
            ' is 0 because a comparison with NULL is never true. For example, IRRF credits of 1000
            ' and INSS deductions of 80 give ValorIRRF_Salario 920. Tipo labels Num_Res 1 Normal
            ' and any other number Complementar.
            strSQL.AppendLine("
                     SELECT * FROM (
                        SELECT CASE Num_Res WHEN 1 THEN 'Normal' ELSE 'Complementar' END Tipo, Nome_Pes, Rescisao.*, 
                           CapacitacaoRH.Empresa_CapRh , CapacitacaoRH.Obra_CapRH, CapacitacaoRH.OptFGTS_CapRh, CapacitacaoRH.TipoSal_CapRh
                           , tabFgtsS.Valor as ValorFGTS_Salario, tabFgtsD.Valor as ValorFGTS_DT
                           , tabInssS.Valor AS ValorINSS_Salario, tabInssD.Valor as ValorINSS_DT, tabInssF.Valor as ValorINSS_Fer
                           , (tabIrrfS.Valor - DescInssS.Valor) AS ValorIRRF_Salario, (tabIrrfD.Valor - DescInssDT.Valor) as ValorIRRF_DT, (tabIrrfF.Valor - DescInssF.Valor) as ValorIRRF_Fer
                           , DescInssS.Valor as DescINSS_Salario, DescInssDT.Valor as DescINSS_DT, DescInssF.Valor as DescINSS_Fer
                           , (SELECT count(*) FROM Rescisao RS WHERE RS.NumReintegracao_Res IS NULL AND RS.NumCapRH_Res = Rescisao.NumCapRH_Res) as Cont
                           , CASE WHEN ValorTribINSS_Res = tabInssS.Valor THEN 1 ELSE 0 END as Opcao
                        FROM Rescisao
                        INNER JOIN CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH
                        INNER JOIN Pessoas ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes
                        LEFT JOIN (
                           SELECT NumCapRH_PdRes, NumRes_PdRes, SUM(Valor_PdRes) AS Valor 
                           FROM ProvDescRescisao
                            INNER JOIN Rescisao  ON NumCapRH_PdRes = Rescisao.NumCapRH_Res  AND NumRes_PdRes = Rescisao.Num_Res

                            INNER JOIN CapacitacaoRH CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH

                            LEFT JOIN vwProvDesc PDE ON  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Fgts_PD = 'S' AND PDE.CredDeb_PdRes = 'C'
                     LEFT JOIN vwProvDesc PDF ON  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Fgts_PD = 'S' AND PDF.CredDeb_PdRes = 'C'
                           WHERE  (EXISTS ( SELECT PDE.CodProvDesc_PD, PDE.CodEmp_PDEmp, PDE.NumCapRH_PDFunc FROM vwProvDesc PDE
                               WHERE  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Fgts_PD = 'S' AND PDE.CredDeb_PdRes = 'C' )
                     OR EXISTS ( SELECT PDF.CodProvDesc_PD, PDF.CodEmp_PDEmp, PDF.NumCapRH_PDFunc FROM vwProvDesc PDF
                               WHERE  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Fgts_PD = 'S' AND PDF.CredDeb_PdRes = 'C' ))
                           GROUP BY NumCapRH_PdRes, NumRes_PdRes
                        ) AS tabFgtsS ON tabFgtsS.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND tabFgtsS.NumRes_PdRes = Rescisao.Num_Res
                        LEFT JOIN (
                           SELECT NumCapRH_PdRes, NumRes_PdRes, SUM(Valor_PdRes) AS Valor 
                           FROM ProvDescRescisao
                            INNER JOIN Rescisao  ON NumCapRH_PdRes = Rescisao.NumCapRH_Res  AND NumRes_PdRes = Rescisao.Num_Res

                            INNER JOIN CapacitacaoRH CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH

                            LEFT JOIN vwProvDesc PDE ON  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Fgts_PD = 'D' AND PDE.CredDeb_PdRes = 'C'
                     LEFT JOIN vwProvDesc PDF ON  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Fgts_PD = 'D' AND PDF.CredDeb_PdRes = 'C'
                           WHERE  (EXISTS ( SELECT PDE.CodProvDesc_PD, PDE.CodEmp_PDEmp, PDE.NumCapRH_PDFunc FROM vwProvDesc PDE
                               WHERE  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Fgts_PD = 'D' AND PDE.CredDeb_PdRes = 'C' )
                     OR EXISTS ( SELECT PDF.CodProvDesc_PD, PDF.CodEmp_PDEmp, PDF.NumCapRH_PDFunc FROM vwProvDesc PDF
                               WHERE  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Fgts_PD = 'D' AND PDF.CredDeb_PdRes = 'C' ))
                           GROUP BY NumCapRH_PdRes, NumRes_PdRes
                        ) AS tabFgtsD ON tabFgtsD.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND tabFgtsD.NumRes_PdRes = Rescisao.Num_Res
                        LEFT JOIN (
                           SELECT NumCapRH_PdRes, NumRes_PdRes, SUM(Valor_PdRes) AS Valor FROM ProvDescRescisao
                            INNER JOIN Rescisao  ON NumCapRH_PdRes = Rescisao.NumCapRH_Res  AND NumRes_PdRes = Rescisao.Num_Res

                            INNER JOIN CapacitacaoRH CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH

                            LEFT JOIN vwProvDesc PDE ON  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Inss_PD = 'S' AND PDE.CredDeb_PdRes = 'C'
                     LEFT JOIN vwProvDesc PDF ON  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Inss_PD = 'S' AND PDF.CredDeb_PdRes = 'C'
                           WHERE  (EXISTS ( SELECT PDE.CodProvDesc_PD, PDE.CodEmp_PDEmp, PDE.NumCapRH_PDFunc FROM vwProvDesc PDE
                               WHERE  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Inss_PD = 'S' AND PDE.CredDeb_PdRes = 'C' )
                     OR EXISTS ( SELECT PDF.CodProvDesc_PD, PDF.CodEmp_PDEmp, PDF.NumCapRH_PDFunc FROM vwProvDesc PDF
                               WHERE  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Inss_PD = 'S' AND PDF.CredDeb_PdRes = 'C' ))
                           GROUP BY NumCapRH_PdRes, NumRes_PdRes
                        ) AS tabInssS ON tabInssS.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND tabInssS.NumRes_PdRes = Rescisao.Num_Res
                        LEFT JOIN (
                           SELECT NumCapRH_PdRes, NumRes_PdRes, SUM(Valor_PdRes) AS Valor FROM ProvDescRescisao
                            INNER JOIN Rescisao  ON NumCapRH_PdRes = Rescisao.NumCapRH_Res  AND NumRes_PdRes = Rescisao.Num_Res

                            INNER JOIN CapacitacaoRH CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH

                            LEFT JOIN vwProvDesc PDE ON  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Inss_PD = 'D' AND PDE.CredDeb_PdRes = 'C'
                     LEFT JOIN vwProvDesc PDF ON  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Inss_PD = 'D' AND PDF.CredDeb_PdRes = 'C'
                           WHERE  (EXISTS ( SELECT PDE.CodProvDesc_PD, PDE.CodEmp_PDEmp, PDE.NumCapRH_PDFunc FROM vwProvDesc PDE
                               WHERE  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Inss_PD = 'D' AND PDE.CredDeb_PdRes = 'C' )
                     OR EXISTS ( SELECT PDF.CodProvDesc_PD, PDF.CodEmp_PDEmp, PDF.NumCapRH_PDFunc FROM vwProvDesc PDF
                               WHERE  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Inss_PD = 'D' AND PDF.CredDeb_PdRes = 'C' ))
                           GROUP BY NumCapRH_PdRes, NumRes_PdRes
                        ) AS tabInssD ON tabInssD.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND tabInssD.NumRes_PdRes = Rescisao.Num_Res
                        LEFT JOIN (
                           SELECT NumCapRH_PdRes, NumRes_PdRes, SUM(Valor_PdRes) AS Valor FROM ProvDescRescisao
                            INNER JOIN Rescisao  ON NumCapRH_PdRes = Rescisao.NumCapRH_Res  AND NumRes_PdRes = Rescisao.Num_Res

                            INNER JOIN CapacitacaoRH CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH

                            LEFT JOIN vwProvDesc PDE ON  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Inss_PD = 'F' AND PDE.CredDeb_PdRes = 'C'
                     LEFT JOIN vwProvDesc PDF ON  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Inss_PD = 'F' AND PDF.CredDeb_PdRes = 'C'
                           WHERE  (EXISTS ( SELECT PDE.CodProvDesc_PD, PDE.CodEmp_PDEmp, PDE.NumCapRH_PDFunc FROM vwProvDesc PDE
                               WHERE  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Inss_PD = 'F' AND PDE.CredDeb_PdRes = 'C' )
                     OR EXISTS ( SELECT PDF.CodProvDesc_PD, PDF.CodEmp_PDEmp, PDF.NumCapRH_PDFunc FROM vwProvDesc PDF
                               WHERE  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Inss_PD = 'F' AND PDF.CredDeb_PdRes = 'C' ))
                           GROUP BY NumCapRH_PdRes, NumRes_PdRes
                        ) AS tabInssF ON tabInssF.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND tabInssF.NumRes_PdRes = Rescisao.Num_Res
                        LEFT JOIN (
                           SELECT NumCapRH_PdRes, NumRes_PdRes, SUM(Valor_PdRes) AS Valor FROM ProvDescRescisao
                            INNER JOIN Rescisao  ON NumCapRH_PdRes = Rescisao.NumCapRH_Res  AND NumRes_PdRes = Rescisao.Num_Res

                            INNER JOIN CapacitacaoRH CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH

                            LEFT JOIN vwProvDesc PDE ON  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Irrf_PD = 'S' AND PDE.CredDeb_PdRes = 'C'
                     LEFT JOIN vwProvDesc PDF ON  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Irrf_PD = 'S' AND PDF.CredDeb_PdRes = 'C'
                           WHERE  (EXISTS ( SELECT PDE.CodProvDesc_PD, PDE.CodEmp_PDEmp, PDE.NumCapRH_PDFunc FROM vwProvDesc PDE
                               WHERE  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Irrf_PD = 'S' AND PDE.CredDeb_PdRes = 'C' )
                     OR EXISTS ( SELECT PDF.CodProvDesc_PD, PDF.CodEmp_PDEmp, PDF.NumCapRH_PDFunc FROM vwProvDesc PDF
                               WHERE  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Irrf_PD = 'S' AND PDF.CredDeb_PdRes = 'C' ))
                           GROUP BY NumCapRH_PdRes, NumRes_PdRes
                        ) AS tabIrrfS ON tabIrrfS.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND tabIrrfS.NumRes_PdRes = Rescisao.Num_Res
                        LEFT JOIN (
                           SELECT NumCapRH_PdRes, NumRes_PdRes, SUM(Valor_PdRes) AS Valor FROM ProvDescRescisao
                            INNER JOIN Rescisao  ON NumCapRH_PdRes = Rescisao.NumCapRH_Res  AND NumRes_PdRes = Rescisao.Num_Res

                            INNER JOIN CapacitacaoRH CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH

                            LEFT JOIN vwProvDesc PDE ON  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Irrf_PD = 'D' AND PDE.CredDeb_PdRes = 'C'
                     LEFT JOIN vwProvDesc PDF ON  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Irrf_PD = 'D' AND PDF.CredDeb_PdRes = 'C'
                           WHERE  (EXISTS ( SELECT PDE.CodProvDesc_PD, PDE.CodEmp_PDEmp, PDE.NumCapRH_PDFunc FROM vwProvDesc PDE
                               WHERE  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Irrf_PD = 'D' AND PDE.CredDeb_PdRes = 'C' )
                     OR EXISTS ( SELECT PDF.CodProvDesc_PD, PDF.CodEmp_PDEmp, PDF.NumCapRH_PDFunc FROM vwProvDesc PDF
                               WHERE  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Irrf_PD = 'D' AND PDF.CredDeb_PdRes = 'C' ))
                           GROUP BY NumCapRH_PdRes, NumRes_PdRes
                        ) AS tabIrrfD ON tabIrrfD.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND tabIrrfD.NumRes_PdRes = Rescisao.Num_Res
                        LEFT JOIN (
                           SELECT NumCapRH_PdRes, NumRes_PdRes, SUM(Valor_PdRes) AS Valor FROM ProvDescRescisao
                            INNER JOIN Rescisao  ON NumCapRH_PdRes = Rescisao.NumCapRH_Res  AND NumRes_PdRes = Rescisao.Num_Res

                            INNER JOIN CapacitacaoRH CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH

                            LEFT JOIN vwProvDesc PDE ON  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Irrf_PD = 'F' AND PDE.CredDeb_PdRes = 'C'
                     LEFT JOIN vwProvDesc PDF ON  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Irrf_PD = 'F' AND PDF.CredDeb_PdRes = 'C'
                           WHERE  (EXISTS ( SELECT PDE.CodProvDesc_PD, PDE.CodEmp_PDEmp, PDE.NumCapRH_PDFunc FROM vwProvDesc PDE
                               WHERE  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.Irrf_PD = 'F' AND PDE.CredDeb_PdRes = 'C' )
                     OR EXISTS ( SELECT PDF.CodProvDesc_PD, PDF.CodEmp_PDEmp, PDF.NumCapRH_PDFunc FROM vwProvDesc PDF
                               WHERE  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.Irrf_PD = 'F' AND PDF.CredDeb_PdRes = 'C' ))
                           GROUP BY NumCapRH_PdRes, NumRes_PdRes
                        ) AS tabIrrfF ON tabIrrfF.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND tabIrrfF.NumRes_PdRes = Rescisao.Num_Res
                        LEFT JOIN (
                           SELECT NumCapRH_PdRes, NumRes_PdRes, SUM(Valor_PdRes) AS Valor FROM ProvDescRescisao
                            INNER JOIN Rescisao  ON NumCapRH_PdRes = Rescisao.NumCapRH_Res  AND NumRes_PdRes = Rescisao.Num_Res

                            INNER JOIN CapacitacaoRH CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH

                            LEFT JOIN vwProvDesc PDE ON  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.VerbaInss_PD = 0 AND PDE.Ferias_PD = 1 AND PDE.DecTerceiro_PD = 1 AND PDE.CredDeb_PdRes = 'D'
                     LEFT JOIN vwProvDesc PDF ON  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.VerbaInss_PD = 0 AND PDF.Ferias_PD = 1 AND PDF.DecTerceiro_PD = 1 AND PDF.CredDeb_PdRes = 'D'
                           WHERE  (EXISTS ( SELECT PDE.CodProvDesc_PD, PDE.CodEmp_PDEmp, PDE.NumCapRH_PDFunc FROM vwProvDesc PDE
                               WHERE  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.VerbaInss_PD = 0 AND PDE.Ferias_PD = 1 AND PDE.DecTerceiro_PD = 1 AND PDE.CredDeb_PdRes = 'D' )
                     OR EXISTS ( SELECT PDF.CodProvDesc_PD, PDF.CodEmp_PDEmp, PDF.NumCapRH_PDFunc FROM vwProvDesc PDF
                               WHERE  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.VerbaInss_PD = 0 AND PDF.Ferias_PD = 1 AND PDF.DecTerceiro_PD = 1 AND PDF.CredDeb_PdRes = 'D' ))
                           GROUP BY NumCapRH_PdRes, NumRes_PdRes
                        ) AS DescInssS ON DescInssS.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND DescInssS.NumRes_PdRes = Rescisao.Num_Res
                        LEFT JOIN (
                           SELECT NumCapRH_PdRes, NumRes_PdRes, SUM(Valor_PdRes) AS Valor FROM ProvDescRescisao
                            INNER JOIN Rescisao  ON NumCapRH_PdRes = Rescisao.NumCapRH_Res  AND NumRes_PdRes = Rescisao.Num_Res

                            INNER JOIN CapacitacaoRH CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH

                            LEFT JOIN vwProvDesc PDE ON  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.VerbaInss_PD = 0 AND PDE.Ferias_PD = 0 AND PDE.DecTerceiro_PD = 1 AND PDE.CredDeb_PdRes = 'D'
                     LEFT JOIN vwProvDesc PDF ON  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.VerbaInss_PD = 0 AND PDF.Ferias_PD = 0 AND PDF.DecTerceiro_PD = 1 AND PDF.CredDeb_PdRes = 'D'
                           WHERE  (EXISTS ( SELECT PDE.CodProvDesc_PD, PDE.CodEmp_PDEmp, PDE.NumCapRH_PDFunc FROM vwProvDesc PDE
                               WHERE  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.VerbaInss_PD = 0 AND PDE.Ferias_PD = 0 AND PDE.DecTerceiro_PD = 1 AND PDE.CredDeb_PdRes = 'D' )
                     OR EXISTS ( SELECT PDF.CodProvDesc_PD, PDF.CodEmp_PDEmp, PDF.NumCapRH_PDFunc FROM vwProvDesc PDF
                               WHERE  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.VerbaInss_PD = 0 AND PDF.Ferias_PD = 0 AND PDF.DecTerceiro_PD = 1 AND PDF.CredDeb_PdRes = 'D' ))
                           GROUP BY NumCapRH_PdRes, NumRes_PdRes
                        ) AS DescInssF ON DescInssF.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND DescInssF.NumRes_PdRes = Rescisao.Num_Res
                        LEFT JOIN (
                           SELECT NumCapRH_PdRes, NumRes_PdRes, SUM(Valor_PdRes) AS Valor FROM ProvDescRescisao
                            INNER JOIN Rescisao  ON NumCapRH_PdRes = Rescisao.NumCapRH_Res  AND NumRes_PdRes = Rescisao.Num_Res

                            INNER JOIN CapacitacaoRH CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH

                            LEFT JOIN vwProvDesc PDE ON  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.VerbaInss_PD = 0 AND PDE.Ferias_PD = 1 AND PDE.DecTerceiro_PD = 0 AND PDE.CredDeb_PdRes = 'D'
                     LEFT JOIN vwProvDesc PDF ON  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.VerbaInss_PD = 0 AND PDF.Ferias_PD = 1 AND PDF.DecTerceiro_PD = 0 AND PDF.CredDeb_PdRes = 'D'
                           WHERE  (EXISTS ( SELECT PDE.CodProvDesc_PD, PDE.CodEmp_PDEmp, PDE.NumCapRH_PDFunc FROM vwProvDesc PDE
                               WHERE  PDE.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDE.CodEmp_PDEmp = Empresa_CapRH AND PDE.NumCapRH_PDFunc = 0  AND PDE.VerbaInss_PD = 0 AND PDE.Ferias_PD = 1 AND PDE.DecTerceiro_PD = 0 AND PDE.CredDeb_PdRes = 'D' )
                     OR EXISTS ( SELECT PDF.CodProvDesc_PD, PDF.CodEmp_PDEmp, PDF.NumCapRH_PDFunc FROM vwProvDesc PDF
                               WHERE  PDF.CodProvDesc_PD = ProvDescRescisao.CodProvDesc_PdRes AND PDF.CodEmp_PDEmp = Empresa_CapRH AND PDF.NumCapRH_PDFunc = ProvDescRescisao.NumCapRH_PdRes AND PDF.VerbaInss_PD = 0 AND PDF.Ferias_PD = 1 AND PDF.DecTerceiro_PD = 0 AND PDF.CredDeb_PdRes = 'D' ))
                           GROUP BY NumCapRH_PdRes, NumRes_PdRes
                        ) AS DescInssDT ON DescInssDT.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND DescInssDT.NumRes_PdRes = Rescisao.Num_Res")
            ' An empty obrasSel adds no join, so terminations of every company and project are
            ' listed. Nothing is not an accepted way to ask for no filter: reading Length on
            ' it raises NullReferenceException before any text is returned.
            If obrasSel.Length > 0 Then
                ' Doubling single quotes keeps the whole list inside one T-SQL string literal;
                ' a value like A'B is sent as A''B. fn_ListEmpObr splits the list on commas,
                ' and a termination is kept only when both its company and its project match
                ' one returned pair. Being an INNER JOIN, it can only remove rows, and it has
                ' to sit between the last LEFT JOIN and the WHERE appended next.
                strSQL.AppendLine(String.Format("    INNER JOIN (SELECT * FROM fn_ListEmpObr('{0}', ',')) EmpObr 
                                        ON Empresa_CapRH = EmpObr.Empresa And Obra_CapRH = EmpObr.Obra", obrasSel.Replace("'", "''")))
            End If
            ' Reinstated terminations are excluded here and in the Cont subquery alike, so the
            ' count and the listed rows follow the same rule. The outer filter cont > 1 keeps
            ' only employments with two or more terminations, and keeps all of their rows,
            ' including the one numbered 1. Rows are grouped by company, project and
            ' employment, and ordered by Num_Res within each employment, so the row labelled
            ' Normal comes before the higher-numbered ones. This text must stay after the
            ' optional join, because the WHERE has to follow the last joined table.
            strSQL.AppendLine("    WHERE Rescisao.NumReintegracao_Res IS NULL
                             ) AS TAB WHERE cont > 1 
                             ORDER BY Empresa_CapRh, Obra_CapRH, NumCapRH_Res, Num_Res")


            ' Assigning to the function name sets the return value. The text is returned only
            ' after the optional filter and the closing WHERE/ORDER BY have been appended.
            AtualizaBaseRescisaoComplementar_VisInc = strSQL.ToString

        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its original stack
            ' trace. Nothing is logged or wrapped, so the caller sees whatever building the
            ' string raised.
            Throw
        End Try
    End Function

End Class
