' Builds the SQL text that totals what was received for one sale of one company and obra in a
' given month, and looks up which installment types those totals may include.
' BuscaValoresPagosPeloBanco first calls
' BuscarTiposDeParcelasRecebidasComTipoDeParcelaConfiguradas. That helper runs its own query at
' once and returns the configured types as a quoted, comma-separated list. The list is pasted into
' the IN filter of the totals query. The totals query itself is not run here: it is returned as
' text for the caller to execute, and it yields at most one row with TotParcel, TotPrinc,
' TotJurParc and TotCorrecao.
Option Strict Off
Option Explicit On

Imports System.Text

Partial Public Class GerVenda
    ''' <summary>
    ''' Returns SQL text only. Even so, each call hits the database once, through the type lookup on
    ''' the next lines. The query nests three levels. The innermost computes amounts per joined row.
    ''' The middle one removes duplicate rows with DISTINCT. The outer one sums per sale.
    ''' </summary>
    Public Function BuscaValoresPagosPeloBanco(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal dtmMes As DateTime) As String
#Region " SQL REALIZA O CALCULO E FILTRA O MOVIMENTO PAGO PELO BANCO PARA OBRA, EMPRESA, VENDA E MES/ANO "

        Dim strSqlTotaisPeloBanco As New StringBuilder
        ' The integer company goes to the helper as text, and the helper places it unquoted in its
        ' own SQL.
        Dim tipoDeParcelaRecebida As String = BuscarTiposDeParcelasRecebidasComTipoDeParcelaConfiguradas(CStr(empresa), obra)

        ' Outer level: sums the de-duplicated installment rows. Because it groups on company, obra
        ' and sale, and the WHERE fixes all three, the result is one row, or no row when nothing
        ' matches.
        strSqlTotaisPeloBanco.AppendLine("SELECT Empresa_rec, Obra_Rec, NumVend_Rec, SUM(TotParcel) AS TotParcel, ")
        strSqlTotaisPeloBanco.AppendLine("	   SUM(TotPrinc) AS TotPrinc, SUM(TotJurParc) AS TotJurParc, SUM(TotCorrecao) AS TotCorrecao ")
        strSqlTotaisPeloBanco.AppendLine("FROM ( ")

        ' The joins below can return one installment several times, for example when it is linked
        ' to several RecebePgtoDiv rows. DISTINCT over the installment keys, amounts and dates
        ' makes each such installment count once in the sums.
        strSqlTotaisPeloBanco.AppendLine("SELECT DISTINCT Consulta.Empresa_rec, Consulta.Obra_Rec, ")
        strSqlTotaisPeloBanco.AppendLine("			    Consulta.NumVend_Rec, Consulta.Tipo_Rec, ")
        strSqlTotaisPeloBanco.AppendLine("			    Consulta.NumParc_Rec, Consulta.NumParcGer_Rec, ")
        strSqlTotaisPeloBanco.AppendLine("			    Consulta.TotParcel, Consulta.TotPrinc, ")
        strSqlTotaisPeloBanco.AppendLine("			    Consulta.TotJurParc, Consulta.TotCorrecao, ")
        strSqlTotaisPeloBanco.AppendLine("			    Consulta.Data_Rec, Consulta.DataVenci_Rec ")

        strSqlTotaisPeloBanco.AppendLine("FROM ( ")

        ' TotParcel is the net amount of the installment: (value + installment interest +
        ' correction + surcharge + boleto fee + fine + late interest + late correction) minus
        ' (discount + cost discount + tax discount + conditional discount). Example: value 1000,
        ' interest 50, correction 20 and discount 10, with all other fields zero, gives 1060.
        strSqlTotaisPeloBanco.AppendLine("SELECT ( ((   Recebidas.Valor_Rec ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.VlJurosParc_Rec ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.VlCorrecao_Rec ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.VlAcres_Rec     ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.VlTaxaBol_Rec         ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.VlMulta_Rec           ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.VlJuros_Rec           ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.VlCorrecaoAtr_Rec     ")
        strSqlTotaisPeloBanco.AppendLine("  )  ")
        strSqlTotaisPeloBanco.AppendLine("  -  ")
        strSqlTotaisPeloBanco.AppendLine("  (  ")
        strSqlTotaisPeloBanco.AppendLine("      Recebidas.VlDesconto_Rec              ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.ValDescontoCusta_Rec        ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.ValDescontoImposto_Rec      ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.ValDescontoCondicional_rec  ")
        ' The same net sum is added for the Conf columns, so TotParcel covers both column sets of
        ' the row.
        strSqlTotaisPeloBanco.AppendLine(" ))  +  ((   Recebidas.ValorConf_Rec                   ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.VlJurosParcConf_Rec             ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.VlCorrecaoConf_Rec              ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.VlAcresConf_Rec                 ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.VlTaxaBolConf_Rec               ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.VlMultaConf_Rec                 ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.VlJurosConf_Rec                 ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.VlCorrecaoAtrConf_Rec           ")
        strSqlTotaisPeloBanco.AppendLine("  )  ")
        strSqlTotaisPeloBanco.AppendLine("  -  ")
        strSqlTotaisPeloBanco.AppendLine("  (  ")
        strSqlTotaisPeloBanco.AppendLine("      Recebidas.VlDescontoConf_Rec              ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.ValDescontoCustaConf_Rec        ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.ValDescontoImpostoConf_Rec      ")
        strSqlTotaisPeloBanco.AppendLine("    + Recebidas.ValDescontoCondicionalConf_rec  ")
        strSqlTotaisPeloBanco.AppendLine(" )) )  AS TotParcel,  ")

        strSqlTotaisPeloBanco.AppendLine("  ")
        ' TotPrinc is zero for types 'R' and 'A'; for those types the principal is counted in
        ' TotCorrecao instead. For other types, when AniversarioContr_VRec is 0 the principal is
        ' Valor_Rec + ValorConf_Rec. Otherwise the embedded (Emb) interest and correction are
        ' added to it.
        strSqlTotaisPeloBanco.AppendLine(" TotPrinc =  ")
        strSqlTotaisPeloBanco.AppendLine("        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A')  ")
        strSqlTotaisPeloBanco.AppendLine("           THEN 0  ")
        ' A simple CASE compares with =, so a NULL AniversarioContr_VRec does not match WHEN 0 and
        ' takes the ELSE branch.
        strSqlTotaisPeloBanco.AppendLine("           ELSE  (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        strSqlTotaisPeloBanco.AppendLine("     THEN  (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)   ")
        strSqlTotaisPeloBanco.AppendLine("     ELSE  ( (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)  +  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  +  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec) )   ")
        strSqlTotaisPeloBanco.AppendLine("  END) ")
        strSqlTotaisPeloBanco.AppendLine("        END  ")

        ' TotJurParc takes installment interest from both column sets. When AniversarioContr_VRec
        ' is non-zero, it subtracts the embedded interest, which TotPrinc already counts.
        strSqlTotaisPeloBanco.AppendLine(", (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        strSqlTotaisPeloBanco.AppendLine("     THEN  (Recebidas.VlJurosParc_Rec + Recebidas.VlJurosParcConf_Rec)  ")
        strSqlTotaisPeloBanco.AppendLine("     ELSE  (Recebidas.VlJurosParc_Rec + Recebidas.VlJurosParcConf_Rec)  -  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  ")
        strSqlTotaisPeloBanco.AppendLine("  END)  AS TotJurParc ")

        ' For 'R' and 'A', TotCorrecao is the correction plus the principal expression that
        ' TotPrinc uses for other types. Example: type 'R', AniversarioContr_VRec 0, value 1000,
        ' correction 30 gives TotPrinc 0 and TotCorrecao 1030. The same row with another type
        ' gives TotPrinc 1000 and TotCorrecao 30, so the sum of the two stays the same.
        strSqlTotaisPeloBanco.AppendLine(" , TotCorrecao =  ")
        strSqlTotaisPeloBanco.AppendLine("        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A') THEN  ")
        strSqlTotaisPeloBanco.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0  ")
        strSqlTotaisPeloBanco.AppendLine("     THEN  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  ")
        strSqlTotaisPeloBanco.AppendLine("     ELSE  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  -  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec)  ")
        strSqlTotaisPeloBanco.AppendLine("  END)  ")

        strSqlTotaisPeloBanco.AppendLine("           +  ")

        strSqlTotaisPeloBanco.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0   ")
        strSqlTotaisPeloBanco.AppendLine("     THEN  (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)   ")
        strSqlTotaisPeloBanco.AppendLine("     ELSE  ( (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec)  +  (Recebidas.VlJurosParcEmb_Rec + Recebidas.VlJurosParcEmbConf_Rec)  +  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec) )   ")
        strSqlTotaisPeloBanco.AppendLine("  END) ")
        strSqlTotaisPeloBanco.AppendLine("        ELSE  ")
        strSqlTotaisPeloBanco.AppendLine("            (CASE VendasRecebidas.AniversarioContr_VRec WHEN 0  ")
        strSqlTotaisPeloBanco.AppendLine("     THEN  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  ")
        strSqlTotaisPeloBanco.AppendLine("     ELSE  (Recebidas.VlCorrecao_Rec + Recebidas.VlCorrecaoConf_Rec)  -  (Recebidas.VlCorrecaoEmb_Rec + Recebidas.VlCorrecaoEmbConf_Rec)  ")
        strSqlTotaisPeloBanco.AppendLine("  END)  ")
        strSqlTotaisPeloBanco.AppendLine("        END , ")

        ' Brings in every column of the joined tables, so that the middle level can pick the keys
        ' and dates by name.
        strSqlTotaisPeloBanco.AppendLine(" * ")

        strSqlTotaisPeloBanco.AppendLine("FROM Recebidas ")

        ' VendasRecebidas supplies AniversarioContr_VRec. Being an inner join, it drops
        ' installments that have no sale row.
        strSqlTotaisPeloBanco.AppendLine("INNER JOIN VendasRecebidas ")
        strSqlTotaisPeloBanco.AppendLine("	ON VendasRecebidas.Empresa_vrec = Recebidas.Empresa_rec  ")
        strSqlTotaisPeloBanco.AppendLine("	AND VendasRecebidas.Num_VRec = Recebidas.NumVend_Rec  ")
        strSqlTotaisPeloBanco.AppendLine("	AND VendasRecebidas.Obra_VRec = Recebidas.Obra_Rec ")

        ' Links each installment to its receipt split on all key columns, including ParcType.
        ' Installments with no receipt record are excluded.
        strSqlTotaisPeloBanco.AppendLine("INNER JOIN RecebePgtoDiv ")
        strSqlTotaisPeloBanco.AppendLine("	ON Recebidas.Empresa_rec = RecebePgtoDiv.Empresa_Rpd ")
        strSqlTotaisPeloBanco.AppendLine("	AND Recebidas.Obra_Rec = RecebePgtoDiv.Obra_Rpd ")
        strSqlTotaisPeloBanco.AppendLine("	AND Recebidas.NumVend_Rec = RecebePgtoDiv.NumVend_Rpd ")
        strSqlTotaisPeloBanco.AppendLine("	AND Recebidas.Tipo_Rec = RecebePgtoDiv.Tipo_Rpd ")
        strSqlTotaisPeloBanco.AppendLine("	AND Recebidas.NumParc_Rec = RecebePgtoDiv.NumParc_Rpd ")
        strSqlTotaisPeloBanco.AppendLine("	AND Recebidas.NumParcGer_Rec = RecebePgtoDiv.NumParcGer_Rpd ")
        strSqlTotaisPeloBanco.AppendLine("	AND Recebidas.ParcType_Rec = RecebePgtoDiv.ParcType_Rpd ")

        ' RecebePgto provides the deposit bank and account that the LEFT JOIN below checks.
        strSqlTotaisPeloBanco.AppendLine("INNER JOIN RecebePgto ")
        strSqlTotaisPeloBanco.AppendLine("	ON RecebePgto.Empresa_rpg = RecebePgtoDiv.Empresa_Rpd  ")
        strSqlTotaisPeloBanco.AppendLine("	AND RecebePgto.NumReceb_Rpg = RecebePgtoDiv.NumReceb_Rpd  ")
        strSqlTotaisPeloBanco.AppendLine("	AND RecebePgto.Tipo_Rpg = RecebePgtoDiv.TipoRpg_Rpd  ")
        strSqlTotaisPeloBanco.AppendLine("	AND RecebePgto.NumCont_Rpg = RecebePgtoDiv.NumCont_Rpd ")

        ' Matched on company, obra, deposit bank and deposit account. It is used only to test for
        ' a match, through the IS NULL condition further down.
        strSqlTotaisPeloBanco.AppendLine("LEFT JOIN ConfigGestaoFinImobCCorrente ")
        strSqlTotaisPeloBanco.AppendLine("	ON Recebidas.Empresa_rec = ConfigGestaoFinImobCCorrente.Empresa_cgcc ")
        strSqlTotaisPeloBanco.AppendLine("	AND Recebidas.Obra_Rec = ConfigGestaoFinImobCCorrente.Obra_cgcc ")
        strSqlTotaisPeloBanco.AppendLine("	AND RecebePgto.BancoDep_Rpg = ConfigGestaoFinImobCCorrente.Banco_cgcc ")
        strSqlTotaisPeloBanco.AppendLine("	AND RecebePgto.ContaDep_Rpg = ConfigGestaoFinImobCCorrente.Conta_cgcc ")

        ' Company and sale are integers, so they are formatted straight into the text.
        strSqlTotaisPeloBanco.AppendLine(String.Format("WHERE Empresa_rec = {0} ", empresa))
        ' Single quotes in obra are doubled, so the value stays inside its SQL string literal.
        strSqlTotaisPeloBanco.AppendLine(String.Format("AND Obra_Rec = '{0}' ", Replace(obra, "'", "''")))
        strSqlTotaisPeloBanco.AppendLine(String.Format("AND NumVend_Rec = {0} ", venda))
        ' The helper's list goes in as it is, already quoted and separated by commas. An empty
        ' list becomes NULL, which matches no row.
        strSqlTotaisPeloBanco.AppendLine(String.Format("AND Tipo_rec IN ({0}) ", If(String.IsNullOrEmpty(tipoDeParcelaRecebida), "NULL", tipoDeParcelaRecebida)))
        ' Only the month and year numbers of dtmMes are used; its day and time are ignored.
        strSqlTotaisPeloBanco.AppendLine(String.Format("AND MONTH(DtCalReaj_Rec) = ({0}) ", Month(dtmMes)))
        strSqlTotaisPeloBanco.AppendLine(String.Format("AND YEAR(DtCalReaj_Rec) = ({0}) ", Year(dtmMes)))

        ' Anti-join: keeps only receipts whose deposit bank and account have no
        ' ConfigGestaoFinImobCCorrente row for this company and obra.
        strSqlTotaisPeloBanco.AppendLine(" AND ConfigGestaoFinImobCCorrente.Empresa_cgcc IS NULL ")

        strSqlTotaisPeloBanco.AppendLine(") AS Consulta")
        strSqlTotaisPeloBanco.AppendLine(") AS Consulta2")

        ' Grouping uses the Consulta2 alias given to the middle level.
        strSqlTotaisPeloBanco.AppendLine("GROUP BY Consulta2.Empresa_rec, Consulta2.Obra_Rec, Consulta2.NumVend_Rec")

        Return strSqlTotaisPeloBanco.ToString()
#End Region
    End Function

    ''' <summary>
    ''' Runs a query at once and returns the installment types configured for the company and obra
    ''' in either the pre-financing or the post-financing table. The result is a list such as
    ''' 'A','B', or an empty string when there are none.
    ''' </summary>
    Public Function BuscarTiposDeParcelasRecebidasComTipoDeParcelaConfiguradas(ByVal empresa As String, ByVal obra As String) As String
        Dim strTipoParcelas As String = String.Empty

