' Partial class GerVenda gathers sale-related database helpers that build SQL text with values
' written straight into it, doubling single quotes in string arguments and writing numbers
' unquoted. The payment query builder takes its two lists of parcel types from configuration
' lookups, one of which is built here from ConfigGestaoFinImobParcelasRecebidas rows, and returns
' the SQL for the caller to run. The status webhook sender first checks that a "status_venda"
' webhook exists, then loads the sale from Vendas or VendasRecebidas, and hands a DataTable to a
' background task. The remaining helpers update a sale history maintenance date, check whether
' occurrences and occurrence links exist, and insert a link through repositories, rethrowing any
' exception. No state is kept between calls; each method creates its own repositories and
' builders.
Partial Public Class GerVenda
#Region "Métodos Públicos - Sem Indice"

    ''' <summary>
    ''' Returns SQL text only; nothing runs here. Two branches over Recebidas are joined by UNION:
    ''' the first requires the deposit bank and account to be configured for the company and obra
    ''' and uses one type list, and the second drops that requirement and uses the other list. The
    ''' outer query then sums each amount per sale. The WHERE clauses fix company, obra and sale, so
    ''' the result has at most one row.
    ''' </summary>
    Public Function BuscarValoresPagosPeloCliente(empresa As Integer, obra As String, venda As Integer, dtmMes As DateTime) As String
        Dim strSql As New System.Text.StringBuilder()
        ' The type list is pasted verbatim into the IN clause of the first branch. An empty list
        ' becomes NULL, which matches no row.
        Dim tiposParcelas As String = BuscarTiposDeParcelasRecebidasComTipoDeParcelaConfiguradas(empresa, obra)

        ' These sums run over the rows left after DISTINCT and UNION. Rows equal in every selected
        ' column collapse to one, so a parcel matched by both branches is counted once.
        strSql.AppendLine("SELECT Empresa_rec, Obra_Rec, NumVend_Rec, SUM(TotParcel) AS TotParcel, ")
        strSql.AppendLine("	   SUM(TotPrinc) AS TotPrinc, SUM(TotJurParc) AS TotJurParc, SUM(TotCorrecao) AS TotCorrecao ")

        strSql.AppendLine("FROM ( ")
        ' The joins repeat a Recebidas row when several RecebePgtoDiv rows match its keys.
        ' DISTINCT over these columns keeps one copy, so the outer sums are not multiplied.
        strSql.AppendLine("SELECT DISTINCT Consulta.Empresa_rec, Consulta.Obra_Rec, ")
        strSql.AppendLine("			    Consulta.NumVend_Rec, Consulta.Tipo_Rec, ")
        strSql.AppendLine("			    Consulta.NumParc_Rec, Consulta.NumParcGer_Rec, ")
        strSql.AppendLine("			    Consulta.TotParcel, Consulta.TotPrinc, ")
        strSql.AppendLine("			    Consulta.TotJurParc, Consulta.TotCorrecao, ")
        strSql.AppendLine("			    Consulta.Data_Rec, Consulta.DataVenci_Rec ")
        strSql.AppendLine("FROM ( ")
        ' TotParcel is the base amounts plus their additions minus their discounts, plus the same
        ' calculation on the Conf columns. Example: Valor 100, VlJurosParc 5, VlMulta 2 and
        ' VlDesconto 3, with all Conf columns zero, give 100 + 5 + 2 - 3 = 104.
        strSql.AppendLine("SELECT ( ((   Recebidas.Valor_Rec ")
        strSql.AppendLine("    + Recebidas.VlJurosParc_Rec ")
        strSql.AppendLine("    + Recebidas.VlCorrecao_Rec ")
        strSql.AppendLine("    + Recebidas.VlAcres_Rec     ")
        strSql.AppendLine("    + Recebidas.VlTaxaBol_Rec         ")
        strSql.AppendLine("    + Recebidas.VlMulta_Rec           ")
        strSql.AppendLine("    + Recebidas.VlJuros_Rec           ")
        strSql.AppendLine("    + Recebidas.VlCorrecaoAtr_Rec     ")
        strSql.AppendLine("  )  ")
        strSql.AppendLine("  -  ")
        strSql.AppendLine("  (  ")
        strSql.AppendLine("      Recebidas.VlDesconto_Rec              ")
        strSql.AppendLine("    + Recebidas.ValDescontoCusta_Rec        ")
        strSql.AppendLine("    + Recebidas.ValDescontoImposto_Rec      ")
        strSql.AppendLine("    + Recebidas.ValDescontoCondicional_rec  ")
        strSql.AppendLine(" ))  +  ((   Recebidas.ValorConf_Rec                   ")
        strSql.AppendLine("    + Recebidas.VlJurosParcConf_Rec             ")
        strSql.AppendLine("    + Recebidas.VlCorrecaoConf_Rec              ")
        strSql.AppendLine("    + Recebidas.VlAcresConf_Rec                 ")
        strSql.AppendLine("    + Recebidas.VlTaxaBolConf_Rec               ")
        strSql.AppendLine("    + Recebidas.VlMultaConf_Rec                 ")
        strSql.AppendLine("    + Recebidas.VlJurosConf_Rec                 ")
        strSql.AppendLine("    + Recebidas.VlCorrecaoAtrConf_Rec           ")
        strSql.AppendLine("  )  ")
        strSql.AppendLine("  -  ")
        strSql.AppendLine("  (  ")
        strSql.AppendLine("      Recebidas.VlDescontoConf_Rec              ")
        strSql.AppendLine("    + Recebidas.ValDescontoCustaConf_Rec        ")
        strSql.AppendLine("    + Recebidas.ValDescontoImpostoConf_Rec      ")
        strSql.AppendLine("    + Recebidas.ValDescontoCondicionalConf_rec  ")
        strSql.AppendLine(" )) )  AS TotParcel,  ")
        strSql.AppendLine("  ")
        ' Rows of type 'R' or 'A' get no principal. For other rows, when AniversarioContr_VRec is
        ' nonzero, the Emb interest and correction move into principal. Example: Valor 100,
        ' VlJurosParcEmb 4 and VlCorrecaoEmb 6 give 100 without anniversary and 110 with it.
        strSql.AppendLine(" TotPrinc =  ")
        strSql.AppendLine("        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A')  ")
        strSql.AppendLine("           THEN 0  ")
        strSql.AppendLine("           ELSE  (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        strSql.AppendLine("     THEN  (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)   ")
        strSql.AppendLine("     ELSE  ( (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)  +  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  +  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec) )   ")
        strSql.AppendLine("  END) ")
        strSql.AppendLine("        END  ")
        ' This subtracts the Emb interest that TotPrinc added, so the total across the columns is
        ' unchanged. Example: VlJurosParc 10 and VlJurosParcEmb 4 give 6. With the 110 principal
        ' above and correction C - 6, the three columns sum to Valor + JurosParc + Correcao.
        strSql.AppendLine(", (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        strSql.AppendLine("     THEN  (Recebidas.VlJurosParc_Rec + Recebidas.VlJurosParcConf_Rec)  ")
        strSql.AppendLine("     ELSE  (Recebidas.VlJurosParc_Rec + Recebidas.VlJurosParcConf_Rec)  -  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  ")
        strSql.AppendLine("  END)  AS TotJurParc ")
        ' For 'R' and 'A' rows, the principal that TotPrinc set to 0 is counted here as correction
        ' instead. The same invariant holds: (C - CE) + (V + JE + CE) + (J - JE) = V + J + C.
        strSql.AppendLine(" , TotCorrecao =  ")
        strSql.AppendLine("        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A') THEN  ")
        strSql.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0  ")
        strSql.AppendLine("     THEN  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  ")
        strSql.AppendLine("     ELSE  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  -  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec)  ")
        strSql.AppendLine("  END)  ")
        strSql.AppendLine("           +  ")
        strSql.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        strSql.AppendLine("     THEN  (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)   ")
        strSql.AppendLine("     ELSE  ( (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)  +  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  +  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec) )   ")
        strSql.AppendLine("  END) ")
        strSql.AppendLine("        ELSE  ")
        strSql.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0  ")
        strSql.AppendLine("     THEN  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  ")
        strSql.AppendLine("     ELSE  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  -  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec)  ")
        strSql.AppendLine("  END)  ")
        strSql.AppendLine("        END , ")
        ' The star exposes every joined column under its own name, so the outer SELECT can read
        ' Consulta.Tipo_Rec, Data_Rec and the others.
        strSql.AppendLine(" * ")
        strSql.AppendLine("FROM Recebidas ")
        strSql.AppendLine("INNER JOIN VendasRecebidas ")
        strSql.AppendLine("	ON VendasRecebidas.Empresa_vrec = Recebidas.Empresa_rec  ")
        strSql.AppendLine("	AND VendasRecebidas.Num_VRec = Recebidas.NumVend_Rec  ")
        strSql.AppendLine("	AND VendasRecebidas.Obra_VRec = Recebidas.Obra_Rec ")
        strSql.AppendLine("INNER JOIN RecebePgtoDiv ")
        strSql.AppendLine("	ON Recebidas.Empresa_rec = RecebePgtoDiv.Empresa_Rpd ")
        strSql.AppendLine("	AND Recebidas.Obra_Rec = RecebePgtoDiv.Obra_Rpd ")
        strSql.AppendLine("	AND Recebidas.NumVend_Rec = RecebePgtoDiv.NumVend_Rpd ")
        strSql.AppendLine("	AND Recebidas.Tipo_Rec = RecebePgtoDiv.Tipo_Rpd ")
        strSql.AppendLine("	AND Recebidas.NumParc_Rec = RecebePgtoDiv.NumParc_Rpd ")
        strSql.AppendLine("	AND Recebidas.NumParcGer_Rec = RecebePgtoDiv.NumParcGer_Rpd ")
        strSql.AppendLine("	AND Recebidas.ParcType_Rec = RecebePgtoDiv.ParcType_Rpd ")
        strSql.AppendLine("INNER JOIN RecebePgto ")
        strSql.AppendLine("	ON RecebePgto.Empresa_rpg = RecebePgtoDiv.Empresa_Rpd  ")
        strSql.AppendLine("	AND RecebePgto.NumReceb_Rpg = RecebePgtoDiv.NumReceb_Rpd  ")
        strSql.AppendLine("	AND RecebePgto.Tipo_Rpg = RecebePgtoDiv.TipoRpg_Rpd  ")
        strSql.AppendLine("	AND RecebePgto.NumCont_Rpg = RecebePgtoDiv.NumCont_Rpd ")
        ' This join is what separates the first branch from the second. A payment appears here
        ' only if its deposit bank and account have a ConfigGestaoFinImobCCorrente row for the
        ' same company and obra.
        strSql.AppendLine("INNER JOIN ConfigGestaoFinImobCCorrente ")
        strSql.AppendLine("	ON Recebidas.Empresa_rec = ConfigGestaoFinImobCCorrente.Empresa_cgcc ")
        strSql.AppendLine("	AND Recebidas.Obra_Rec = ConfigGestaoFinImobCCorrente.Obra_cgcc ")
        strSql.AppendLine("	AND RecebePgto.BancoDep_Rpg = ConfigGestaoFinImobCCorrente.Banco_cgcc ")
        strSql.AppendLine("	AND RecebePgto.ContaDep_Rpg = ConfigGestaoFinImobCCorrente.Conta_cgcc ")
        ' Integers go in unquoted. If obra is Nothing, String.Format writes an empty string, so
        ' the filter becomes Obra_Rec = ''.
        strSql.AppendLine(String.Format("WHERE Empresa_rec = {0} ", empresa))
        strSql.AppendLine(String.Format("AND Obra_Rec = '{0}' ", obra?.Replace("'", "''")))
        strSql.AppendLine(String.Format("AND NumVend_Rec = {0} ", venda))
        strSql.AppendLine(String.Format("AND Tipo_rec IN ({0}) ", If(String.IsNullOrEmpty(tiposParcelas), "NULL", tiposParcelas)))
        ' Only the month and year of dtmMes are used, so any day or time in the same month selects
        ' the same rows. A dtmMes in month 3 produces MONTH(DtCalReaj_Rec) = (3).
        strSql.AppendLine(String.Format("AND MONTH(DtCalReaj_Rec) = ({0}) ", Month(dtmMes)))
        strSql.AppendLine(String.Format("AND YEAR(DtCalReaj_Rec) = ({0}) ", Year(dtmMes)))
        strSql.AppendLine(") AS Consulta")

        ' UNION, unlike UNION ALL, drops rows that are identical across the two branches before
        ' the outer grouping.
        strSql.AppendLine(" UNION ")

        ' The variable now holds the list for the second branch. An empty list becomes NULL here
        ' too, which matches no row.
        tiposParcelas = BuscarTiposDeParcelasRecebidasConfiguradas(empresa, obra)
        ' Same calculations and joins as the first branch, except that there is no
        ' ConfigGestaoFinImobCCorrente join, so the deposit account is not checked. Only the type
        ' list differs in the filters.
        strSql.AppendLine("SELECT DISTINCT Consulta.Empresa_rec, Consulta.Obra_Rec, ")
        strSql.AppendLine("			    Consulta.NumVend_Rec, Consulta.Tipo_Rec, ")
        strSql.AppendLine("			    Consulta.NumParc_Rec, Consulta.NumParcGer_Rec, ")
        strSql.AppendLine("			    Consulta.TotParcel, Consulta.TotPrinc, ")
        strSql.AppendLine("			    Consulta.TotJurParc, Consulta.TotCorrecao, ")
        strSql.AppendLine("			    Consulta.Data_Rec, Consulta.DataVenci_Rec ")
        strSql.AppendLine("FROM ( ")
        strSql.AppendLine("SELECT ( ((   Recebidas.Valor_Rec ")
        strSql.AppendLine("    + Recebidas.VlJurosParc_Rec ")
        strSql.AppendLine("    + Recebidas.VlCorrecao_Rec ")
        strSql.AppendLine("    + Recebidas.VlAcres_Rec     ")
        strSql.AppendLine("    + Recebidas.VlTaxaBol_Rec         ")
        strSql.AppendLine("    + Recebidas.VlMulta_Rec           ")
        strSql.AppendLine("    + Recebidas.VlJuros_Rec           ")
        strSql.AppendLine("    + Recebidas.VlCorrecaoAtr_Rec     ")
        strSql.AppendLine("  )  ")
        strSql.AppendLine("  -  ")
        strSql.AppendLine("  (  ")
        strSql.AppendLine("      Recebidas.VlDesconto_Rec              ")
        strSql.AppendLine("    + Recebidas.ValDescontoCusta_Rec        ")
        strSql.AppendLine("    + Recebidas.ValDescontoImposto_Rec      ")
        strSql.AppendLine("    + Recebidas.ValDescontoCondicional_rec  ")
        strSql.AppendLine(" ))  +  ((   Recebidas.ValorConf_Rec                   ")
        strSql.AppendLine("    + Recebidas.VlJurosParcConf_Rec             ")
        strSql.AppendLine("    + Recebidas.VlCorrecaoConf_Rec              ")
        strSql.AppendLine("    + Recebidas.VlAcresConf_Rec                 ")
        strSql.AppendLine("    + Recebidas.VlTaxaBolConf_Rec               ")
        strSql.AppendLine("    + Recebidas.VlMultaConf_Rec                 ")
        strSql.AppendLine("    + Recebidas.VlJurosConf_Rec                 ")
        strSql.AppendLine("    + Recebidas.VlCorrecaoAtrConf_Rec           ")
        strSql.AppendLine("  )  ")
        strSql.AppendLine("  -  ")
        strSql.AppendLine("  (  ")
        strSql.AppendLine("      Recebidas.VlDescontoConf_Rec              ")
        strSql.AppendLine("    + Recebidas.ValDescontoCustaConf_Rec        ")
        strSql.AppendLine("    + Recebidas.ValDescontoImpostoConf_Rec      ")
        strSql.AppendLine("    + Recebidas.ValDescontoCondicionalConf_rec  ")
        strSql.AppendLine(" )) )  AS TotParcel,  ")
        strSql.AppendLine("  ")
        strSql.AppendLine(" TotPrinc =  ")
        strSql.AppendLine("        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A')  ")
        strSql.AppendLine("           THEN 0  ")
        strSql.AppendLine("           ELSE  (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        strSql.AppendLine("     THEN  (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)   ")
        strSql.AppendLine("     ELSE  ( (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)  +  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  +  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec) )   ")
        strSql.AppendLine("  END) ")
        strSql.AppendLine("        END  ")
        strSql.AppendLine(", (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        strSql.AppendLine("     THEN  (Recebidas.VlJurosParc_Rec + Recebidas.VlJurosParcConf_Rec)  ")
        strSql.AppendLine("     ELSE  (Recebidas.VlJurosParc_Rec + Recebidas.VlJurosParcConf_Rec)  -  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  ")
        strSql.AppendLine("  END)  AS TotJurParc ")
        strSql.AppendLine(" , TotCorrecao =  ")
        strSql.AppendLine("        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A') THEN  ")
        strSql.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0  ")
        strSql.AppendLine("     THEN  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  ")
        strSql.AppendLine("     ELSE  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  -  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec)  ")
        strSql.AppendLine("  END)  ")
        strSql.AppendLine("           +  ")
        strSql.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        strSql.AppendLine("     THEN  (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)   ")
        strSql.AppendLine("     ELSE  ( (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)  +  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  +  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec) )   ")
        strSql.AppendLine("  END) ")
        strSql.AppendLine("        ELSE  ")
        strSql.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0  ")
        strSql.AppendLine("     THEN  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  ")
        strSql.AppendLine("     ELSE  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  -  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec)  ")
        strSql.AppendLine("  END)  ")
        strSql.AppendLine("        END , ")
        strSql.AppendLine(" * ")
        strSql.AppendLine("FROM Recebidas ")
        strSql.AppendLine("INNER JOIN VendasRecebidas ")
        strSql.AppendLine("	ON VendasRecebidas.Empresa_vrec = Recebidas.Empresa_rec  ")
        strSql.AppendLine("	AND VendasRecebidas.Num_VRec = Recebidas.NumVend_Rec  ")
        strSql.AppendLine("	AND VendasRecebidas.Obra_VRec = Recebidas.Obra_Rec ")
        strSql.AppendLine("INNER JOIN RecebePgtoDiv ")
        strSql.AppendLine("	ON Recebidas.Empresa_rec = RecebePgtoDiv.Empresa_Rpd ")
        strSql.AppendLine("	AND Recebidas.Obra_Rec = RecebePgtoDiv.Obra_Rpd ")
        strSql.AppendLine("	AND Recebidas.NumVend_Rec = RecebePgtoDiv.NumVend_Rpd ")
        strSql.AppendLine("	AND Recebidas.Tipo_Rec = RecebePgtoDiv.Tipo_Rpd ")
        strSql.AppendLine("	AND Recebidas.NumParc_Rec = RecebePgtoDiv.NumParc_Rpd ")
        strSql.AppendLine("	AND Recebidas.NumParcGer_Rec = RecebePgtoDiv.NumParcGer_Rpd ")
        strSql.AppendLine("	AND Recebidas.ParcType_Rec = RecebePgtoDiv.ParcType_Rpd ")
        strSql.AppendLine("INNER JOIN RecebePgto ")
        strSql.AppendLine("	ON RecebePgto.Empresa_rpg = RecebePgtoDiv.Empresa_Rpd  ")
        strSql.AppendLine("	AND RecebePgto.NumReceb_Rpg = RecebePgtoDiv.NumReceb_Rpd  ")
        strSql.AppendLine("	AND RecebePgto.Tipo_Rpg = RecebePgtoDiv.TipoRpg_Rpd  ")
        strSql.AppendLine("	AND RecebePgto.NumCont_Rpg = RecebePgtoDiv.NumCont_Rpd ")
        ' Same filters as the first branch, with the same handling of a Nothing obra and of the
        ' month.
        strSql.AppendLine(String.Format("WHERE Empresa_rec = {0} ", empresa))
        strSql.AppendLine(String.Format("AND Obra_Rec = '{0}' ", obra?.Replace("'", "''")))
        strSql.AppendLine(String.Format("AND NumVend_Rec = {0} ", venda))
        strSql.AppendLine(String.Format("AND Tipo_rec IN ({0}) ", If(String.IsNullOrEmpty(tiposParcelas), "NULL", tiposParcelas)))
        strSql.AppendLine(String.Format("AND MONTH(DtCalReaj_Rec) = ({0}) ", Month(dtmMes)))
        strSql.AppendLine(String.Format("AND YEAR(DtCalReaj_Rec) = ({0}) ", Year(dtmMes)))
        strSql.AppendLine(") AS Consulta")

        ' This closes the derived table that wraps both UNION branches. The grouping that follows
        ' leaves one summed row per company, obra and sale.
        strSql.AppendLine(") AS Consulta2")
        strSql.AppendLine("GROUP BY Consulta2.Empresa_rec, Consulta2.Obra_Rec, Consulta2.NumVend_Rec")

        ' The caller executes the text. If either type list was empty, that branch contributes no
        ' rows, because Tipo_rec IN (NULL) is never true.
        Return strSql.ToString()
    End Function

    ''' <summary>
    ''' Builds a comma-separated list of quoted Tipo_cgpr values for the company and obra, ready for
    ''' an IN clause. Example: rows P and R give 'P','R'. With no rows it returns an empty string.
    ''' empresa is a String written unquoted into the SQL, and the Integer passed by
    ''' BuscarValoresPagosPeloCliente is converted to it.
    ''' </summary>
    Public Function BuscarTiposDeParcelasRecebidasConfiguradas(empresa As String, obra As String) As String
        Dim tiposParcelas As String = String.Empty
        Dim sql As New Text.StringBuilder()
        Dim ConfigGestaoFinImob As New UAU.Repositorio.ConfigGestaoFinImob
        Dim rsConfigGestaoFin As New UAUADODB.Recordset

        sql.Clear()
        sql.AppendLine("SELECT Tipo_cgpr ")
        sql.AppendLine("FROM ConfigGestaoFinImobParcelasRecebidas ")
        sql.AppendLine(String.Format("WHERE Empresa_cgpr = {0} ", empresa))
        sql.AppendLine(String.Format("AND Obra_cgpr = '{0}' ", obra?.Replace("'", "''")))

        ' ExecuteSql's recordset is read forward only once, from first row to EOF.
        rsConfigGestaoFin = ConfigGestaoFinImob.ExecuteSql(sql.ToString)

        While Not rsConfigGestaoFin.EOF
            ' The first value gets no leading comma and every later value gets one, so the list
            ' never starts or ends with a comma.
            If String.IsNullOrEmpty(tiposParcelas) Then
                tiposParcelas = tiposParcelas & "'" & rsConfigGestaoFin.Fields("Tipo_cgpr").Value & "'"
            Else
                tiposParcelas = tiposParcelas & ",'" & rsConfigGestaoFin.Fields("Tipo_cgpr").Value & "'"
            End If

            rsConfigGestaoFin.MoveNext()
        End While

        Return tiposParcelas
    End Function

    ''' <summary>
    ''' Looks the sale up in Vendas and in VendasRecebidas with columns aliased alike, so one
    ''' recordset serves either table. UNION removes a row only when both tables hold identical
    ''' values in every column, so a sale present in both with different data yields two rows.
    ''' </summary>
    Public Function ConsultarVendasOuVendasRecebidasWebHook(empresa As Integer, obra As String, numVenda As Integer) As UAUADODB.Recordset
        Try
            Dim strSql As String = $"
                SELECT Empresa_ven AS Empresa,
                       Obra_Ven AS Obra,
                       Num_Ven AS NumVenda,
                       Contrato_Ven AS CodContrato,
                       Vendedor_Ven AS CodVendedor,
                       Cliente_Ven AS CodCliente,
                       Data_Ven AS DataVenda,
                       Status_Ven AS Status,
                       DataCad_Ven AS DataCadastro
                FROM   Vendas WHERE Empresa_ven = {empresa} AND Obra_Ven = '{obra?.Replace("'", "''")}' AND Num_Ven = {numVenda}
                UNION
                SELECT Empresa_vrec AS Empresa,
                       Obra_VRec AS Obra,
                       Num_VRec AS NumVenda,
                       Contrato_VRec AS CodContrato,
                       Vendedor_VRec AS CodVendedor,
                       Cliente_VRec AS CodCliente,
                       Data_VRec AS DataVenda,
                       Status_VRec AS Status,                      
                       DataCad_Vrec AS DataCadastro
                FROM   VendasRecebidas
                WHERE Empresa_vrec = {empresa} AND Obra_VRec = '{obra?.Replace("'", "''")}' AND Num_VRec = {numVenda} "

            Dim repVendas As New UAU.Repositorio.Vendas
            Dim rsVendas As New UAU.DAL.UAUrecordset

            ' Runs the SQL text through the Vendas repository and returns its recordset as the
            ' function result.
            rsVendas = repVendas.LoadSqlRecordset(strSql.ToString)

            Return rsVendas

        Catch ex As Exception
            ' Throw with no argument rethrows the exception and keeps its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends a "status_venda" webhook for a sale if one is registered. The empty Catch swallows any
    ''' failure raised before the task starts, so the caller is never interrupted. The task is not
    ''' awaited: the method returns at once, and exceptions inside the task do not reach this Catch.
    ''' </summary>
    Public Sub DispararWebhookStatusVenda(empresa As Integer, obra As String, numvenda As Integer)
        Try
            Dim parametros As New DisparoWebhookStatusVenda()
            Dim servicoWebhookUAU = UAU.Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of UAU.Interfaces.Infra.Webhook.IWebhookUAU)()
            Dim webhook = servicoWebhookUAU.ConsultarWebhookPorNomeEvento(Of DTOWebhookEvento)("status_venda")

            ' If no webhook is registered for the event, the sale is not queried and nothing is
            ' sent.
            If webhook Is Nothing Then Exit Sub

            Dim rsVenda As UAUADODB.Recordset = ConsultarVendasOuVendasRecebidasWebHook(empresa, obra, numvenda)

            ' If the sale is missing from both tables, nothing is sent.
            If rsVenda.RecordCount > 0 Then
                parametros.clientCore = UAU.Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of UAU.Interfaces.Infra.Webhook.IWebhookServicesClientCore)()
                ' The recordset becomes a DataTable named "venda". Together with the client, it is
                ' everything ChamarClientCoreWebhookPS receives through the parametros object.
                parametros.dtVenda = MetodosGerais.RetornaDataTable(rsVenda, "venda")

                ' StartNew schedules ChamarClientCoreWebhookPS on a thread-pool task bound to this
                ' parametros instance. Each call uses its own instance, so concurrent calls do not
                ' share data.
                Task.Factory.StartNew(AddressOf parametros.ChamarClientCoreWebhookPS)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns False without touching the database when the date does not parse, when any id is
    ''' below 1, or when obra is blank. Otherwise it runs the UPDATE and returns True, even if no
    ''' row matched. Example: novaDataMnt "abc" returns False.
    ''' </summary>
    Public Function UpdateDataMntVendaHist(empresa As Integer, obra As String, numVend As Integer, num As Integer, novaDataMnt As String) As Boolean
        Try
            Dim data As New DateTime
            ' Or does not short-circuit, so every check is evaluated. None of them throws:
            ' IsNullOrWhiteSpace accepts Nothing, and TryParse fails instead of throwing.
            If Not DateTime.TryParse(novaDataMnt, data) Or empresa < 1 Or String.IsNullOrWhiteSpace(obra) Or numVend < 1 Or num < 1 Then Return False

            Using rp As New UAU.Repositorio.VendaHist
                ' obra is uppercased and trimmed before matching, so " ab " matches 'AB'.
                ' FormatarDataBD builds the SQL date literal from the parsed value, not from the
                ' caller's text. The Using block disposes the repository even if ExecuteSql
                ' throws.
                rp.ExecuteSql($"
                UPDATE VendaHist SET VendaHist.DataMnt_vhist = {MetodosGerais.FormatarDataBD(data, True)}
                WHERE  VendaHist.Empresa_vhist = {empresa}
                AND VendaHist.Obra_vhist    ='{obra.ToUpper.Trim.Replace("'", "''")}'
                AND VendaHist.NumVend_vhist = {numVend}
                AND VendaHist.Num_vhist     = {num}")
            End Using

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the occurrence's own number when Ocorrencia has that row, and 0 otherwise. Example:
    ''' 15 returns 15 if it exists and 0 if it does not. Callers can read a nonzero result as
    ''' "exists".
    ''' </summary>
    Public Function ConsultarOcorrenciaAnexo(numOcorrencia As Integer) As Integer
        Dim rs As UAU.DAL.UAUrecordset
        Dim strSql As New System.Text.StringBuilder()
        Dim rpOcorrencia As New UAU.Repositorio.Ocorrencia

        Try
            With strSql
                .Clear()
                .AppendLine("SELECT Num_oco, Descr_oco ")
                .AppendLine("FROM Ocorrencia ")
                .AppendLine(String.Format("WHERE Num_oco = {0}", numOcorrencia))
            End With

            rs = rpOcorrencia.LoadSqlRecordset(strSql.ToString())

            If rs.RecordCount > 0 Then
                ' MoveFirst makes sure the field is read from the first row before Convert.ToInt32
                ' turns the database value into an Integer.
                rs.MoveFirst()
                Return Convert.ToInt32(rs.Fields("Num_oco").Value)
            End If

            Return 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one OcorrenciaVinculo row for the document number and company
    ''' joins to an existing Ocorrencia row. The inner join drops links whose occurrence number has
    ''' no match in Ocorrencia.
    ''' </summary>
    Public Function ConsultarOcorrenciaVinculo(numOcorrencia As Integer, numDoc As String, codEmpresa As Short) As Boolean
        Dim rs As UAU.DAL.UAUrecordset
        Dim strSql As New System.Text.StringBuilder()
        Dim rpOcorrencia As New UAU.Repositorio.OcorrenciaVinculo

        Try
            With strSql
                .Clear()
                .AppendLine("SELECT * ")
                .AppendLine("FROM OcorrenciaVinculo ")
                .AppendLine("INNER JOIN Ocorrencia ON OcorrenciaVinculo.NumOco_ocv = Ocorrencia.Num_oco ")
                .AppendLine(String.Format("WHERE NumDoc_ocv = '{0}' ", numDoc?.Replace("'", "''")))
                .AppendLine(String.Format("  AND Empresa_ocv = {0}", codEmpresa))
            End With

            rs = rpOcorrencia.LoadSqlRecordset(strSql.ToString())

            ' A recordset with at least one row is not at BOF when it opens, so Not BOF means the
            ' query found a match.
            If Not rs.BOF Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' MontarOcorrencia builds the info object from the arguments, and the OcorrenciaVinculo
    ''' repository inserts it. Any exception is rethrown after the Finally block clears both local
    ''' references.
    ''' </summary>
    Public Sub InserirOcorrenciaVinculoAnexo(lngNum As Long, strNumDoc As String, strObservacao As String, usuario As String, dataCadastro As DateTime, bytStatus As Byte, lngVincTab As Long, codigoOcorrencia As Integer, codigoEmpresa As Short)
        Dim repOcorrencia As New UAU.Repositorio.OcorrenciaVinculoInfo
        Dim repOcorrenciaV As New UAU.Repositorio.OcorrenciaVinculo

        Try
            repOcorrencia = MontarOcorrencia(lngNum, strNumDoc, strObservacao, usuario, dataCadastro, bytStatus, lngVincTab, codigoOcorrencia, codigoEmpresa)
            repOcorrenciaV.Insert(repOcorrencia)
        Catch ex As Exception
            Throw
        Finally
            If repOcorrencia IsNot Nothing Then repOcorrencia = Nothing
            If repOcorrenciaV IsNot Nothing Then repOcorrenciaV = Nothing
        End Try
    End Sub
#End Region

End Class
