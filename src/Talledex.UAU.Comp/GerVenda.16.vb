' Answers two questions about a sale and copies a sale's records into history tables.
' ExisteVendaAposDataCadastro calls RetornaDataVenda to get the sale's registration date. It then
' checks whether any active or received sale, registered on or after that date, holds the same
' product and person. GerenciarGravacaoHistVenda runs a fixed chain of insert statements, each
' built by a separate RetornarSQLInsert… helper. AlterarRecebidasParaContasReceberHist and
' CriarContasReceberHistComissao each run a single statement. All three history methods rebuild
' the same history-number subquery as SQL text and hand that text to the helpers, instead of
' reading a number first.
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerVenda

    ''' <summary>
    ''' Returns True when at least one row comes back from the UNION ALL of two queries. One covers
    ''' Vendas joined to ItensVenda and the other VendasRecebidas joined to ItensRecebidas. Each
    ''' keeps sales of this Empresa whose registration date is on or after this sale's, whose status
    ''' is 1 or 4, and that have an item with this Produto and CodPerson. Obra and numVenda only
    ''' pick the reference date. The sale itself therefore also matches when its status is 1 or 4
    ''' and it has such an item.
    ''' </summary>
    Private Function ExisteVendaAposDataCadastro(ByVal Empresa As Int16, ByVal Obra As String, ByVal numVenda As Integer, ByVal Produto As Long, ByVal CodPerson As Long) As Boolean

        Dim strSQL As StringBuilder
        Dim rst As Recordset
        Dim oParam As ListDictionary
        Dim strDataVenda As String
        Dim objVendas As Vendas
        Dim objItensVenda As ItensVenda
        Dim objVendasRecebidas As VendasRecebidas
        Dim objItensRecebidas As ItensRecebidas

        strSQL = New StringBuilder
        rst = New Recordset
        objVendas = New Vendas
        objItensVenda = New ItensVenda
        objVendasRecebidas = New VendasRecebidas
        objItensRecebidas = New ItensRecebidas

        Try

            ' Type 1 makes RetornaDataVenda return the DataCad column, already formatted as
            ' month/day/year text, so it can go straight into the date filters below.
            strDataVenda = RetornaDataVenda(1, Empresa, Obra, numVenda)

            'Vendas
            'No select colocar Empresa, produto e codpessoa
            objVendas.Query.AddResultColumn("Empresa_ven")
            ' Both halves of the union select six columns in the same order, which UNION ALL
            ' requires; reordering or adding a column on one side only breaks the combined
            ' statement.
            objVendas.Query.AddResultColumn("Obra_Ven")
            objVendas.Query.AddResultColumn("Num_Ven")
            objVendas.Query.AddResultColumn("DataCad_Ven")
            objVendas.Query.AddResultColumn("Produto_Itv")
            objVendas.Query.AddResultColumn("CodPerson_Itv")


            'Itensvenda
            objVendas.Joins.Add("ItensVenda", JoinParameter.enumJoinType.InnerJoin)
            ' Ties each item to its sale through the three-part key company, work and sale number,
            ' mapped to Empresa_itv, Obra_Itv and NumVend_Itv.
            With objVendas.Joins("ItensVenda")
                .AddJoinCondition(objVendas.Joins("vendas"), Vendas.Parameters.Empresa_ven, WhereParameter.Operand.Equal).JoinColumn = "Empresa_itv"
                .AddJoinCondition(objVendas.Joins("Vendas"), Vendas.Parameters.Obra_Ven, WhereParameter.Operand.Equal).JoinColumn = "Obra_Itv"
                .AddJoinCondition(objVendas.Joins("Vendas"), Vendas.Parameters.Num_Ven, WhereParameter.Operand.Equal).JoinColumn = "NumVend_Itv"
            End With

            'Vendas
            objVendas.Where.DataCad_Ven.Operator = WhereParameter.Operand.MaiorOuIgual
            ' With UseParameter off the value is written into the SQL text as given, so the date
            ' string is wrapped in single quotes here; the Empresa, Produto and CodPerson numbers
            ' below need no quoting.
            objVendas.Where.DataCad_Ven.UseParameter = False
            objVendas.Where.DataCad_Ven.Value = String.Concat("'", strDataVenda, "'")
            ' The In operand with the literal "1,4" keeps only sales whose status is 1 or 4; any
            ' other status is ignored by both halves.
            objVendas.Where.Status_Ven.Operator = WhereParameter.Operand.[In]
            objVendas.Where.Status_Ven.UseParameter = False
            objVendas.Where.Status_Ven.Value = "1,4"
            'ItensVenda
            objItensVenda.Where.Empresa_itv.Operator = WhereParameter.Operand.Equal
            ' These filters live on the ItensVenda object but must be pushed into the Vendas query
            ' with AddWhereParemeter, because only objVendas.Query produces the SQL that is run.
            objItensVenda.Where.Empresa_itv.UseParameter = False
            objItensVenda.Where.Empresa_itv.Value = Empresa
            objVendas.Query.AddWhereParemeter(objItensVenda.Where.Empresa_itv)
            objItensVenda.Where.Produto_Itv.Operator = WhereParameter.Operand.Equal
            objItensVenda.Where.Produto_Itv.UseParameter = False
            objItensVenda.Where.Produto_Itv.Value = Produto
            objVendas.Query.AddWhereParemeter(objItensVenda.Where.Produto_Itv)
            objItensVenda.Where.CodPerson_Itv.Operator = WhereParameter.Operand.Equal
            objItensVenda.Where.CodPerson_Itv.UseParameter = False
            objItensVenda.Where.CodPerson_Itv.Value = CodPerson
            objVendas.Query.AddWhereParemeter(objItensVenda.Where.CodPerson_Itv)

            ' Load is called on each query before GenerateSQL is read below, so both queries are
            ' fully built when their text is taken.
            objVendas.Query.Load()

            'Recebidas
            'No select colocar Empresa, produto e codpessoa
            objVendasRecebidas.Query.AddResultColumn("Empresa_vrec")
            objVendasRecebidas.Query.AddResultColumn("Obra_VRec")
            objVendasRecebidas.Query.AddResultColumn("Num_VRec")
            objVendasRecebidas.Query.AddResultColumn("DataCad_Vrec")
            objVendasRecebidas.Query.AddResultColumn("Produto_Itr")
            objVendasRecebidas.Query.AddResultColumn("CodPerson_Itr")

            'Joins
            objVendasRecebidas.Joins.Add("ItensRecebidas", JoinParameter.enumJoinType.InnerJoin)
            With objVendasRecebidas.Joins("ItensRecebidas")
                ' Same three-part key join as for ItensVenda, using the received-sale columns
                ' Empresa_vrec, Obra_VRec and Num_VRec against Empresa_itr, Obra_Itr and
                ' NumVend_Itr.
                .AddJoinCondition(objVendasRecebidas.Joins("vendas"), VendasRecebidas.Parameters.Empresa_vrec, WhereParameter.Operand.Equal).JoinColumn = "Empresa_itr"
                .AddJoinCondition(objVendasRecebidas.Joins("Vendas"), VendasRecebidas.Parameters.Obra_VRec, WhereParameter.Operand.Equal).JoinColumn = "Obra_Itr"
                .AddJoinCondition(objVendasRecebidas.Joins("Vendas"), VendasRecebidas.Parameters.Num_VRec, WhereParameter.Operand.Equal).JoinColumn = "NumVend_Itr"
            End With

            'Where da foto
            objVendasRecebidas.Where.DataCad_Vrec.Operator = WhereParameter.Operand.MaiorOuIgual
            objVendasRecebidas.Where.DataCad_Vrec.UseParameter = False
            ' The same reference date and status set apply to received sales, so a sale counts
            ' whether it is still active or already received.
            objVendasRecebidas.Where.DataCad_Vrec.Value = String.Concat("'", strDataVenda, "'")
            objVendasRecebidas.Where.Status_VRec.Operator = WhereParameter.Operand.[In]
            objVendasRecebidas.Where.Status_VRec.UseParameter = False
            objVendasRecebidas.Where.Status_VRec.Value = "1,4"
            'Produto e Codpessoa
            objItensRecebidas.Where.Empresa_itr.Operator = WhereParameter.Operand.Equal
            objItensRecebidas.Where.Empresa_itr.UseParameter = False
            objItensRecebidas.Where.Empresa_itr.Value = Empresa
            objVendasRecebidas.Query.AddWhereParemeter(objItensRecebidas.Where.Empresa_itr)
            objItensRecebidas.Where.Produto_Itr.Operator = WhereParameter.Operand.Equal
            objItensRecebidas.Where.Produto_Itr.UseParameter = False
            objItensRecebidas.Where.Produto_Itr.Value = Produto
            objVendasRecebidas.Query.AddWhereParemeter(objItensRecebidas.Where.Produto_Itr)
            objItensRecebidas.Where.CodPerson_Itr.Operator = WhereParameter.Operand.Equal
            objItensRecebidas.Where.CodPerson_Itr.UseParameter = False
            objItensRecebidas.Where.CodPerson_Itr.Value = CodPerson
            objVendasRecebidas.Query.AddWhereParemeter(objItensRecebidas.Where.CodPerson_Itr)

            objVendasRecebidas.Query.Load()

            ' Only the generated SQL text is used from here on; the two statements are joined into
            ' one batch and executed once through objVendas.
            strSQL.Append(objVendas.Query.GenerateSQL)
            strSQL.Append(" UNION ALL ")
            strSQL.Append(objVendasRecebidas.Query.GenerateSQL)

            oParam = Nothing
            rst = objVendas.LoadSqlRecordset(strSQL.ToString(), oParam, CommandTypeEnum.adCmdStoredProc)

            ' Only the presence of a row matters: EOF on the first read means neither table had a
            ' match.
            ExisteVendaAposDataCadastro = Not rst.EOF

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Looks up one sale by Empresa, Obra and numVenda in both Vendas and VendasRecebidas and
    ''' returns one of its dates as "MM/dd/yyyy" text. bytTipoData 0 selects the sale date and 1 the
    ''' registration date. Any other value, or no matching row, returns an empty string.
    ''' </summary>
    Public Function RetornaDataVenda(ByVal bytTipoData As Byte, ByVal Empresa As Int16, ByVal Obra As String, ByVal numVenda As Integer) As String

        Dim strSQL As StringBuilder
        Dim rst As Recordset
        Dim oParam As ListDictionary
        Dim objVendas As Vendas
        Dim objVendasRecebidas As VendasRecebidas

        strSQL = New StringBuilder
        rst = New Recordset
        objVendas = New Vendas
        objVendasRecebidas = New VendasRecebidas

        Try

            ' Set first so every path that skips the Select Case below still returns an empty
            ' string rather than Nothing.
            RetornaDataVenda = ""

            'venda
            With objVendas

                .Query.AddResultColumn("Status_Ven")
                .Query.AddResultColumn("TipoVenda_Ven")
                .Query.AddResultColumn("Data_Ven")
                .Query.AddResultColumn("DataCad_Ven")
                .Where.Empresa_ven.Value = Empresa
                .Where.Empresa_ven.UseParameter = False
                ' Quotes inside Obra are doubled before it is placed in the literal SQL, e.g. O'A
                ' becomes 'O''A'.
                .Where.Obra_Ven.Value = String.Concat("'", Replace(Obra, "'", "''"), "'")
                .Where.Obra_Ven.UseParameter = False
                .Where.Num_Ven.Value = numVenda
                .Where.Num_Ven.UseParameter = False

                .Query.Load()

            End With

            'Recebidas
            With objVendasRecebidas

                .Query.AddResultColumn("Status_VRec")
                .Query.AddResultColumn("TipoVenda_VRec")
                .Query.AddResultColumn("Data_VRec")
                .Query.AddResultColumn("DataCad_Vrec")

                .Where.Empresa_vrec.Value = Empresa
                .Where.Empresa_vrec.UseParameter = False
                .Where.Obra_VRec.Value = String.Concat("'", Replace(Obra, "'", "''"), "'")
                .Where.Obra_VRec.UseParameter = False
                .Where.Num_VRec.Value = numVenda
                .Where.Num_VRec.UseParameter = False

                .Query.Load()

            End With

            ' Both selects list four columns in matching order. The union's column names come from
            ' the first select, so a row from VendasRecebidas is also read through the Data_Ven
            ' and DataCad_Ven names.
            strSQL.Append(objVendas.Query.GenerateSQL)
            strSQL.Append(" UNION ALL ")
            strSQL.Append(objVendasRecebidas.Query.GenerateSQL)

            oParam = Nothing
            rst = objVendas.LoadSqlRecordset(strSQL.ToString(), oParam, CommandTypeEnum.adCmdStoredProc)

            ' Only the first returned row is read; if the sale exists in both tables, the other
            ' row is ignored.
            If Not rst.EOF Then

                Select Case bytTipoData

                    Case 0 'data venda

                        ' Format with "MM/dd/yyyy" writes a two-digit month first, then a
                        ' two-digit day and four-digit year, matching the quoted literal used by
                        ' ExisteVendaAposDataCadastro.
                        RetornaDataVenda = Format(rst.Fields("Data_Ven").Value, "MM/dd/yyyy")

                    Case 1 'data cad

                        RetornaDataVenda = Format(rst.Fields("DataCad_Ven").Value, "MM/dd/yyyy")

                End Select

            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Passes the receivable data unchanged to ContasReceber.Insert; any exception is rethrown as
    ''' is to the caller.
    ''' </summary>
    Public Sub GravarVendasContasReceber(ByVal oContasReceberInfo As ContasReceberInfo)

        Dim contasReceber As ContasReceber

        contasReceber = New ContasReceber()

        Try
            contasReceber.Insert(oContasReceberInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Writes a snapshot of a sale into history tables in thirteen numbered steps, the last only
    ''' when the sale has a conditional discount. Every statement is run separately through the same
    ''' VendaHist object. This method opens no transaction itself, so an error partway leaves the
    ''' earlier steps executed unless the caller provides one. The optional renegotiation, approval
    ''' and cession values reach only the step 1 insert.
    ''' </summary>
    Public Sub GerenciarGravacaoHistVenda(ByVal empresa As Int16, ByVal obra As String, ByVal numVenda As Integer, ByVal usuarioLogado As String, ByVal dtData As Date, ByVal dtManutencao As Date, ByVal tipo As Int16, Optional ByVal numNovaVenda As Double = -1, Optional ByVal valDescReneg As Double = 0, Optional ByVal valAcrescReneg As Double = 0, Optional ByVal valReneg As Double = 0, Optional ByVal pendenteValidarAlcada As Boolean = False, Optional ByVal dataAssinaturaCessao As Date = Nothing, Optional ByVal dataCessao As Date = Nothing)

        Dim rst As Recordset
        Dim numHist As String
        Dim inserirHistVenda As Boolean
        Dim objGerDescontoCondicional As GerDescontoCondicional
        Dim objSQL As StringBuilder

        rst = New Recordset
        objGerDescontoCondicional = New GerDescontoCondicional
        objSQL = New StringBuilder()

        Dim objVendaHist As New VendaHist()

        Try

            With objSQL
                .Clear()
                ' numHist becomes SQL text, not a number. For empresa 1, obra O'A and numVenda 10
                ' it reads COALESCE((SELECT MAX(Num_vhist) FROM VendaHist WHERE Empresa_vhist = 1
                ' AND Obra_vhist = 'O''A' AND NumVend_vhist = 10), 0). It yields 0 when the sale
                ' has no history yet.
                .Append(" COALESCE((SELECT MAX(Num_vhist) FROM VendaHist")
                .Append(String.Concat(" WHERE Empresa_vhist = ", empresa.ToString()))
                .Append(String.Concat(" AND Obra_vhist = '", Replace(obra, "'", "''"), "'"))
                .Append(String.Concat(" AND NumVend_vhist = ", numVenda.ToString(), "), 0)"))
                numHist = objSQL.ToString()
            End With

            ' True when ConsultarVenda returns no rows; this flag is passed only to the steps for
            ' the master record, parcel logs, items and sale/client links.
            inserirHistVenda = ConsultarVenda(empresa, obra, numVenda).EOF()

            '1. Cria histórico mestre

            With objSQL
                .Clear()
                ' Step 1 runs before all others. Because numHist is evaluated inside each
                ' statement as it runs, later steps see whatever the step 1 insert added to
                ' VendaHist.
                .Append(RetornarSQLInsertVendaHist(empresa, _
                                                    obra, _
                                                    numVenda, _
                                                    numHist, _
                                                    usuarioLogado, _
                                                    dtData, _
                                                    tipo, _
                                                    dtManutencao, _
                                                    numNovaVenda, _
                                                    valDescReneg, _
                                                    valAcrescReneg, _
                                                    valReneg, _
                                                    pendenteValidarAlcada, _
                                                    inserirHistVenda, _
                                                    dataAssinaturaCessao, _
                                                    dataCessao))
                ' The empty second argument leaves ExecuteSql's optional parameter at its default;
                ' the command type marks the built string as plain SQL text.
                objVendaHist.ExecuteSql(.ToString, , CommandTypeEnum.adCmdText)

                '2. Cria histórices dos logs de alteração de parcelas
                .Clear()
                .Append(RetornarSQLInsertVendasLogParcHist(empresa, obra, numVenda, numHist, inserirHistVenda))
                objVendaHist.ExecuteSql(.ToString, , CommandTypeEnum.adCmdText)

                '3. Cria histórices das contas a receber
                .Clear()
                .Append(RetornarSQLInsertContasReceberHist(empresa, _
                                                            obra, _
                                                            numVenda, _
                                                            numHist))
                objVendaHist.ExecuteSql(.ToString, , CommandTypeEnum.adCmdText)

                '4. Cria histórices das recebidas
                .Clear()
                .Append(RetornarSQLInsertRecebidasHist(empresa, _
                                                        obra, _
                                                        numVenda, _
                                                        numHist))
                objVendaHist.ExecuteSql(.ToString, , CommandTypeEnum.adCmdText)

                '5. Cria histórices dos recebimentos divergentes
                .Clear()
                .Append(RetornarSQLInsertRecebePgtoDivHist(empresa, _
                                                            obra, _
                                                            numVenda, _
                                                            numHist))
                objVendaHist.ExecuteSql(.ToString, , CommandTypeEnum.adCmdText)

                '6. Cria histórices da tabela de planos/meses de indexadores
                .Clear()
                .Append(RetornarSQLInsertPlanoIndexadorHist(empresa, _
                                                            obra, _
                                                            numVenda, _
                                                            numHist))
                objVendaHist.ExecuteSql(.ToString, , CommandTypeEnum.adCmdText)

                '7. Cria histórices das planilhas de descontos da venda
                .Clear()
                .Append(RetornarSQLInsertVendaDescontoImpostoHist(empresa, _
                                                                    obra, _
                                                                    numVenda, _
                                                                    numHist))
                objVendaHist.ExecuteSql(.ToString, , CommandTypeEnum.adCmdText)

                '8. Cria histórices relacionamento notas com parcelas
                .Clear()
                .Append(RetornarSQLInsertVinculoNotaVendaParcelaHist(empresa, _
                                                                        obra, _
                                                                        numVenda, _
                                                                        numHist))
                objVendaHist.ExecuteSql(.ToString, , CommandTypeEnum.adCmdText)

                '9. Cria itens históricos da venda
                .Clear()
                .Append(RetornarSQLInsertItensVendaHist(empresa, _
                                                        obra, _
                                                        numVenda, _
                                                        numHist, _
                                                        inserirHistVenda))
                objVendaHist.ExecuteSql(.ToString, , CommandTypeEnum.adCmdText)

                'Atualiza porcentagem do produto na venda para 100% vendido
                GravaPorcentagemItemVenda(1, _
                                          empresa, _
                                          obra, _
                                          numVenda, _
                                          numHist, _
                                          False)

                '10. Cria histórices das vinculações de imposto
                .Clear()
                ' Runs after the item history of step 9 and the percentage update, so the order of
                ' these two calls relative to each other is kept when adding steps.
                .Append(RetornarSQLInsertVendaImpostoHist(empresa, _
                                                            obra, _
                                                            numVenda, _
                                                            numHist))
                objVendaHist.ExecuteSql(.ToString, , CommandTypeEnum.adCmdText)

                '11. Cria histórices do relacionamento venda/cliente
                .Clear()
                .Append(RetornarSQLInsertVendaClienteHist(empresa, _
                                                            obra, _
                                                            numVenda, _
                                                            numHist, _
                                                            inserirHistVenda))
                objVendaHist.ExecuteSql(.ToString, , CommandTypeEnum.adCmdText)

                '12. Cria histórices dos seguros da venda
                .Clear()
                .Append(RetornarSQLInsertVendasSeguroHist(empresa, _
                                                            obra, _
                                                            numVenda, _
                                                            numHist))
                objVendaHist.ExecuteSql(.ToString, , CommandTypeEnum.adCmdText)

                ' Step 13 is skipped entirely when GerDescontoCondicional reports no conditional
                ' discount for this Empresa, Obra and numVenda.
                If objGerDescontoCondicional.ExisteDescontoCondicionalParaVenda(empresa, obra, numVenda) Then

                    '13. Criar histórico de Desconto Condicional Vinculado.
                    .Clear()
                    .Append(RetornarSQLInsertDescontoCondicionalVinculadoHist(empresa, _
                                                                                obra, _
                                                                                numVenda, _
                                                                                numHist))
                    objVendaHist.ExecuteSql(.ToString, , CommandTypeEnum.adCmdText)

                End If

            End With

        Catch ex As Exception
            Throw
        Finally
            If objSQL IsNot Nothing Then
                objSQL = Nothing
            End If
        End Try

    End Sub


    ''' <summary>
    ''' Builds the same history-number subquery as GerenciarGravacaoHistVenda and runs one statement
    ''' that records received items as receivables history, linked to numNovaVenda. With no
    ''' VendaHist row for the sale, the subquery yields 0.
    ''' </summary>
    Public Sub AlterarRecebidasParaContasReceberHist(ByVal empresa As Int16, ByVal obra As String, ByVal numVenda As Integer, ByVal numNovaVenda As Integer)

        Dim numHist As String
        Dim objSQL As StringBuilder
        Dim objVendaHist As VendaHist

        objSQL = New StringBuilder()
        objVendaHist = New VendaHist()

        Try

            With objSQL
                .Clear()
                .Append(" COALESCE((SELECT MAX(Num_vhist) FROM VendaHist")
                .Append(String.Concat(" WHERE Empresa_vhist = ", empresa.ToString()))
                .Append(String.Concat(" AND Obra_vhist = '", Replace(obra, "'", "''"), "'"))
                .Append(String.Concat(" AND NumVend_vhist = ", numVenda.ToString(), "), 0)"))
                numHist = objSQL.ToString()
            End With

            objSQL.Clear()
            ' numHist is passed as SQL text and evaluated when this single statement executes, so
            ' it uses the latest history number existing at that moment.
            objSQL.Append(RetornarSQLInsertRecebidasParaContasReceberHist(empresa, obra, numVenda, numHist, numNovaVenda))
            objVendaHist.ExecuteSql(objSQL.ToString, , CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        Finally
            If objSQL IsNot Nothing Then
                objSQL = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as AlterarRecebidasParaContasReceberHist: the history-number subquery is built
    ''' as text for the old sale and handed with numNovaVenda to the cession receivables builder.
    ''' The result is executed as one plain SQL statement.
    ''' </summary>
    Public Sub CriarContasReceberHistComissao(ByVal empresa As Int16, ByVal obra As String, ByVal numVenda As Integer, ByVal numNovaVenda As Integer)

        Dim numHist As String
        Dim objSQL As StringBuilder
        Dim objVendaHist As VendaHist

        objSQL = New StringBuilder
        objVendaHist = New VendaHist

        Try


            With objSQL
                .Clear()
                .Append(" COALESCE((SELECT MAX(Num_vhist) FROM VendaHist")
                .Append(String.Concat(" WHERE Empresa_vhist = ", empresa.ToString()))
                .Append(String.Concat(" AND Obra_vhist = '", Replace(obra, "'", "''"), "'"))
                .Append(String.Concat(" AND NumVend_vhist = ", numVenda.ToString(), "), 0)"))
                numHist = objSQL.ToString()
            End With

            objSQL.Clear()
            ' Any exception from building or executing the statement propagates unchanged; nothing
            ' is written by this method before this single call.
            objSQL.Append(RetornarSQLInsertCessaoContasReceberHist(empresa, obra, numVenda, numHist, numNovaVenda))
            objVendaHist.ExecuteSql(objSQL.ToString, , CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        Finally
            If objSQL IsNot Nothing Then
                objSQL = Nothing
            End If
        End Try

    End Sub

End Class