#Region "Consulta que pega todos os tipo de parcelas de débitos que estão amarrados à obra/empresa passada"

        Dim strSql As New StringBuilder()
        ' The repository object runs the query. The Recordset created on the next line is replaced
        ' by the result of ExecuteSql.
        Dim busConfigGestaoFinImobStatic As New Talledex.UAU.Repositorio.ConfigGestaoFinImob
        Dim rst As New UAUADODB.Recordset
        strSql.Clear()

        strSql.AppendLine("SELECT TipoPar_cgpre AS Tipo_cgpr ")
        strSql.AppendLine("FROM ConfigGestaoFinImobParcelasPreFin ")
        ' empresa is inserted unquoted, so it must hold a numeric company code.
        strSql.AppendLine(String.Format("WHERE Empresa_cgpre = {0} ", empresa))
        strSql.AppendLine(String.Format("AND Obra_cgpre = '{0}' ", Replace(obra, "'", "''")))

        ' UNION removes duplicates across both tables, so a type configured in both appears once
        ' in the list.
        strSql.AppendLine("UNION ")

        strSql.AppendLine("SELECT TipoPar_cgpos AS Tipo_cgpr ")
        strSql.AppendLine("FROM ConfigGestaoFinImobParcelasPosFin ")
        strSql.AppendLine(String.Format("WHERE Empresa_cgpos = {0} ", empresa))
        strSql.AppendLine(String.Format("AND Obra_cgpos = '{0}' ", Replace(obra, "'", "''")))

        rst = busConfigGestaoFinImobStatic.ExecuteSql(strSql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        ' Percorre o ReCordSet e cria cada um dos Tipos de Parcelas com aspas simples e adiciona num único string separados por ","
        While Not rst.EOF
            ' The first value is written without a leading comma. Each later value is appended as
            ' ,'X'.
            If String.IsNullOrEmpty(strTipoParcelas) Then
                strTipoParcelas = strTipoParcelas & "'" & rst.Fields("Tipo_cgpr").Value & "'"

            Else
                strTipoParcelas = strTipoParcelas & ",'" & rst.Fields("Tipo_cgpr").Value & "'"

            End If
            ' Moving to the next row is what ends the loop at EOF. Without it, the loop would
            ' never finish.
            rst.MoveNext()
        End While

        ' Returns an empty string when neither table has rows. BuscaValoresPagosPeloBanco then
        ' turns that into IN (NULL).
        Return strTipoParcelas

#End Region

    End Function

End Class
