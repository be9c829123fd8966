' Reads a sale's received installments and its financed amount from the database by building SQL
' text and running it through ConfigGestaoFinImob.ExecuteSql, then mapping the recordset into
' plain values. The two installment queries share one derived-table SELECT over Recebidas joined
' to VendasRecebidas, RecebePgtoDiv and RecebePgto. They differ only in that
' BuscaParcelasRecebidasDaVendaPorContaCorrete also joins ConfigGestaoFinImobCCorrente, so it
' keeps only receipts deposited to a configured bank account. Each method creates its own
' ConfigGestaoFinImob and Recordset, so the methods share no state and can be called in any order.
' Caller values are written straight into the SQL: integers as digits, the obra text with doubled
' quotes, and the installment types through MontaListaDeTipos.
Option Strict On
Option Explicit On

Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Repositorio

Namespace Gerenciadores
Partial Public Class GerGestaoFinImob

    ''' <summary>
    ''' Busca o fluxo de parcelas já recebidas de uma determinada venda, vinculadas às contas correntes da configuração.
    ''' </summary>
    ''' <param name="empresa">Empresa da venda.</param>
    ''' <param name="obra">Obra da venda.</param>
    ''' <param name="venda">Número da venda.</param>
    ''' <param name="tipoDeParcela">Tipo de parcela da precisa do fluxo de parcelas da venda.</param>
    ''' <returns>Fluxo de parcelas da venda.</returns>
    Private Function BuscaParcelasRecebidasDaVendaPorContaCorrete(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal tipoDeParcela As String) As List(Of GestaoFinImobParcelaRecebidaInfo)

        ' Stays empty and is returned as such when the query yields no rows.
        Dim fluxoParcelas As New List(Of GestaoFinImobParcelaRecebidaInfo)
        Dim isb As New StringBuilder
        Dim negocio As New ConfigGestaoFinImob
        ' This instance is discarded; the recordset returned by ExecuteSql replaces it.
        Dim rstVenda As New Recordset

        ' The outer SELECT DISTINCT over the derived table Consulta collapses duplicates from the
        ' joins, so a Recebidas row matched by several RecebePgtoDiv or RecebePgto rows yields one
        ' installment.
        isb.AppendLine("SELECT DISTINCT Consulta.Empresa_rec, Consulta.Obra_Rec, ")
        isb.AppendLine("			    Consulta.NumVend_Rec, Consulta.Tipo_Rec, ")
        isb.AppendLine("			    Consulta.NumParc_Rec, Consulta.NumParcGer_Rec, ")
        isb.AppendLine("			    Consulta.TotParcel, Consulta.TotPrinc, ")
        isb.AppendLine("			    Consulta.TotJurParc, Consulta.TotCorrecao, ")
        isb.AppendLine("			    Consulta.Data_Rec, Consulta.DataVenci_Rec ")
        isb.AppendLine("FROM ( ")
        ' TotParcel is the normal amounts (value, installment interest, correction, additions,
        ' bank fee, fine, late interest, late correction) minus the four discounts, plus the same
        ' calculation over the Conf_ columns. For example, Valor 1000, JurosParc 50, Correcao 20,
        ' Multa 10, Desconto 30 and all Conf_ columns zero gives 1080 - 30 = 1050.
        isb.AppendLine("SELECT ( ((   Recebidas.Valor_Rec ")
        isb.AppendLine("    + Recebidas.VlJurosParc_Rec ")
        isb.AppendLine("    + Recebidas.VlCorrecao_Rec ")
        isb.AppendLine("    + Recebidas.VlAcres_Rec     ")
        isb.AppendLine("    + Recebidas.VlTaxaBol_Rec         ")
        isb.AppendLine("    + Recebidas.VlMulta_Rec           ")
        isb.AppendLine("    + Recebidas.VlJuros_Rec           ")
        isb.AppendLine("    + Recebidas.VlCorrecaoAtr_Rec     ")
        isb.AppendLine("  )  ")
        isb.AppendLine("  -  ")
        isb.AppendLine("  (  ")
        isb.AppendLine("      Recebidas.VlDesconto_Rec              ")
        isb.AppendLine("    + Recebidas.ValDescontoCusta_Rec        ")
        isb.AppendLine("    + Recebidas.ValDescontoImposto_Rec      ")
        isb.AppendLine("    + Recebidas.ValDescontoCondicional_rec  ")
        isb.AppendLine(" ))  +  ((   Recebidas.ValorConf_Rec                   ")
        isb.AppendLine("    + Recebidas.VlJurosParcConf_Rec             ")
        isb.AppendLine("    + Recebidas.VlCorrecaoConf_Rec              ")
        isb.AppendLine("    + Recebidas.VlAcresConf_Rec                 ")
        isb.AppendLine("    + Recebidas.VlTaxaBolConf_Rec               ")
        isb.AppendLine("    + Recebidas.VlMultaConf_Rec                 ")
        isb.AppendLine("    + Recebidas.VlJurosConf_Rec                 ")
        isb.AppendLine("    + Recebidas.VlCorrecaoAtrConf_Rec           ")
        isb.AppendLine("  )  ")
        isb.AppendLine("  -  ")
        isb.AppendLine("  (  ")
        isb.AppendLine("      Recebidas.VlDescontoConf_Rec              ")
        isb.AppendLine("    + Recebidas.ValDescontoCustaConf_Rec        ")
        isb.AppendLine("    + Recebidas.ValDescontoImpostoConf_Rec      ")
        isb.AppendLine("    + Recebidas.ValDescontoCondicionalConf_rec  ")
        isb.AppendLine(" )) )  AS TotParcel,  ")
        isb.AppendLine("  ")
        ' TotPrinc is 0 for types 'R' and 'A'. For other types it is Valor + ValorConf when
        ' AniversarioContr_VRec is 0; otherwise the Emb interest and Emb correction are added.
        ' With Valor 1000, JurosParcEmb 40, CorrecaoEmb 10 and a nonzero AniversarioContr_VRec, it
        ' gives 1050.
        isb.AppendLine(" TotPrinc =  ")
        isb.AppendLine("        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A')  ")
        isb.AppendLine("           THEN 0  ")
        isb.AppendLine("           ELSE  (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        isb.AppendLine("     THEN  (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)   ")
        isb.AppendLine("     ELSE  ( (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)  +  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  +  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec) )   ")
        isb.AppendLine("  END) ")
        isb.AppendLine("        END  ")
        ' When AniversarioContr_VRec is nonzero, the Emb interest moved into TotPrinc is
        ' subtracted here so it is not counted twice. Continuing the example, JurosParc 50 minus
        ' Emb 40 gives 10.
        isb.AppendLine(", (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        isb.AppendLine("     THEN  (Recebidas.VlJurosParc_Rec + Recebidas.VlJurosParcConf_Rec)  ")
        isb.AppendLine("     ELSE  (Recebidas.VlJurosParc_Rec + Recebidas.VlJurosParcConf_Rec)  -  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  ")
        isb.AppendLine("  END)  AS TotJurParc ")
        ' For types 'R' and 'A', TotCorrecao is the net correction plus the principal expression
        ' that TotPrinc zeroes for those types. For example, type 'R' with Correcao 20,
        ' CorrecaoEmb 10, Valor 1000 and JurosParcEmb 40 on a nonzero anniversary gives (20 - 10)
        ' + (1000 + 40 + 10) = 1060, while TotPrinc is 0. Other types get only the net correction.
        isb.AppendLine(" , TotCorrecao =  ")
        isb.AppendLine("        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A') THEN  ")
        isb.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0  ")
        isb.AppendLine("     THEN  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  ")
        isb.AppendLine("     ELSE  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  -  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec)  ")
        isb.AppendLine("  END)  ")
        isb.AppendLine("           +  ")
        isb.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        isb.AppendLine("     THEN  (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)   ")
        isb.AppendLine("     ELSE  ( (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)  +  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  +  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec) )   ")
        isb.AppendLine("  END) ")
        isb.AppendLine("        ELSE  ")
        isb.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0  ")
        isb.AppendLine("     THEN  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  ")
        isb.AppendLine("     ELSE  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  -  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec)  ")
        isb.AppendLine("  END)  ")
        isb.AppendLine("        END , ")
        ' Exposes the key and date columns of the joined tables to the outer select, which reads
        ' Data_Rec and DataVenci_Rec from here.
        isb.AppendLine(" * ")
        isb.AppendLine("FROM Recebidas ")
        ' Supplies AniversarioContr_VRec for the CASE expressions; installments without a matching
        ' VendasRecebidas row are dropped by the inner join.
        isb.AppendLine("INNER JOIN VendasRecebidas ")
        isb.AppendLine("	ON VendasRecebidas.Empresa_vrec = Recebidas.Empresa_rec  ")
        isb.AppendLine("	AND VendasRecebidas.Num_VRec = Recebidas.NumVend_Rec  ")
        isb.AppendLine("	AND VendasRecebidas.Obra_VRec = Recebidas.Obra_Rec ")
        ' Links each installment to its receipt split on all seven key columns, and RecebePgto
        ' then gives the receipt header with the deposit bank and account. Installments lacking
        ' either row are excluded.
        isb.AppendLine("INNER JOIN RecebePgtoDiv ")
        isb.AppendLine("	ON Recebidas.Empresa_rec = RecebePgtoDiv.Empresa_Rpd ")
        isb.AppendLine("	AND Recebidas.Obra_Rec = RecebePgtoDiv.Obra_Rpd ")
        isb.AppendLine("	AND Recebidas.NumVend_Rec = RecebePgtoDiv.NumVend_Rpd ")
        isb.AppendLine("	AND Recebidas.Tipo_Rec = RecebePgtoDiv.Tipo_Rpd ")
        isb.AppendLine("	AND Recebidas.NumParc_Rec = RecebePgtoDiv.NumParc_Rpd ")
        isb.AppendLine("	AND Recebidas.NumParcGer_Rec = RecebePgtoDiv.NumParcGer_Rpd ")
        isb.AppendLine("	AND Recebidas.ParcType_Rec = RecebePgtoDiv.ParcType_Rpd ")
        isb.AppendLine("INNER JOIN RecebePgto ")
        isb.AppendLine("	ON RecebePgto.Empresa_rpg = RecebePgtoDiv.Empresa_Rpd  ")
        isb.AppendLine("	AND RecebePgto.NumReceb_Rpg = RecebePgtoDiv.NumReceb_Rpd  ")
        isb.AppendLine("	AND RecebePgto.Tipo_Rpg = RecebePgtoDiv.TipoRpg_Rpd  ")
        isb.AppendLine("	AND RecebePgto.NumCont_Rpg = RecebePgtoDiv.NumCont_Rpd ")
        ' Keeps only receipts whose deposit bank and account are registered in
        ' ConfigGestaoFinImobCCorrente for the same company and obra.
        isb.AppendLine("INNER JOIN ConfigGestaoFinImobCCorrente ")
        isb.AppendLine("	ON Recebidas.Empresa_rec = ConfigGestaoFinImobCCorrente.Empresa_cgcc ")
        isb.AppendLine("	AND Recebidas.Obra_Rec = ConfigGestaoFinImobCCorrente.Obra_cgcc ")
        isb.AppendLine("	AND RecebePgto.BancoDep_Rpg = ConfigGestaoFinImobCCorrente.Banco_cgcc ")
        isb.AppendLine("	AND RecebePgto.ContaDep_Rpg = ConfigGestaoFinImobCCorrente.Conta_cgcc ")
        ' Filters sit inside the derived table. empresa and venda are Integers, so they
        ' interpolate as plain digits.
        isb.AppendLine($"WHERE Empresa_rec = {empresa} ")
        ' Quotes inside obra are doubled, so A'B is sent as 'A''B'.
        isb.AppendLine($"AND Obra_Rec = '{Replace(obra, "'", "''")}' ")
        isb.AppendLine($"AND NumVend_Rec = {venda} ")
        ' The caller's type text is normalised into a quoted list, e.g. "'R', A" becomes 'R', 'A'.
        isb.AppendLine($"AND Tipo_rec IN ({MontaListaDeTipos(tipoDeParcela)}) ")
        isb.AppendLine(") AS Consulta")

        Dim sql As String = isb.ToString

        ' Runs the text as adCmdText with no parameter object.
        rstVenda = negocio.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)

        ' There is no ORDER BY, so the list follows whatever order the DISTINCT query returns.
        Do Until rstVenda.EOF

            Dim parcela As New GestaoFinImobParcelaRecebidaInfo
            ' CShort fails for a company number outside the Short range. A NULL in any mapped
            ' column, including a NULL operand that makes a computed total NULL, makes the
            ' conversion throw.
            parcela.Empresa_gfrec = CShort(rstVenda.Fields.Item("Empresa_rec").Value)
            parcela.Obra_gfrec = CStr(rstVenda.Fields.Item("Obra_Rec").Value)
            parcela.NumVen_gfrec = CInt(rstVenda.Fields.Item("NumVend_Rec").Value)
            parcela.TipoPar_gfrec = CStr(rstVenda.Fields.Item("Tipo_Rec").Value)
            parcela.NumParc_gfrec = CInt(rstVenda.Fields.Item("NumParc_Rec").Value)
            parcela.NumParcGer_gfrec = CInt(rstVenda.Fields.Item("NumParcGer_Rec").Value)
            ' ValorReajustado_gfrec receives the full net TotParcel, not just the principal.
            parcela.ValorReajustado_gfrec = CDbl(rstVenda.Fields.Item("TotParcel").Value)
            parcela.ValorPrincipal_gfrec = CDbl(rstVenda.Fields.Item("TotPrinc").Value)
            parcela.ValorJuros_gfrec = CDbl(rstVenda.Fields.Item("TotJurParc").Value)
            parcela.ValorCorrecao_gfrec = CDbl(rstVenda.Fields.Item("TotCorrecao").Value)
            parcela.DataRec_gfrec = CDate(rstVenda.Fields.Item("Data_rec").Value)
            parcela.Vencimento_gfrec = CDate(rstVenda.Fields.Item("DataVenci_rec").Value)
            fluxoParcelas.Add(parcela)

            ' Without advancing, the loop would never reach EOF.
            rstVenda.MoveNext()

        Loop

        Return fluxoParcelas

    End Function

    ''' <summary>
    ''' Busca o fluxo de parcelas já recebidas de uma determinada venda.
    ''' </summary>
    ''' <param name="empresa">Empresa da venda.</param>
    ''' <param name="obra">Obra da venda.</param>
    ''' <param name="venda">Número da venda.</param>
    ''' <param name="tipoDeParcela">Tipo de parcela da precisa do fluxo de parcelas da venda.</param>
    ''' <returns>Fluxo de parcelas da venda.</returns>
    Private Function BuscaParcelasRecebidasDaVenda(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal tipoDeParcela As String) As List(Of GestaoFinImobParcelaRecebidaInfo)

        ' Same steps as BuscaParcelasRecebidasDaVendaPorContaCorrete, except that the query omits
        ' the ConfigGestaoFinImobCCorrente join, so receipts deposited to any account are
        ' returned.
        Dim fluxoParcelas As New List(Of GestaoFinImobParcelaRecebidaInfo)
        Dim isb As New StringBuilder
        Dim negocio As New ConfigGestaoFinImob
        Dim rstVenda As New Recordset

        ' DISTINCT again removes repeats created by the RecebePgtoDiv and RecebePgto joins.
        isb.AppendLine("SELECT DISTINCT Consulta.Empresa_rec, Consulta.Obra_Rec, ")
        isb.AppendLine("			    Consulta.NumVend_Rec, Consulta.Tipo_Rec, ")
        isb.AppendLine("			    Consulta.NumParc_Rec, Consulta.NumParcGer_Rec, ")
        isb.AppendLine("			    Consulta.TotParcel, Consulta.TotPrinc, ")
        isb.AppendLine("			    Consulta.TotJurParc, Consulta.TotCorrecao, ")
        isb.AppendLine("			    Consulta.Data_Rec, Consulta.DataVenci_Rec ")
        isb.AppendLine("FROM ( ")
        ' TotParcel uses the same net formula as the other method: normal plus Conf_ charges, each
        ' minus its four discounts.
        isb.AppendLine("SELECT ( ((   Recebidas.Valor_Rec ")
        isb.AppendLine("    + Recebidas.VlJurosParc_Rec ")
        isb.AppendLine("    + Recebidas.VlCorrecao_Rec ")
        isb.AppendLine("    + Recebidas.VlAcres_Rec     ")
        isb.AppendLine("    + Recebidas.VlTaxaBol_Rec         ")
        isb.AppendLine("    + Recebidas.VlMulta_Rec           ")
        isb.AppendLine("    + Recebidas.VlJuros_Rec           ")
        isb.AppendLine("    + Recebidas.VlCorrecaoAtr_Rec     ")
        isb.AppendLine("  )  ")
        isb.AppendLine("  -  ")
        isb.AppendLine("  (  ")
        isb.AppendLine("      Recebidas.VlDesconto_Rec              ")
        isb.AppendLine("    + Recebidas.ValDescontoCusta_Rec        ")
        isb.AppendLine("    + Recebidas.ValDescontoImposto_Rec      ")
        isb.AppendLine("    + Recebidas.ValDescontoCondicional_rec  ")
        isb.AppendLine(" ))  +  ((   Recebidas.ValorConf_Rec                   ")
        isb.AppendLine("    + Recebidas.VlJurosParcConf_Rec             ")
        isb.AppendLine("    + Recebidas.VlCorrecaoConf_Rec              ")
        isb.AppendLine("    + Recebidas.VlAcresConf_Rec                 ")
        isb.AppendLine("    + Recebidas.VlTaxaBolConf_Rec               ")
        isb.AppendLine("    + Recebidas.VlMultaConf_Rec                 ")
        isb.AppendLine("    + Recebidas.VlJurosConf_Rec                 ")
        isb.AppendLine("    + Recebidas.VlCorrecaoAtrConf_Rec           ")
        isb.AppendLine("  )  ")
        isb.AppendLine("  -  ")
        isb.AppendLine("  (  ")
        isb.AppendLine("      Recebidas.VlDescontoConf_Rec              ")
        isb.AppendLine("    + Recebidas.ValDescontoCustaConf_Rec        ")
        isb.AppendLine("    + Recebidas.ValDescontoImpostoConf_Rec      ")
        isb.AppendLine("    + Recebidas.ValDescontoCondicionalConf_rec  ")
        isb.AppendLine(" )) )  AS TotParcel,  ")
        isb.AppendLine("  ")
        ' TotPrinc, TotJurParc and TotCorrecao follow the same 'R'/'A' and AniversarioContr_VRec
        ' rules as the other method, so the Emb amounts move from interest and correction into
        ' principal.
        isb.AppendLine(" TotPrinc =  ")
        isb.AppendLine("        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A')  ")
        isb.AppendLine("           THEN 0  ")
        isb.AppendLine("           ELSE  (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        isb.AppendLine("     THEN  (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)   ")
        isb.AppendLine("     ELSE  ( (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)  +  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  +  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec) )   ")
        isb.AppendLine("  END) ")
        isb.AppendLine("        END  ")
        isb.AppendLine(", (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        isb.AppendLine("     THEN  (Recebidas.VlJurosParc_Rec + Recebidas.VlJurosParcConf_Rec)  ")
        isb.AppendLine("     ELSE  (Recebidas.VlJurosParc_Rec + Recebidas.VlJurosParcConf_Rec)  -  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  ")
        isb.AppendLine("  END)  AS TotJurParc ")
        isb.AppendLine(" , TotCorrecao =  ")
        isb.AppendLine("        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A') THEN  ")
        isb.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0  ")
        isb.AppendLine("     THEN  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  ")
        isb.AppendLine("     ELSE  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  -  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec)  ")
        isb.AppendLine("  END)  ")
        isb.AppendLine("           +  ")
        isb.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        isb.AppendLine("     THEN  (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)   ")
        isb.AppendLine("     ELSE  ( (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)  +  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  +  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec) )   ")
        isb.AppendLine("  END) ")
        isb.AppendLine("        ELSE  ")
        isb.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0  ")
        isb.AppendLine("     THEN  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  ")
        isb.AppendLine("     ELSE  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  -  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec)  ")
        isb.AppendLine("  END)  ")
        isb.AppendLine("        END , ")
        isb.AppendLine(" * ")
        isb.AppendLine("FROM Recebidas ")
        isb.AppendLine("INNER JOIN VendasRecebidas ")
        isb.AppendLine("	ON VendasRecebidas.Empresa_vrec = Recebidas.Empresa_rec  ")
        isb.AppendLine("	AND VendasRecebidas.Num_VRec = Recebidas.NumVend_Rec  ")
        isb.AppendLine("	AND VendasRecebidas.Obra_VRec = Recebidas.Obra_Rec ")
        isb.AppendLine("INNER JOIN RecebePgtoDiv ")
        isb.AppendLine("	ON Recebidas.Empresa_rec = RecebePgtoDiv.Empresa_Rpd ")
        isb.AppendLine("	AND Recebidas.Obra_Rec = RecebePgtoDiv.Obra_Rpd ")
        isb.AppendLine("	AND Recebidas.NumVend_Rec = RecebePgtoDiv.NumVend_Rpd ")
        isb.AppendLine("	AND Recebidas.Tipo_Rec = RecebePgtoDiv.Tipo_Rpd ")
        isb.AppendLine("	AND Recebidas.NumParc_Rec = RecebePgtoDiv.NumParc_Rpd ")
        isb.AppendLine("	AND Recebidas.NumParcGer_Rec = RecebePgtoDiv.NumParcGer_Rpd ")
        isb.AppendLine("	AND Recebidas.ParcType_Rec = RecebePgtoDiv.ParcType_Rpd ")
        ' This is the last join, so the deposit account of the receipt plays no part in the
        ' filter.
        isb.AppendLine("INNER JOIN RecebePgto ")
        isb.AppendLine("	ON RecebePgto.Empresa_rpg = RecebePgtoDiv.Empresa_Rpd  ")
        isb.AppendLine("	AND RecebePgto.NumReceb_Rpg = RecebePgtoDiv.NumReceb_Rpd  ")
        isb.AppendLine("	AND RecebePgto.Tipo_Rpg = RecebePgtoDiv.TipoRpg_Rpd  ")
        isb.AppendLine("	AND RecebePgto.NumCont_Rpg = RecebePgtoDiv.NumCont_Rpd ")
        ' Same filter as the other method: digits for empresa and venda, doubled quotes for obra.
        isb.AppendLine($"WHERE Empresa_rec = {empresa} ")
        isb.AppendLine($"AND Obra_Rec = '{Replace(obra, "'", "''")}' ")
        isb.AppendLine($"AND NumVend_Rec = {venda} ")
        ' The list built by MontaListaDeTipos drives which installment types are returned.
        isb.AppendLine($"AND Tipo_rec IN ({MontaListaDeTipos(tipoDeParcela)}) ")
        isb.AppendLine(") AS Consulta")

        Dim sql As String = isb.ToString

        ' As in the other method, the query runs as text with no parameter object.
        rstVenda = negocio.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)

        ' Each DISTINCT row becomes one installment; unordered, as in the other method.
        Do Until rstVenda.EOF

            Dim parcela As New GestaoFinImobParcelaRecebidaInfo
            ' Conversions throw on NULL or on a company number outside the Short range, as in the
            ' other method.
            parcela.Empresa_gfrec = CShort(rstVenda.Fields.Item("Empresa_rec").Value)
            parcela.Obra_gfrec = CStr(rstVenda.Fields.Item("Obra_Rec").Value)
            parcela.NumVen_gfrec = CInt(rstVenda.Fields.Item("NumVend_Rec").Value)
            parcela.TipoPar_gfrec = CStr(rstVenda.Fields.Item("Tipo_Rec").Value)
            parcela.NumParc_gfrec = CInt(rstVenda.Fields.Item("NumParc_Rec").Value)
            parcela.NumParcGer_gfrec = CInt(rstVenda.Fields.Item("NumParcGer_Rec").Value)
            parcela.ValorReajustado_gfrec = CDbl(rstVenda.Fields.Item("TotParcel").Value)
            parcela.ValorPrincipal_gfrec = CDbl(rstVenda.Fields.Item("TotPrinc").Value)
            parcela.ValorJuros_gfrec = CDbl(rstVenda.Fields.Item("TotJurParc").Value)
            parcela.ValorCorrecao_gfrec = CDbl(rstVenda.Fields.Item("TotCorrecao").Value)
            parcela.DataRec_gfrec = CDate(rstVenda.Fields.Item("Data_rec").Value)
            parcela.Vencimento_gfrec = CDate(rstVenda.Fields.Item("DataVenci_rec").Value)
            fluxoParcelas.Add(parcela)

            ' Required so the loop reaches EOF.
            rstVenda.MoveNext()

        Loop

        Return fluxoParcelas

    End Function

    ''' <summary>
    ''' Busca do valor do financiamento de uma determinada venda.
    ''' </summary>
    ''' <param name="empresa">Empresa do financiamento.</param>
    ''' <param name="obra">Obra do financiamento.</param>
    ''' <param name="venda">Número da venda no financiamento.</param>
    ''' <returns>Valor do Financiamento.</returns>
    Private Function BuscaValorDeFinanciamentoDaVenda(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer) As Double

        ' Creates its own helper and recordset, independent of the installment queries.
        Dim isb As New StringBuilder
        Dim negocio As New ConfigGestaoFinImob
        Dim rstValor As New Recordset

        ' ISNULL turns a stored NULL financed value into 0 before it reaches CDbl.
        isb.AppendLine("SELECT ISNULL(ValorFinanciado_vfi,0) AS Valor ")
        isb.AppendLine("FROM VendasFinanciamentoImobiliario ")
        isb.AppendLine($"WHERE Empresa_vfi = {empresa} ")
        isb.AppendLine($"AND Obra_vfi = '{Replace(obra, "'", "''")}' ")
        isb.AppendLine($"AND NumVen_vfi = {venda} ")
        Dim sql As String = isb.ToString
        rstValor = negocio.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)

        ' Remains 0 when the sale has no VendasFinanciamentoImobiliario row.
        Dim valor As Double = 0

        ' Only the first row is read; any further rows matching the same company, obra and sale
        ' are ignored.
        If Not rstValor.EOF Then
            valor = CDbl(rstValor.Fields.Item("Valor").Value)
            ' Moving past the single read row does not affect the returned value.
            rstValor.MoveNext()
        End If

        Return valor

    End Function

    ''' <summary>
    ''' Splits the comma-separated list, trims each item and strips one pair of surrounding quotes,
    ''' undoubling inner quotes, then re-quotes the item with its quotes doubled. Items arriving
    ''' already quoted or unquoted therefore end up identical, e.g. "'R', A" gives 'R', 'A'. Passing
    ''' Nothing throws at Split.
    ''' </summary>
    Private Shared Function MontaListaDeTipos(ByVal tipos As String) As String
        Dim itens As New List(Of String)
        For Each item As String In tipos.Split(","c)
            Dim valor As String = item.Trim()
            ' Requiring at least two characters keeps a lone ' from being treated as its own
            ' opening and closing pair; it is instead escaped and returned as ''''.
            If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then
                valor = valor.Substring(1, valor.Length - 2).Replace("''", "'")
            End If
            itens.Add($"'{valor.Replace("'", "''")}'")
        Next
        ' Items are joined with ", " so the result drops straight into an SQL IN (...) clause.
        Return String.Join(", ", itens)
    End Function

End Class
End Namespace
