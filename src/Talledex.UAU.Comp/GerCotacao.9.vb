' Each method builds a query on a data-access entity (Cotacao, ItensCotacao, ItensCot_temp and
' others), sets result columns, filters, joins, grouping and ordering, then calls Query.Load and
' reads the entity's DefaultView recordset. Two summary queries list quotations where a supplier
' has lines in either the material item table or the service item table, using left joins plus a
' parenthesised OR group. The other methods check a typed quantity against the requested one, test
' whether a person is linked to any quotation item, test whether a temporary quotation order
' already has order lines, fill an email template from a quotation record and map a CPF/CNPJ to
' supplier codes. The methods share no state: each creates its own entities, and every Catch
' rethrows unchanged.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Repositorio

Partial Public Class GerCotacao

#Region " Consultar"
    ''' <summary>
    ''' Returns one row per quotation of the given company and quotation type in which the supplier
    ''' appears on a material or service item, with the highest quotation number first.
    ''' </summary>
    Public Function ConsultarResumoCotacoesPorEmpresaForn(intEmpresa As Integer, lngForn As Long, intTipoCot As Integer) As UAUADODB.Recordset
        Try
            'Criando uma instancia da view
            Dim view As New Cotacao
            ' The number is cast to text and joined to the description; COALESCE keeps a null
            ' description from nulling the whole string, so quotation 15 with no description
            ' yields "15 - ".
            Const strCotDescricao As String = "(CAST(Num_cot AS VARCHAR) + ' - ' + COALESCE(Descricao_cot, ''))"

            'Adicionando as colunas da Tabela
            view.Query.AddResultColumn(strCotDescricao, "CotDescricao")
            view.Query.AddResultColumn(view.ColumnNames.Data_cot)
            view.Query.AddResultColumn(view.ColumnNames.Empresa_cot)
            view.Query.AddResultColumn(view.ColumnNames.Status_cot)

            'Adicionando os filtros
            view.Where.Empresa_cot.Value = intEmpresa
            view.Where.Tipo_cot.Value = intTipoCot

            Dim cotacao_Join As New ItensCotacao

            ' Left joins keep a quotation that has only material lines or only service lines; the
            ' supplier group below then keeps rows matching either table.
            view.Joins.Add("ItensCotacao", JoinParameter.enumJoinType.LeftJoin)
            view.Joins("ItensCotacao").Empresa_cot.JoinColumn = cotacao_Join.ColumnNames.Empresa_Item
            view.Joins("ItensCotacao").Num_cot.JoinColumn = cotacao_Join.ColumnNames.NumCot_item

            Dim cotacaoServ_Join As New ItensCotacaoServ
            view.Joins.Add("ItensCotacaoServ", JoinParameter.enumJoinType.LeftJoin)
            view.Joins("ItensCotacaoServ").Empresa_cot.JoinColumn = cotacaoServ_Join.ColumnNames.Empresa_ItemServ
            view.Joins("ItensCotacaoServ").Num_cot.JoinColumn = cotacaoServ_Join.ColumnNames.NumCot_ItemServ

            ' The parenthesised group is ANDed to the company and type filters, giving roughly
            ' Empresa_cot = E AND Tipo_cot = T AND (CodForn_item = F OR CodForn_ItemServ = F).
            view.Query.AddConjunction(DAL.WhereParameter.Conj.AND_)
            view.Query.OpenParenthesis()

            ' These values are set on the join entities' Where parameters, which reach the view's
            ' query only through the AddWhereParemeter calls that follow.
            cotacaoServ_Join.Where.CodForn_ItemServ.Value = lngForn
            cotacao_Join.Where.CodForn_item.Value = lngForn
            view.Query.AddWhereParemeter(cotacao_Join.Where.CodForn_item)
            ' Setting the conjunction before adding the second parameter is what joins it to the
            ' first with OR inside the parentheses.
            cotacaoServ_Join.Where.CodForn_ItemServ.Conjuction = DAL.WhereParameter.Conj.OR_
            view.Query.AddWhereParemeter(cotacaoServ_Join.Where.CodForn_ItemServ)

            view.Query.CloseParenthesis()

            ' The joins yield one row per matching item line, so grouping on the selected
            ' quotation columns collapses them to one row per quotation; Num_cot and Descricao_cot
            ' are grouped because the CotDescricao expression uses them.
            view.Query.AddGroupBy(view.ColumnNames.Empresa_cot)
            view.Query.AddGroupBy(view.ColumnNames.Num_cot)
            view.Query.AddGroupBy(view.ColumnNames.Descricao_cot)
            view.Query.AddGroupBy(view.ColumnNames.Data_cot)
            view.Query.AddGroupBy(view.ColumnNames.Status_cot)

            view.Query.AddOrderBy(view.ColumnNames.Num_cot, WhereParameter.Dir.DESC)

            'Carregando a view
            view.Query.Load()

            'Retorna o DefaultView como resultado da operação
            Return view.DefaultView
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack trace intact, so
            ' these Try blocks add no handling of their own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills a template (assuntoEmail) by replacing each placeholder in listaComNomeDosCampos with
    ''' the field of the same inner name from the quotation record returned by
    ''' ConsultarCotacaoPadraoEmail. Only the first record is read. A null field becomes "n/a", and
    ''' a placeholder whose name is not a column stays in the text. An empty result returns the
    ''' template unchanged.
    ''' </summary>
    Public Function MontarTextoParaEmailMapaCotacao(CotacaoGeral As Boolean, numeroCotacao As String, numEmpresa As String, numCotacaoGeral As Integer, listaComNomeDosCampos As Object, assuntoEmail As String) As String
        Try
            Dim cotacaoEmail As New Cotacao
            Dim campoRetornoCorpoEmail As String
            Dim corpoEmail As String = assuntoEmail

            ' The result replaces the Cotacao created above, so that instance is never queried.
            cotacaoEmail = ConsultarCotacaoPadraoEmail(CotacaoGeral, numeroCotacao, numEmpresa, numCotacaoGeral)

            If Not cotacaoEmail.DefaultView.EOF Then
                For Each _campo As String In listaComNomeDosCampos
                    ' The first and last characters are stripped to get the column name, so
                    ' "[Num_cot]" looks up Num_cot; placeholders must therefore be at least two
                    ' characters long.
                    campoRetornoCorpoEmail = _campo.Substring(1, _campo.Length - 2)
                    ' The existence check comes first so that Fields.Item is only asked for a
                    ' column the recordset actually has.
                    If VerificaSeCampoExisteNaTabela(campoRetornoCorpoEmail, cotacaoEmail.DefaultView) Then
                        If Not IsDBNull(cotacaoEmail.DefaultView.Fields.Item(campoRetornoCorpoEmail).Value) Then

                            ' Replace swaps every occurrence of the placeholder, so a field used
                            ' twice in the template is filled in both places.
                            corpoEmail = corpoEmail.Replace(_campo, cotacaoEmail.DefaultView.Fields.Item(campoRetornoCorpoEmail).Value)
                        Else
                            corpoEmail = corpoEmail.Replace(_campo, "n/a")
                        End If
                    End If
                Next
            End If

            Return corpoEmail
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Scans the recordset's fields by index and compares each name with nomeCampo, returning True
    ''' at the first match and False when none match or the recordset has no fields.
    ''' </summary>
    Private Function VerificaSeCampoExisteNaTabela(nomeCampo As String, mapaCotacao As UAUADODB.Recordset) As Boolean
        Try
            For i As Integer = 0 To mapaCotacao.Fields.Count - 1
                If mapaCotacao.Fields(i).Name = nomeCampo Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns True when the typed quantity does not exceed the requested quantity of one item or
    ''' service in a quotation. Example: 10 requested and 12 typed gives False, while 10 typed gives
    ''' True. The supplier and payment-condition filters are applied only when intFornecedor is not
    ''' -1, and then bytCondPagto defaults to 0.
    ''' </summary>
    Public Function ValidaQtdeFornecedorComQtdeSolicitada(intEmpresa As Integer, intCotacao As Integer, strInsumoServ As String, bytTipoCot As Byte, dblQtdeDig As Double, Optional intFornecedor As Integer = -1, Optional bytCondPagto As Byte = 0) As Boolean
        Try
            Dim dblQtdeSolicit As Double
            Dim objGerCotacao As New GerCotacao
            ' A separate GerCotacao is created only to ask CotacaoServico whether this quotation
            ' type is for services; if so, the service item table is queried instead of the
            ' material one.
            If Not objGerCotacao.CotacaoServico(bytTipoCot) Then
                Dim intItensCotacao As New ItensCotacao
                intItensCotacao.Query.AddResultColumn(intItensCotacao.ColumnNames.QtdeSolicit_item)
                intItensCotacao.Where.Empresa_item.Value = intEmpresa
                intItensCotacao.Where.NumCot_item.Value = intCotacao
                If intFornecedor <> -1 Then
                    intItensCotacao.Where.CodForn_item.Value = intFornecedor
                    intItensCotacao.Where.CondPag_item.Value = bytCondPagto
                End If
                intItensCotacao.Where.CodIns_item.Value = strInsumoServ
                intItensCotacao.Query.Load()
                ' Only the current, first row of the loaded recordset is read, so when several
                ' lines match, the first one's requested quantity is used.
                dblQtdeSolicit = intItensCotacao.DefaultView.Fields(intItensCotacao.ColumnNames.QtdeSolicit_item).Value
                intItensCotacao = Nothing
            Else
                Dim intItensCotacaoServ As New ItensCotacaoServ
                intItensCotacaoServ.Query.AddResultColumn(intItensCotacaoServ.ColumnNames.QtdeSolicit_ItemServ)
                intItensCotacaoServ.Where.Empresa_ItemServ.Value = intEmpresa
                intItensCotacaoServ.Where.NumCot_ItemServ.Value = intCotacao
                If intFornecedor <> -1 Then
                    intItensCotacaoServ.Where.CodForn_ItemServ.Value = intFornecedor
                    intItensCotacaoServ.Where.CondPag_ItemServ.Value = bytCondPagto
                End If
                intItensCotacaoServ.Where.Serv_ItemServ.Value = strInsumoServ
                intItensCotacaoServ.Query.Load()
                dblQtdeSolicit = intItensCotacaoServ.DefaultView.Fields(intItensCotacaoServ.ColumnNames.QtdeSolicit_ItemServ).Value
                intItensCotacaoServ = Nothing
            End If

            ' Equality passes, so typing exactly the requested quantity is accepted.
            Return dblQtdeDig <= dblQtdeSolicit

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Lists, across all companies, the quotations in which the supplier has material or service
    ''' lines, optionally filtered by status. It adds the company code and description, a total line
    ''' count, a pending-price text and the supplier's name. The newest quotation number comes
    ''' first.
    ''' </summary>
    Public Function ConsultarResumoCotacoesPorForn(intCodForn As Integer, intStatus As Byte) As UAUADODB.Recordset
        Try
            'Criando uma instancia da view
            Dim view As New Cotacao
            Dim strComando As String

            'Adicionando as colunas da Tabela
            view.Query.AddResultColumn(view.ColumnNames.Codigo_emp)
            view.Query.AddResultColumn(view.ColumnNames.Desc_emp)
            view.Query.AddResultColumn(view.ColumnNames.Num_cot)
            view.Query.AddResultColumn("(COALESCE(Descricao_cot, ''))", "Descricao_cot")
            view.Query.AddResultColumn(view.ColumnNames.Data_cot)
            view.Query.AddResultColumn(view.ColumnNames.Tipo_cot)

            ' Correlated subqueries count this supplier's lines in each item table for the current
            ' quotation and add them together; for example, 3 material lines and 2 service lines
            ' give TotalItens = 5.
            strComando = "(COALESCE((SELECT COUNT(*) " & _
                            " FROM ItensCotacao " & _
                            " WHERE Empresa_Item = Empresa_cot " & _
                            " AND NumCot_Item = Num_cot AND CodForn_Item = " & intCodForn & "), 0) " & _
                            " +  COALESCE((SELECT COUNT(*) " & _
                            " FROM ItensCotacaoServ " & _
                            " WHERE(Empresa_ItemServ = Empresa_cot) " & _
                            " AND NumCot_ItemServ = Num_cot AND CodForn_ItemServ = " & intCodForn & "), 0))"
            view.Query.AddResultColumn(strComando, "TotalItens")
            ' Counts the supplier's lines with price 0 in both tables and appends text, so 1
            ' material line and 2 service lines at zero price give "3 Pendentes".
            strComando = "(CAST(COALESCE(" & _
                      "(SELECT COUNT(*) " & _
                       "                 FROM ItensCotacao " & _
                       "                 WHERE Preco_item = 0 " & _
                       "                   	 AND Empresa_Item = Empresa_cot " & _
                       "                   	 AND NumCot_Item = Num_cot AND CodForn_Item = " & intCodForn & ")  + " & _
                       "                   (SELECT COUNT(*) " & _
                       "                   FROM ItensCotacaoServ " & _
                       "                   WHERE Preco_ItemServ = 0 " & _
                       "                  	 AND Empresa_ItemServ = Empresa_cot " & _
                       "                   	 AND NumCot_ItemServ = Num_cot AND CodForn_ItemServ = " & intCodForn & ") , '') AS VARCHAR) + ' Pendentes') "
            view.Query.AddResultColumn(strComando, "Status")
            ' This subquery reads the name of the given supplier, so it is the same on every row
            ' of a quotation.
            strComando = " ((SELECT Nome_pes FROM Pessoas WHERE (Cod_pes = " & intCodForn & ")))"
            view.Query.AddResultColumn(strComando, "DescForn")

            If intStatus <> -1 Then view.Where.Status_cot.Value = intStatus

            Dim cotacao_Join As New ItensCotacao
            view.Joins.Add("ItensCotacao", JoinParameter.enumJoinType.LeftJoin)
            view.Joins("ItensCotacao").Empresa_cot.JoinColumn = cotacao_Join.ColumnNames.Empresa_Item
            view.Joins("ItensCotacao").Num_cot.JoinColumn = cotacao_Join.ColumnNames.NumCot_item

            Dim cotacaoServ_Join As New ItensCotacaoServ
            view.Joins.Add("ItensCotacaoServ", JoinParameter.enumJoinType.LeftJoin)
            view.Joins("ItensCotacaoServ").Empresa_cot.JoinColumn = cotacaoServ_Join.ColumnNames.Empresa_ItemServ
            view.Joins("ItensCotacaoServ").Num_cot.JoinColumn = cotacaoServ_Join.ColumnNames.NumCot_ItemServ

            ' The Empresas join matches Empresa_cot to Codigo_emp, which supplies the Codigo_emp
            ' and Desc_emp result columns.
            view.Joins.Add("Empresas")
            view.Joins("Empresas").Empresa_cot.JoinColumn = "Codigo_emp"

            cotacaoServ_Join.Where.CodForn_ItemServ.Value = intCodForn
            cotacao_Join.Where.CodForn_item.Value = intCodForn

            view.Query.AddConjunction(DAL.WhereParameter.Conj.AND_)
            view.Query.OpenParenthesis()
            view.Query.AddWhereParemeter(cotacao_Join.Where.CodForn_item)
            cotacaoServ_Join.Where.CodForn_ItemServ.Conjuction = DAL.WhereParameter.Conj.OR_
            view.Query.AddWhereParemeter(cotacaoServ_Join.Where.CodForn_ItemServ)
            view.Query.CloseParenthesis()

            ' Every plain selected column is grouped; the subquery columns refer only to
            ' Empresa_cot and Num_cot, which are also grouped, so each one is evaluated once per
            ' quotation.
            view.Query.AddGroupBy(view.ColumnNames.Codigo_emp)
            view.Query.AddGroupBy(view.ColumnNames.Empresa_cot)
            view.Query.AddGroupBy(view.ColumnNames.Desc_emp)
            view.Query.AddGroupBy(view.ColumnNames.Num_cot)
            view.Query.AddGroupBy(view.ColumnNames.Descricao_cot)
            view.Query.AddGroupBy(view.ColumnNames.Data_cot)
            view.Query.AddGroupBy(view.ColumnNames.Tipo_cot)

            view.Query.AddOrderBy(view.ColumnNames.Num_cot, WhereParameter.Dir.DESC)

            'Carregando a view
            view.Query.Load()
            Return view.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region
    ''' <summary>
    ''' Returns True when the person code appears as supplier on at least one material or service
    ''' quotation line. Each side of the UNION returns at most one row, and UNION merges identical
    ''' values, so a person found in both tables still yields a single row. Any row counts as a
    ''' link.
    ''' </summary>
    Public Function ExisteCotacaoVinculada(intCodPes As Integer) As Boolean
        Try
            Dim intItensCotacao As New ItensCotacao
            Dim sql As New StringBuilder
            Dim uaurs As New UAUrecordset
            ' ColumnNames supplies the column name for the material table; the service side writes
            ' its column name literally.
            sql.Append("SELECT  top 1  " & intItensCotacao.ColumnNames.CodForn_Item)
            sql.Append(" FROM ItensCotacao")
            sql.Append(" WHERE " & intItensCotacao.ColumnNames.CodForn_Item & " = " & intCodPes)
            sql.Append(" UNION")
            sql.Append(" SELECT top 1 CodForn_ItemServ")
            sql.Append(" FROM ItensCotacaoServ")
            sql.Append(" WHERE CodForn_ItemServ = " & intCodPes)
            If intItensCotacao.LoadSqlRecordset(sql.ToString).RecordCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns True when no temporary quotation line of the given company, work and order is
    ''' matched by an existing order line in ItemPedSI for an order of type 0, 1 or 3. It returns
    ''' False as soon as one such match is loaded.
    ''' </summary>
    Public Function ValidaPedidoGerado(intEmpresa As Integer, strObra As String, intNumPedido As Integer) As Boolean
        Try
            Dim intItensCotTemp As New ItensCot_temp

            intItensCotTemp.Query.AddResultColumn(intItensCotTemp.ColumnNames.Empresa_temp)

            Dim pedidos_Join As New Pedidos
            ' The inner join requires the order itself to exist in Pedidos with the same company,
            ' work and order number.
            intItensCotTemp.Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
            intItensCotTemp.Joins("Pedidos").Empresa_temp.JoinColumn = pedidos_Join.ColumnNames.Empresa_ped
            intItensCotTemp.Joins("Pedidos").Obra_temp.JoinColumn = pedidos_Join.ColumnNames.Obra_ped
            intItensCotTemp.Joins("Pedidos").NumPedido_temp.JoinColumn = pedidos_Join.ColumnNames.Cod_ped

            Dim ItemPedSI_Join As New ItemPedSI
            ' The left join matches order lines on company, work, order, input and item number;
            ' rows without a match carry nulls in the ItemPedSI columns.
            intItensCotTemp.Joins.Add("ItemPedSI", JoinParameter.enumJoinType.LeftJoin)
            intItensCotTemp.Joins("ItemPedSI").Empresa_temp.JoinColumn = ItemPedSI_Join.ColumnNames.Empresa_pedsi
            intItensCotTemp.Joins("ItemPedSI").Obra_temp.JoinColumn = ItemPedSI_Join.ColumnNames.Obra_pedsi
            intItensCotTemp.Joins("ItemPedSI").NumPedido_temp.JoinColumn = ItemPedSI_Join.ColumnNames.NumPedido_pedsi
            intItensCotTemp.Joins("ItemPedSI").Insumo_temp.JoinColumn = ItemPedSI_Join.ColumnNames.Insumo_pedsi
            intItensCotTemp.Joins("ItemPedSI").ItemPed_Temp.JoinColumn = ItemPedSI_Join.ColumnNames.ItemPed_pedsi

            intItensCotTemp.Where.Empresa_temp.Value = intEmpresa
            intItensCotTemp.Where.Obra_temp.Value = strObra
            intItensCotTemp.Where.NumPedido_temp.Value = intNumPedido

            pedidos_Join.Where.Tipo_ped.Operator = DAL.WhereParameter.Operand.In
            ' With the In operator, the comma-separated value restricts Tipo_ped to the listed
            ' types.
            pedidos_Join.Where.Tipo_ped.Value = "0,1,3"
            intItensCotTemp.Query.AddWhereParemeter(pedidos_Join.Where.Tipo_ped)
            ' Requiring a non-null Empresa_pedsi on the left-joined table keeps only temporary
            ' lines that found a matching order line, turning the left join into an existence
            ' test.
            ItemPedSI_Join.Where.Empresa_pedsi.Operator = DAL.WhereParameter.Operand.IsNotNull
            intItensCotTemp.Query.AddWhereParemeter(ItemPedSI_Join.Where.Empresa_pedsi)

            intItensCotTemp.Query.Load()

            ' An empty result (EOF right after loading) means no generated order line was found,
            ' which is reported as True.
            If intItensCotTemp.DefaultView.EOF Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same check as ValidaPedidoGerado, but for the temporary service quotation lines.
    ''' </summary>
    Public Function ValidaPedidoDeServicoGerado(intEmpresa As Integer, strObra As String, intNumPedido As Integer) As Boolean
        Try
            Dim intItensCotServTemp As New ItensCotServ_temp

            intItensCotServTemp.Query.AddResultColumn(intItensCotServTemp.ColumnNames.Empresa_ServTemp)

            Dim pedidos_Join As New Pedidos
            intItensCotServTemp.Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
            intItensCotServTemp.Joins("Pedidos").Empresa_ServTemp.JoinColumn = pedidos_Join.ColumnNames.Empresa_ped
            intItensCotServTemp.Joins("Pedidos").Obra_ServTemp.JoinColumn = pedidos_Join.ColumnNames.Obra_ped
            intItensCotServTemp.Joins("Pedidos").NumPedido_ServTemp.JoinColumn = pedidos_Join.ColumnNames.Cod_ped

            Dim ItemPedSI_Join As New ItemPedSI
            intItensCotServTemp.Joins.Add("ItemPedSI", JoinParameter.enumJoinType.LeftJoin)
            intItensCotServTemp.Joins("ItemPedSI").Empresa_ServTemp.JoinColumn = ItemPedSI_Join.ColumnNames.Empresa_pedsi
            intItensCotServTemp.Joins("ItemPedSI").Obra_ServTemp.JoinColumn = ItemPedSI_Join.ColumnNames.Obra_pedsi
            intItensCotServTemp.Joins("ItemPedSI").NumPedido_ServTemp.JoinColumn = ItemPedSI_Join.ColumnNames.NumPedido_pedsi
            ' The service code of the temporary line is matched against the Insumo_pedsi column of
            ' the order line.
            intItensCotServTemp.Joins("ItemPedSI").Serv_ServTemp.JoinColumn = ItemPedSI_Join.ColumnNames.Insumo_pedsi
            intItensCotServTemp.Joins("ItemPedSI").ItemPed_ServTemp.JoinColumn = ItemPedSI_Join.ColumnNames.ItemPed_pedsi

            intItensCotServTemp.Where.Empresa_ServTemp.Value = intEmpresa
            intItensCotServTemp.Where.Obra_ServTemp.Value = strObra
            intItensCotServTemp.Where.NumPedido_ServTemp.Value = intNumPedido

            pedidos_Join.Where.Tipo_ped.Operator = DAL.WhereParameter.Operand.In
            pedidos_Join.Where.Tipo_ped.Value = "0,1,3"
            intItensCotServTemp.Query.AddWhereParemeter(pedidos_Join.Where.Tipo_ped)

            ItemPedSI_Join.Where.Empresa_pedsi.Operator = DAL.WhereParameter.Operand.IsNotNull
            intItensCotServTemp.Query.AddWhereParemeter(ItemPedSI_Join.Where.Empresa_pedsi)

            intItensCotServTemp.Query.Load()

            If intItensCotServTemp.DefaultView.EOF Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the codes of active persons registered with the given CPF/CNPJ, joined by commas, so
    ''' codes 12 and 40 give "12,40", and no match gives an empty string.
    ''' </summary>
    Public Function RetornarCodigoFornecedorPeloCNPJ(CNPJ As String) As String
        Try
            Dim pessoas As List(Of PessoasInfo)
            Using gerPessoa As New GerPessoas
                ' GetToList builds the list inside the Using block, so the result is already in
                ' memory when GerPessoas is disposed at End Using.
                pessoas = gerPessoa.ConsultarPessoasPorCpfCnpj(CNPJ, EnumStatus.Ativos).GetToList(Of PessoasInfo)
            End Using

            If pessoas.Count > 0 Then
                Return String.Join(",", pessoas.Select(Function(pessoa) pessoa.Cod_pes))
            End If

            Return String.Empty
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
