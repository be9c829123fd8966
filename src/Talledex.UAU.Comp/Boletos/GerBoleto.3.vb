' Builds and runs one SQL query that lists the boletos of a sale together with those of the
' proposal whose number equals the same venda value, and returns them as a single ADODB recordset.
' It uses repository query builders to assemble two SELECTs: one over the sale's RecebAuto rows
' and one over the proposal's PropostaRecebAuto rows. Each SELECT is joined to Boleto, bank,
' company and work tables and to the latest BoletoConfirmado row. Hand-written SQL tails are then
' appended and the two halves are glued together with UNION. Both halves apply the same filter
' switches and reuse one Boleto repository for their where parameters, so the sales SQL text is
' produced before those parameters are reconfigured for the proposal half.
Imports System.Text
Imports Talledex.UAU.DAL

Namespace Boletos

Partial Public Class GerBoleto

    ''' <summary>
    ''' Returns boleto rows for company empresa, work obra and number venda. naoMostraBoletoVencido
    ''' drops boletos due before today. mostrarApenasUltimoBoleto replaces the
    ''' one-receivable-per-installment rule with a join to a ranked subquery ordered by generation
    ''' date. Every filter value is inlined into the SQL text instead of being passed as a
    ''' parameter.
    ''' </summary>
    Public Function ConsultarBoletosClientePorVenda(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal naoMostraBoletoVencido As Boolean, Optional ByVal mostrarApenasUltimoBoleto As Boolean = False) As UAUADODB.Recordset
        Dim objRecebAuto As New Repositorio.RecebAuto
        Dim objBoleto As New Repositorio.Boleto
        Dim objBoletoConfirmado As New Repositorio.BoletoConfirmado
        Dim objVendaClientes As New Repositorio.VendaClientes
        Dim objPropostaRecebAuto As New Repositorio.PropostaRecebAuto
        Dim clsPropostaClientes As New Repositorio.PropostaClientes

        ' The loaded recordset replaces this one at the end. If any step throws, the exception
        ' propagates and this initial empty recordset is never returned.
        Dim rs As New UAUADODB.Recordset
        Dim sSQL As New System.Text.StringBuilder

        Try

            ' The result columns here and in the proposal half must keep the same count and order,
            ' because UNION matches the two SELECT lists by position. The GROUP BY tail appended
            ' later must also list every non-aggregated column chosen here.
            objRecebAuto.Query.AddResultColumn("Boleto].[DataEmis_Bol")
            objRecebAuto.Query.AddResultColumn("Boleto].[ValDoc_Bol")
            objRecebAuto.Query.AddResultColumn("Boleto].[Banco_Bol")
            objRecebAuto.Query.AddResultColumn("Boleto].[SeuNum_Bol")
            objRecebAuto.Query.AddResultColumn("Boleto].[DataVenc_bol")
            objRecebAuto.Query.AddResultColumn("Boleto].[LocalPgto_Bol")
            objRecebAuto.Query.AddResultColumn("Boleto].[LinhaDigitavel_Bol")
            objRecebAuto.Query.AddResultColumn("Boleto].[DataGera_Bol")
            objRecebAuto.Query.AddResultColumn("Boleto].[AgCodCed_Bol")
            objRecebAuto.Query.AddResultColumn("Boleto].[DataGera_Bol")
            objRecebAuto.Query.AddResultColumn("Boleto].[NossoNum_Bol")
            objRecebAuto.Query.AddResultColumn("Boleto].[Instrucao_Bol")
            objRecebAuto.Query.AddResultColumn("Boleto].[Carteira_Bol")
            objRecebAuto.Query.AddResultColumn("Boleto].[CampoLivre_Bol")
            objRecebAuto.Query.AddResultColumn("Nome_banco")
            objRecebAuto.Query.AddResultColumn("Desc_emp")
            objRecebAuto.Query.AddResultColumn("Descr_obr")
            objRecebAuto.Query.AddResultColumn("Empresa_rea")
            objRecebAuto.Query.AddResultColumn("ObraPrc_Rea")
            objRecebAuto.Query.AddResultColumn("NumVendPrc_Rea")
            objRecebAuto.Query.AddResultColumn("Boleto].[DataEnvioPorEmail_bol")
            ' Produces '0-Não' when DataEnvioPorEmail_bol is null, meaning the boleto was never
            ' emailed, and '1-Sim' when any send date is stored.
            objRecebAuto.Query.AddResultExpression(" CASE WHEN Boleto.DataEnvioPorEmail_bol IS NULL THEN '0-Não' ELSE '1-Sim' END AS BoletoEnviado")
            objRecebAuto.Query.AddResultColumn("Boleto].[DataReenvioPorEmail_bol")

            ' These are inner joins, so a receivable row appears only when its boleto (matched by
            ' SeuNum and bank), company, work and bank rows all exist.
            objRecebAuto.Joins.Add("Boleto", DAL.JoinParameter.enumJoinType.JoinInner)
            objRecebAuto.Joins("Boleto").SeuNum_Rea.JoinColumn = Repositorio.Boleto.ColumnNames.SeuNum_Bol
            objRecebAuto.Joins("Boleto").Banco_Rea.JoinColumn = Repositorio.Boleto.ColumnNames.Banco_Bol

            objRecebAuto.Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.JoinInner)
            objRecebAuto.Joins("Empresas").Empresa_rea.JoinColumn = Repositorio.Empresas.ColumnNames.Codigo_emp

            objRecebAuto.Joins.Add("Obras", DAL.JoinParameter.enumJoinType.JoinInner)
            objRecebAuto.Joins("Obras").ObraPrc_Rea.JoinColumn = Repositorio.Obras.ColumnNames.Cod_obr
            objRecebAuto.Joins("Obras").Empresa_rea.JoinColumn = Repositorio.Obras.ColumnNames.Empresa_obr

            objRecebAuto.Joins.Add("Bancos", DAL.JoinParameter.enumJoinType.JoinInner)
            objRecebAuto.Joins("Bancos").Banco_Rea.JoinColumn = Repositorio.Bancos.ColumnNames.Numero_banco

            ' VendaClientes is matched on company, work and sale number. A sale with several
            ' client rows repeats each boleto once per client, and the GROUP BY tail collapses
            ' those repeats back to one row.
            objRecebAuto.Joins.Add("VendaClientes", DAL.JoinParameter.enumJoinType.JoinInner)
            objRecebAuto.Joins("VendaClientes").Empresa_rea.JoinColumn = Repositorio.VendaClientes.ColumnNames.Empresa_cven
            objRecebAuto.Joins("VendaClientes").ObraPrc_Rea.JoinColumn = Repositorio.VendaClientes.ColumnNames.Obra_CVen
            objRecebAuto.Joins("VendaClientes").NumVendPrc_Rea.JoinColumn = Repositorio.VendaClientes.ColumnNames.Num_CVen

            Dim strQuery As New StringBuilder
            ' This derived table keeps, per bank and SeuNum, the highest confirmation number. For
            ' example, confirmations numbered 1, 2 and 3 for one boleto reduce to a single row
            ' with Num_Bol 3.
            strQuery.Append("SELECT BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol, MAX(BoletoConfirmado.Num_Bol) AS Num_Bol ")
            strQuery.Append("FROM   BoletoConfirmado ")
            strQuery.Append("GROUP BY BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol ")
            objRecebAuto.Joins.Add(strQuery.ToString(), "UltimoBoleto", DAL.JoinParameter.enumJoinType.JoinLeft, True)
            objRecebAuto.Joins("UltimoBoleto").AddJoinCondition(objRecebAuto.Joins.Item("Boleto"), Repositorio.Boleto.Parameters.Banco_Bol, DAL.WhereParameter.Operand.Equal).JoinColumn = "Banco_Bol"
            objRecebAuto.Joins("UltimoBoleto").AddJoinCondition(objRecebAuto.Joins.Item("Boleto"), Repositorio.Boleto.Parameters.SeuNum_Bol, DAL.WhereParameter.Operand.Equal).JoinColumn = "SeuNum_Bol"

            ' BoletoConfirmado is left-joined on bank, SeuNum and that maximum number, so only the
            ' latest confirmation attaches to each boleto. A boleto with no confirmation still
            ' appears, with null status columns, which the status filter later accepts.
            objRecebAuto.Joins.Add("BoletoConfirmado", DAL.JoinParameter.enumJoinType.JoinLeft)
            objRecebAuto.Joins("BoletoConfirmado").AddJoinCondition(objRecebAuto.Joins.Item("UltimoBoleto"), Repositorio.BoletoConfirmado.Parameters.Banco_Bol, DAL.WhereParameter.Operand.Equal).JoinColumn = "Banco_Bol"
            objRecebAuto.Joins("BoletoConfirmado").AddJoinCondition(objRecebAuto.Joins.Item("UltimoBoleto"), Repositorio.BoletoConfirmado.Parameters.SeuNum_Bol, DAL.WhereParameter.Operand.Equal).JoinColumn = "SeuNum_Bol"
            objRecebAuto.Joins("BoletoConfirmado").AddJoinCondition(objRecebAuto.Joins.Item("UltimoBoleto"), Repositorio.BoletoConfirmado.Parameters.Num_Bol, DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_Bol"

            ' In only-latest mode, the EXISTS rule used otherwise is skipped and the query is
            ' instead restricted by an inner join to a ranked subquery.
            If mostrarApenasUltimoBoleto Then
                Dim cond As New StringBuilder()
                cond.Append("   SELECT RA.*  ")
                cond.Append("       FROM   (  ")
                cond.Append("               SELECT DISTINCT Boleto.*  ")
                ' RANK restarts for each installment key plus bank and orders boletos by
                ' generation date, newest first, with ties broken by bank and then SeuNum
                ' descending. Rows that are equal on all of these share the same rank.
                cond.Append(" , RANK() OVER(PARTITION BY Empresa_Rea,ObraPrc_Rea,NumVendPrc_Rea,TipoPrc_Rea,NumParcPrc_Rea,NumParcGerPrc_Rea,Banco_Rea ")
                cond.Append("    ORDER   BY Boleto.DataGera_Bol DESC, Banco_Rea, SeuNum_Rea DESC) RowNumber  ")
                cond.Append("     FROM  ")
                cond.Append("         (")
                cond.Append("         SELECT SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, ")
                cond.Append("  " & vbTab & "   TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ")
                cond.Append("  " & vbTab & "   ObraPrc_Rea, NumVendPrc_Rea, Agrupado_Rea, ")
                cond.Append("  " & vbTab & "   DataEmis_Rea, ValorPar_Rea, Status_Rea, ")
                cond.Append("  " & vbTab & "   ComRes_Rea, ValRes_Rea, DataGera_REa, ")
                cond.Append("  " & vbTab & "   NumArq_Rea, Antecipado_Rea, StatusCarteira_Rea, ")
                cond.Append("  " & vbTab & "   ValDesc_Rea, ValRecebido_Rea, ValDescontoCondicional_Rea, DataLimiteDescCond_Rea ")
                cond.Append("  " & vbTab & vbTab & vbTab & "FROM   RecebAuto   ")
                cond.Append("  " & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & ") AS RecebAuto")
                cond.Append("          INNER JOIN   Boleto      ")
                cond.Append("  " & vbTab & vbTab & "ON  RecebAuto.SeuNum_Rea = Boleto.SeuNum_Bol  ")
                cond.Append("  " & vbTab & vbTab & "AND RecebAuto.Banco_Rea = Boleto.Banco_Bol  ")
                cond.Append("  " & vbTab & vbTab & ") RA  ")
                ' The ranked rows are joined back to Boleto on SeuNum and bank. Their RowNumber is
                ' compared with the value built by CriaADODBAParameter, so only boletos at that
                ' rank position take part.
                objRecebAuto.Joins.Add(cond.ToString(), "UltimoBolet", DAL.JoinParameter.enumJoinType.JoinInner, True)
                objRecebAuto.Joins("UltimoBolet").AddJoinCondition(objRecebAuto.Joins.Item("Boleto"), Repositorio.BoletoConfirmado.Parameters.SeuNum_Bol, DAL.WhereParameter.Operand.Equal).JoinColumn = "SeuNum_Bol"
                objRecebAuto.Joins("UltimoBolet").AddJoinCondition(objRecebAuto.Joins.Item("Boleto"), Repositorio.BoletoConfirmado.Parameters.Banco_Bol, DAL.WhereParameter.Operand.Equal).JoinColumn = "Banco_Bol"
                objRecebAuto.Joins("UltimoBolet").AddJoinCondition(objRecebAuto.Joins.Item(""), DAL.UAUADODBUtil.CriaADODBAParameter("@1", SqlDbType.Int, 0), DAL.WhereParameter.Operand.Equal).JoinColumn = "RowNumber"
            End If

            ' clsPagamento is a second RecebAuto instance used only as a source of where-parameter
            ' objects for work and sale number; those objects are then added to objRecebAuto's
            ' query.
            Dim clsPagamento As New Repositorio.RecebAuto
            ' Company is set directly on objRecebAuto's own Where rather than through
            ' AddWhereParemeter. UseParameter False, here and below, writes the value straight
            ' into the SQL text.
            objRecebAuto.Where.Empresa_rea.Value = empresa
            objRecebAuto.Where.Empresa_rea.UseParameter = False
            ' Because the value is inlined, the work code is wrapped in single quotes and any
            ' embedded quote is doubled; for example O'X becomes 'O''X'.
            clsPagamento.Where.ObraPrc_Rea.Value = "'" & Replace(obra, "'", "''") & "'"
            clsPagamento.Where.ObraPrc_Rea.UseParameter = False
            objRecebAuto.Query.AddWhereParemeter(clsPagamento.Where.ObraPrc_Rea)
            clsPagamento.Where.NumVendPrc_Rea.Value = venda
            clsPagamento.Where.NumVendPrc_Rea.UseParameter = False
            objRecebAuto.Query.AddWhereParemeter(clsPagamento.Where.NumVendPrc_Rea)

            'a cláusula Where da coluna NossoNum_Bol sem valor foi incluída para validação dos links de boletos, pois os mesmos são tratados na virtualização
            'como boletos CNAB e por isso precisam estar diferentes de nulo e ''
            objBoleto.Where.NossoNum_Bol.Operator = WhereParameter.Operand.NotEqual
            objBoleto.Where.NossoNum_Bol.Value = "''"
            objBoleto.Where.NossoNum_Bol.UseParameter = False
            objRecebAuto.Query.AddWhereParemeter(objBoleto.Where.NossoNum_Bol)

            'a cláusula Where da OrigemBoleto_Bol foi incluída para verificação da origem do boleto
            objBoleto.Where.OrigemBoleto_bol.Operator = WhereParameter.Operand.NotEqual
            ' In the sales half only boletos whose OrigemBoleto_bol is not 1 are kept; the
            ' proposal half applies the opposite test.
            objBoleto.Where.OrigemBoleto_bol.Value = 1
            objBoleto.Where.OrigemBoleto_bol.UseParameter = False
            objRecebAuto.Query.AddWhereParemeter(objBoleto.Where.OrigemBoleto_bol)

            ' TearOff yields a separate parameter on the same NossoNum_Bol column. This lets a
            ' GreaterThan test be joined with AND alongside the NotEqual test instead of
            ' overwriting it.
            Dim col3 As WhereParameter = objBoleto.Where.TearOff.NossoNum_Bol
            col3.Conjuction = WhereParameter.Conj.And
            col3.Operator = WhereParameter.Operand.GreaterThan
            objRecebAuto.Query.AddWhereParemeter(col3)

            If (naoMostraBoletoVencido) Then
                objBoleto.Where.DataVenc_bol.Operator = WhereParameter.Operand.GreaterThanOrEqual
                ' Builds a month/day/year literal from today's date with no zero padding; for
                ' example, month 3 and day 5 give '3/5/' followed by the year. Boletos due today
                ' are kept because the operator is GreaterThanOrEqual.
                objBoleto.Where.DataVenc_bol.Value = "'" & Month(Date.Today) & "/" & Day(Date.Today) & "/" & Year(Date.Today) & "'"
                objBoleto.Where.DataVenc_bol.UseParameter = False
                objRecebAuto.Query.AddWhereParemeter(objBoleto.Where.DataVenc_bol)
            End If
            ' Collects the hand-written SQL appended after the generated query. It starts with
            ' AND, so it relies on the generated text ending inside a WHERE clause.
            Dim tmpAndOrExistsMaxNumBoletosMostrados As New StringBuilder

            If Not mostrarApenasUltimoBoleto Then
                ' This is a correlated EXISTS. The subquery groups all receivables of the current
                ' row's installment (company, work, sale, type, general and specific installment
                ' numbers) and returns a row only when that group has exactly one member. For
                ' example, an installment with two receivables gives COUNT 2, HAVING fails, EXISTS
                ' is false and its boletos are dropped.
                tmpAndOrExistsMaxNumBoletosMostrados.Append("AND EXISTS ( ")
                tmpAndOrExistsMaxNumBoletosMostrados.Append("SELECT COUNT(*) AS Total ")
                tmpAndOrExistsMaxNumBoletosMostrados.Append("FROM RecebAuto AS Receb ")
                tmpAndOrExistsMaxNumBoletosMostrados.Append("WHERE Receb.Empresa_rea = RecebAuto.Empresa_rea ")
                tmpAndOrExistsMaxNumBoletosMostrados.Append("    AND Receb.ObraPrc_Rea = RecebAuto.ObraPrc_Rea ")
                tmpAndOrExistsMaxNumBoletosMostrados.Append("    AND Receb.NumVendPrc_Rea = RecebAuto.NumVendPrc_Rea ")
                tmpAndOrExistsMaxNumBoletosMostrados.Append("    AND Receb.TipoPrc_Rea = RecebAuto.TipoPrc_Rea ")
                tmpAndOrExistsMaxNumBoletosMostrados.Append("    AND Receb.NumParcGerPrc_Rea = RecebAuto.NumParcGerPrc_Rea ")
                tmpAndOrExistsMaxNumBoletosMostrados.Append("    AND Receb.NumParcPrc_Rea = RecebAuto.NumParcPrc_Rea ")
                tmpAndOrExistsMaxNumBoletosMostrados.Append("    GROUP BY Receb.Empresa_rea, Receb.NumParcPrc_Rea, Receb.TipoPrc_Rea,")
                tmpAndOrExistsMaxNumBoletosMostrados.Append("    Receb.NumParcGerPrc_Rea, Receb.ObraPrc_Rea, Receb.NumVendPrc_Rea ")
                tmpAndOrExistsMaxNumBoletosMostrados.Append("HAVING COUNT(*) = 1 )")
            End If

            ' Keeps the row when the latest confirmation's bank status is one of the listed codes,
            ' or when no confirmation joined and the status is therefore null.
            tmpAndOrExistsMaxNumBoletosMostrados.Append("And ( boletoConfirmado.StatusBanco_Bol IN (0, 1, 2, 3, 4, 6, 10, 11)")
            tmpAndOrExistsMaxNumBoletosMostrados.Append("Or [BoletoConfirmado].[StatusBanco_Bol] Is NULL )")

            ' Grouping by every selected column collapses rows duplicated by the one-to-many joins
            ' (several clients, ranked rows) into one per boleto. Any change to the result columns
            ' must be mirrored here.
            tmpAndOrExistsMaxNumBoletosMostrados.Append("GROUP BY [Boleto].[DataEmis_Bol], [Boleto].[Banco_Bol], [Boleto].[SeuNum_Bol],[Boleto].[LocalPgto_Bol], ")
            tmpAndOrExistsMaxNumBoletosMostrados.Append("[boleto].[LinhaDigitavel_Bol],[Boleto].[DataGera_Bol], [Boleto].[AgCodCed_Bol], [Boleto].[DataGera_Bol],")
            tmpAndOrExistsMaxNumBoletosMostrados.Append("[boleto].[NossoNum_Bol], [boleto].[Instrucao_Bol],[boleto].[Banco_Bol],[boleto].[Carteira_Bol],[Nome_banco],")
            tmpAndOrExistsMaxNumBoletosMostrados.Append("[Desc_emp],[Descr_obr],[boleto].[ValDoc_Bol], [boleto].[DataVenc_bol],[boleto].[CampoLivre_Bol],[ObraPrc_Rea],")
            tmpAndOrExistsMaxNumBoletosMostrados.Append("[Empresa_rea],[NumVendPrc_Rea],[boleto].[DataEnvioPorEmail_bol], [boleto].[DataReenvioPorEmail_bol] ")

            ' GenerateSQL joins the added where parameters with AND. A newline, the tail and UNION
            ' then follow; UNION also removes rows that are identical across both halves.
            sSQL.AppendLine(objRecebAuto.Query.GenerateSQL("AND"))
            sSQL.Append(tmpAndOrExistsMaxNumBoletosMostrados.ToString() & vbCrLf & " UNION " & vbCrLf)

            ' This is the proposal half. It uses the same column list and order as the sales half
            ' so that UNION lines them up by position.
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[DataEmis_Bol")
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[ValDoc_Bol")
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[Banco_Bol")
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[SeuNum_Bol")
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[DataVenc_bol")
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[LocalPgto_Bol")
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[LinhaDigitavel_Bol")
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[DataGera_Bol")
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[AgCodCed_Bol")
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[DataGera_Bol")
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[NossoNum_Bol")
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[Instrucao_Bol")
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[Carteira_Bol")
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[CampoLivre_Bol")
            objPropostaRecebAuto.Query.AddResultColumn("Nome_banco")
            objPropostaRecebAuto.Query.AddResultColumn("Desc_emp")
            objPropostaRecebAuto.Query.AddResultColumn("Descr_obr")
            ' Company, work and proposal number are aliased to the sales column names, so each
            ' output row carries Empresa_rea, ObraPrc_Rea and NumVendPrc_Rea whichever half it
            ' came from.
            objPropostaRecebAuto.Query.AddResultColumn(Repositorio.PropostaVenda.ColumnNames.Empresa_pven, Repositorio.RecebAuto.ColumnNames.Empresa_rea)
            objPropostaRecebAuto.Query.AddResultColumn(Repositorio.PropostaVenda.ColumnNames.Obra_pven, Repositorio.RecebAuto.ColumnNames.ObraPrc_Rea)
            objPropostaRecebAuto.Query.AddResultColumn(Repositorio.PropostaRecebAuto.ColumnNames.NumProp_rea, Repositorio.RecebAuto.ColumnNames.NumVendPrc_Rea)
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[DataEnvioPorEmail_bol")
            objPropostaRecebAuto.Query.AddResultExpression(" CASE WHEN Boleto.DataEnvioPorEmail_bol Is NULL THEN '0-Não' ELSE '1-Sim' END AS BoletoEnviado")
            objPropostaRecebAuto.Query.AddResultColumn("Boleto].[DataReenvioPorEmail_bol")

            objPropostaRecebAuto.Joins.Add("Boleto", DAL.JoinParameter.enumJoinType.JoinInner)
            objPropostaRecebAuto.Joins("Boleto").SeuNum_rea.JoinColumn = Repositorio.Boleto.ColumnNames.SeuNum_Bol
            objPropostaRecebAuto.Joins("Boleto").Banco_rea.JoinColumn = Repositorio.Boleto.ColumnNames.Banco_Bol

            ' Proposal receivables reach PropostaVenda by proposal number. In this half, the
            ' company and work joins are driven from PropostaVenda's columns rather than from the
            ' receivable row.
            objPropostaRecebAuto.Joins.Add("PropostaVenda", DAL.JoinParameter.enumJoinType.JoinInner)
            objPropostaRecebAuto.Joins("PropostaVenda").NumProp_rea.JoinColumn = Repositorio.PropostaVenda.ColumnNames.NumProp_pven

            objPropostaRecebAuto.Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.JoinInner)
            objPropostaRecebAuto.Joins("Empresas").AddJoinCondition(objPropostaRecebAuto.Joins.Item("PropostaVenda"), Repositorio.PropostaVenda.Parameters.Empresa_pven, WhereParameter.Operand.Equal).JoinColumn = Repositorio.Empresas.ColumnNames.Codigo_emp

            objPropostaRecebAuto.Joins.Add("Obras", DAL.JoinParameter.enumJoinType.JoinInner)
            objPropostaRecebAuto.Joins("Obras").AddJoinCondition(objPropostaRecebAuto.Joins.Item("PropostaVenda"), Repositorio.PropostaVenda.Parameters.Obra_pven, WhereParameter.Operand.Equal).JoinColumn = Repositorio.Obras.ColumnNames.Cod_obr
            objPropostaRecebAuto.Joins("Obras").AddJoinCondition(objPropostaRecebAuto.Joins.Item("PropostaVenda"), Repositorio.PropostaVenda.Parameters.Empresa_pven, WhereParameter.Operand.Equal).JoinColumn = Repositorio.Obras.ColumnNames.Empresa_obr

            objPropostaRecebAuto.Joins.Add("Bancos", DAL.JoinParameter.enumJoinType.JoinInner)
            objPropostaRecebAuto.Joins("Bancos").Banco_rea.JoinColumn = Repositorio.Bancos.ColumnNames.Numero_banco

            ' PropostaClientes and Prospect are inner joins, so only proposals with a client
            ' linked to a prospect contribute rows. Several clients on one proposal are collapsed
            ' by the GROUP BY tail.
            objPropostaRecebAuto.Joins.Add("PropostaClientes", DAL.JoinParameter.enumJoinType.JoinInner)
            objPropostaRecebAuto.Joins("PropostaClientes").AddJoinCondition(objPropostaRecebAuto.Joins.Item("PropostaVenda"), Repositorio.PropostaVenda.Parameters.NumProp_pven, WhereParameter.Operand.Equal).JoinColumn = Repositorio.PropostaClientes.ColumnNames.NumProp_pcli

            objPropostaRecebAuto.Joins.Add("Prospect", DAL.JoinParameter.enumJoinType.JoinInner)
            objPropostaRecebAuto.Joins("Prospect").AddJoinCondition(objPropostaRecebAuto.Joins.Item("PropostaClientes"), Repositorio.PropostaClientes.Parameters.NumPptCliente_pcli, WhereParameter.Operand.Equal).JoinColumn = "Num_ppt"

            Dim strQueryProposta As New StringBuilder
            strQueryProposta.Append("SELECT BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol, MAX(BoletoConfirmado.Num_Bol) AS Num_Bol ")
            strQueryProposta.Append("FROM   BoletoConfirmado ")
            strQueryProposta.Append("GROUP BY BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol ")
            ' Applies the same latest-confirmation derived table and left join as the sales half,
            ' this time to this half's boletos.
            objPropostaRecebAuto.Joins.Add(strQuery.ToString(), "UltimoBoleto", DAL.JoinParameter.enumJoinType.JoinLeft, True)
            objPropostaRecebAuto.Joins("UltimoBoleto").AddJoinCondition(objPropostaRecebAuto.Joins.Item("Boleto"), Repositorio.Boleto.Parameters.Banco_Bol, DAL.WhereParameter.Operand.Equal).JoinColumn = "Banco_Bol"
            objPropostaRecebAuto.Joins("UltimoBoleto").AddJoinCondition(objPropostaRecebAuto.Joins.Item("Boleto"), Repositorio.Boleto.Parameters.SeuNum_Bol, DAL.WhereParameter.Operand.Equal).JoinColumn = "SeuNum_Bol"

            objPropostaRecebAuto.Joins.Add("BoletoConfirmado", DAL.JoinParameter.enumJoinType.JoinLeft)
            objPropostaRecebAuto.Joins("BoletoConfirmado").AddJoinCondition(objPropostaRecebAuto.Joins.Item("UltimoBoleto"), Repositorio.BoletoConfirmado.Parameters.Banco_Bol, DAL.WhereParameter.Operand.Equal).JoinColumn = "Banco_Bol"
            objPropostaRecebAuto.Joins("BoletoConfirmado").AddJoinCondition(objPropostaRecebAuto.Joins.Item("UltimoBoleto"), Repositorio.BoletoConfirmado.Parameters.SeuNum_Bol, DAL.WhereParameter.Operand.Equal).JoinColumn = "SeuNum_Bol"
            objPropostaRecebAuto.Joins("BoletoConfirmado").AddJoinCondition(objPropostaRecebAuto.Joins.Item("UltimoBoleto"), Repositorio.BoletoConfirmado.Parameters.Num_Bol, DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_Bol"

            If mostrarApenasUltimoBoleto Then

                Dim cond As New StringBuilder()
                cond.Append("   SELECT RA.*  ")
                cond.Append("       FROM   (  ")
                cond.Append("               SELECT DISTINCT Boleto.*  ")
                cond.Append(" , RANK() OVER(PARTITION BY Empresa_Rea,ObraPrc_Rea,NumVendPrc_Rea,TipoPrc_Rea,NumParcPrc_Rea,NumParcGerPrc_Rea,Banco_Rea ")
                cond.Append("    ORDER   BY Boleto.DataGera_Bol DESC, Banco_Rea, SeuNum_Rea DESC) RowNumber  ")
                cond.Append("     FROM  ")
                cond.Append("         (")
                ' The subquery renames the proposal receivable columns to the RecebAuto names so
                ' the same RANK partition and ordering text works unchanged. PropostaParcela is
                ' joined to match receivables to installments of their proposal.
                cond.Append("  " & vbTab & "   SELECT SeuNum_rea, Banco_rea, NumParcPpar_rea as NumParcPrc_Rea, ")
                cond.Append("  " & vbTab & "   TipoPpar_rea as TipoPrc_Rea, NumParcGerPpar_rea as NumParcGerPrc_Rea, Empresa_pven as Empresa_rea, ")
                cond.Append("  " & vbTab & "   Obra_pven as ObraPrc_Rea , NumProp_rea as NumVendPrc_Rea, Agrupado_rea, DataEmis_rea, ")
                cond.Append("  " & vbTab & "   ValorPar_rea, Status_rea, ComRes_rea, ValorRes_rea as ValRes_Rea,  ")
                cond.Append("  " & vbTab & "   DataGera_rea, NumArq_rea, StatusCarteira_rea,  ")
                cond.Append("  " & vbTab & "   Antecipado_rea, ValDesc_rea, ValRecebido_rea, ")
                cond.Append("  " & vbTab & "   ValDescontoCondicional_rea, DataLimiteDescCond_rea ")
                cond.Append("  " & vbTab & vbTab & vbTab & "FROM   (    ")
                cond.Append("  " & vbTab & vbTab & vbTab & vbTab & "SELECT PropostaRecebAuto.*, propostaVenda.Empresa_pven, propostaVenda.Obra_pven ")
                cond.Append("  " & vbTab & vbTab & vbTab & vbTab & vbTab & "FROM propostaVenda   ")
                cond.Append("  " & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "INNER JOIN PropostaParcela ")
                cond.Append("  " & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "ON  NumProp_ppar = propostaVenda.NumProp_pven ")
                cond.Append("  " & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "INNER JOIN PropostaRecebAuto ")
                cond.Append("  " & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "ON  NumProp_ppar = NumProp_rea ")
                cond.Append("  " & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "AND Tipo_pPar = TipoPpar_rea ")
                cond.Append("  " & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "AND NumParc_ppar = NumParcPpar_rea ")
                cond.Append("  " & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "AND NumParcGer_ppar = NumParcGerPpar_rea    ) AS PropostaRecebAuto ")
                cond.Append("  " & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & ") AS RecebAuto")
                cond.Append("          INNER JOIN   Boleto      ")
                cond.Append("  " & vbTab & vbTab & "ON  RecebAuto.SeuNum_Rea = Boleto.SeuNum_Bol  ")
                cond.Append("  " & vbTab & vbTab & "AND RecebAuto.Banco_Rea = Boleto.Banco_Bol  ")
                cond.Append("  " & vbTab & vbTab & ") RA  ")
                objPropostaRecebAuto.Joins.Add(cond.ToString(), "UltimoBolet", DAL.JoinParameter.enumJoinType.JoinInner, True)
                objPropostaRecebAuto.Joins("UltimoBolet").AddJoinCondition(objPropostaRecebAuto.Joins.Item("Boleto"), Repositorio.BoletoConfirmado.Parameters.SeuNum_Bol, DAL.WhereParameter.Operand.Equal).JoinColumn = "SeuNum_Bol"
                objPropostaRecebAuto.Joins("UltimoBolet").AddJoinCondition(objPropostaRecebAuto.Joins.Item("Boleto"), Repositorio.BoletoConfirmado.Parameters.Banco_Bol, DAL.WhereParameter.Operand.Equal).JoinColumn = "Banco_Bol"
                objPropostaRecebAuto.Joins("UltimoBolet").AddJoinCondition(objPropostaRecebAuto.Joins.Item(""), DAL.UAUADODBUtil.CriaADODBAParameter("@1", SqlDbType.Int, 0), DAL.WhereParameter.Operand.Equal).JoinColumn = "RowNumber"

            End If

            ' PropostaVenda where parameters filter this half by company and work. As in the sales
            ' half, values are inlined and the work code is quoted with its quotes doubled.
            Dim tmpPropostaPag As New Repositorio.PropostaVenda

            tmpPropostaPag.Where.Empresa_pven.Value = empresa
            tmpPropostaPag.Where.Empresa_pven.UseParameter = False
            objPropostaRecebAuto.Query.AddWhereParemeter(tmpPropostaPag.Where.Empresa_pven)

            tmpPropostaPag.Where.Obra_pven.Value = "'" & Replace(obra, "'", "''") & "'"
            tmpPropostaPag.Where.Obra_pven.UseParameter = False
            objPropostaRecebAuto.Query.AddWhereParemeter(tmpPropostaPag.Where.Obra_pven)

            ' The proposal number is compared with the venda argument, so this half returns the
            ' proposal that shares the sale's number. The value is set on objPropostaRecebAuto's
            ' own Where, like the company in the sales half.
            objPropostaRecebAuto.Where.NumProp_rea.Value = venda
            objPropostaRecebAuto.Where.NumProp_rea.UseParameter = False

            'a cláusula Where da coluna NossoNum_Bol sem valor foi incluída para validação dos links de boletos, pois os mesmos são tratados na virtualização
            'como boletos CNAB e por isso precisam estar diferentes de nulo e ''
            objBoleto.Where.NossoNum_Bol.Operator = WhereParameter.Operand.NotEqual
            ' objBoleto is reused from the sales half. Its parameters are reassigned only after
            ' the sales SQL has already been turned into text in sSQL.
            objBoleto.Where.NossoNum_Bol.Value = "''"
            objBoleto.Where.NossoNum_Bol.UseParameter = False
            objPropostaRecebAuto.Query.AddWhereParemeter(objBoleto.Where.NossoNum_Bol)

            'a nova cláusula Where da OrigemBoleto_Bol foi incluída para verificação se o boleto é proveniente de remessa, na qual o valor da coluna deve ser 1
            objBoleto.Where.OrigemBoleto_bol.Operator = WhereParameter.Operand.Equal
            objBoleto.Where.OrigemBoleto_bol.Value = 1
            objBoleto.Where.OrigemBoleto_bol.UseParameter = False
            objPropostaRecebAuto.Query.AddWhereParemeter(objBoleto.Where.OrigemBoleto_bol)

            Dim col4 As WhereParameter = objBoleto.Where.TearOff.NossoNum_Bol
            col4.Conjuction = WhereParameter.Conj.And
            col4.Operator = WhereParameter.Operand.GreaterThan
            objPropostaRecebAuto.Query.AddWhereParemeter(col3)

            ' Applies the same due-date cutoff as the sales half, built from today's date at the
            ' time of the call.
            If (naoMostraBoletoVencido) Then
                objBoleto.Where.DataVenc_bol.Operator = WhereParameter.Operand.GreaterThanOrEqual
                objBoleto.Where.DataVenc_bol.Value = "'" & Month(Date.Today) & "/" & Day(Date.Today) & "/" & Year(Date.Today) & "'"
                objBoleto.Where.DataVenc_bol.UseParameter = False
                objPropostaRecebAuto.Query.AddWhereParemeter(objBoleto.Where.DataVenc_bol)
            End If

            Dim tmpPropAndOrExistsMaxNumBoletosMostrados As New StringBuilder

            If Not mostrarApenasUltimoBoleto Then
                ' This is the proposal version of the single-receivable EXISTS rule. It is keyed
                ' by company and work from PropostaVenda and by proposal, type and installment
                ' numbers from PropostaRecebAuto, and it refers to the outer query's PropostaVenda
                ' and PropostaRecebAuto tables by those names.
                tmpPropAndOrExistsMaxNumBoletosMostrados.Append("AND EXISTS ( ")
                tmpPropAndOrExistsMaxNumBoletosMostrados.Append("Select COUNT(*) As Total ")
                tmpPropAndOrExistsMaxNumBoletosMostrados.Append("FROM PropostaRecebAuto As Receb ")
                tmpPropAndOrExistsMaxNumBoletosMostrados.Append("INNER Join PropostaVenda As Prop ")
                tmpPropAndOrExistsMaxNumBoletosMostrados.Append("     On Receb.NumProp_rea = Prop.NumProp_pven ")
                tmpPropAndOrExistsMaxNumBoletosMostrados.Append("WHERE Prop.Empresa_pven = PropostaVenda.Empresa_pven ")
                tmpPropAndOrExistsMaxNumBoletosMostrados.Append("     And Prop.Obra_pven = PropostaVenda.Obra_pven ")
                tmpPropAndOrExistsMaxNumBoletosMostrados.Append("     And Receb.NumProp_rea = PropostaRecebAuto.NumProp_rea ")
                tmpPropAndOrExistsMaxNumBoletosMostrados.Append("     And Receb.TipoPpar_rea = PropostaRecebAuto.TipoPpar_rea ")
                tmpPropAndOrExistsMaxNumBoletosMostrados.Append("     And Receb.NumParcGerPpar_rea = PropostaRecebAuto.NumParcGerPpar_rea ")
                tmpPropAndOrExistsMaxNumBoletosMostrados.Append("     And Receb.NumParcPpar_rea = PropostaRecebAuto.NumParcPpar_rea ")
                tmpPropAndOrExistsMaxNumBoletosMostrados.Append("     GROUP BY Prop.Empresa_pven, Receb.NumParcPpar_rea, Receb.TipoPpar_rea,")
                tmpPropAndOrExistsMaxNumBoletosMostrados.Append("              Receb.NumParcGerPpar_rea, Prop.Obra_pven, Receb.NumProp_rea ")
                tmpPropAndOrExistsMaxNumBoletosMostrados.Append("HAVING COUNT(*) = 1 )")

            End If

            ' Applies the same status filter as the sales half. This tail has no trailing UNION
            ' because it ends the statement.
            tmpPropAndOrExistsMaxNumBoletosMostrados.Append("And (  boletoConfirmado.StatusBanco_Bol IN (0, 1, 2, 3, 4, 6, 10, 11)")
            tmpPropAndOrExistsMaxNumBoletosMostrados.Append("Or [BoletoConfirmado].[StatusBanco_Bol] Is NULL )")

            ' Groups by the proposal source columns (Empresa_pven, Obra_pven, NumProp_rea) rather
            ' than their aliases, because SQL evaluates GROUP BY before SELECT aliases exist.
            tmpPropAndOrExistsMaxNumBoletosMostrados.Append("GROUP BY   [boleto].[DataEmis_Bol], [boleto].[Banco_Bol], [boleto].[SeuNum_Bol], [boleto].[LocalPgto_Bol],")
            tmpPropAndOrExistsMaxNumBoletosMostrados.Append("[boleto].[LinhaDigitavel_Bol], [boleto].[DataGera_Bol],[boleto].[AgCodCed_Bol], [boleto].[DataGera_Bol],")
            tmpPropAndOrExistsMaxNumBoletosMostrados.Append("[boleto].[NossoNum_Bol],[boleto].[Instrucao_Bol],[boleto].[Banco_Bol],[boleto].[Carteira_Bol],[Nome_banco],")
            tmpPropAndOrExistsMaxNumBoletosMostrados.Append("[Desc_emp],[Descr_obr],[boleto].[ValDoc_Bol],[boleto].[DataVenc_bol],[boleto].[CampoLivre_Bol],[Empresa_pven],")
            tmpPropAndOrExistsMaxNumBoletosMostrados.Append("[Obra_pven], [NumProp_rea], [boleto].[DataEnvioPorEmail_bol],[boleto].[DataReenvioPorEmail_bol]")

            sSQL.AppendLine(objPropostaRecebAuto.Query.GenerateSQL("AND"))
            sSQL.Append(tmpPropAndOrExistsMaxNumBoletosMostrados.ToString())

            ' Runs the full two-part statement through the proposal repository's LoadSqlRecordset.
            ' The recordset's column names come from the sales half's SELECT list.
            rs = objPropostaRecebAuto.LoadSqlRecordset(sSQL.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            ' Rethrows the caught exception to the caller; no cleanup or logging happens here.
            Throw ex
        End Try

        Return rs

    End Function

End Class

End Namespace
