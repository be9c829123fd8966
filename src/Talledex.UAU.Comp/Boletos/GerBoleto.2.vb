' Builds and runs one SQL query that lists a customer's boletos with bank, company and project
' descriptions and whether each was sent by e-mail. It assembles two SELECTs with the repository
' query builders: one reaches boletos through sales receivables (RecebAuto and VendaClientes), the
' other through proposal receivables (PropostaRecebAuto, PropostaVenda and Prospect). Each SELECT
' gets hand-written EXISTS, status and GROUP BY text, and the two are joined with UNION and
' ordered by due date. Both branches reuse one Boleto where-parameter object, reconfigured in
' between, and both filter on the latest BoletoConfirmado row per slip.
Imports System.Text
Imports Talledex.UAU.Comp.Boletos
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace Boletos
Partial Public Class GerBoleto

    ''' <summary>
    ''' Returns the recordset of the combined query. codCliente selects the customer in both
    ''' branches. naoMostraBoletoVencido drops slips due before today. When tipoUsuario is 0,
    ''' usuario limits the rows to the projects that ObrUsr lists for that user. Any exception is
    ''' rethrown, so a recordset is returned only after the query ran.
    ''' </summary>
    Public Function ConsultarBoletosCliente(codCliente As Integer, naoMostraBoletoVencido As Boolean, usuario As String, tipoUsuario As Integer) As Recordset
        Dim objRecebAuto As New Repositorio.RecebAuto
        Dim objBoleto As New Repositorio.Boleto
        Dim objBoletoConfirmado As New Repositorio.BoletoConfirmado
        Dim objvenda As New Repositorio.VendaClientes
        Dim objPropRecebAuto As New Repositorio.PropostaRecebAuto
        Dim objPropostaClientes As New Repositorio.PropostaClientes
        ' This placeholder is replaced by the loaded recordset near the end of the method.
        Dim result As New Recordset
        Dim sqlResult As New StringBuilder()

        Try

            ' The "Boleto].[Col" form relies on the builder wrapping the name in outer brackets,
            ' which yields [Boleto].[Col] and qualifies columns that exist in several joined
            ' tables. This column order must match the proposal branch below, because UNION pairs
            ' columns by position.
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
            objRecebAuto.Query.AddResultColumn("Boleto].[NumArq_Bol")
            objRecebAuto.Query.AddResultColumn("Nome_banco")
            objRecebAuto.Query.AddResultColumn("Desc_emp")
            objRecebAuto.Query.AddResultColumn("Descr_obr")
            objRecebAuto.Query.AddResultColumn("Empresa_rea")
            objRecebAuto.Query.AddResultColumn("ObraPrc_Rea")
            objRecebAuto.Query.AddResultColumn("NumVendPrc_Rea")
            objRecebAuto.Query.AddResultColumn("Boleto].[DataEnvioPorEmail_bol")
            ' The flag column reads '0-Não' or '1-Sim' so that it sorts and displays as text. It
            ' must stay identical in both branches for UNION to line up.
            objRecebAuto.Query.AddResultExpression(" CASE WHEN Boleto.DataEnvioPorEmail_bol IS NULL THEN '0-Não' ELSE '1-Sim' END AS BoletoEnviado")
            objRecebAuto.Query.AddResultColumn("Boleto].[DataReenvioPorEmail_bol")

            objRecebAuto.Joins.Add("Boleto", JoinParameter.enumJoinType.InnerJoin)
            ' A RecebAuto row matches its slip by the pair of slip number and bank, not by either
            ' one alone.
            objRecebAuto.Joins("Boleto").SeuNum_Rea.JoinColumn = "SeuNum_Bol"
            objRecebAuto.Joins("Boleto").Banco_Rea.JoinColumn = "Banco_Bol"

            objRecebAuto.Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
            objRecebAuto.Joins("Empresas").Empresa_rea.JoinColumn = "Codigo_emp"

            objRecebAuto.Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
            objRecebAuto.Joins("Obras").ObraPrc_Rea.JoinColumn = "Cod_obr"
            ' Obras is keyed by company and project together, so both columns are needed to avoid
            ' matching a project code from another company.
            objRecebAuto.Joins("Obras").Empresa_rea.JoinColumn = "Empresa_obr"

            objRecebAuto.Joins.Add("Bancos", JoinParameter.enumJoinType.InnerJoin)
            objRecebAuto.Joins("Bancos").Banco_Rea.JoinColumn = "Numero_banco"

            'Join com VendaClientes
            objRecebAuto.Joins.Add("VendaClientes", JoinParameter.enumJoinType.InnerJoin)
            objRecebAuto.Joins("VendaClientes").Empresa_rea.JoinColumn = "Empresa_cven"
            objRecebAuto.Joins("VendaClientes").ObraPrc_Rea.JoinColumn = "Obra_CVen"
            ' The sale is found by company, project and sale number. The customer filter further
            ' down is applied to this joined VendaClientes row.
            objRecebAuto.Joins("VendaClientes").NumVendPrc_Rea.JoinColumn = "Num_CVen"

            ' Incluindo o join que busca a última confirmação de envio do boleto que consta na BoletoConfirmado (Sub-select)
            Dim sqlJoinStr As New StringBuilder
            ' The subquery keeps one row per slip (bank, slip number) holding the highest Num_Bol.
            ' The next join then picks only that latest confirmation row, not every historical
            ' one.
            sqlJoinStr.Append("SELECT BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol, MAX(BoletoConfirmado.Num_Bol) AS Num_Bol ")
            sqlJoinStr.Append("FROM   BoletoConfirmado ")
            sqlJoinStr.Append("GROUP BY BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol ")

            objRecebAuto.Joins.Add(sqlJoinStr.ToString, "UltimoBoleto", JoinParameter.enumJoinType.LeftJoin, True)
            objRecebAuto.Joins("UltimoBoleto").AddJoinCondition(objRecebAuto.Joins("Boleto"), _Boleto.Parameters.Banco_Bol, WhereParameter.Operand.Equal).JoinColumn = "Banco_Bol"
            objRecebAuto.Joins("UltimoBoleto").AddJoinCondition(objRecebAuto.Joins("Boleto"), _Boleto.Parameters.SeuNum_Bol, WhereParameter.Operand.Equal).JoinColumn = "SeuNum_Bol"

            ' Left joins keep slips that have no confirmation yet; their BoletoConfirmado columns
            ' come back NULL, which the status filter below accepts.
            objRecebAuto.Joins.Add("BoletoConfirmado", JoinParameter.enumJoinType.LeftJoin)
            objRecebAuto.Joins("BoletoConfirmado").AddJoinCondition(objRecebAuto.Joins("UltimoBoleto"), _BoletoConfirmado.Parameters.Banco_Bol, WhereParameter.Operand.Equal).JoinColumn = "Banco_Bol"
            objRecebAuto.Joins("BoletoConfirmado").AddJoinCondition(objRecebAuto.Joins("UltimoBoleto"), _BoletoConfirmado.Parameters.SeuNum_Bol, WhereParameter.Operand.Equal).JoinColumn = "SeuNum_Bol"
            objRecebAuto.Joins("BoletoConfirmado").AddJoinCondition(objRecebAuto.Joins("UltimoBoleto"), _BoletoConfirmado.Parameters.Num_Bol, WhereParameter.Operand.Equal).JoinColumn = "Num_Bol"

            'Se o usuário do portal for Financeiro, deve pegar apenas as obras que ele pode ser acessadas
            If tipoUsuario = 0 Then
                ' Single quotes in the user name are doubled so it stays inside the SQL literal;
                ' for example ab'c becomes ab''c.
                objRecebAuto.Joins.Add("SELECT * FROM ObrUsr WHERE ObrUsr.Usr_uo = '" & Replace(usuario, "'", "''") & "'", "ObrUsr", JoinParameter.enumJoinType.InnerJoin, True)
                objRecebAuto.Joins("ObrUsr").Empresa_rea.JoinColumn = "Emp_uo"
                objRecebAuto.Joins("ObrUsr").ObraPrc_Rea.JoinColumn = "Obr_uo"
            End If

            ' UseParameter = False makes the builder write the value straight into the SQL text
            ' instead of as a parameter. The whole text is later run as a single string with no
            ' parameters (Nothing is passed at the end).
            objvenda.Where.Cliente_CVen.Value = codCliente
            objvenda.Where.Cliente_CVen.UseParameter = False
            ' The where parameter comes from a separate VendaClientes object but is added to the
            ' RecebAuto query, where it applies to the VendaClientes join above.
            objRecebAuto.Query.AddWhereParemeter(objvenda.Where.Cliente_CVen)

            objvenda.Where.Tipo_Cven.Value = 0
            objvenda.Where.Tipo_Cven.UseParameter = False
            objRecebAuto.Query.AddWhereParemeter(objvenda.Where.Tipo_Cven)

            ' Boleto Automático não tem o campo NossoNum_Bol
            objBoleto.Where.NossoNum_Bol.Operator = WhereParameter.Operand.Different
            ' Value "''" with UseParameter off writes the SQL empty-string literal, giving
            ' NossoNum_Bol <> ''.
            objBoleto.Where.NossoNum_Bol.Value = "''"
            objBoleto.Where.NossoNum_Bol.UseParameter = False
            ' The parentheses group the three slip conditions. The third uses Or, so under SQL
            ' precedence a row passes if it has a nosso número and the origin rule holds, or if
            ' its nosso número is null or empty. This assumes the first two conditions are joined
            ' by AND.
            objRecebAuto.Query.OpenParenthesis()
            objRecebAuto.Query.AddWhereParemeter(objBoleto.Where.NossoNum_Bol)

            ' Contas Automáticas
            objBoleto.Where.OrigemBoleto_bol.Operator = WhereParameter.Operand.Different
            ' This branch excludes OrigemBoleto_bol = 1, and the proposal branch requires it. A
            ' slip of origin 1 with a nosso número can therefore only come through the proposal branch.
            objBoleto.Where.OrigemBoleto_bol.Value = 1
            objBoleto.Where.OrigemBoleto_bol.UseParameter = False
            objRecebAuto.Query.AddWhereParemeter(objBoleto.Where.OrigemBoleto_bol)

            Dim tearOffNossoNum As WhereParameter = objBoleto.Where.TearOff.NossoNum_Bol
            tearOffNossoNum.Conjuction = WhereParameter.Conj.Or
            tearOffNossoNum.Operator = WhereParameter.Operand.NullOrEmpty
            objRecebAuto.Query.AddWhereParemeter(tearOffNossoNum)
            objRecebAuto.Query.CloseParenthesis()

            ' Join para deixar só os boletos não vencidos
            If naoMostraBoletoVencido = True Then
                objBoleto.Where.DataVenc_bol.Operator = WhereParameter.Operand.GreaterThanOrEqual
                ' The literal is built in month/day/year order; for the third month and ninth day
                ' it reads '3/9/' followed by the year. DataVenc_bol >= that literal keeps slips
                ' due today or later.
                objBoleto.Where.DataVenc_bol.Value = "'" & Month(Date.Today) & "/" & Microsoft.VisualBasic.Day(Date.Today) & "/" & Year(Date.Today) & "'"
                objBoleto.Where.DataVenc_bol.UseParameter = False
                objRecebAuto.Query.AddWhereParemeter(objBoleto.Where.DataVenc_bol)
            End If

            ' This text is appended right after the generated WHERE clause, which is why it begins
            ' with AND. It relies on the builder having emitted a WHERE, which the customer filter
            ' always provides.
            Dim whereExistRecebAuto As New System.Text.StringBuilder
            whereExistRecebAuto.Append("AND EXISTS ( ")
            ' The correlated subquery counts RecebAuto rows with the same company, project, sale,
            ' type and installment keys as the outer row. HAVING COUNT(*) = 1 makes EXISTS true
            ' only when that installment has exactly one receipt row; two rows give a count of 2
            ' and exclude it.
            whereExistRecebAuto.Append("SELECT COUNT(*) AS Total ")
            whereExistRecebAuto.Append("FROM RecebAuto AS Receb ")
            whereExistRecebAuto.Append("WHERE Receb.Empresa_rea = RecebAuto.Empresa_rea ")
            whereExistRecebAuto.Append("    AND Receb.ObraPrc_Rea = RecebAuto.ObraPrc_Rea ")
            whereExistRecebAuto.Append("    AND Receb.NumVendPrc_Rea = RecebAuto.NumVendPrc_Rea ")
            whereExistRecebAuto.Append("    AND Receb.TipoPrc_Rea = RecebAuto.TipoPrc_Rea ")
            whereExistRecebAuto.Append("    AND Receb.NumParcGerPrc_Rea = RecebAuto.NumParcGerPrc_Rea ")
            whereExistRecebAuto.Append("    AND Receb.NumParcPrc_Rea = RecebAuto.NumParcPrc_Rea ")
            whereExistRecebAuto.Append("    GROUP BY Receb.Empresa_rea, Receb.NumParcPrc_Rea, Receb.TipoPrc_Rea,")
            whereExistRecebAuto.Append("    Receb.NumParcGerPrc_Rea, Receb.ObraPrc_Rea, Receb.NumVendPrc_Rea ")
            whereExistRecebAuto.Append("HAVING COUNT(*) = 1 )")

            ' This tests the latest confirmation's bank status against the listed codes. The IS
            ' NULL arm keeps slips with no confirmation row from the left joins.
            whereExistRecebAuto.Append("And ( boletoConfirmado.StatusBanco_Bol IN (0, 1, 2, 3, 4, 6, 10, 11)")
            whereExistRecebAuto.Append("Or [BoletoConfirmado].[StatusBanco_Bol] Is NULL )")

            ' The GROUP BY lists every selected column, so rows repeated by the joins collapse
            ' into one per slip. Adding a result column above means adding it here too, or the
            ' query will not run.
            whereExistRecebAuto.Append("GROUP BY [Boleto].[DataEmis_Bol], [Boleto].[NumArq_Bol], [Boleto].[Banco_Bol], [Boleto].[SeuNum_Bol],[Boleto].[LocalPgto_Bol], ")
            whereExistRecebAuto.Append("[boleto].[LinhaDigitavel_Bol],[Boleto].[DataGera_Bol], [Boleto].[AgCodCed_Bol], [Boleto].[DataGera_Bol],")
            whereExistRecebAuto.Append("[boleto].[NossoNum_Bol], [boleto].[Instrucao_Bol],[boleto].[Banco_Bol],[boleto].[Carteira_Bol],[Nome_banco],")
            whereExistRecebAuto.Append("[Desc_emp],[Descr_obr],[boleto].[ValDoc_Bol], [boleto].[DataVenc_bol],[boleto].[CampoLivre_Bol],[ObraPrc_Rea],")
            whereExistRecebAuto.Append("[Empresa_rea],[NumVendPrc_Rea],[boleto].[DataEnvioPorEmail_bol], [boleto].[DataReenvioPorEmail_bol] ")

            ' This branch is rendered to text before objBoleto's where parameters are reset for
            ' the proposal branch. Its SQL therefore keeps the settings it was built with.
            sqlResult.AppendLine(objRecebAuto.Query.GenerateSQL("AND"))
            ' UNION also removes rows that come out identical from both branches.
            sqlResult.Append(whereExistRecebAuto.ToString() & vbCrLf & " UNION " & vbCrLf)

            objPropRecebAuto.Query.AddResultColumn("Boleto].[DataEmis_Bol")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[ValDoc_Bol")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[Banco_Bol")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[SeuNum_Bol")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[DataVenc_bol")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[LocalPgto_Bol")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[LinhaDigitavel_Bol")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[DataGera_Bol")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[AgCodCed_Bol")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[DataGera_Bol")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[NossoNum_Bol")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[Instrucao_Bol")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[Carteira_Bol")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[CampoLivre_Bol")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[NumArq_Bol")
            objPropRecebAuto.Query.AddResultColumn("Nome_banco")
            objPropRecebAuto.Query.AddResultColumn("Desc_emp")
            objPropRecebAuto.Query.AddResultColumn("Descr_obr")
            ' Aliases give the proposal columns the same names as the sales branch's company,
            ' project and sale columns. NumVendPrc_Rea then carries a proposal number in these
            ' rows.
            objPropRecebAuto.Query.AddResultColumn("Empresa_pven", "Empresa_rea")
            objPropRecebAuto.Query.AddResultColumn("Obra_pven", "ObraPrc_Rea")
            objPropRecebAuto.Query.AddResultColumn("NumProp_rea", "NumVendPrc_Rea")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[DataEnvioPorEmail_bol")
            objPropRecebAuto.Query.AddResultExpression(" CASE WHEN Boleto.DataEnvioPorEmail_bol Is NULL THEN '0-Não' ELSE '1-Sim' END AS BoletoEnviado")
            objPropRecebAuto.Query.AddResultColumn("Boleto].[DataReenvioPorEmail_bol")

            objPropRecebAuto.Joins.Add("Boleto", JoinParameter.enumJoinType.InnerJoin)
            objPropRecebAuto.Joins("Boleto").SeuNum_rea.JoinColumn = "SeuNum_Bol"
            objPropRecebAuto.Joins("Boleto").Banco_rea.JoinColumn = "Banco_Bol"

            objPropRecebAuto.Joins.Add("PropostaVenda", JoinParameter.enumJoinType.InnerJoin)
            objPropRecebAuto.Joins("PropostaVenda").NumProp_rea.JoinColumn = "NumProp_pven"

            objPropRecebAuto.Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
            ' In this branch company and project come from PropostaVenda, since PropostaRecebAuto
            ' is joined to it only by proposal number.
            objPropRecebAuto.Joins("Empresas").AddJoinCondition(objPropRecebAuto.Joins("PropostaVenda"), _PropostaVenda.Parameters.Empresa_pven, WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"

            objPropRecebAuto.Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
            objPropRecebAuto.Joins("Obras").AddJoinCondition(objPropRecebAuto.Joins("PropostaVenda"), _PropostaVenda.Parameters.Obra_pven, WhereParameter.Operand.Equal).JoinColumn = "Cod_obr"
            objPropRecebAuto.Joins("Obras").AddJoinCondition(objPropRecebAuto.Joins("PropostaVenda"), _PropostaVenda.Parameters.Empresa_pven, WhereParameter.Operand.Equal).JoinColumn = "Empresa_obr"

            objPropRecebAuto.Joins.Add("Bancos", JoinParameter.enumJoinType.InnerJoin)
            objPropRecebAuto.Joins("Bancos").Banco_rea.JoinColumn = "Numero_banco"

            objPropRecebAuto.Joins.Add("PropostaClientes", JoinParameter.enumJoinType.InnerJoin)
            objPropRecebAuto.Joins("PropostaClientes").AddJoinCondition(objPropRecebAuto.Joins("PropostaVenda"), _PropostaVenda.Parameters.NumProp_pven, WhereParameter.Operand.Equal).JoinColumn = "NumProp_pcli"

            objPropRecebAuto.Joins.Add("Prospect", JoinParameter.enumJoinType.InnerJoin)
            ' The proposal reaches the customer through PropostaClientes and Prospect. The
            ' customer code is then matched on Prospect.CodPes_ppt, not on a sale.
            objPropRecebAuto.Joins("Prospect").AddJoinCondition(objPropRecebAuto.Joins("PropostaClientes"), _PropostaClientes.Parameters.NumPptCliente_pcli, WhereParameter.Operand.Equal).JoinColumn = "Num_ppt"
            ' Incluindo o join que busca a última confirmação de envio do boleto que consta na BoletoConfirmado (Sub-select)

            Dim sqlJoinStr2 As New StringBuilder
            sqlJoinStr2.Append("SELECT BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol, MAX(BoletoConfirmado.Num_Bol) AS Num_Bol ")
            sqlJoinStr2.Append("FROM   BoletoConfirmado ")
            sqlJoinStr2.Append("GROUP BY BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol ")

            ' As in the sales branch, the derived table is aliased UltimoBoleto and joined on bank
            ' and slip number, so only the latest confirmation is considered.
            objPropRecebAuto.Joins.Add(sqlJoinStr.ToString, "UltimoBoleto", JoinParameter.enumJoinType.LeftJoin, True)
            objPropRecebAuto.Joins("UltimoBoleto").AddJoinCondition(objPropRecebAuto.Joins("Boleto"), _Boleto.Parameters.Banco_Bol, WhereParameter.Operand.Equal).JoinColumn = "Banco_Bol"
            objPropRecebAuto.Joins("UltimoBoleto").AddJoinCondition(objPropRecebAuto.Joins("Boleto"), _Boleto.Parameters.SeuNum_Bol, WhereParameter.Operand.Equal).JoinColumn = "SeuNum_Bol"

            objPropRecebAuto.Joins.Add("BoletoConfirmado", JoinParameter.enumJoinType.LeftJoin)
            objPropRecebAuto.Joins("BoletoConfirmado").AddJoinCondition(objPropRecebAuto.Joins("UltimoBoleto"), _BoletoConfirmado.Parameters.Banco_Bol, WhereParameter.Operand.Equal).JoinColumn = "Banco_Bol"
            objPropRecebAuto.Joins("BoletoConfirmado").AddJoinCondition(objPropRecebAuto.Joins("UltimoBoleto"), _BoletoConfirmado.Parameters.SeuNum_Bol, WhereParameter.Operand.Equal).JoinColumn = "SeuNum_Bol"
            objPropRecebAuto.Joins("BoletoConfirmado").AddJoinCondition(objPropRecebAuto.Joins("UltimoBoleto"), _BoletoConfirmado.Parameters.Num_Bol, WhereParameter.Operand.Equal).JoinColumn = "Num_Bol"


            'Se o usuário do portal for Financeiro, deve pegar apenas as obras que ele pode ser acessadas
            If tipoUsuario = 0 Then
                ' The same user restriction as the sales branch, but the project keys come from
                ' PropostaVenda.
                objPropRecebAuto.Joins.Add("SELECT * FROM ObrUsr WHERE ObrUsr.Usr_uo = '" & Replace(usuario, "'", "''") & "'", "ObrUsr", JoinParameter.enumJoinType.InnerJoin, True)
                objPropRecebAuto.Joins("ObrUsr").AddJoinCondition(objPropRecebAuto.Joins("PropostaVenda"), _PropostaVenda.Parameters.Empresa_pven, WhereParameter.Operand.Equal).JoinColumn = "Emp_uo"
                objPropRecebAuto.Joins("ObrUsr").AddJoinCondition(objPropRecebAuto.Joins("PropostaVenda"), _PropostaVenda.Parameters.Obra_pven, WhereParameter.Operand.Equal).JoinColumn = "Obr_uo"
            End If

            Dim objProspect As New Prospect
            objProspect.Where.CodPes_ppt.Value = codCliente
            objProspect.Where.CodPes_ppt.UseParameter = False
            objPropRecebAuto.Query.AddWhereParemeter(objProspect.Where.CodPes_ppt)

            ' Tipo_Pcli = 0 mirrors the Tipo_Cven = 0 filter on sales clients in the first branch.
            objPropostaClientes.Where.Tipo_Pcli.Value = 0
            objPropostaClientes.Where.Tipo_Pcli.UseParameter = False
            objPropRecebAuto.Query.AddWhereParemeter(objPropostaClientes.Where.Tipo_Pcli)

            ' Boleto Automático não tem o campo NossoNum_Bol
            objBoleto.Where.NossoNum_Bol.Operator = WhereParameter.Operand.Different
            objBoleto.Where.NossoNum_Bol.Value = "''"
            objBoleto.Where.NossoNum_Bol.UseParameter = False
            objPropRecebAuto.Query.OpenParenthesis()
            objPropRecebAuto.Query.AddWhereParemeter(objBoleto.Where.NossoNum_Bol)

            ' Contas Automáticas
            objBoleto.Where.OrigemBoleto_bol.Operator = WhereParameter.Operand.Equal
            objBoleto.Where.OrigemBoleto_bol.Value = 1
            objBoleto.Where.OrigemBoleto_bol.UseParameter = False
            objPropRecebAuto.Query.AddWhereParemeter(objBoleto.Where.OrigemBoleto_bol)

            With objBoleto.Where.TearOff.NossoNum_Bol
                .Conjuction = WhereParameter.Conj.Or
                .Operator = WhereParameter.Operand.NullOrEmpty
            End With
            ' The Or/NullOrEmpty grouping matches the sales branch, so slips without a nosso
            ' número can appear in either branch and are merged by UNION.
            objPropRecebAuto.Query.AddWhereParemeter(tearOffNossoNum)
            objPropRecebAuto.Query.CloseParenthesis()

            ' Join para deixar só os boletos não vencidos
            If naoMostraBoletoVencido = True Then
                objBoleto.Where.DataVenc_bol.Operator = WhereParameter.Operand.GreaterThanOrEqual
                objBoleto.Where.DataVenc_bol.Value = "'" & Month(Date.Today) & "/" & Microsoft.VisualBasic.Day(Date.Today) & "/" & Year(Date.Today) & "'"
                objBoleto.Where.DataVenc_bol.UseParameter = False
                objPropRecebAuto.Query.AddWhereParemeter(objBoleto.Where.DataVenc_bol)
            End If

            Dim whereExistPropRecebAuto As New System.Text.StringBuilder
            ' The same single-receipt rule as the sales branch, applied to proposal installments.
            ' Company and project come from the joined PropostaVenda, because PropostaRecebAuto
            ' has no such columns here.
            whereExistPropRecebAuto.Append("AND EXISTS ( ")
            whereExistPropRecebAuto.Append("Select COUNT(*) As Total ")
            whereExistPropRecebAuto.Append("FROM PropostaRecebAuto As Receb ")
            whereExistPropRecebAuto.Append("INNER Join PropostaVenda As Prop ")
            whereExistPropRecebAuto.Append("     On Receb.NumProp_rea = Prop.NumProp_pven ")
            whereExistPropRecebAuto.Append("WHERE Prop.Empresa_pven = PropostaVenda.Empresa_pven ")
            whereExistPropRecebAuto.Append("     And Prop.Obra_pven = PropostaVenda.Obra_pven ")
            whereExistPropRecebAuto.Append("     And Receb.NumProp_rea = PropostaRecebAuto.NumProp_rea ")
            whereExistPropRecebAuto.Append("     And Receb.TipoPpar_rea = PropostaRecebAuto.TipoPpar_rea ")
            whereExistPropRecebAuto.Append("     And Receb.NumParcGerPpar_rea = PropostaRecebAuto.NumParcGerPpar_rea ")
            whereExistPropRecebAuto.Append("     And Receb.NumParcPpar_rea = PropostaRecebAuto.NumParcPpar_rea ")
            whereExistPropRecebAuto.Append("     GROUP BY Prop.Empresa_pven, Receb.NumParcPpar_rea, Receb.TipoPpar_rea,")
            whereExistPropRecebAuto.Append("              Receb.NumParcGerPpar_rea, Prop.Obra_pven, Receb.NumProp_rea ")
            whereExistPropRecebAuto.Append("HAVING COUNT(*) = 1 )")

            whereExistPropRecebAuto.Append("And (  boletoConfirmado.StatusBanco_Bol IN (0, 1, 2, 3, 4, 6, 10, 11)")
            whereExistPropRecebAuto.Append("Or [BoletoConfirmado].[StatusBanco_Bol] Is NULL )")

            ' The grouping columns must match this branch's SELECT list, including the pven and
            ' rea columns that are aliased in the output.
            whereExistPropRecebAuto.Append("GROUP BY   [boleto].[DataEmis_Bol], [boleto].[NumArq_Bol] ,[boleto].[Banco_Bol], [boleto].[SeuNum_Bol], [boleto].[LocalPgto_Bol],")
            whereExistPropRecebAuto.Append("[boleto].[LinhaDigitavel_Bol], [boleto].[DataGera_Bol],[boleto].[AgCodCed_Bol], [boleto].[DataGera_Bol],")
            whereExistPropRecebAuto.Append("[boleto].[NossoNum_Bol],[boleto].[Instrucao_Bol],[boleto].[Banco_Bol],[boleto].[Carteira_Bol],[Nome_banco],")
            whereExistPropRecebAuto.Append("[Desc_emp],[Descr_obr],[boleto].[ValDoc_Bol],[boleto].[DataVenc_bol],[boleto].[CampoLivre_Bol],[Empresa_pven],")
            whereExistPropRecebAuto.Append("[Obra_pven], [NumProp_rea], [boleto].[DataEnvioPorEmail_bol],[boleto].[DataReenvioPorEmail_bol] ")
            ' Placed after the last SELECT, this ORDER BY sorts the whole UNION by due date.
            whereExistPropRecebAuto.Append("order by [boleto].[DataVenc_bol]")

            sqlResult.AppendLine(objPropRecebAuto.Query.GenerateSQL("AND"))
            sqlResult.Append(whereExistPropRecebAuto.ToString())

            ' The assembled text (sales SELECT, UNION, proposal SELECT) is executed through the
            ' proposal repository object with no parameters, since every value was already written
            ' into the SQL.
            result = objPropRecebAuto.LoadSqlRecordset(sqlResult.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw ex
        End Try

        Return result

    End Function

End Class
End Namespace
