' Builds, without running it, one SQL query text that totals INSS and FGTS amounts per company,
' obra, payroll date and employee number, read from a temporary table named by the caller. The one
' method fills 31 String.Format slots: 25 take the temporary table name and 6 take the escaped
' obra selection passed to fn_ListEmpObr. Five branches each read rows from one provento/desconto
' table, and each joins those rows to per-type sums of the temporary table. Their union is joined
' to CapacitacaoRH, Obras, ObrUsr and ProvDesc. It is then cut down to items whose description
' contains INSS and summed. StringBuilder comes from the imported System.Text namespace.
Imports System.Text


Partial Public Class GerCalculoFolha


    ''' <summary>
    ''' obrasSel is the list given to fn_ListEmpObr with ',' as separator, and tabTemp is the table
    ''' read in every branch. The five UNION ALL branches tag rows CM, C, DT, R and AQ and read
    ''' ProvDescCalcMes, ProvDescCalc, ProvDescDTer, ProvDescRescisao and ProvDescAdiantQuinz. Each
    ''' joins tabTemp sums, grouped by type, company, obra, department, employee number, payroll
    ''' date and ValorFGTS_temp, and keeps only its own Tipo_Temp. CM, C and DT match on employee
    ''' number and payroll date, while R and AQ match on employee number only. R takes
    ''' DataPgto_PDRes as its date and needs NumReintegracao_Res IS NULL. Item codes 700 to 799 are
    ''' left out in every branch.
    ''' </summary>
    Public Function MontaConsultaSefip_VisInc(obrasSel As String, tabTemp As String) As String
        ' The builder receives a single AppendLine, so the returned text is the formatted query
        ' followed by one line terminator.
        Dim sbConsulta As New StringBuilder
        ' Nothing becomes an empty string so that Replace is never called on Nothing. Each single
        ' quote is then doubled, so the value stays inside the '...' literal that fn_ListEmpObr
        ' receives. For example, 1,A'B becomes 1,A''B. The same escaped value fills all six obra
        ' slots.
        Dim obrasSelSql As String = If(obrasSel, String.Empty).Replace("'", "''")

        ' Building the text can fail only inside String.Format, for example with a FormatException
        ' when a placeholder index has no matching argument.
        Try
            ' Each branch uses five tabTemp slots in a row and then one obrasSelSql slot: 0-4 then
            ' 5, 6-10 then 11, and so on up to 24-28 then 29. Slot 30 filters the whole union by
            ' company and obra a second time. That makes 31 arguments, which must follow in
            ' exactly this order. A new slot needs a matching argument, or String.Format throws,
            ' and any literal brace in the SQL must be written as {{ or }}. tabTemp goes in
            ' unescaped as a table reference. In the AQ branch, CredDeb 'P' is reported as 'C'.
            sbConsulta.AppendLine(String.Format(" 
                SELECT TabResult.Empresa_temp, TabResult.Obra_temp, TabResult.DataFolha_temp, TabResult.NumCapRH_temp, SUM(TabResult.Salario) AS Salario,  
                     SUM(TabResult.ValorTribInss) AS ValorTribInss, SUM(TabResult.ValorTribInssF) AS ValorTribInssF,  
                     SUM(TabResult.ValorTribInssD) AS ValorTribInssD, SUM(TabResult.ValorTribFgts) AS ValorTribFgts,  
                     SUM(TabResult.ValorTribFgtsD) AS ValorTribFgtsD,  
                     SUM(CASE WHEN TabResult.Provento LIKE '%13o%' then TabResult.Valor ELSE 0 END) AS INSS13, 
                     SUM(CASE WHEN TabResult.Provento LIKE '%Fér%' then TabResult.Valor ELSE 0 END) AS INSSFer, 
                     SUM(CASE WHEN TabResult.Provento Not LIKE '%13o%' AND TabResult.Provento Not LIKE '%Fér%' then TabResult.Valor ELSE 0 END) AS INSS,  
                     SUM(TabResult.FTGS) AS FGTS, SUM(TabResult.FTGS13) AS FTGS13 FROM (
                       SELECT DISTINCT Empresa_temp, Obra_temp, DataFolha_temp, NumCapRH_temp, ValorBruto AS Salario,  
                       ValorTribInss, ValorTribInssF, ValorTribInssD, ValorTribFgts, ValorTribFgtsD,   
                       CASE WHEN OptFGTS_CapRh = 0 THEN 0 ELSE CASE WHEN OptFGTS_CapRh = 1 THEN (ValorTribFgts * 0.08) ELSE (ValorTribFgts * 0.02) END END AS FTGS, 
                       CASE WHEN OptFGTS_CapRh = 0 THEN 0 ELSE CASE WHEN OptFGTS_CapRh = 1 THEN (ValorTribFgtsD * 0.08) ELSE (ValorTribFgtsD * 0.02) END END AS FTGS13,   
                     case when Descricao_PD LIKE '%INSS%' then Descricao_PD ELSE NULL END as Provento,  
                     case when Descricao_PD LIKE '%INSS%' then VALOR ELSE NULL END as Valor, CapacitacaoRH.OptFGTS_CapRh   
                       FROM ( 

                       SELECT 'CM' AS TIPO, * FROM (  
                          SELECT DISTINCT NumCapRH_PDCM AS NumCapRH, DataFolha_PDCM AS DataFolha, CodProvDesc_PDCM AS CodProvDesc, CredDeb_PDCM AS CredDeb, Valor_PDCM AS Valor, Qtde_PDCM AS Qtde, TIpoCalc_PDCM AS TipoCalc, CALCULOS.* 
                          FROM ProvDescCalcMes 
                          INNER JOIN ( 
                             SELECT * FROM ( 
                                SELECT Tipo_Temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp, SUM(CodSitF_temp) AS CodSitF,  SUM(ValorBruto_temp) AS ValorBruto, SUM(ValorProvento_temp) AS ValorProvento, 
                     SUM(ValorDesconto_temp) AS ValorDesconto, SUM(ValorLiquido_temp) AS ValorLiquido, ValorFGTS_temp , SUM(ValorTribFGTS_temp) AS ValorTribFGTS, SUM(ValorTribInss_temp) AS ValorTribInss, SUM(ValorTribIRRF_temp) AS ValorTribIRRF, 
                     SUM(ValorTribIRRFF_temp) AS ValorTribIRRFF, SUM(ValorTribInssF_temp) AS ValorTribInssF, SUM(ValorTribInssD_temp) AS ValorTribInssD, SUM(ValorTribIRRFD_temp) AS ValorTribIRRFD, 
                     SUM(ValorTribFGTSD_temp) AS ValorTribFGTSD, SUM(NumCotaSalFam_temp) AS NumCotaSalFam, SUM(ValorDepIRRF_temp) AS ValorDepIRRF, SUM(ValorDespMedIRRF_temp) AS ValorDespMedIRRF, SUM(QtdeHExtra_temp) AS QtdeHExtra, 
                     SUM(ValorRemuneracao_temp) AS ValorRemuneracao, SUM(QtdeRemuneracao_temp) AS QtdeRemuneracao  FROM ( 

                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {0} WHERE Tipo_Temp = 'CM' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {1} WHERE Tipo_Temp = 'C' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {2} WHERE Tipo_Temp = 'DT' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {3} WHERE Tipo_Temp = 'R' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {4} WHERE Tipo_Temp = 'AQ' 
                     ) AS TAB  
                     INNER JOIN (SELECT * FROM fn_ListEmpObr('{5}', ',')) EmpObr       ON TAB.Empresa_temp = EmpObr.Empresa And TAB.Obra_temp = EmpObr.Obra  
                     GROUP BY Tipo_Temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp ,ValorFGTS_temp 
                             ) AS TCM WHERE Tipo_Temp = 'CM' 
                          ) CALCULOS  ON CALCULOS.NumCapRH_Temp = ProvDescCalcMes.NumCapRH_PDCM  AND CALCULOS.DataFolha_Temp = ProvDescCalcMes.DataFolha_PDCM  
                          WHERE (NumCapRH_PDCM IS NOT Null)     AND NOT CodProvDesc_PDCM BETWEEN 700 AND 799 
                       ) AS TABCM 

                    UNION All  
                     SELECT 'C' AS TIPO, * FROM (  
                         SELECT NumCapRH_PDC AS NumCapRH, DataFolha_PDC AS DataFolha, CodProvDesc_PDC AS CodProvDesc, CredDeb_PDC AS CredDeb, Valor_PDC AS Valor, Qtde_PDC AS Qtde, TIpoCalc_PDC AS TipoCalc, CALCULOS.*       
                          FROM ProvDescCalc  
                          INNER JOIN ( 
                             SELECT * FROM ( 
                                SELECT Tipo_Temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp, SUM(CodSitF_temp) AS CodSitF,  SUM(ValorBruto_temp) AS ValorBruto, SUM(ValorProvento_temp) AS ValorProvento, 
                     SUM(ValorDesconto_temp) AS ValorDesconto, SUM(ValorLiquido_temp) AS ValorLiquido, ValorFGTS_temp , SUM(ValorTribFGTS_temp) AS ValorTribFGTS, SUM(ValorTribInss_temp) AS ValorTribInss, SUM(ValorTribIRRF_temp) AS ValorTribIRRF, 
                     SUM(ValorTribIRRFF_temp) AS ValorTribIRRFF, SUM(ValorTribInssF_temp) AS ValorTribInssF, SUM(ValorTribInssD_temp) AS ValorTribInssD, SUM(ValorTribIRRFD_temp) AS ValorTribIRRFD, 
                     SUM(ValorTribFGTSD_temp) AS ValorTribFGTSD, SUM(NumCotaSalFam_temp) AS NumCotaSalFam, SUM(ValorDepIRRF_temp) AS ValorDepIRRF, SUM(ValorDespMedIRRF_temp) AS ValorDespMedIRRF, SUM(QtdeHExtra_temp) AS QtdeHExtra, 
                     SUM(ValorRemuneracao_temp) AS ValorRemuneracao, SUM(QtdeRemuneracao_temp) AS QtdeRemuneracao  FROM ( 

                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {6} WHERE Tipo_Temp = 'CM' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {7} WHERE Tipo_Temp = 'C' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {8} WHERE Tipo_Temp = 'DT' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {9} WHERE Tipo_Temp = 'R' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {10} WHERE Tipo_Temp = 'AQ' 
                     ) AS TAB  
                     INNER JOIN (SELECT * FROM fn_ListEmpObr('{11}', ',')) EmpObr       ON TAB.Empresa_temp = EmpObr.Empresa And TAB.Obra_temp = EmpObr.Obra  
                     GROUP BY Tipo_Temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,ValorFGTS_temp 
                             ) AS TC WHERE Tipo_Temp = 'C' 
                          ) CALCULOS  ON CALCULOS.NumCapRH_Temp = ProvDescCalc.NumCapRH_PDC  AND CALCULOS.DataFolha_Temp = ProvDescCalc.DataFolha_PDC       
                          WHERE (NumCapRH_PDC IS NOT Null) AND NOT CodProvDesc_PDC BETWEEN 700 AND 799 
                       ) AS TABC 

                    UNION All  
                     SELECT 'DT' AS TIPO, * FROM (  
                          SELECT NumCapRH_PDDTer AS NumCapRH, DataFolha_PDDTer AS DataFolha, CodProvDesc_PDDTer AS CodProvDesc, CredDeb_PDDTer AS CredDeb, Valor_PDDTer AS Valor, Qtde_PDDTer AS Qtde, 'DT' AS TipoCalc, CALCULOS.* 
                          FROM ProvDescDTer 
                          INNER JOIN ( 
                             SELECT * FROM ( 
                                SELECT Tipo_Temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp, SUM(CodSitF_temp) AS CodSitF,  SUM(ValorBruto_temp) AS ValorBruto, SUM(ValorProvento_temp) AS ValorProvento, 
                     SUM(ValorDesconto_temp) AS ValorDesconto, SUM(ValorLiquido_temp) AS ValorLiquido, ValorFGTS_temp, SUM(ValorTribFGTS_temp) AS ValorTribFGTS, SUM(ValorTribInss_temp) AS ValorTribInss, SUM(ValorTribIRRF_temp) AS ValorTribIRRF, 
                     SUM(ValorTribIRRFF_temp) AS ValorTribIRRFF, SUM(ValorTribInssF_temp) AS ValorTribInssF, SUM(ValorTribInssD_temp) AS ValorTribInssD, SUM(ValorTribIRRFD_temp) AS ValorTribIRRFD, 
                     SUM(ValorTribFGTSD_temp) AS ValorTribFGTSD, SUM(NumCotaSalFam_temp) AS NumCotaSalFam, SUM(ValorDepIRRF_temp) AS ValorDepIRRF, SUM(ValorDespMedIRRF_temp) AS ValorDespMedIRRF, SUM(QtdeHExtra_temp) AS QtdeHExtra, 
                     SUM(ValorRemuneracao_temp) AS ValorRemuneracao, SUM(QtdeRemuneracao_temp) AS QtdeRemuneracao  FROM ( 

                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {12} WHERE Tipo_Temp = 'CM' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {13} WHERE Tipo_Temp = 'C' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {14} WHERE Tipo_Temp = 'DT' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {15} WHERE Tipo_Temp = 'R' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {16} WHERE Tipo_Temp = 'AQ' 
                     ) AS TAB  
                     INNER JOIN (SELECT * FROM fn_ListEmpObr('{17}', ',')) EmpObr       ON TAB.Empresa_temp = EmpObr.Empresa And TAB.Obra_temp = EmpObr.Obra  
                     GROUP BY Tipo_Temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,ValorFgts_temp  
                             ) AS TDT WHERE Tipo_Temp = 'DT' 
                          ) CALCULOS ON CALCULOS.NumCapRH_Temp = ProvDescDTer.NumCapRH_PDDTer AND CALCULOS.DataFolha_Temp = ProvDescDTer.DataFolha_PDDTer       
                         WHERE (NumCapRH_PDDTer IS NOT Null)       AND NOT CodProvDesc_PDDTer BETWEEN 700 AND 799  
                     ) AS TABDT 

                    UNION All  
                     SELECT 'R' AS TIPO, * FROM (  
                          SELECT NumCapRH_PDRes AS NumCapRH, DataPgto_PDRes AS DataFolha, CodProvDesc_PDRes AS CodProvDesc, CredDeb_PDRes AS CredDeb, Valor_PDRes AS Valor, Qtde_PDRes AS Qtde, 'R' AS TipoCalc, CALCULOS.*      
                          FROM ProvDescRescisao  
                          INNER JOIN Rescisao ON Rescisao.NumCapRH_Res = ProvDescRescisao.NumCapRH_PdRes AND Rescisao.Num_Res = ProvDescRescisao.NumRes_PdRes AND Rescisao.NumReintegracao_Res IS NULL 
                          INNER JOIN ( 
                             SELECT * FROM ( 
                                SELECT Tipo_Temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp, SUM(CodSitF_temp) AS CodSitF,  SUM(ValorBruto_temp) AS ValorBruto, SUM(ValorProvento_temp) AS ValorProvento, 
                     SUM(ValorDesconto_temp) AS ValorDesconto, SUM(ValorLiquido_temp) AS ValorLiquido, ValorFGTS_temp AS ValorFGTS, SUM(ValorTribFGTS_temp) AS ValorTribFGTS, SUM(ValorTribInss_temp) AS ValorTribInss, SUM(ValorTribIRRF_temp) AS ValorTribIRRF, 
                     SUM(ValorTribIRRFF_temp) AS ValorTribIRRFF, SUM(ValorTribInssF_temp) AS ValorTribInssF, SUM(ValorTribInssD_temp) AS ValorTribInssD, SUM(ValorTribIRRFD_temp) AS ValorTribIRRFD, 
                     SUM(ValorTribFGTSD_temp) AS ValorTribFGTSD, SUM(NumCotaSalFam_temp) AS NumCotaSalFam, SUM(ValorDepIRRF_temp) AS ValorDepIRRF, SUM(ValorDespMedIRRF_temp) AS ValorDespMedIRRF, SUM(QtdeHExtra_temp) AS QtdeHExtra, 
                     SUM(ValorRemuneracao_temp) AS ValorRemuneracao, SUM(QtdeRemuneracao_temp) AS QtdeRemuneracao  FROM ( 

                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {18} WHERE Tipo_Temp = 'CM' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {19} WHERE Tipo_Temp = 'C' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {20} WHERE Tipo_Temp = 'DT' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {21} WHERE Tipo_Temp = 'R' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {22} WHERE Tipo_Temp = 'AQ' 
                     ) AS TAB  
                     INNER JOIN (SELECT * FROM fn_ListEmpObr('{23}', ',')) EmpObr       ON TAB.Empresa_temp = EmpObr.Empresa And TAB.Obra_temp = EmpObr.Obra  
                     GROUP BY Tipo_Temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,ValorFgts_temp  
                             ) AS TR WHERE Tipo_Temp = 'R' 
                          ) CALCULOS ON CALCULOS.NumCapRH_Temp = ProvDescRescisao.NumCapRH_PdRes       
                          WHERE (NumCapRH_PdRes IS NOT Null) AND NOT CodProvDesc_PDRes BETWEEN 700 AND 799 
                       ) AS TABR 

                    UNION All  
                     SELECT 'AQ' AS TIPO, * FROM (  
                          SELECT NumCapRH_PdAdQ AS NumCapRH, DataFolha_PdAdQ AS DataFolha, CodProvDesc_PdAdQ AS CodProvDesc, (CASE WHEN CredDeb_PdAdQ = 'P' THEN 'C' ELSE CredDeb_PdAdQ END) AS CredDeb, Valor_PdAdQ AS Valor, Qtde_PdAdQ AS Qtde, 'AQ' AS TipoCalc, CALCULOS.* 
                          FROM ProvDescAdiantQuinz      
                          INNER JOIN ( 
                             SELECT * FROM ( 
                                SELECT Tipo_Temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp, SUM(CodSitF_temp) AS CodSitF,  SUM(ValorBruto_temp) AS ValorBruto, SUM(ValorProvento_temp) AS ValorProvento, 
                     SUM(ValorDesconto_temp) AS ValorDesconto, SUM(ValorLiquido_temp) AS ValorLiquido, ValorFGTS_temp AS ValorFGTS, SUM(ValorTribFGTS_temp) AS ValorTribFGTS, SUM(ValorTribInss_temp) AS ValorTribInss, SUM(ValorTribIRRF_temp) AS ValorTribIRRF, 
                     SUM(ValorTribIRRFF_temp) AS ValorTribIRRFF, SUM(ValorTribInssF_temp) AS ValorTribInssF, SUM(ValorTribInssD_temp) AS ValorTribInssD, SUM(ValorTribIRRFD_temp) AS ValorTribIRRFD, 
                     SUM(ValorTribFGTSD_temp) AS ValorTribFGTSD, SUM(NumCotaSalFam_temp) AS NumCotaSalFam, SUM(ValorDepIRRF_temp) AS ValorDepIRRF, SUM(ValorDespMedIRRF_temp) AS ValorDespMedIRRF, SUM(QtdeHExtra_temp) AS QtdeHExtra, 
                     SUM(ValorRemuneracao_temp) AS ValorRemuneracao, SUM(QtdeRemuneracao_temp) AS QtdeRemuneracao  FROM ( 

                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {24} WHERE Tipo_Temp = 'CM' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {25} WHERE Tipo_Temp = 'C' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {26} WHERE Tipo_Temp = 'DT' 
 
                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {27} WHERE Tipo_Temp = 'R' 

                    UNION All  
                     SELECT DISTINCT Tipo_temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,  ValorBruto_temp , ValorLiquido_temp, ValorProvento_temp, ValorDesconto_temp,  
                     PorcAliqInss_temp, ValorTribInss_temp, ValorTribInssF_temp, ValorTribInssD_temp,  PorcAliqIrrf_temp, ValorTribIrrf_temp, ValorTribIrrfF_temp, ValorTribIrrfD_temp,  
                     ValorTribFgts_temp, ValorFgts_temp, ValorFgtsD_temp, ValorTribFgtsD_temp,  ISNULL(TipoCalc_temp, '') AS TipoCalc_temp, CodSitF_temp, NumCotaSalFam_temp, NumFalta_temp,  
                     ValorDepIrrf_temp, ValorDespMedIrrf_temp, QtdeHExtra_temp,  ValorRemuneracao_temp, QtdeRemuneracao_temp  
                     FROM {28} WHERE Tipo_Temp = 'AQ' 
                     ) AS TAB  
                     INNER JOIN (SELECT * FROM fn_ListEmpObr('{29}', ',')) EmpObr       ON TAB.Empresa_temp = EmpObr.Empresa And TAB.Obra_temp = EmpObr.Obra  
                     GROUP BY Tipo_Temp, Empresa_temp, Obra_temp, Depto_temp, NumCapRH_temp, DataFolha_temp,ValorFgts_temp 
                             ) AS ADQ WHERE Tipo_Temp = 'AQ' 
                          ) CALCULOS  ON CALCULOS.NumCapRH_Temp = ProvDescAdiantQuinz.NumCapRH_PdAdQ  
                          WHERE (NumCapRH_PdAdQ IS NOT Null) AND NOT CodProvDesc_PdAdQ BETWEEN 700 AND 799 
                       ) AS TABADQ 
                     ) AS TabTotal  
                     INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = TabTotal.NumCapRH 
                     INNER JOIN Obras ON TabTotal.Empresa_temp = Empresa_obr AND TabTotal.Obra_temp = cod_obr 
                     INNER JOIN ObrUsr ON TabTotal.Empresa_temp = ObrUsr.emp_uo AND TabTotal.Obra_temp = ObrUsr.Obr_uo  AND (Obras.status_obr < 1 OR Obras.status_obr = 3) 
                     INNER JOIN ProvDesc ON ProvDesc.CodProvDesc_PD = TabTotal.CodProvDesc  
                     INNER JOIN (SELECT * FROM fn_ListEmpObr('{30}', ',')) EmpObr  ON TabTotal.Empresa_temp = EmpObr.Empresa And TabTotal.Obra_temp = EmpObr.Obra  
                     ) AS TabResult WHERE TabResult.Provento IS NOT null 
                     GROUP BY TabResult.Empresa_temp, TabResult.Obra_temp, TabResult.DataFolha_temp, TabResult.NumCapRH_temp
                 ", tabTemp, tabTemp, tabTemp, tabTemp, tabTemp, obrasSelSql, tabTemp, tabTemp, tabTemp, tabTemp, tabTemp, obrasSelSql, tabTemp, tabTemp, tabTemp, tabTemp, tabTemp, obrasSelSql, tabTemp, tabTemp, tabTemp, tabTemp, tabTemp, obrasSelSql, tabTemp, tabTemp, tabTemp, tabTemp, tabTemp, obrasSelSql, obrasSelSql))

            ' The text is returned, not executed; the caller runs it where tabTemp exists. Only
            ' obras with status_obr below 1 or equal to 3 take part. The middle DISTINCT selects
            ' no ObrUsr column, so repeated ObrUsr matches for one company and obra collapse into
            ' one row. FGTS is ValorTribFgts times 0.08 when OptFGTS_CapRh is 1, times 0.02 for
            ' any other value including NULL, and 0 when it is 0, so 1000 gives 80, 20 or 0.
            ' FTGS13 uses the same rule on ValorTribFgtsD. INSS13 sums descriptions containing
            ' 13o, INSSFer those containing Fér, and INSS the rest.
            Return sbConsulta.ToString()

        Catch ex As Exception
            ' A bare Throw passes the original exception, with its stack trace, to the caller
            ' unchanged; nothing is logged or wrapped here.
            Throw
        End Try

    End Function

End Class
