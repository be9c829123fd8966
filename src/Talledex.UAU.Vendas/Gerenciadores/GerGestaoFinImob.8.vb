' Reads the received installments of one sale, computes their totals in SQL and maps each result
' row into a GestaoFinImobParcelaRecebidaInfo. Each private query method builds a text query and
' runs it through a new ConfigGestaoFinImob with ExecuteSql. It then walks the returned Recordset
' forward with EOF and MoveNext. Both queries share the same TotParcel, TotPrinc, TotJurParc and
' TotCorrecao expressions and the same row mapping. The second query also joins the payment tables
' and keeps only rows whose deposit bank and account have no ConfigGestaoFinImobCCorrente entry.
' The two public methods each create a GerVenda and return its string result unchanged.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports UAUADODB
Imports System.Text

Namespace Gerenciadores

    Partial Public Class GerGestaoFinImob


        ''' <summary>
        ''' Returns one item per Recebidas row of the given empresa, obra and venda whose Tipo_rec
        ''' is in tipoDeParcela. tipoDeParcela is pasted into the IN list exactly as given, so the
        ''' caller must pass ready quoted literals such as "'P','R'". An empty string produces "IN
        ''' ()", which the database rejects as a syntax error.
        ''' </summary>
        Private Function BuscaParcelasRecebidasDaVendaPorTipoDeParcela(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal tipoDeParcela As String) As List(Of GestaoFinImobParcelaRecebidaInfo)

            ' Starts empty and is returned as is when the query finds no rows, so callers get an
            ' empty list rather than Nothing.
            Dim recebidas As List(Of GestaoFinImobParcelaRecebidaInfo) = New List(Of GestaoFinImobParcelaRecebidaInfo)
            Dim strSql As StringBuilder = New StringBuilder

            Dim config As ConfigGestaoFinImob = New ConfigGestaoFinImob
            Dim rstRegistros As Recordset = New Recordset

            ' TotParcel adds two parallel groups, the plain columns and the Conf columns. Each
            ' group is Valor plus JurosParc, Correcao, Acres, TaxaBol, Multa, Juros and
            ' CorrecaoAtr, minus the four discount columns. Example: Valor_Rec 1000,
            ' VlJurosParc_Rec 50, VlMulta_Rec 20, VlDesconto_Rec 30 and every other column 0 give
            ' 1000 + 50 + 20 - 30 = 1040.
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
            ' The Conf group mirrors the plain group column for column, so a component added to or
            ' removed from one side must be changed on the other as well.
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
            ' TotPrinc is 0 when Tipo_Rec is 'R' or 'A'. Otherwise it is Valor_Rec +
            ' ValorConf_Rec, and when AniversarioContr_VRec is not 0 the Emb interest and
            ' correction are added too. Example: Valor 1000, JurosParcEmb 40, CorrecaoEmb 10 and
            ' AniversarioContr_VRec 1 give 1050.
            strSql.AppendLine(" TotPrinc =  ")
            strSql.AppendLine("        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A')  ")
            strSql.AppendLine("           THEN 0  ")
            strSql.AppendLine("           ELSE  (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
            strSql.AppendLine("     THEN  (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)   ")
            strSql.AppendLine("     ELSE  ( (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)  +  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  +  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec) )   ")
            strSql.AppendLine("  END) ")
            strSql.AppendLine("        END  ")
            ' Whatever Emb interest TotPrinc absorbs is subtracted from TotJurParc here, and the
            ' Emb correction is subtracted from TotCorrecao below. For every Tipo_Rec, TotPrinc +
            ' TotJurParc + TotCorrecao therefore equals Valor + JurosParc + Correcao, plain plus
            ' Conf. Example: JurosParc 50 and JurosParcEmb 40 give TotJurParc 10, while TotPrinc
            ' carries the 40.
            strSql.AppendLine(", (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
            strSql.AppendLine("     THEN  (Recebidas.VlJurosParc_Rec + Recebidas.VlJurosParcConf_Rec)  ")
            strSql.AppendLine("     ELSE  (Recebidas.VlJurosParc_Rec + Recebidas.VlJurosParcConf_Rec)  -  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  ")
            strSql.AppendLine("  END)  AS TotJurParc ")
            ' For 'R' and 'A' rows the principal expression is added into TotCorrecao, because
            ' TotPrinc is forced to 0 for them. Example: Valor 1000, Correcao 30 and
            ' AniversarioContr_VRec 0 give TotPrinc 0 and TotCorrecao 1030.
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
            ' The trailing * returns every column of both joined tables after the computed ones.
            ' The mapping below relies on it for the key columns, Data_rec and DataVenci_rec.
            strSql.AppendLine(" * ")
            strSql.AppendLine("FROM Recebidas ")
            strSql.AppendLine("INNER JOIN VendasRecebidas ")
            strSql.AppendLine("	ON VendasRecebidas.Empresa_vrec = Recebidas.Empresa_rec  ")
            strSql.AppendLine("	AND VendasRecebidas.Num_VRec = Recebidas.NumVend_Rec  ")
            strSql.AppendLine("	AND VendasRecebidas.Obra_VRec = Recebidas.Obra_Rec ")
            ' empresa and venda are formatted as bare integers. In obra every single quote is
            ' doubled so the value stays inside its string literal. tipoDeParcela is appended
            ' unchanged.
            strSql.AppendLine(String.Format("WHERE Empresa_rec = {0} ", empresa))
            strSql.AppendLine(String.Format("AND Obra_Rec = '{0}' ", Replace(obra, "'", "''")))
            strSql.AppendLine(String.Format("AND NumVend_Rec = {0} ", venda))
            strSql.AppendLine(String.Format("AND Tipo_rec IN ({0}) ", tipoDeParcela))

            Dim consulta As String = strSql.ToString()
            ' The Recordset returned by ExecuteSql replaces the one created above and is only read
            ' forward.
            rstRegistros = config.ExecuteSql(consulta, Nothing, CommandTypeEnum.adCmdText, 0)

            ' Builds one info object per row. The MoveNext at the end of the body is what advances
            ' the cursor to EOF, and without it the loop never ends.
            While rstRegistros.EOF = False
                Dim recebida As GestaoFinImobParcelaRecebidaInfo = New GestaoFinImobParcelaRecebidaInfo

                ' Field names must match the query's column names and aliases, so renaming
                ' TotParcel, TotPrinc, TotJurParc or TotCorrecao in the SQL requires the same
                ' change here.
                recebida.Empresa_gfrec = rstRegistros.Fields("Empresa_rec").Value
                recebida.Obra_gfrec = rstRegistros.Fields("Obra_Rec").Value
                recebida.NumVen_gfrec = rstRegistros.Fields("NumVend_Rec").Value
                recebida.TipoPar_gfrec = rstRegistros.Fields("Tipo_Rec").Value
                recebida.NumParc_gfrec = rstRegistros.Fields("NumParc_Rec").Value
                recebida.NumParcGer_gfrec = rstRegistros.Fields("NumParcGer_Rec").Value
                ' ValorReajustado_gfrec takes the full net TotParcel, including charges and
                ' discounts. The next three properties take the split components, which together
                ' cover only Valor, JurosParc and Correcao.
                recebida.ValorReajustado_gfrec = rstRegistros.Fields("TotParcel").Value
                recebida.ValorPrincipal_gfrec = rstRegistros.Fields("TotPrinc").Value
                recebida.ValorJuros_gfrec = rstRegistros.Fields("TotJurParc").Value
                recebida.ValorCorrecao_gfrec = rstRegistros.Fields("TotCorrecao").Value
                recebida.DataRec_gfrec = rstRegistros.Fields("Data_rec").Value
                recebida.Vencimento_gfrec = rstRegistros.Fields("DataVenci_rec").Value

                recebidas.Add(recebida)
                rstRegistros.MoveNext()
            End While

            Return recebidas

        End Function

        ''' <summary>
        ''' Creates a new GerVenda on each call and passes all four arguments, including dtmMes,
        ''' straight through, returning its string as is.
        ''' </summary>
        Public Function BuscaValoresPagosPeloBanco(empresa As Integer, obra As String, venda As Integer, dtmMes As Date) As String

            Dim gerenciadorVenda As New GerVenda
            Return gerenciadorVenda.BuscaValoresPagosPeloBanco(empresa, obra, venda, dtmMes)

        End Function

        ''' <summary>
        ''' Same pass-through pattern as the bank variant above, delegating to
        ''' GerVenda.BuscarValoresPagosPeloCliente.
        ''' </summary>
        Public Function BuscarValoresPagosPeloCliente(empresa As Integer, obra As String, venda As Integer, dtmMes As Date) As String
            Dim gerenciadorVenda As New GerVenda()
            Return gerenciadorVenda.BuscarValoresPagosPeloCliente(empresa, obra, venda, dtmMes)
        End Function

        ''' <summary>
        ''' Uses the same totals, filters and mapping as
        ''' BuscaParcelasRecebidasDaVendaPorTipoDeParcela. It differs in keeping only installments
        ''' with payment records deposited to a bank and account that ConfigGestaoFinImobCCorrente
        ''' does not list for the same empresa and obra. tipoDeParcela follows the same pre-quoted
        ''' IN-list rule.
        ''' </summary>
        Private Function BuscaParcelasRecebidasPeloBancoDaVendaPorContaCorrete(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal tipoDeParcela As String) As List(Of GestaoFinImobParcelaRecebidaInfo)

            Dim recebidas As List(Of GestaoFinImobParcelaRecebidaInfo) = New List(Of GestaoFinImobParcelaRecebidaInfo)
            Dim strSql As StringBuilder = New StringBuilder

            Dim config As ConfigGestaoFinImob = New ConfigGestaoFinImob
            Dim rstRegistros As Recordset = New Recordset

            ' One installment can join several RecebePgtoDiv rows, one per payment split. DISTINCT
            ' over these columns, all taken from Recebidas or computed from it, folds such repeats
            ' into a single row. Example: an installment paid through two unconfigured deposits
            ' gives two identical inner rows and one output row.
            strSql.AppendLine("SELECT DISTINCT Consulta.Empresa_rec, Consulta.Obra_Rec, ")
            strSql.AppendLine("			    Consulta.NumVend_Rec, Consulta.Tipo_Rec, ")
            strSql.AppendLine("			    Consulta.NumParc_Rec, Consulta.NumParcGer_Rec, ")
            strSql.AppendLine("			    Consulta.TotParcel, Consulta.TotPrinc, ")
            strSql.AppendLine("			    Consulta.TotJurParc, Consulta.TotCorrecao, ")
            strSql.AppendLine("			    Consulta.Data_Rec, Consulta.DataVenci_Rec ")
            ' The derived table lets the outer query refer to the TotParcel, TotPrinc, TotJurParc
            ' and TotCorrecao aliases. It also applies DISTINCT only to the listed columns instead
            ' of to every column brought in by *.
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
            ' Matches each installment to its payment splits on all seven key columns, ParcType
            ' included. Because this is an inner join, installments with no RecebePgtoDiv row drop
            ' out entirely.
            strSql.AppendLine("INNER JOIN RecebePgtoDiv ")
            strSql.AppendLine("	ON Recebidas.Empresa_rec = RecebePgtoDiv.Empresa_Rpd ")
            strSql.AppendLine("	AND Recebidas.Obra_Rec = RecebePgtoDiv.Obra_Rpd ")
            strSql.AppendLine("	AND Recebidas.NumVend_Rec = RecebePgtoDiv.NumVend_Rpd ")
            strSql.AppendLine("	AND Recebidas.Tipo_Rec = RecebePgtoDiv.Tipo_Rpd ")
            strSql.AppendLine("	AND Recebidas.NumParc_Rec = RecebePgtoDiv.NumParc_Rpd ")
            strSql.AppendLine("	AND Recebidas.NumParcGer_Rec = RecebePgtoDiv.NumParcGer_Rpd ")
            strSql.AppendLine("	AND Recebidas.ParcType_Rec = RecebePgtoDiv.ParcType_Rpd ")
            ' RecebePgto is reached through the split's own four keys, which supplies BancoDep_Rpg
            ' and ContaDep_Rpg for the account check. It is also an inner join, so a split without
            ' a matching RecebePgto removes the row.
            strSql.AppendLine("INNER JOIN RecebePgto ")
            strSql.AppendLine("	ON RecebePgto.Empresa_rpg = RecebePgtoDiv.Empresa_Rpd  ")
            strSql.AppendLine("	AND RecebePgto.NumReceb_Rpg = RecebePgtoDiv.NumReceb_Rpd  ")
            strSql.AppendLine("	AND RecebePgto.Tipo_Rpg = RecebePgtoDiv.TipoRpg_Rpd  ")
            strSql.AppendLine("	AND RecebePgto.NumCont_Rpg = RecebePgtoDiv.NumCont_Rpd ")
            ' This LEFT JOIN, together with the IS NULL test at the end of the WHERE, keeps only
            ' rows with no configured match. Example: a deposit whose bank and account appear in
            ' ConfigGestaoFinImobCCorrente for this empresa and obra gets a non-null Empresa_cgcc
            ' and is excluded.
            strSql.AppendLine("LEFT JOIN ConfigGestaoFinImobCCorrente ")
            strSql.AppendLine("	ON Recebidas.Empresa_rec = ConfigGestaoFinImobCCorrente.Empresa_cgcc ")
            strSql.AppendLine("	AND Recebidas.Obra_Rec = ConfigGestaoFinImobCCorrente.Obra_cgcc ")
            strSql.AppendLine("	AND RecebePgto.BancoDep_Rpg = ConfigGestaoFinImobCCorrente.Banco_cgcc ")
            strSql.AppendLine("	AND RecebePgto.ContaDep_Rpg = ConfigGestaoFinImobCCorrente.Conta_cgcc ")
            strSql.AppendLine(String.Format("WHERE Empresa_rec = {0} ", empresa))
            strSql.AppendLine(String.Format("AND Obra_Rec = '{0}' ", Replace(obra, "'", "''")))
            strSql.AppendLine(String.Format("AND NumVend_Rec = {0} ", venda))
            strSql.AppendLine(String.Format("AND Tipo_rec IN ({0}) ", tipoDeParcela))
            ' The test must stay in the WHERE clause. Placed in the ON clause it would only stop
            ' the match and would no longer remove the configured accounts.
            strSql.AppendLine(" AND ConfigGestaoFinImobCCorrente.Empresa_cgcc IS NULL ")
            strSql.AppendLine(") AS Consulta")

            Dim consulta As String = strSql.ToString()
            rstRegistros = config.ExecuteSql(consulta, Nothing, CommandTypeEnum.adCmdText, 0)

            ' The mapping is identical to the other query. The outer SELECT exposes only the
            ' listed columns, so any new field read here must also be added to that column list.
            While rstRegistros.EOF = False
                Dim recebida As GestaoFinImobParcelaRecebidaInfo = New GestaoFinImobParcelaRecebidaInfo

                recebida.Empresa_gfrec = rstRegistros.Fields("Empresa_rec").Value
                recebida.Obra_gfrec = rstRegistros.Fields("Obra_Rec").Value
                recebida.NumVen_gfrec = rstRegistros.Fields("NumVend_Rec").Value
                recebida.TipoPar_gfrec = rstRegistros.Fields("Tipo_Rec").Value
                recebida.NumParc_gfrec = rstRegistros.Fields("NumParc_Rec").Value
                recebida.NumParcGer_gfrec = rstRegistros.Fields("NumParcGer_Rec").Value
                recebida.ValorReajustado_gfrec = rstRegistros.Fields("TotParcel").Value
                recebida.ValorPrincipal_gfrec = rstRegistros.Fields("TotPrinc").Value
                recebida.ValorJuros_gfrec = rstRegistros.Fields("TotJurParc").Value
                recebida.ValorCorrecao_gfrec = rstRegistros.Fields("TotCorrecao").Value
                recebida.DataRec_gfrec = rstRegistros.Fields("Data_rec").Value
                recebida.Vencimento_gfrec = rstRegistros.Fields("DataVenci_rec").Value

                recebidas.Add(recebida)
                rstRegistros.MoveNext()
            End While

            Return recebidas

        End Function

    End Class

End Namespace
