' Serves the sales mirror screens: it reads mirror rows from UnidadeEspelho for a user or by their
' key of company, product and mirror number, copies the image date to the portal column, and
' returns the image path and icon settings for a mirror. The three buyer lookups first pass their
' numeric arguments through NumeroSql. Each then builds one long SQL text that links a unit to its
' sale through unions of the current and received sales tables, and returns the first value found.
' CalculoVGV sends the tipoContrato and vendido pair to the rental or sale rules, which use either
' the value of the recorded sale item, an average over open proposals, or the price supplied by
' the caller. No state is kept between calls: every method creates its own repository objects, so
' the methods can be called in any order.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' ComClass exposes the public members to COM clients, which create instances through the public
''' parameterless constructor that follows.
''' </summary>
<ComClass()> _
Public Class GerEspelhoVenda
    ''' <summary>
    ''' COM creation needs this public constructor with no parameters; the class holds no fields, so
    ''' there is nothing to set up.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Lists the distinct mirrors in companies linked to the user in ObrUsr, together with the
    ''' company description and product description; the loaded UnidadeEspelho holds the rows.
    ''' </summary>
    Public Function BuscaEspelhosVenda(ByVal usuarioLogado As String) As UnidadeEspelho
        Try
            Dim unidade As New UnidadeEspelho
            ' ObrUsr is joined on company only, so a user linked to several works in one company
            ' would repeat each mirror once per work; Distinct merges those repeats.
            unidade.Query.Distinct = True
            With unidade
                .Query.AddResultColumn("Descr_une")
                .Query.AddResultColumn("NumProd_une")
                .Query.AddResultColumn("Empresa_une")
                .Query.AddResultColumn("Num_une")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Descricao_psc")
                ' Left joins keep a mirror even when its company or product row is missing; those
                ' descriptions then come back null.
                .Joins.Add("Empresas", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Empresas").Empresa_une.JoinColumn = "Codigo_emp"
                .Joins.Add("PrdSrv", JoinParameter.enumJoinType.LeftJoin)
                .Joins("PrdSrv").NumProd_une.JoinColumn = "NumProd_psc"
                .Joins.Add("ObrUsr", JoinParameter.enumJoinType.LeftJoin)
                .Joins("ObrUsr").Empresa_une.JoinColumn = "Emp_uo"
                ' This equality test on the left-joined ObrUsr column also drops every mirror
                ' whose company has no ObrUsr row for this user, so the ObrUsr join works like an
                ' inner join.
                .Query.AddWhereParemeter(WhereParameter.Conj.[And], "Usr_uo", SqlDbType.VarChar, WhereParameter.Operand.IGUAL, usuarioLogado)
                .Query.Load("AND")
                Return unidade
            End With
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace, so callers see
            ' the repository or database error unchanged.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads the mirror matching all three key values; if nothing matches, the returned object
    ''' holds no rows and no error is raised.
    ''' </summary>
    Public Function BuscaConfigEspelho(ByVal numEmpresa As Short, ByVal numProduto As Integer, ByVal numEspelho As Integer) As UnidadeEspelho
        Try
            Dim unidade As New UnidadeEspelho
            With unidade
                .Where.Empresa_une.Value = numEmpresa
                .Where.NumProd_une.Value = numProduto
                .Where.Num_une.Value = numEspelho
                .Query.Load("AND")
                Return unidade
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Sets DataImgPortal_une to the current DataImg_une of one mirror, marking the portal image as
    ''' current for that image date.
    ''' </summary>
    Public Sub AtualizaDataImgUauWeb(numEmpresa As Short, numProduto As Integer, numEspelho As Integer)
        Dim unidade As New UnidadeEspelho
        With unidade
            ' QuerySource gives the table name that the repository object maps to, so the
            ' statement targets the same table that BuscaConfigEspelho reads.
            Dim sql As String = "UPDATE " & .QuerySource & " SET DataImgPortal_une = DataImg_une"
            ' All three values are numeric parameters, so concatenation inserts only digits and an
            ' optional sign; for example 5, 12 and 3 give WHERE Num_une = 3 AND NumProd_une = 12
            ' AND Empresa_une = 3 in that order of mirror, product and company.
            sql += " WHERE Num_une = " & numEspelho & " AND NumProd_une = " & numProduto & " AND Empresa_une = " & CInt(numEmpresa)
            unidade.ExecuteSql(sql)
        End With
    End Sub
    ''' <summary>
    ''' Returns the buyer of one unit as the person code and name joined by " - ", or "" when no
    ''' active sale with a known buyer is found for the unit.
    ''' </summary>
    Public Function ConsultaClienteUnid(ByVal empresa As String, ByVal obra As String, ByVal codProd As String, ByVal codPerson As String, ByVal usuarioLogado As String) As String
        ' NumeroSql throws on text that is not an integer. It therefore runs before any SQL is
        ' built, and only canonical digits reach the numeric comparisons below.
        empresa = NumeroSql(empresa)
        codProd = NumeroSql(codProd)
        codPerson = NumeroSql(codPerson)
        Dim unidade As New UnidadePer
        Dim Pessoa As New Pessoas
        Dim Recordset As New UAUADODB.Recordset
        Dim sql As New System.Text.StringBuilder
        Dim cliente As String = ""

        sql.Append(" SELECT Cliente ")
        sql.Append(" FROM   UnidadePer ")
        ' Matches ObrUsr on company and work; together with the user test in the WHERE clause, a
        ' unit passes when the user is linked to its work or when no user at all is linked to that
        ' work.
        sql.Append("        LEFT JOIN ObrUsr ")
        sql.Append("             ON  Empresa_unid = Emp_uo ")
        sql.Append("             AND Obra_unid = Obr_uo ")
        sql.Append("        LEFT JOIN UnidadeDetalhe ")
        sql.Append("             ON  UnidadePer.Empresa_unid = UnidadeDetalhe.Empresa_udt ")
        sql.Append("             AND UnidadePer.Prod_unid = UnidadeDetalhe.Prod_udt ")
        sql.Append("             AND UnidadePer.NumPer_unid = UnidadeDetalhe.NumPer_udt ")
        sql.Append("        LEFT JOIN ObraBlocoEtapa ")
        sql.Append("             ON  ObraBlocoEtapa.Empresa_obe = UnidadePer.Empresa_unid ")
        sql.Append("             AND ObraBlocoEtapa.Obra_obe = UnidadePer.Obra_unid ")
        sql.Append("             AND ObraBlocoEtapa.Num_obe = UnidadePer.NumObe_unid ")
        sql.Append("        LEFT JOIN TipologiaProducao ")
        sql.Append("             ON  TipologiaProducao.Codigo_tipprod = UnidadePer.CodTipProd_unid ")
        sql.Append("        LEFT JOIN CategoriaStatusUnidadePer ")
        sql.Append("             ON  UnidadePer.NumCategStatus_unid = CategoriaStatusUnidadePer.Num_csup ")
        ' TabValMin keeps, for each price category of the product, only the price row whose date
        ' is the latest one not after today.
        sql.Append("        LEFT JOIN ( ")
        sql.Append("                 SELECT Empresa_cpp, ")
        sql.Append("                        Codigo_cpp, ")
        sql.Append("                        Valor_cpp, ")
        sql.Append("                        Data_cpp ")
        sql.Append("                 FROM   CategoriasPrecoProd ")
        sql.Append("                 WHERE  (NumProd_cpp =  ")
        sql.Append(codProd)
        sql.Append(") ")
        sql.Append("                        AND EXISTS ( ")
        sql.Append("                                SELECT Codigo_cpp ")
        sql.Append("                                FROM   CategoriasPrecoProd AS CatPre ")
        sql.Append("                                WHERE  (CatPre.NumProd_cpp = ")
        sql.Append(codProd)
        sql.Append(") ")
        ' Today's date is embedded as a month-first text literal, so price rows dated in the
        ' future are ignored.
        sql.Append("                                       AND (CatPre.Data_cpp <= '")
        sql.Append(DateTime.Now.ToString("MM/dd/yyyy"))
        sql.Append("') ")
        sql.Append("                                       AND CategoriasPrecoProd.Codigo_cpp =  ")
        sql.Append("                                           CatPre.Codigo_cpp ")
        sql.Append("                                       AND CategoriasPrecoProd.Empresa_cpp =  ")
        sql.Append("                                           CatPre.Empresa_cpp ")
        sql.Append("                                GROUP BY ")
        sql.Append("                                       Codigo_cpp ")
        ' The inner query groups the rows dated up to today by category, and the outer row
        ' survives only if its date equals that group's maximum. With dates in January and March
        ' and today in February, only the January row remains.
        sql.Append("                                HAVING MAX(Data_cpp) = CategoriasPrecoProd.Data_cpp ")
        sql.Append("                            ) ")
        sql.Append("             )  AS TabValMin ")
        sql.Append("             ON  UnidadePer.codigo_unid = TabValMin.codigo_cpp ")
        sql.Append("             AND UnidadePer.Empresa_unid = TabValMin.Empresa_cpp ")
        ' Sale items are read from both ItensVenda and ItensRecebidas. UNION also removes rows
        ' that are identical in all five columns.
        sql.Append("        LEFT JOIN ( ")
        sql.Append("                 SELECT Empresa_Itv, ")
        sql.Append("                        Produto_Itv, ")
        sql.Append("                        CodPerson_Itv, ")
        sql.Append("                        Obra_Itv, ")
        sql.Append("                        NumVend_Itv ")
        sql.Append("                 FROM   ItensVenda UNION    SELECT Empresa_Itr, ")
        sql.Append("                                                   Produto_Itr, ")
        sql.Append("                                                   CodPerson_Itr, ")
        sql.Append("                                                   Obra_Itr, ")
        sql.Append("                                                   NumVend_Itr ")
        sql.Append("                                            FROM   ItensRecebidas ")
        sql.Append("             )  AS ItensVenda ")
        sql.Append("             ON  ItensVenda.Empresa_itv = UnidadePer.Empresa_unid ")
        sql.Append("             AND ItensVenda.Obra_Itv = UnidadePer.Obra_unid ")
        sql.Append("             AND ItensVenda.Produto_Itv = UnidadePer.Prod_unid ")
        sql.Append("             AND ItensVenda.CodPerson_Itv = UnidadePer.NumPer_unid ")
        sql.Append("        LEFT JOIN ( ")
        sql.Append("                 SELECT Empresa_ven, ")
        sql.Append("                        Obra_Ven, ")
        sql.Append("                        Num_Ven, ")
        sql.Append("                        Cliente_Ven, ")
        sql.Append("                        Status_Ven ")
        sql.Append("                 FROM   Vendas ")
        sql.Append("                 UNION                   SELECT Empresa_vrec, ")
        sql.Append("                                                Obra_Vrec, ")
        sql.Append("                                                Num_Vrec, ")
        sql.Append("                                                Cliente_VRec, ")
        sql.Append("                                                Status_VRec ")
        sql.Append("                                         FROM   VendasRecebidas ")
        sql.Append("             )  AS Vendas ")
        sql.Append("             ON  Vendas.Empresa_ven = ItensVenda.Empresa_itv ")
        sql.Append("             AND Vendas.Num_Ven = ItensVenda.NumVend_Itv ")
        sql.Append("             AND Vendas.Obra_Ven = ItensVenda.Obra_Itv ")
        ' The status filter is part of the ON clause, so a sale with another status does not
        ' remove the unit; it leaves the sale columns null, and the Cliente test below then drops
        ' the row.
        sql.Append("             AND Vendas.Status_Ven IN (0, 2, 3) ")
        sql.Append("        LEFT JOIN ( ")
        ' Builds the display text from the code and the name; code 15, for example, gives "15 - "
        ' followed by the person's name.
        sql.Append("                 SELECT (CAST(cod_pes AS VARCHAR) + ' - ' + Nome_pes) AS Cliente, ")
        sql.Append("                        Cod_pes ")
        sql.Append("                 FROM   Pessoas ")
        sql.Append("             )  AS Clientes ")
        sql.Append("             ON  Clientes.cod_pes = Vendas.Cliente_Ven ")
        sql.Append(" WHERE  (Prod_unid =  ")
        sql.Append(codProd)
        sql.Append(") ")
        sql.Append("        AND (Empresa_Unid =  ")
        sql.Append(empresa)
        sql.Append(") ")
        ' The user name is compared as a quoted literal; doubling each single quote keeps a name
        ' such as O'Brien inside the literal as O''Brien.
        sql.Append("        AND ((ObrUsr.Usr_uo = '")
        sql.Append(Replace(usuarioLogado, "'", "''"))
        sql.Append("') OR (ObrUsr.Usr_uo IS NULL)) ")
        sql.Append("        AND (Obra_unid = '")
        sql.Append(Replace(obra, "'", "''"))
        sql.Append("') ")
        ' The list leaves out 6, so units with Vendido_unid 6 or with any value outside 0 to 10
        ' are never returned.
        sql.Append("        AND Vendido_unid IN (0, 1, 2, 3, 4, 5, 7, 8, 9, 10) ")
        ' Because Cliente comes from the last left join, this test requires a sale item, a sale
        ' with an accepted status, and a matching person row.
        sql.Append("        AND Cliente IS NOT NULL ")
        sql.Append("        AND (NumPer_unid = ")
        sql.Append(codPerson)
        sql.Append(") ")
        sql.Append(" ORDER BY ")
        sql.Append("        Cliente ")

        Dim query As String = sql.ToString
        ' The finished SQL text goes to the UnidadePer repository object, which returns a
        ' recordset.
        Recordset = unidade.LoadSqlRecordset(query, Nothing, CommandTypeEnum.adCmdStoredProc)
        ' Only the first row is read. The result is ordered by Cliente, so if a unit has several
        ' qualifying sales, the smallest Cliente text is returned.
        If Not Recordset.EOF Then
            cliente = If(Recordset.Fields("cliente").Value.ToString, "")
        End If
        Return cliente

    End Function
    ''' <summary>
    ''' Same unit, user, price and sale filters as ConsultaClienteUnid, but the value returned is
    ''' the buyer's InscrMunic_pes column, or "" when no row qualifies.
    ''' </summary>
    Public Function ConsultaTelefoneClienteUnid(ByVal empresa As String, ByVal obra As String, ByVal codProd As String, ByVal codPerson As String, ByVal usuarioLogado As String) As String
        empresa = NumeroSql(empresa)
        codProd = NumeroSql(codProd)
        codPerson = NumeroSql(codPerson)
        Dim unidade As New UnidadePer
        Dim Pessoa As New Pessoas
        Dim Recordset As New UAUADODB.Recordset
        Dim sql As New System.Text.StringBuilder
        Dim cliente As String = ""

        sql.Append(" SELECT Cliente ")
        sql.Append(" FROM   UnidadePer ")
        sql.Append("        LEFT JOIN ObrUsr ")
        sql.Append("             ON  Empresa_unid = Emp_uo ")
        sql.Append("             AND Obra_unid = Obr_uo ")
        sql.Append("        LEFT JOIN UnidadeDetalhe ")
        sql.Append("             ON  UnidadePer.Empresa_unid = UnidadeDetalhe.Empresa_udt ")
        sql.Append("             AND UnidadePer.Prod_unid = UnidadeDetalhe.Prod_udt ")
        sql.Append("             AND UnidadePer.NumPer_unid = UnidadeDetalhe.NumPer_udt ")
        sql.Append("        LEFT JOIN ObraBlocoEtapa ")
        sql.Append("             ON  ObraBlocoEtapa.Empresa_obe = UnidadePer.Empresa_unid ")
        sql.Append("             AND ObraBlocoEtapa.Obra_obe = UnidadePer.Obra_unid ")
        sql.Append("             AND ObraBlocoEtapa.Num_obe = UnidadePer.NumObe_unid ")
        sql.Append("        LEFT JOIN TipologiaProducao ")
        sql.Append("             ON  TipologiaProducao.Codigo_tipprod = UnidadePer.CodTipProd_unid ")
        sql.Append("        LEFT JOIN CategoriaStatusUnidadePer ")
        sql.Append("             ON  UnidadePer.NumCategStatus_unid = CategoriaStatusUnidadePer.Num_csup ")
        sql.Append("        LEFT JOIN ( ")
        sql.Append("                 SELECT Empresa_cpp, ")
        sql.Append("                        Codigo_cpp, ")
        sql.Append("                        Valor_cpp, ")
        sql.Append("                        Data_cpp ")
        sql.Append("                 FROM   CategoriasPrecoProd ")
        sql.Append("                 WHERE  (NumProd_cpp =  ")
        sql.Append(codProd)
        sql.Append(") ")
        sql.Append("                        AND EXISTS ( ")
        sql.Append("                                SELECT Codigo_cpp ")
        sql.Append("                                FROM   CategoriasPrecoProd AS CatPre ")
        sql.Append("                                WHERE  (CatPre.NumProd_cpp = ")
        sql.Append(codProd)
        sql.Append(") ")
        sql.Append("                                       AND (CatPre.Data_cpp <= '")
        sql.Append(DateTime.Now.ToString("MM/dd/yyyy"))
        sql.Append("') ")
        sql.Append("                                       AND CategoriasPrecoProd.Codigo_cpp =  ")
        sql.Append("                                           CatPre.Codigo_cpp ")
        sql.Append("                                       AND CategoriasPrecoProd.Empresa_cpp =  ")
        sql.Append("                                           CatPre.Empresa_cpp ")
        sql.Append("                                GROUP BY ")
        sql.Append("                                       Codigo_cpp ")
        sql.Append("                                HAVING MAX(Data_cpp) = CategoriasPrecoProd.Data_cpp ")
        sql.Append("                            ) ")
        sql.Append("             )  AS TabValMin ")
        sql.Append("             ON  UnidadePer.codigo_unid = TabValMin.codigo_cpp ")
        sql.Append("             AND UnidadePer.Empresa_unid = TabValMin.Empresa_cpp ")
        sql.Append("        LEFT JOIN ( ")
        sql.Append("                 SELECT Empresa_Itv, ")
        sql.Append("                        Produto_Itv, ")
        sql.Append("                        CodPerson_Itv, ")
        sql.Append("                        Obra_Itv, ")
        sql.Append("                        NumVend_Itv ")
        sql.Append("                 FROM   ItensVenda UNION    SELECT Empresa_Itr, ")
        sql.Append("                                                   Produto_Itr, ")
        sql.Append("                                                   CodPerson_Itr, ")
        sql.Append("                                                   Obra_Itr, ")
        sql.Append("                                                   NumVend_Itr ")
        sql.Append("                                            FROM   ItensRecebidas ")
        sql.Append("             )  AS ItensVenda ")
        sql.Append("             ON  ItensVenda.Empresa_itv = UnidadePer.Empresa_unid ")
        sql.Append("             AND ItensVenda.Obra_Itv = UnidadePer.Obra_unid ")
        sql.Append("             AND ItensVenda.Produto_Itv = UnidadePer.Prod_unid ")
        sql.Append("             AND ItensVenda.CodPerson_Itv = UnidadePer.NumPer_unid ")
        sql.Append("        LEFT JOIN ( ")
        sql.Append("                 SELECT Empresa_ven, ")
        sql.Append("                        Obra_Ven, ")
        sql.Append("                        Num_Ven, ")
        sql.Append("                        Cliente_Ven, ")
        sql.Append("                        Status_Ven ")
        sql.Append("                 FROM   Vendas ")
        sql.Append("                 UNION                   SELECT Empresa_vrec, ")
        sql.Append("                                                Obra_Vrec, ")
        sql.Append("                                                Num_Vrec, ")
        sql.Append("                                                Cliente_VRec, ")
        sql.Append("                                                Status_VRec ")
        sql.Append("                                         FROM   VendasRecebidas ")
        sql.Append("             )  AS Vendas ")
        sql.Append("             ON  Vendas.Empresa_ven = ItensVenda.Empresa_itv ")
        sql.Append("             AND Vendas.Num_Ven = ItensVenda.NumVend_Itv ")
        sql.Append("             AND Vendas.Obra_Ven = ItensVenda.Obra_Itv ")
        sql.Append("             AND Vendas.Status_Ven IN (0, 2, 3) ")
        sql.Append("        LEFT JOIN ( ")
        ' This projection is the only difference from ConsultaClienteUnid; because it is aliased
        ' Cliente, the null test and ordering below apply to InscrMunic_pes.
        sql.Append("                 SELECT InscrMunic_pes AS Cliente, ")
        sql.Append("                        Cod_pes ")
        sql.Append("                 FROM   Pessoas ")
        sql.Append("             )  AS Clientes ")
        sql.Append("             ON  Clientes.cod_pes = Vendas.Cliente_Ven ")
        sql.Append(" WHERE  (Prod_unid =  ")
        sql.Append(codProd)
        sql.Append(") ")
        sql.Append("        AND (Empresa_Unid =  ")
        sql.Append(empresa)
        sql.Append(") ")
        sql.Append("        AND ((ObrUsr.Usr_uo = '")
        sql.Append(Replace(usuarioLogado, "'", "''"))
        sql.Append("') OR (ObrUsr.Usr_uo IS NULL)) ")
        sql.Append("        AND (Obra_unid = '")
        sql.Append(Replace(obra, "'", "''"))
        sql.Append("') ")
        sql.Append("        AND Vendido_unid IN (0, 1, 2, 3, 4, 5, 7, 8, 9, 10) ")
        sql.Append("        AND Cliente IS NOT NULL ")
        sql.Append("        AND (NumPer_unid = ")
        sql.Append(codPerson)
        sql.Append(") ")
        sql.Append(" ORDER BY ")
        sql.Append("        Cliente ")

        Dim query As String = sql.ToString
        Recordset = unidade.LoadSqlRecordset(query, Nothing, CommandTypeEnum.adCmdStoredProc)
        If Not Recordset.EOF Then
            cliente = If(Recordset.Fields("cliente").Value.ToString, "")
        End If
        Return cliente

    End Function
    ''' <summary>
    ''' Same unit, user, price and sale filters as ConsultaClienteUnid, but the value returned is
    ''' the buyer's Email_pes, or "" when no row qualifies.
    ''' </summary>
    Public Function ConsultaEmailClienteUnid(ByVal empresa As String, ByVal obra As String, ByVal codProd As String, ByVal codPerson As String, ByVal usuarioLogado As String) As String
        empresa = NumeroSql(empresa)
        codProd = NumeroSql(codProd)
        codPerson = NumeroSql(codPerson)
        Dim unidade As New UnidadePer
        Dim Pessoa As New Pessoas
        Dim Recordset As New UAUADODB.Recordset
        Dim sql As New System.Text.StringBuilder
        Dim cliente As String = ""

        sql.Append(" SELECT Cliente ")
        sql.Append(" FROM   UnidadePer ")
        sql.Append("        LEFT JOIN ObrUsr ")
        sql.Append("             ON  Empresa_unid = Emp_uo ")
        sql.Append("             AND Obra_unid = Obr_uo ")
        sql.Append("        LEFT JOIN UnidadeDetalhe ")
        sql.Append("             ON  UnidadePer.Empresa_unid = UnidadeDetalhe.Empresa_udt ")
        sql.Append("             AND UnidadePer.Prod_unid = UnidadeDetalhe.Prod_udt ")
        sql.Append("             AND UnidadePer.NumPer_unid = UnidadeDetalhe.NumPer_udt ")
        sql.Append("        LEFT JOIN ObraBlocoEtapa ")
        sql.Append("             ON  ObraBlocoEtapa.Empresa_obe = UnidadePer.Empresa_unid ")
        sql.Append("             AND ObraBlocoEtapa.Obra_obe = UnidadePer.Obra_unid ")
        sql.Append("             AND ObraBlocoEtapa.Num_obe = UnidadePer.NumObe_unid ")
        sql.Append("        LEFT JOIN TipologiaProducao ")
        sql.Append("             ON  TipologiaProducao.Codigo_tipprod = UnidadePer.CodTipProd_unid ")
        sql.Append("        LEFT JOIN CategoriaStatusUnidadePer ")
        sql.Append("             ON  UnidadePer.NumCategStatus_unid = CategoriaStatusUnidadePer.Num_csup ")
        sql.Append("        LEFT JOIN ( ")
        sql.Append("                 SELECT Empresa_cpp, ")
        sql.Append("                        Codigo_cpp, ")
        sql.Append("                        Valor_cpp, ")
        sql.Append("                        Data_cpp ")
        sql.Append("                 FROM   CategoriasPrecoProd ")
        sql.Append("                 WHERE  (NumProd_cpp =  ")
        sql.Append(codProd)
        sql.Append(") ")
        sql.Append("                        AND EXISTS ( ")
        sql.Append("                                SELECT Codigo_cpp ")
        sql.Append("                                FROM   CategoriasPrecoProd AS CatPre ")
        sql.Append("                                WHERE  (CatPre.NumProd_cpp = ")
        sql.Append(codProd)
        sql.Append(") ")
        sql.Append("                                       AND (CatPre.Data_cpp <= '")
        sql.Append(DateTime.Now.ToString("MM/dd/yyyy"))
        sql.Append("') ")
        sql.Append("                                       AND CategoriasPrecoProd.Codigo_cpp =  ")
        sql.Append("                                           CatPre.Codigo_cpp ")
        sql.Append("                                       AND CategoriasPrecoProd.Empresa_cpp =  ")
        sql.Append("                                           CatPre.Empresa_cpp ")
        sql.Append("                                GROUP BY ")
        sql.Append("                                       Codigo_cpp ")
        sql.Append("                                HAVING MAX(Data_cpp) = CategoriasPrecoProd.Data_cpp ")
        sql.Append("                            ) ")
        sql.Append("             )  AS TabValMin ")
        sql.Append("             ON  UnidadePer.codigo_unid = TabValMin.codigo_cpp ")
        sql.Append("             AND UnidadePer.Empresa_unid = TabValMin.Empresa_cpp ")
        sql.Append("        LEFT JOIN ( ")
        sql.Append("                 SELECT Empresa_Itv, ")
        sql.Append("                        Produto_Itv, ")
        sql.Append("                        CodPerson_Itv, ")
        sql.Append("                        Obra_Itv, ")
        sql.Append("                        NumVend_Itv ")
        sql.Append("                 FROM   ItensVenda UNION    SELECT Empresa_Itr, ")
        sql.Append("                                                   Produto_Itr, ")
        sql.Append("                                                   CodPerson_Itr, ")
        sql.Append("                                                   Obra_Itr, ")
        sql.Append("                                                   NumVend_Itr ")
        sql.Append("                                            FROM   ItensRecebidas ")
        sql.Append("             )  AS ItensVenda ")
        sql.Append("             ON  ItensVenda.Empresa_itv = UnidadePer.Empresa_unid ")
        sql.Append("             AND ItensVenda.Obra_Itv = UnidadePer.Obra_unid ")
        sql.Append("             AND ItensVenda.Produto_Itv = UnidadePer.Prod_unid ")
        sql.Append("             AND ItensVenda.CodPerson_Itv = UnidadePer.NumPer_unid ")
        sql.Append("        LEFT JOIN ( ")
        sql.Append("                 SELECT Empresa_ven, ")
        sql.Append("                        Obra_Ven, ")
        sql.Append("                        Num_Ven, ")
        sql.Append("                        Cliente_Ven, ")
        sql.Append("                        Status_Ven ")
        sql.Append("                 FROM   Vendas ")
        sql.Append("                 UNION                   SELECT Empresa_vrec, ")
        sql.Append("                                                Obra_Vrec, ")
        sql.Append("                                                Num_Vrec, ")
        sql.Append("                                                Cliente_VRec, ")
        sql.Append("                                                Status_VRec ")
        sql.Append("                                         FROM   VendasRecebidas ")
        sql.Append("             )  AS Vendas ")
        sql.Append("             ON  Vendas.Empresa_ven = ItensVenda.Empresa_itv ")
        sql.Append("             AND Vendas.Num_Ven = ItensVenda.NumVend_Itv ")
        sql.Append("             AND Vendas.Obra_Ven = ItensVenda.Obra_Itv ")
        sql.Append("             AND Vendas.Status_Ven IN (0, 2, 3) ")
        sql.Append("        LEFT JOIN ( ")
        ' Aliasing Email_pes as Cliente means a buyer with a null e-mail is filtered out by the
        ' Cliente IS NOT NULL condition, and the method returns "".
        sql.Append("                 SELECT Email_pes AS Cliente, ")
        sql.Append("                        Cod_pes ")
        sql.Append("                 FROM   Pessoas ")
        sql.Append("             )  AS Clientes ")
        sql.Append("             ON  Clientes.cod_pes = Vendas.Cliente_Ven ")
        sql.Append(" WHERE  (Prod_unid =  ")
        sql.Append(codProd)
        sql.Append(") ")
        sql.Append("        AND (Empresa_Unid =  ")
        sql.Append(empresa)
        sql.Append(") ")
        sql.Append("        AND ((ObrUsr.Usr_uo = '")
        sql.Append(Replace(usuarioLogado, "'", "''"))
        sql.Append("') OR (ObrUsr.Usr_uo IS NULL)) ")
        sql.Append("        AND (Obra_unid = '")
        sql.Append(Replace(obra, "'", "''"))
        sql.Append("') ")
        sql.Append("        AND Vendido_unid IN (0, 1, 2, 3, 4, 5, 7, 8, 9, 10) ")
        sql.Append("        AND Cliente IS NOT NULL ")
        sql.Append("        AND (NumPer_unid = ")
        sql.Append(codPerson)
        sql.Append(") ")
        sql.Append(" ORDER BY ")
        sql.Append("        Cliente ")

        Dim query As String = sql.ToString
        Recordset = unidade.LoadSqlRecordset(query, Nothing, CommandTypeEnum.adCmdStoredProc)
        If Not Recordset.EOF Then
            cliente = If(Recordset.Fields("cliente").Value.ToString, "")
        End If
        Return cliente

    End Function

    ''' <summary>
    ''' Turns numeric text into canonical integer text before it is placed in SQL, and throws
    ''' instead of returning when the input is not a whole number.
    ''' </summary>
    Private Shared Function NumeroSql(ByVal valor As String) As String
        ' NumberStyles.Integer accepts surrounding whitespace and a leading sign, so " 042"
        ' becomes "42" and "-7" stays "-7". Decimals, letters or an empty string raise
        ' FormatException, values beyond the Long range raise OverflowException, and Nothing
        ' raises ArgumentNullException.
        Return Long.Parse(valor, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Picks the VGV value of one unit from its contract type and vendido state; the result comes
    ''' from the rental or sale rules below.
    ''' </summary>
    Public Function CalculoVGV(ByVal empresa As Integer, ByVal codProd As Integer, ByVal numPer As Integer, ByVal tipoContrato As Integer,
                               ByVal vendido As Integer, ByVal precoMin As Double, ByVal quantid As Double) As Double

        Try
            ' A tipoContrato of -1 always goes to the sale rules. Those rules then ignore vendido
            ' and return quantid * precoMin.
            If tipoContrato <> -1 Then
                ' Types 1, 2 and 5 use the rental rules; every other type except -1 uses the sale
                ' rules. For example, type 3 with vendido 0, quantid 2 and precoMin 1500.5 gives
                ' 3001.00.
                If tipoContrato = 1 Or tipoContrato = 2 Or tipoContrato = 5 Then
                    CalculoVGV = ValorVGVAlugueis(empresa, codProd, numPer, vendido, precoMin)
                Else
                    CalculoVGV = ValorVGVVendas(empresa, codProd, numPer, tipoContrato, vendido, quantid, precoMin)
                End If
            Else
                CalculoVGV = ValorVGVVendas(empresa, codProd, numPer, tipoContrato, vendido, quantid, precoMin)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Rental value: vendido selects the average proposal value, the recorded sale item value, or
    ''' precoMin. Unlike the sale rules, precoMin is not multiplied by a quantity here.
    ''' </summary>
    Private Function ValorVGVAlugueis(ByVal empresa As Integer, ByVal codProd As Integer, ByVal numPer As Integer, ByVal vendido As Integer, ByVal precoMin As Double) As Double

        Try
            ' Each branch passes the number through Format with the "Standard" named format, which
            ' rounds to two decimals; the resulting string is converted back to Double on
            ' assignment.
            Select Case vendido
                Case 3 'proposta
                    ValorVGVAlugueis = Format(ValorMedioVGVPropostas(empresa, codProd, numPer), "Standard")
                Case 1, 9 'contrato emitido ou concluido
                    ValorVGVAlugueis = Format(ValorVGVUnidadeVenda(empresa, codProd, numPer), "Standard")
                Case Else
                    ' Any vendido other than 1, 3 or 9 falls back to the minimum price given by
                    ' the caller.
                    ValorVGVAlugueis = Format(precoMin, "Standard")
            End Select

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Sale value: vendido selects the recorded sale item value, the average proposal value, or
    ''' quantity times minimum price, each rounded to two decimals through Format.
    ''' </summary>
    Private Function ValorVGVVendas(ByVal empresa As Integer, ByVal codProd As Integer, ByVal numPer As Integer, ByVal tipoContrato As Integer,
                                    ByVal vendido As Integer, ByVal quantid As Double, ByVal precoMin As Double) As Double

        Try
            ' With tipoContrato -1, vendido is ignored and only the quantity-times-price branch
            ' applies.
            If tipoContrato <> -1 Then
                Select Case vendido
                    Case 1, 4 'contrato emitido ou concluido
                        ValorVGVVendas = Format(ValorVGVUnidadeVenda(empresa, codProd, numPer), "Standard")
                    Case 3 'proposta
                        ValorVGVVendas = Format(ValorMedioVGVPropostas(empresa, codProd, numPer), "Standard")
                    Case Else
                        ' For vendido values other than 1, 3 and 4, quantid 2.5 and precoMin 100
                        ' give 250.00.
                        ValorVGVVendas = Format(quantid * precoMin, "Standard")
                End Select
            Else
                ValorVGVVendas = Format(quantid * precoMin, "Standard")
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the first row of a per-group average of proposal item values (price times quantity
    ''' minus direct commission) over proposals with status 1 or 2, or 0 when none exist. The
    ''' Integer arguments arrive here converted to String.
    ''' </summary>
    Private Function ValorMedioVGVPropostas(ByVal empresa As String, ByVal codProduto As String, ByVal numPer As Integer) As Double

        Dim propItens As New PropostaItens
        Dim proposta As New PropostaVenda

        Try
            ' Within each group the expression sums the item values and divides by the row count.
            ' Two identical rows with price 100, quantity 1 and commission 10 give (90 + 90) / 2 =
            ' 90.
            propItens.Query.AddResultExpression("SUM((PrecoProd_pit * Qtde_pit) - ValComissaoDir_pit) / COUNT(NumPer_pit)", "Comissao")
            propItens.Joins.Add("PropostaVenda", JoinParameter.enumJoinType.LeftJoin)
            propItens.Joins("PropostaVenda").NumProp_pit.JoinColumn = "NumProp_pven"
            propItens.Where.Empresa_pit.Value = empresa
            propItens.Where.Prod_pit.Value = codProduto
            propItens.Where.NumPer_pit.Value = numPer
            ' The status condition is built on a PropostaVenda object and added to the items
            ' query, so it applies to the joined PropostaVenda columns; the list value "1,2" is
            ' used with InList.
            proposta.Where.Status_pven.Operator = WhereParameter.Operand.InList
            proposta.Where.Status_pven.Value = "1,2"
            propItens.Query.AddWhereParemeter(proposta.Where.Status_pven)
            ' Grouping includes every item column used in the expression, so each group holds item
            ' rows that are identical in those columns.
            propItens.Query.AddGroupBy("Empresa_pit")
            propItens.Query.AddGroupBy("NumProp_pit")
            propItens.Query.AddGroupBy("Prod_pit")
            propItens.Query.AddGroupBy("NumPer_pit")
            propItens.Query.AddGroupBy("PrecoProd_pit")
            propItens.Query.AddGroupBy("Qtde_pit")
            propItens.Query.AddGroupBy("Contrato_pit")
            propItens.Query.AddGroupBy("Item_pit")
            propItens.Query.AddGroupBy("ValComissaoDir_pit")
            propItens.Query.AddGroupBy("PorcentComissao_pit")
            propItens.Query.AddGroupBy("UnicoItemDimob_pit")
            propItens.Query.Load("AND")
            ' DefaultView must hold a RecordsetClass after Load, or the casts here and on the next
            ' line raise InvalidCastException; only the first group's value is returned.
            If Not CType(propItens.DefaultView, UAUADODB.RecordsetClass).EOF Then
                ValorMedioVGVPropostas = CType(propItens.DefaultView, UAUADODB.RecordsetClass).Fields("Comissao").Value
            Else
                ValorMedioVGVPropostas = 0
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Returns quantity times processed price minus direct commission for the first sale item of
    ''' the unit whose sale status is 0, 3 or 4, or 0 when there is none.
    ''' </summary>
    Private Function ValorVGVUnidadeVenda(ByVal empresa As String, ByVal codProduto As String, ByVal codPersonalizacao As String) As Double

        Dim itens As New Repositorio.ItensVenda
        Dim sql As New System.Text.StringBuilder
        Dim registros As New UAUADODB.Recordset

        Try
            ' Example: quantity 1, price 250000 and commission 5000 give 245000; no rounding
            ' happens here, because the callers apply Format.
            sql.Append(" SELECT ((qtde_itv * PrecoProc_itv) - ValComissaoDir_Itv) AS valor ")
            sql.Append(" FROM   ( ")
            sql.Append("            SELECT iv.Empresa_itv, iv.Obra_Itv, iv.NumVend_Itv, iv.Produto_Itv,  iv.CodPerson_Itv, iv.ValComissaoDir_Itv, iv.qtde_itv, iv.PrecoProc_itv ")
            sql.Append(" " & vbTab & vbTab & vbTab & "FROM   ItensVenda iv ")
            sql.Append("            UNION  ")
            sql.Append("            SELECT ir.Empresa_itr, ir.Obra_Itr, ir.NumVend_Itr, ir.Produto_Itr,  ir.CodPerson_Itr, ir.ValComissaoDir_itr, ir.Qtde_Itr, ir.PrecoProc_itr ")
            sql.Append("            FROM   ItensRecebidas ir ")
            sql.Append("        )       AS itensVenda ")
            ' An inner join drops items with no matching sale header in either sales table.
            sql.Append("        INNER JOIN ( ")
            sql.Append("                 SELECT vendas.Empresa_ven,  vendas.Obra_Ven,  vendas.Num_Ven, vendas.Status_Ven ")
            sql.Append("                 FROM   vendas  ")
            sql.Append("                 UNION ")
            sql.Append("                 SELECT empresa_vrec,  Obra_VRec, Num_VRec,  Status_VRec ")
            sql.Append("                 FROM   vendasrecebidas  ")
            sql.Append("             )  AS Vendas ")
            sql.Append(" " & vbTab & vbTab & "ON itensVenda.Empresa_itv = Vendas.Empresa_ven ")
            sql.Append(" " & vbTab & vbTab & "AND itensVenda.Obra_Itv = vendas.Obra_Ven ")
            sql.Append(" " & vbTab & vbTab & "AND itensVenda.NumVend_Itv = Vendas.Num_Ven" & vbTab & "  ")
            ' This status set differs from the buyer lookups, which accept statuses 0, 2 and 3;
            ' each set only decides which sales count toward the value.
            sql.Append(" WHERE Vendas.Status_Ven in (0,3,4) ")
            ' Company, product and personalization arrive as strings converted from the Integer
            ' arguments of the callers, so they contain only digits and an optional sign.
            sql.Append(" AND Empresa_itv = " & empresa)
            sql.Append(" AND Produto_Itv = " & codProduto)
            sql.Append(" AND CodPerson_Itv =  " & codPersonalizacao)
            ' Any repository instance can run raw SQL; the ItensVenda object serves only to reach
            ' LoadSqlRecordset.
            registros = itens.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
            ' Reading Fields("valor") is only attempted when a row exists; otherwise the value is
            ' 0.
            If Not registros.EOF Then
                ValorVGVUnidadeVenda = registros.Fields("valor").Value
            Else
                ValorVGVUnidadeVenda = 0
            End If
            Return ValorVGVUnidadeVenda

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the Caminho_une path of the mirror with the given key, or "" when no mirror matches.
    ''' </summary>
    Public Function BuscarImagemBackgound(Empresa_une As Integer, Num_une As Integer, NumProd_une As Integer) As String
        Dim imagem As New Repositorio.ItensCotServ_temp
        Dim registros As New UAUADODB.Recordset
        ' The three keys are Integers, so String.Format inserts plain digits into the WHERE
        ' clause.
        Dim sql As String = String.Format("SELECT UnidadeEspelho.* FROM UnidadeEspelho WHERE (Empresa_une = {0}) And (Num_une = {1}) And (NumProd_une = {2})",
                                          Empresa_une, Num_une, NumProd_une)
        registros = imagem.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, Nothing)
        ' When rows exist, the cursor moves to the first one before Caminho_une is read; if
        ' several rows match, only the first is used.
        If registros.RecordCount <> 0 Then
            registros.MoveFirst()
            Return CStr(registros.Fields("Caminho_une").Value)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns the raw recordset with the ChaveIcone_une and TamIcone_une columns of one mirror;
    ''' the caller reads it and closes it.
    ''' </summary>
    Public Function RetornaPropriedadesBolas(Empresa_une As Integer, Num_une As Integer, NumProd_une As Integer) As Recordset
        Dim item As New ItensCotServ_temp
        Dim sql As String = "SELECT ChaveIcone_une, TamIcone_une from UnidadeEspelho "
        ' The placeholders follow the argument order Empresa_une, NumProd_une, Num_une, which
        ' differs from the parameter order, so {1} is the product and {2} is the mirror number.
        sql += String.Format("WHERE (Empresa_une = {0})" _
                          & "    AND (NumProd_une = {1})" _
                          & "    AND (Num_une = {2})", Empresa_une, NumProd_une, Num_une)
        ' ItensCotServ_temp serves only to execute the text command; no rows of that table are
        ' read.
        Return item.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, Nothing)
    End Function

End Class
