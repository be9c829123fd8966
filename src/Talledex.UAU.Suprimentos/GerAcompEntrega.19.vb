' Builds and runs the SQL that lists purchase processes whose delivery can be canceled, both
' regular ones and advance-payment ones along with their items, and adds helpers for simulating
' installments, adjusting a due date and finding asset records. Each Montar method only assembles
' SQL text in a StringBuilder, and the matching Consultar method passes that text to
' loadDefaultView on a new Dados_Proc. The optional filters work the same way everywhere: a
' non-empty company/obra list goes through Fn_ListEmpObr with a comma separator, a non-blank user
' adds an inner join to ObrUsr, and numeric filters apply only when positive. Single quotes in
' text filters are doubled so that the value stays inside its SQL literal.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.GenericParameter
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Repositorio

Partial Public Class GerAcompEntrega

    Public Function MontarProcessosParaCancelarEntrega(Optional EmpresasObras As String = "", Optional Usuario As String = "", Optional OrdemCompra As Integer = 0, Optional Processo As Integer = 0) As String

        Dim textoSQL As New StringBuilder
        Try

            ' When a company/obra list is given, the whole query becomes the body of a CROSS APPLY
            ' over Fn_ListEmpObr, so the inner query can refer to EmpObr.Empresa and EmpObr.Obra.
            ' The EmpObr conditions further down and the closing block at the end must stay
            ' guarded by this same test, or the SQL will reference EmpObr without defining it or
            ' leave a parenthesis unbalanced.
            If EmpresasObras <> String.Empty Then
                textoSQL.AppendLine(String.Format("SELECT Processos.* FROM Fn_ListEmpObr('{0}', ',') AS EmpObr", EmpresasObras.Replace("'", "''")))
                textoSQL.AppendLine(" CROSS APPLY(")
            End If
            ' The derived table aliased Dados_proc holds the candidate processes. It is
            ' left-joined to Saida so that the WHERE below can test whether a stock exit exists
            ' for each process.
            textoSQL.AppendFormat("SELECT  Empresa_Proc, Desc_Emp, Dados_Proc.Obra_Proc, descr_obr, Dados_proc.Num_Proc, NUMCot_Proc, OrdemCompra_Proc, {0}        CodForn_Proc, Nome_Pes, cast(CodForn_Proc AS varchar) + ' - ' + Nome_Pes AS Fornecedor, Data_Proc, Tipodoc_Proc, Contrato_Proc , Anexos_proc , VALORParc_proc, DocFiscal_proc, {0}        CONVERT(VARCHAR(10), DataEntrega_HDt, 103) as DtEntregaFormatada {0} " +
                                  " FROM ( {0}" +
                                  "         SELECT Dados_Proc.* " +
                                  " FROM Dados_proc   {0}" +
                                  "           LEFT JOIN Saida  ON Empresa_proc = empresa_sai AND obra_proc = obra_sai AND num_Proc = NumProc_sai {0}{0}" & vbTab & "  ", Environment.NewLine)
            ' Types 2 and 0 qualify only when no Saida row exists or that exit has ControlaEst_sai
            ' = 0. Types 11, 10, 26 and 4 qualify with no check on Saida.
            textoSQL.AppendFormat("        " +
                                  " WHERE ((((Tipodoc_Proc = 2 OR Tipodoc_Proc = 0) AND (Empresa_sai is NULL OR ControlaEst_sai = 0)) OR Tipodoc_Proc = 11) OR (Tipodoc_Proc = 10) OR (Tipodoc_Proc = 26) OR (Tipodoc_Proc = 4))  {0}", Environment.NewLine) 'tipoDoc = 4 é um fornecimento
            If EmpresasObras <> String.Empty Then
                textoSQL.AppendFormat("             AND Empresa_Proc = EmpObr.Empresa " & _
                                      "             AND Obra_Proc    = EmpObr.Obra {0}", Environment.NewLine)
            End If
            ' A Processo of zero or less adds no filter, so all processes that pass the other
            ' conditions are returned.
            If Processo > 0 Then
                textoSQL.AppendFormat("       AND Num_Proc = {0} {1}", Processo, Environment.NewLine)
            End If
            textoSQL.AppendFormat("       " +
                                  ") AS Dados_proc {0}", Environment.NewLine)

            ' The CROSS APPLY yields one row per PLMes value, taken from ItemProcSI plus linked
            ' ProcVinc rows, and it drops any process that has neither. The LEFT JOIN to volta is
            ' then used as an anti-join through "Empresa_vo IS NULL" in the final WHERE. Because
            ' one process can yield several months, the GROUP BY at the end is what folds them
            ' back into one row.
            textoSQL.AppendFormat("  CROSS APPLY(SELECT PLMes_itsi
                                               FROM ItemProcSI WHERE empresa_proc = empresa_itsi AND Obra_Proc = Obra_itsi AND num_Proc =  NumProc_itsi
                                             UNION ALL
                                             SELECT pv.PLMes_PrVinc
                                               FROM ProcVinc AS pv
                                              WHERE pv.Empresa_PrVinc = empresa_proc AND pv.Obra_PrVinc = obra_proc AND pv.NumProcVinc_PrVinc = num_proc) AS ItemProcSi  {0}" +
                                  "            LEFT JOIN volta ON empresa_vo = empresa_Proc AND obra_vo = obra_proc AND plMes_itsi = Mes_vo {0}", Environment.NewLine)

            ' The derived table tab pairs the per-process item total from Itens_proc with the
            ' parcel aggregates. A process survives only if it has at least one qualifying parcel
            ' in each set.
            textoSQL.AppendFormat("           INNER JOIN ( {0}" +
                                  "                       SELECT Empresa, Obra, Processo, valorItens, ValorParc_Proc, DocFiscal_proc {0}" +
                                  "                         FROM ( {0}" +
                                  "                                 SELECT Empresa_item AS Empresa , ObraProc_Item AS Obra, numProc_item AS Processo, SUM(Total_Item) AS valorItens  {0}" +
                                  "                                   FROM Itens_proc   {0} ", Environment.NewLine)
            If EmpresasObras <> String.Empty Then
                textoSQL.AppendFormat("                             WHERE Empresa_item  = EmpObr.Empresa " & _
                                      "                               AND ObraProc_Item = EmpObr.Obra {0}", Environment.NewLine)
            End If
            ' The parcel net value is computed as value minus discount plus addition. The join
            ' condition Status = 0 uses MAX(StatusParc_proc), so a process is kept only when none
            ' of its filtered parcels has a status above zero.
            textoSQL.AppendFormat("                                 GROUP BY  Empresa_Item, ObraProc_Item, numProc_item {0} ) AS itens  {0}" &
                                  "           INNER JOIN (  {0}" &
                                  "                       SELECT Empresa_Proc,  Obra_Proc, num_Proc,SUM(ValorParc_Proc - descParc_Proc + AcrescParc_Proc)  AS ValorParc_Proc, MAX(DocFiscal_Proc) AS DocFiscal_Proc, MAX(StatusParc_proc) AS Status  {0}" &
                                  "                         FROM parc_Proc {0} ", Environment.NewLine)
            ' Only parcels whose Conf_proc contains the letter Q are aggregated. The NOT EXISTS
            ' below then excludes any process that already has a row in ContasPagas.
            textoSQL.AppendFormat("                        WHERE Conf_proc like '%Q%'   {0}", Environment.NewLine)
            If EmpresasObras <> String.Empty Then
                textoSQL.AppendFormat("                      AND Empresa_Proc = EmpObr.Empresa " & _
                                      "                      AND Obra_Proc    = EmpObr.Obra {0}", Environment.NewLine)
            End If
            textoSQL.AppendFormat("                          AND NOT EXISTS(SELECT NULL    {0}" &
                                  "                                           FROM ContasPagas AS cp    {0}" &
                                  "                                          WHERE cp.Empresa_pag  = parc_proc.Empresa_proc    {0}" &
                                  "                                            AND cp.ObraProc_Pag = Obra_Proc    {0}" &
                                  "                                            AND cp.NumProc_Pag  = Num_Proc)   {0}" &
                                  "                        GROUP BY Empresa_Proc, Obra_Proc, Num_Proc) AS Parcelas ON Empresa_Proc = Empresa And Obra_Proc = obra And Processo = NUM_proc And Status = 0  {0}" &
                                  "                      ) As tab {0}" &
                                  "              On  Empresa_Proc= Empresa And obra_Proc = Obra And Processo = Num_Proc {0}", Environment.NewLine)

            ' These are additions/discounts with tipo_acd = 1 and modo_acd = 1. The final WHERE
            ' requires AcrecDesc.Empresa_ACD IS NULL, so a process with any such row is excluded.
            textoSQL.AppendFormat("           LEFT OUTER JOIN ( {0}" &
                                  "                            Select * FROM dbo.AcrescDesc_Proc {0}" & vbTab &
                                  "                            WHERE (tipo_acd = 1 And modo_acd = 1)  {0}" &
                                  "                           ) As AcrecDesc On  Empresa_Proc= Empresa_ACD And obra_Proc = Obra_acd And NumProc_acd = Num_Proc {0}" & vbTab & _
                                  "         {0}", Environment.NewLine)

            ' These are inner joins, so a process missing its supplier, company, obra or
            ' DadosProcParam row disappears from the result. DadosProcParam supplies
            ' Adiantamento_procpar for the final filter.
            textoSQL.AppendFormat("           INNER JOIN Pessoas On COD_Pes = Dados_proc.CodForn_Proc {0}" +
                                  "           INNER JOIN Empresas On Empresa_Proc = COdigo_emp {0}" +
                                  "           INNER JOIN Obras On Obra_Proc = cod_obr And Empresa_Proc =  empresa_obr {0}" & vbTab &
                                  "          INNER JOIN DadosProcParam On Empresa_proc = Empresa_procpar And Obra_proc = Obra_procpar And Num_proc = NumProc_procpar{0}", Environment.NewLine)

            ' Only the latest delivery date per company, obra, process and purchase order is
            ' taken. Being a LEFT JOIN, a process with no history still appears, with a NULL
            ' DtEntregaFormatada. CONVERT style 103 renders the date as dd/mm/yyyy.
            textoSQL.AppendFormat(" LEFT JOIN (Select Empresa_HDt, Obra_HDt, NumProc_HDt, NumOC_HDt, MAX(DataEntrega_HDt) As DataEntrega_HDt {0}" +
                                  "              FROM HistoricoDtEntrega {0}" & vbTab & vbTab & vbTab & "  GROUP BY Empresa_HDt, Obra_HDt, NumProc_HDt, NumOC_HDt) As HistDtEntrega {0}" +
                                  "   On  HistDtEntrega.Empresa_HDt = Dados_proc.Empresa_proc {0}" +
                                  "  And HistDtEntrega.Obra_HDt = Dados_proc.Obra_proc {0}" +
                                  "  And HistDtEntrega.NumOC_HDt = Dados_proc.OrdemCompra_Proc {0}" +
                                  "    And HistDtEntrega.NumProc_HDt = Dados_proc.Num_Proc {0}", Environment.NewLine)

            ' DISTINCT over company, obra and process leaves at most one Patrimonio row per
            ' process. As a result, this LEFT JOIN never multiplies the process rows.
            textoSQL.AppendFormat("           LEFT JOIN ( {0}" +
                                  "                       Select DISTINCT Empresa_Pat, Obra_Pat, NumProc_Pat {0}" &
                                  "                         FROM Patrimonio {0}" &
                                  "                         LEFT JOIN ItensPatLoc {0}" &
                                  "                           On  Num_Pat = NumPat_ItensLoc {0}" &
                                  "                          And Empresa_Pat = EmpLoc_ItensLoc {0}" &
                                  "                          And Obra_Pat = ObraLoc_ItensLoc {0}" &
                                  "                         LEFT JOIN Manutencao {0}" &
                                  "                           On  Num_Pat = NumPat_Mnt {0}" &
                                  "                          And Empresa_Pat = Empresa_Mnt {0}" &
                                  "                          And Obra_Pat = Obra_Mnt {0}" &
                                  "                         LEFT JOIN HistPat {0}" &
                                  "                           On  Num_Pat = NumPat_HistPat {0}" &
                                  "                          And Empresa_Pat = Empresa_HistPat {0}" &
                                  "                          And Obra_Pat = Obra_HistPat {0}" &
                                  "                        WHERE  ( {0}" &
                                  "                                 Empresa_HistPat Is NULL {0}" &
                                  "                                 Or NumPat_ItensLoc Is NULL {0}" &
                                  "                                 Or Empresa_Mnt Is NULL  ) {0}" &
                                  "                      )  As Patrimonio {0}" &
                                  "             On  Empresa_Pat = empresa_Proc {0}" &
                                  "             And Obra_Pat = Obra_Proc {0}" &
                                  "             And NumProc_Pat = num_proc {0}", Environment.NewLine)

            '46968 - Inclusão de tabela para montar Join e filtrar pelo usuário informado através da tela de Filtro
            If (Usuario.Trim = "") = False Then
                ' The inner join keeps only processes whose company and obra are linked to the
                ' given user in ObrUsr.
                textoSQL.AppendFormat(" INNER JOIN ObrUsr As ObrUsr {1}" +
                                      "    On Dados_proc.Empresa_Proc = ObrUsr.Emp_uo {1}" +
                                      "   And Dados_Proc.Obra_Proc = ObrUsr.Obr_uo {1}" +
                                      "   And ObrUsr.Usr_uo = '{0}' ", Usuario.Replace("'", "''"), Environment.NewLine)
            End If
            ' This WHERE is evaluated after all joins. Rows come through only when there is no
            ' matching addition/discount, no volta row for the month, and the process is not an
            ' advance payment.
            textoSQL.AppendFormat("WHERE  AcrecDesc.Empresa_ACD IS NULL {0}" &
                                  "  AND Empresa_vo IS NULL {0}" &
                                  "  AND Adiantamento_procpar = 0 {0}", Environment.NewLine)

            ' As with Processo, an OrdemCompra of zero or less leaves the order number unfiltered.
            If (OrdemCompra > 0) Then
                textoSQL.AppendFormat("AND Dados_proc.OrdemCompra_Proc = {0} {1}", OrdemCompra, Environment.NewLine)
            End If

            ' SQL Server requires every non-aggregated column of the SELECT above to appear here.
            ' A column added to that SELECT must therefore also be added to this list.
            ' DataEntrega_HDt is grouped because DtEntregaFormatada is derived from it.
            textoSQL.AppendFormat("GROUP BY Dados_proc.Empresa_Proc, Desc_Emp, Dados_proc.Obra_Proc, descr_obr, Dados_proc.Num_Proc, Dados_proc.NUMCot_Proc, Dados_proc.OrdemCompra_Proc, Dados_proc.CodForn_Proc,  {0}" +
                                  "         Nome_Pes, Dados_proc.Data_Proc, Dados_proc.Tipodoc_Proc, Dados_proc.Contrato_Proc, Dados_proc.Anexos_proc, VALORParc_proc, DocFiscal_proc, DataEntrega_HDt {0}", Environment.NewLine)
            If EmpresasObras <> String.Empty Then
                ' This closes the CROSS APPLY opened at the start. The extra Empresa_Proc <> 0
                ' filter exists only in the wrapped form of the query.
                textoSQL.AppendLine(") AS Processos
                                 WHERE Empresa_Proc <> 0 ")
            End If
            MontarProcessosParaCancelarEntrega = textoSQL.ToString()

        Catch Ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace. The Try
            ' block adds no handling of its own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This always passes 0 as Processo, so the list is never narrowed to a single process.
    ''' </summary>
    Public Function ConsultarDadosProcessosParaCancelarEntrega(Optional EmpresasObras As String = "", Optional Usuario As String = "", Optional OrdemCompra As Integer = 0) As Dados_Proc
        Dim retorno As New Dados_Proc
        Try

            retorno.loadDefaultView(MontarProcessosParaCancelarEntrega(EmpresasObras, Usuario, OrdemCompra, 0))
            Return retorno

        Catch Ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds an in-memory table of qtdeParcelas installments. Discounts are spread across all
    ''' installments, while additions fall entirely on the first one. The last installment absorbs
    ''' any rounding difference so that the valorParcela column sums to valorProcesso.
    ''' </summary>
    Public Function SimularParcelas(valorProcesso As Double, valorAcrescimos As Double, valorDescontos As Double, dataBase As String, qtdeParcelas As Integer, intervalo As Integer) As DataTable
        Try
            Dim table = New DataTable("parcelas")
            ' Each base installment is the discounted process value divided by the count and
            ' rounded through ArredN to 2 places. For example, 100 with no discount over 3
            ' installments gives 100 / 3 before rounding.
            Dim val = MetodosGerais.ArredN(((valorProcesso - valorDescontos) / qtdeParcelas), 2)
            Dim inter = intervalo
            ' DateTime.Parse uses the current culture, so dataBase must be in a format that
            ' culture accepts. An unparsable date throws before the table is built.
            Dim dt = DateTime.Parse(dataBase)
            Dim total As Double

            With table
                .Columns.Add("parcela", GetType(Int32))
                .Columns.Add("vencimento", GetType(String))
                .Columns.Add("valorAPagar", GetType(Double))
                .Columns.Add("valorParcela", GetType(Double))
                .Columns.Add("acrescimos", GetType(Double))
                .Columns.Add("descontos", GetType(Double))
                .Columns.Add("cap", GetType(String))
                .Columns.Add("docFiscal", GetType(String))

                ' The first row carries all additions in valorAPagar. Its valorParcela adds the
                ' discount back, so with 100, a discount of 10 and 2 installments, val is 45, the
                ' first valorParcela is 55 and its valorAPagar is 45.
                .Rows.Add(1, dt.ToString("dd/MM/yyyy"), val + valorAcrescimos, val + valorDescontos, valorAcrescimos, valorDescontos, "", "")
            End With

            ' total accumulates the valorParcela column, so the first installment counts with its
            ' discount added back.
            total += val + valorDescontos

            ' With qtdeParcelas = 1 this loop does not run, and no rounding adjustment is made.
            For i = 2 To qtdeParcelas
                total += val
                ' If val came back as 33.33 for 100 over 3, total reaches 99.99 at i = 3. val is
                ' then reduced by -0.01, so the last installment becomes 33.34. In the 100/10/2
                ' case, total is 55 + 45 = 100 and nothing changes.
                If (i = qtdeParcelas AndAlso total <> valorProcesso) Then
                    val -= total - valorProcesso
                End If
                ' Installment i falls due intervalo * (i - 1) days after dataBase, because inter
                ' starts at one intervalo and grows by intervalo after each row.
                table.Rows.Add(i, dt.AddDays(inter).ToString("dd/MM/yyyy"), val, val, 0, 0, "", "")
                inter += intervalo
            Next

            Return table
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists advance-payment processes whose delivery can be canceled. It combines FEstoque rows
    ''' with Status_Est = 0 and Entrada rows for process types 10 and 11. UNION removes duplicate
    ''' rows between the two sources.
    ''' </summary>
    Public Function ConsultarDadosProcessosAntecipadosParaCancelarEntrega(Usuario As String, Optional EmpresasObras As String = "") As Dados_Proc
        Dim textoSQL As New StringBuilder
        Dim retorno As New Dados_Proc
        Try
            textoSQL.AppendFormat("SELECT Empresa, Obra, Processo, OrdemCompra, Cotacao, cast(Fornecedor AS varchar) + ' - ' +  Nome_Pes AS Fornecedor, CONVERT(VARCHAR(10), DataEntrega_HDt, 103) as DtEntrega {0}" +
                                  "  FROM ( {0}" +
                                  "         SELECT Empresa_est AS Empresa, Obra_est AS Obra, NumProc_est AS Processo, NumOC_est AS OrdemCompra, NUMCot_Proc AS Cotacao, CodForn_Proc AS Fornecedor  {0}" +
                                  "           FROM FEstoque   {0}" +
                                  "          INNER JOIN Dados_Proc ON Empresa_Proc = Empresa_est {0}" +
                                  "            AND Obra_Proc = Obra_est AND Num_Proc = NumProc_est {0}", Environment.NewLine)

            ' Here the company/obra list is inner-joined inside each branch of the UNION rather
            ' than wrapping the whole query. For that reason, both branches carry the same guarded
            ' block.
            If EmpresasObras <> String.Empty Then
                textoSQL.AppendFormat("          INNER JOIN (SELECT * FROM Fn_ListEmpObr('{0}', ',') ) AS EmpObr {1}" &
                                      "             ON Empresa_est = EmpObr.Empresa {1}" &
                                      "            AND Obra_est    = EmpObr.Obra {1}", EmpresasObras.Replace("'", "''"), Environment.NewLine)
            End If


            textoSQL.AppendFormat("          WHERE FEstoque.Status_Est = 0  {0}", Environment.NewLine)

            textoSQL.AppendFormat("          UNION {0}" +
                                  "         SELECT Empresa_ent AS Empresa, Obra_ent AS Obra, NumProc_ent AS Processo, NumOC_ent AS OrdemCompra, NumCot_ent AS Cotacao, CodForn_Proc AS Fornecedor {0}" +
                                  "            FROM Entrada {0}" +
                                  "           INNER JOIN Dados_Proc ON  Empresa_Proc = Empresa_ent {0}" +
                                  "             AND Obra_Proc = Obra_ent AND Num_Proc = NumProc_ent {0} ", Environment.NewLine)

            If EmpresasObras <> String.Empty Then
                textoSQL.AppendFormat("          INNER JOIN (SELECT * FROM Fn_ListEmpObr('{0}', ',') ) AS EmpObr {1}" &
                                      "             ON Empresa_ent = EmpObr.Empresa {1}" &
                                      "            AND Obra_ent    = EmpObr.Obra {1}", EmpresasObras.Replace("'", "''"), Environment.NewLine)
            End If

            textoSQL.AppendFormat("          WHERE (TipoDoc_proc = 10 OR TipoDoc_proc = 11)  {0}", Environment.NewLine)
            ' The UNION result is named tab. Its column names come from the aliases given in the
            ' first branch.
            textoSQL.AppendFormat("       ) tab    {0}", Environment.NewLine)

            ' The final WHERE Adiantamento_ProcPar = 1 keeps only processes marked as advance
            ' payments. This is the opposite of the filter in MontarProcessosParaCancelarEntrega.
            textoSQL.AppendFormat(" INNER JOIN DadosProcParam ON tab.Empresa = Empresa_procpar AND tab.Obra = Obra_procpar AND tab.Processo = NumProc_procpar {0} ", Environment.NewLine)

            textoSQL.AppendFormat(" INNER JOIN Pessoas  ON  COD_Pes = tab.Fornecedor {0} ", Environment.NewLine)

            ' The latest delivery date is matched on company, obra, purchase order and process.
            ' Rows with no history return a NULL DtEntrega.
            textoSQL.AppendFormat("  LEFT JOIN (SELECT Empresa_HDt, Obra_HDt, NumProc_HDt, NumOC_HDt, MAX(DataEntrega_HDt) As DataEntrega_HDt {0}" +
                                  "               FROM HistoricoDtEntrega {0}" & vbTab & vbTab & vbTab & "     GROUP BY Empresa_HDt, Obra_HDt, NumProc_HDt, NumOC_HDt) As HistDtEntrega {0}" +
                                  "    ON HistDtEntrega.Empresa_HDt = tab.Empresa {0}" +
                                  "   AND HistDtEntrega.Obra_HDt    = tab.Obra {0}" +
                                  "   AND HistDtEntrega.NumOC_HDt   = tab.OrdemCompra {0}" +
                                  "   AND HistDtEntrega.NumProc_HDt = tab.Processo {0}", Environment.NewLine)

            ' Usuario is required here, but a blank or whitespace-only value still skips the user
            ' filter.
            If (Usuario.Trim = "") = False Then
                textoSQL.AppendFormat(" INNER JOIN ObrUsr As ObrUsr {1}" +
                                      "    ON tab.Empresa   = ObrUsr.Emp_uo {1}" +
                                      "   AND tab.Obra      = ObrUsr.Obr_uo {1}" +
                                      "   AND ObrUsr.Usr_uo = '{0}' ", Usuario.Replace("'", "''"), Environment.NewLine)
            End If

            textoSQL.AppendFormat("WHERE Adiantamento_ProcPar = 1  {0}", Environment.NewLine)

            retorno.loadDefaultView(textoSQL.ToString())
            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the item-level counterpart of the advance-payment process list. Each FEstoque or
    ''' Entrada row becomes one line with quantity, unit price and total. The Entrada branch accepts
    ''' types 26 and 4 in addition to 10 and 11.
    ''' </summary>
    Public Function MontarConsultaItensProcessosAntecipadosParaCancelarEntrega(Optional EmpresasObras As String = "", Optional Processo As Integer = 0) As String
        Dim textoSQL As New StringBuilder
        Try
            ' Qtde_ent repeats Qtde_est, and QtdeCancelada is a constant 0 column. Total is
            ' quantity times unit price, for example 3 units at 12.5 giving 37.5.
            textoSQL.AppendFormat("SELECT Empresa_est, Desc_emp, Obra_est, Descr_obr, NumProc_est, NumOC_est, Ins_est, {0}" +
                                  "       Qtde_est, Qtde_est as Qtde_ent, 0 AS QtdeCancelada, TipoDoc_proc, CodForn_Proc, {0}" +
                                  "       Itens_Proc.UnidProc_Item, ValPrecoUnit_est, (Qtde_est *  ValPrecoUnit_Est) Total, {0}", Environment.NewLine)
            ' An item code is looked up both as an input in InsumosGeral and as a composition in
            ' Composicoes. Whichever description is found first wins.
            textoSQL.AppendFormat("       COALESCE(InsumosGeral.Descr_ins,Composicoes.Descr_comp)" & vbTab & "AS Descr_ins {0}", Environment.NewLine)
            textoSQL.AppendFormat("  FROM ( {0}" +
                                  "         SELECT Empresa_est, Obra_est, NumProc_est, NumOC_est, NUMCot_Proc, CodForn_Proc, Ins_Est, Qtde_est, ValPrecoUnit_Est, TipoDoc_proc   {0}" +
                                  "           FROM FEstoque   {0}" +
                                  "          INNER JOIN Dados_Proc ON Empresa_Proc = Empresa_est {0}" +
                                  "            AND Obra_Proc = Obra_est AND Num_Proc = NumProc_est {0}", Environment.NewLine)

            If EmpresasObras <> String.Empty Then
                textoSQL.AppendFormat("          INNER JOIN (SELECT * FROM Fn_ListEmpObr('{0}', ',') ) AS EmpObr {1}" &
                                      "             ON Empresa_est = EmpObr.Empresa {1}" &
                                      "            AND Obra_est    = EmpObr.Obra {1}", EmpresasObras.Replace("'", "''"), Environment.NewLine)
            End If

            textoSQL.AppendFormat("          WHERE FEstoque.Status_Est = 0  {0}", Environment.NewLine)
            ' The process filter is added to both UNION branches. Otherwise, the rows coming from
            ' the other source would not be narrowed to that process.
            If (Processo >= 1) Then
                textoSQL.AppendFormat("       AND NumProc_est = {0} {1}", Processo, Environment.NewLine)
            End If

            textoSQL.AppendFormat("          UNION {0}" +
                                  "         SELECT Empresa_ent, Obra_ent, NumProc_ent, NumOC_ent, NumCot_ent, CodForn_Proc, Ins_ent, Qtde_ent, ValPrecoUnit_ent, TipoDoc_proc {0}" +
                                  "            FROM Entrada {0}" +
                                  "           INNER JOIN Dados_Proc ON  Empresa_Proc = Empresa_ent {0}" +
                                  "             AND Obra_Proc = Obra_ent AND Num_Proc = NumProc_ent {0} ", Environment.NewLine)

            If EmpresasObras <> String.Empty Then
                textoSQL.AppendFormat("          INNER JOIN (SELECT * FROM Fn_ListEmpObr('{0}', ',') ) AS EmpObr {1}" &
                                      "             ON Empresa_ent = EmpObr.Empresa {1}" &
                                      "            AND Obra_ent    = EmpObr.Obra {1}", EmpresasObras.Replace("'", "''"), Environment.NewLine)
            End If

            textoSQL.AppendFormat("          WHERE (TipoDoc_proc = 10 OR TipoDoc_proc = 11 OR TipoDoc_Proc = 26 OR tipoDoc_Proc = 4)  {0}", Environment.NewLine)
            If (Processo >= 1) Then
                textoSQL.AppendFormat("       AND NumProc_ent = {0} {1}", Processo, Environment.NewLine)
            End If

            ' Although half the rows come from Entrada, the UNION names its columns after the
            ' FEstoque branch. That is why every join below refers to Empresa_est, Obra_est,
            ' NumProc_est and Ins_est.
            textoSQL.AppendFormat("       ) tab    {0}", Environment.NewLine)
            textoSQL.AppendFormat(" INNER JOIN DadosProcParam ON tab.Empresa_est = Empresa_procpar AND tab.Obra_est = Obra_procpar AND tab.NumProc_est = NumProc_procpar {0} ", Environment.NewLine)
            textoSQL.AppendFormat(" INNER JOIN Empresas ON  Codigo_emp = tab.Empresa_est {0} ", Environment.NewLine)
            textoSQL.AppendFormat(" INNER JOIN Obras ON  Empresa_obr = tab.Empresa_est AND Cod_obr = tab.Obra_est  {0} ", Environment.NewLine)
            ' Both description tables are left joins, so an item found in neither table still
            ' appears, with a NULL Descr_ins.
            textoSQL.AppendFormat(" LEFT JOIN InsumosGeral ON  InsumosGeral.Cod_ins = Ins_est  {0} ", Environment.NewLine)
            textoSQL.AppendFormat(" LEFT JOIN Composicoes ON Composicoes.Cod_comp = tab.Ins_Est {0}", Environment.NewLine)
            ' This inner join requires a matching Itens_Proc row for the same process and item
            ' code. That row supplies UnidProc_Item, and items without one are dropped.
            textoSQL.AppendFormat(" INNER JOIN Itens_Proc ON tab.Empresa_est = Itens_Proc.Empresa_item AND tab.Obra_est = Itens_Proc.ObraProc_Item AND tab.NumProc_est = Itens_Proc.NumProc_Item AND tab.Ins_Est = itens_proc.CodInsProc_Item {0} ", Environment.NewLine)
            textoSQL.AppendFormat("WHERE Adiantamento_ProcPar = 1  {0}", Environment.NewLine)
            MontarConsultaItensProcessosAntecipadosParaCancelarEntrega = textoSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike the builder, EmpresasObras is required here, though an empty string still means no
    ''' company/obra filter.
    ''' </summary>
    Public Function ConsultarItensProcessosAntecipadosParaCancelarEntrega(EmpresasObras As String, Optional Processo As Integer = 0) As Dados_Proc
        Dim retorno As New Dados_Proc
        Try
            retorno.loadDefaultView(MontarConsultaItensProcessosAntecipadosParaCancelarEntrega(EmpresasObras, Processo))
            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the given due date unchanged for users who hold the FIDATAPROC execute permission.
    ''' For other users, the date is moved forward by the number of days configured under
    ''' WNANTECIPPROC for the company.
    ''' </summary>
    Public Function ValidarDataVencimento(empresa As Short, obra As String, usuario As String, dataVencimento As String) As Date
        'Validar data de acordo com a GerConfigEco, campo Vencimento parcela automatica a antecipar (Geração única de parcela)
        Dim resultado As New ResultadoExecucao
        Dim validacaoPermissao As New Comp.Seguranca.ValidadePermissao()
        Dim permissoes As New GerPermissoes
        Dim modeloVenda As New GerModeloVenda
        Dim gerTipoVencto As New GerTipoVencimento
        Dim configuracoesUAU As New GerConfiguracoesUAU
        Dim novaDataVencimento As DateTime
        Dim dias As Integer

        Try
            ' An unparsable dataVencimento throws before any permission check is made.
            novaDataVencimento = DateTime.Parse(dataVencimento)

            If (Not permissoes.UsuarioPossuiPermissao(usuario, "FIDATAPROC", EnumPermissaoUAU.Executar).TemPermissao) Then
                modeloVenda.RetornarConfiguracaoFeriado(empresa, obra)
                ' The configured value is assigned to an Integer. If it is zero or negative, the
                ' loop below does not run and the parsed date is returned.
                dias = configuracoesUAU.ConsultaConfigEmpresa(empresa, "WNANTECIPPROC", "")
                ' Each iteration adds one day and then passes the result through RetornaDataUtil
                ' for the company. A configured value of 3 therefore applies the step of adding a
                ' day and calling RetornaDataUtil three times in a row.
                For i = 1 To dias
                    novaDataVencimento = DateTime.Parse(novaDataVencimento).AddDays(1)
                    novaDataVencimento = gerTipoVencto.RetornaDataUtil(DateTime.Parse(novaDataVencimento), 1, empresa, "", 0)
                Next
            End If

            Return novaDataVencimento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up the asset records for one company, obra, process and item code with Status_Pat 1 or
    ''' 5. It returns Nothing instead of an empty object when no row matches.
    ''' </summary>
    Public Function ConsultarPatrimonio(codEmpresa As String, codObra As String, codProcesso As String, codInsumo As String) As Patrimonio
        Dim retorno As New Patrimonio

        Try

            With retorno
                .Query.AddResultColumn("Empresa_Pat")
                .Query.AddResultColumn("Obra_Pat")
                .Query.AddResultColumn("NumProc_Pat")
                .Query.AddResultColumn("Num_Pat")

                ' Each left join is keyed on company, obra and asset number. The Patrimonio
                ' columns are mapped to the matching columns of the joined table.
                .Joins.Add("ItensPatLoc", JoinParameter.enumJoinType.LeftJoin)

                .Joins("ItensPatLoc").Empresa_Pat.JoinColumn = "EmpLoc_ItensLoc"
                .Joins("ItensPatLoc").Obra_Pat.JoinColumn = "ObraLoc_ItensLoc"
                .Joins("ItensPatLoc").Num_Pat.JoinColumn = "NumPat_ItensLoc"

                .Joins.Add("Manutencao", JoinParameter.enumJoinType.LeftJoin)

                .Joins("Manutencao").Empresa_Pat.JoinColumn = "Empresa_Mnt"
                .Joins("Manutencao").Obra_Pat.JoinColumn = "Obra_Mnt"
                .Joins("Manutencao").Num_Pat.JoinColumn = "NumPat_Mnt"

                .Joins.Add("HistPat", JoinParameter.enumJoinType.LeftJoin)

                .Joins("HistPat").Empresa_Pat.JoinColumn = "Empresa_HistPat"
                .Joins("HistPat").Obra_Pat.JoinColumn = "Obra_HistPat"
                .Joins("HistPat").Num_Pat.JoinColumn = "NumPat_HistPat"

                ' CLng and CInt throw on non-numeric codEmpresa or codProcesso values, before any
                ' query runs.
                .Where.Empresa_Pat.Value = CLng(codEmpresa)
                .Where.Obra_Pat.Value = codObra

                .Where.CodIns_Pat.Value = codInsumo
                .Where.NumProc_Pat.Value = CInt(codProcesso)

                ' The In operand receives the comma-separated list "1,5", limiting the result to
                ' those two status values.
                .Query.AddWhereParemeter(Conj.And, " Status_Pat ",
                                        SqlDbType.VarChar, Operand.In, "1,5")

                ' "AND" is passed to Load as the connector between the where conditions set above.
                .Query.Load("AND")

                If retorno.RowCount > 0 Then
                    Return retorno
                Else
                    Return Nothing
                End If
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function
End Class
