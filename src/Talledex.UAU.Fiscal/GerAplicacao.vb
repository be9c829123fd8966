' Builds, but does not run, the SQL text that reads a single product/input application with all
' its tax settings. The settings are PIS/COFINS rates and situations, ICMS, IPI, CSOSN, nature of
' operation and the CBS/IBS reform fields. The caller executes the returned string. ComClass
' exposes the class to COM clients.
Imports System.Text
Imports UAUADODB

<ComClass()>
Public Class GerAplicacao

    ''' <summary>
    ''' aplicacao filters on Num_api. empresaEscr selects the EmpFiscal row whose tax regime picks
    ''' the product PIS/COFINS variant. Both integers are formatted directly into the text.
    ''' </summary>
    Public Function MontaConsultaAplicacaProdIns(ByVal aplicacao As Integer, ByVal empresaEscr As Integer) As String
        Dim strSQL As New StringBuilder
        Try
            strSQL.AppendLine(" SELECT Num_api,AplicacaoProdInsumo.Descr_api, ")
            ' Each ISNULL prefers the input-specific PIS/COFINS row (aipc) and falls back to the
            ' product row (appc). For example, when no AplicacaoInsumoPisCofins row matches,
            ' PorcPIS takes PorcPis_appc instead.
            strSQL.AppendLine("    ISNULL(AplicacaoInsumoPisCofins.PorcPis_aipc, AplicacaoProdutoPisCofins.PorcPis_appc) AS PorcPIS, ")
            strSQL.AppendLine("    ISNULL(AplicacaoInsumoPisCofins.PorcCofins_aipc,AplicacaoProdutoPisCofins.PorcCofins_appc) AS porcCofins, ")
            strSQL.AppendLine("    ISNULL(AplicacaoInsumoPisCofins.NumSTPis_aipc,AplicacaoProdutoPisCofins.NumSTPisOper_appc) AS NumSTPIS, ")
            strSQL.AppendLine("    ISNULL(SituacaoTributaria.Codigo_st,STPIS.Codigo_st) AS CodPIS, ")
            strSQL.AppendLine("    ISNULL(SituacaoTributaria.Descricao_st,STPIS.Descricao_st) AS Descr_STPIS, ")
            strSQL.AppendLine("    ISNULL(AplicacaoInsumoPisCofins.NumSTCofins_aipc,AplicacaoProdutoPisCofins.NumSTCofinsOper_appc) AS NumSTCofins,  ")
            strSQL.AppendLine("    ISNULL(STCofins.Codigo_st,STCofinsProd.Codigo_st) AS CodCofins, ")
            strSQL.AppendLine("    ISNULL(STCofins.Descricao_st,STCofinsProd.Descricao_st) AS Descr_STCofins, ")
            strSQL.AppendLine("    AplicacaoProdutoPisCofins.IncidenciaTributaria_appc, ")
            strSQL.AppendLine("    AplicacaoProdInsumo.NumSTIcms_api, STICMS.Codigo_st AS CodICMS, STICMS.Descricao_st AS Descr_STICMS, ")
            strSQL.AppendLine("    AplicacaoProdInsumo.NumSTIpi_api,  STIPI.Codigo_st AS CodIPI, STIPI.Descricao_st AS Descr_STIPI, ")
            strSQL.AppendLine("    AplicacaoProdInsumo.CreditaIPI_api,AplicacaoProdInsumo.DebitaIPI_api,AplicacaoProdInsumo.CodNatOper_api, ")
            strSQL.AppendLine("    AplicacaoProdInsumo.NaturezaCredito_api,AplicacaoProdInsumo.TipoCredito_api,AplicacaoProdInsumo.ModalidadeBaseICMS_api, ")
            strSQL.AppendLine("    AplicacaoProdInsumo.ModalidadeBaseICMSST_api,AplicacaoProdInsumo.MotivoDesoneracaoICMS_api, ")
            strSQL.AppendLine("    AplicacaoProdInsumo.UsoPara_api,AplicacaoProdInsumo.IpiIncideICMS_api,AplicacaoProdInsumo.SufixoCFOP_api, NaturezaOperacao.Descr_nop, ")
            strSQL.AppendLine("    STCSOSN.Num_st AS STNumSTCSOSN,STCSOSN.Codigo_st AS STCSOSNCodST, STCSOSN.Descricao_st AS STCSOSNDesc, OrigemProduto_api, AplicacaoProdInsumo.CreditaICMS_api, ")
            ' Reforma Tributária
            strSQL.AppendLine("    AplicacaoProdInsumo.NumSTCBSIBS_api AS NumSTCBSIBS_api, AplicacaoProdInsumo.NumClassTrib_api AS NumClassTrib_api, ")
            strSQL.AppendLine("    AplicacaoProdInsumo.PorcentReducaoCBS_api AS PorcentReducaoCBS_api, AplicacaoProdInsumo.PorcentReducaoIBS_api AS PorcentReducaoIBS_api, ")
            strSQL.AppendLine("    DescricaoSitTrib.Descricao_st AS DescricaoSitTrib, DescricaoClassTrib.Descricao_ct AS DescricaoClassTrib, ")
            strSQL.AppendLine("    DescricaoSitTrib.Codigo_st As CodigoSTCBSIBS_api, DescricaoClassTrib.Codigo_ct AS CodClassTrib_api")

            ' Every join is LEFT, so the application row is still returned when related tax rows
            ' or situations are absent. Columns from the missing rows come back NULL.
            strSQL.AppendLine("FROM AplicacaoProdInsumo  ")
            strSQL.AppendLine("LEFT JOIN AplicacaoInsumoPisCofins  ")
            strSQL.AppendLine("   ON AplicacaoProdInsumo.Num_api = AplicacaoInsumoPisCofins.Num_aipc  ")
            strSQL.AppendLine("LEFT JOIN AplicacaoProdutoPisCofins  ")
            strSQL.AppendLine("   ON AplicacaoProdInsumo.Num_api = AplicacaoProdutoPisCofins.Num_appc  ")
            ' The subquery collapses the company regime to a flag: RegTributario_efisc 1, 2 or 3
            ' gives 1, and any other value gives 0. So regime 2 joins product rows with
            ' RegTributario_appc = 1, and regime 4 joins rows with 0. If the company has no
            ' EmpFiscal row, the subquery yields NULL, no product row joins, and every appc column
            ' is NULL.
            strSQL.AppendLine(String.Format("   AND AplicacaoProdutoPisCofins.RegTributario_appc = (SELECT CASE WHEN RegTributario_efisc IN (1,2,3) THEN 1 ELSE 0 END AS RegTributario_efisc FROM EmpFiscal WHERE Empresa_efisc = {0}) ", empresaEscr))
            strSQL.AppendLine("LEFT JOIN SituacaoTributaria   ")
            strSQL.AppendLine("   ON SituacaoTributaria.Num_st = AplicacaoInsumoPisCofins.NumSTPis_aipc  ")
            ' SituacaoTributaria is joined several times under separate aliases. Each alias
            ' resolves a different situation number (PIS, COFINS, IPI, ICMS, CSOSN, CBS/IBS) to
            ' its own code and description.
            strSQL.AppendLine("LEFT JOIN SituacaoTributaria STPIS  ")
            strSQL.AppendLine("   ON AplicacaoProdutoPisCofins.NumSTPisOper_appc = stpis.Num_st  ")
            strSQL.AppendLine("LEFT JOIN SituacaoTributaria STCofins  ")
            strSQL.AppendLine("   ON STCofins.Num_st = AplicacaoInsumoPisCofins.NumSTCofins_aipc  ")
            strSQL.AppendLine("LEFT JOIN situacaotributaria STCofinsProd  ")
            strSQL.AppendLine("   ON STCofinsProd.Num_st = AplicacaoProdutoPisCofins.NumSTCofinsOper_appc ")
            strSQL.AppendLine("LEFT JOIN situacaotributaria STIPI  ")
            strSQL.AppendLine("   ON STIPI.Num_st = AplicacaoProdInsumo.NumSTIpi_api ")
            strSQL.AppendLine("LEFT JOIN situacaotributaria STICMS ")
            strSQL.AppendLine("  ON STICMS.Num_st = AplicacaoProdInsumo.NumSTIcms_api ")
            strSQL.AppendLine("LEFT JOIN SituacaoTributaria STCSOSN  ")
            strSQL.AppendLine("   ON STCSOSN.Num_st = AplicacaoProdInsumo.NumCSOSN_api ")
            strSQL.AppendLine("LEFT JOIN NaturezaOperacao  ")
            strSQL.AppendLine("  ON NaturezaOperacao.Codigo_nop = AplicacaoProdInsumo.CodNatOper_api ")

            ' These two joins feed the reform columns selected above: the CBS/IBS situation code
            ' and description, and the tax classification code and description.
            strSQL.AppendLine("LEFT JOIN SituacaoTributaria DescricaoSitTrib ")
            strSQL.AppendLine("  ON DescricaoSitTrib.Num_st = AplicacaoProdInsumo.NumSTCBSIBS_api ")

            strSQL.AppendLine("LEFT JOIN ClassificacaoTributaria DescricaoClassTrib ")
            strSQL.AppendLine("  ON DescricaoClassTrib.Num_ct = AplicacaoProdInsumo.NumClassTrib_api ")

            strSQL.AppendLine(String.Format("WHERE Num_api = {0}", aplicacao))

            Return strSQL.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
