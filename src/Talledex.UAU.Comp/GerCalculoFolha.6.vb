' Builds, without running, a SQL query that lists payroll records with a negative INSS, IRRF or
' FGTS taxable base or a negative FGTS value, drawn from the Rescisao, Calculo, CalculoMes and
' DecimoTerceiro tables. Each source is mapped onto one shared column layout, tagged with its
' origin in Tipo, and joined to CapacitacaoRH to get the person code. The combined set is then
' joined to Pessoas to add the person's name. The caller receives only the text and must execute
' it itself.
Imports System.Data.SqlClient
Imports System.Text
Imports UAU.Dal.Contracts

Partial Public Class GerCalculoFolha
    ''' <summary>
    ''' Returns the query as a string; it takes no parameters and uses no connection, so the same
    ''' text comes back on every call.
    ''' </summary>
    Public Function AtualizaBaseCalculo_VisInc() As String
        Dim sql As New StringBuilder
        Try
            ' UNION ALL needs every branch to yield the same columns in the same order, so a
            ' column added to one branch must be added to all four. Only Rescisao supplies a real
            ' Numero; the other branches use the constant 1. Rescisao rows with a
            ' NumReintegracao_Res value are excluded. UNION ALL keeps duplicate rows across
            ' sources. The outer SELECT puts nome_pes first, followed by every TAB and Pessoas
            ' column. Because the Pessoas join is an inner join, any row whose CodPes_CapRH has no
            ' matching Pessoas record is dropped.
            sql.AppendLine("
                             SELECT  Pessoas.nome_pes, * FROM (   SELECT 'Rescisao' AS Tipo, NumCapRH_Res AS NumCapRH, Empresa_CapRH AS Empresa, Obra_CapRH AS Obra, Num_Res as Numero, CodPes_CapRH, DataRescisao_Res as Data
                               , ValorProvento_Res AS ValorProvento, ValorDesconto_Res AS ValorDesconto,  ValorLiquido_Res AS ValorLiquido
                               , PorcAliqInss_Res AS PorcAliqInss, ValorTribINSS_Res AS ValorTribINSS
                               , PorcAliqIRRF_Res AS PorcAliqIRRF, ValorTribIRRF_Res AS ValorTribIRRF
                               , ValorTribFGTS_Res AS ValorTribFGTS, ValorFGTS_Res AS ValorFGTS
                               FROM Rescisao
                               INNER JOIN CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH
                               WHERE NumReintegracao_Res IS NULL AND (ValorTribINSS_Res < 0 Or ValorTribIRRF_Res < 0 OR ValorTribFGTS_Res < 0 OR ValorFGTS_Res < 0)
                               UNION ALL 
                               SELECT 'Calculo' as Tipo, NumCapRH_Cal AS NumCapRH, Empresa_Cal AS Empresa, Obra_Cal AS Obra, 1 as Numero, CodPes_CapRH, DataFolha_Cal as Data
                               , ValProvento_Cal AS ValorProvento, ValDesconto_Cal AS ValorDesconto, ValLiquido_Cal AS ValorLiquido
                               , PorcAliqInss_Cal AS PorcAliqInss, ValTribInss_Cal AS ValorTribINSS
                               , PorcAliqIrrf_Cal AS PorcAliqIRRF, ValTribIrrf_Cal AS ValorTribIRRF
                               , ValTribFgts_Cal AS ValorTribFGTS, ValFgts_Cal AS  ValorFGTS
                               FROM Calculo
                               INNER JOIN CapacitacaoRH ON Calculo.NumCapRH_Cal = CapacitacaoRH.Num_CapRH
                               WHERE ValTribInss_Cal < 0 Or ValTribIrrf_Cal < 0 OR ValTribFgts_Cal < 0 OR ValFgts_Cal < 0
                               UNION ALL
                               SELECT 'CalculoMes' as Tipo, NumCapRH_CalM AS NumCapRH, Empresa_CalM AS Empresa, Obra_CalM AS Obra, 1 as Numero, CodPes_CapRH, DataFolha_CalM as Data
                               , ValorProvento_CalM AS ValorProvento, ValorDesconto_CalM AS ValorDesconto, ValorLiquido_CalM AS ValorLiquido
                               , PorcAliqInss_CalM AS PorcAliqInss, ValorTribInss_CalM AS ValorTribINSS
                               , PorcAliqIrrf_CalM AS PorcAliqIRRF, ValorTribIrrf_CalM AS ValorTribIRRF
                               , ValorTribFgts_CalM AS ValorTribFGTS, ValorFgts_CalM AS ValorFGTS
                               FROM CalculoMes
                               INNER JOIN CapacitacaoRH ON CalculoMes.NumCapRH_CalM = CapacitacaoRH.Num_CapRH
                               WHERE ValorTribInss_CalM < 0 Or ValorTribIrrf_CalM < 0 OR ValorTribFgts_CalM < 0 OR ValorFgts_CalM < 0
                               UNION ALL
                               SELECT 'DecTerceiro' as Tipo, NumCapRH_DTer as NumCapRH, Empresa_DTer AS Empresa, Obra_DTer AS Obra, 1 as Numero, CodPes_CapRH, DataFolha_DTer AS Data
                               , ValProvento_DTer AS ValorProvento, ValDesconto_DTer AS ValorDesconto, ValLiquido_DTer AS ValorLiquido
                               , PorcAliqInss_Dter AS PorcAliqInss, ValTribInss_Dter AS ValorTribINSS
                               , PorcAliqIrrf_Dter AS PorcAliqIRRF, ValTribIrrf_Dter AS ValorTribIRRF
                               , ValTribFgts_Dter AS ValorTribFGTS, ValFgts_DTer AS  ValorFGTS
                               FROM DecimoTerceiro
                               INNER JOIN CapacitacaoRH ON DecimoTerceiro.NumCapRH_DTer = CapacitacaoRH.Num_CapRH
                               WHERE ValTribInss_Dter < 0 Or ValTribIrrf_Dter < 0 OR ValTribFgts_Dter < 0 OR ValFgts_DTer < 0
                             ) AS TAB
                             INNER JOIN Pessoas ON Pessoas.cod_pes = Tab.CodPes_CapRH")
            Return sql.ToString
        Catch ex As Exception
            ' Any exception raised while building the text reaches the caller unchanged.
            Throw
        End Try
    End Function
End Class
