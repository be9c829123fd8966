' Data-access helpers for quotations, added to GerCotacao as a partial class. Most methods fill a
' repository entity with result columns, joins and Where values, then call Query.Load("AND") so
' that every filter is combined with AND. Some methods return the loaded entity for the caller to
' read, and others read one value from its DefaultView. BuscarVinculoFreteAgrupandoPorSI instead
' builds its SQL text itself. VerificarValorMelhorCompraSemFrete works on in-memory supplier data
' and writes its choices into the ListaInsumosComFornecedoresEscolhidos member. Every method
' rethrows exceptions unchanged.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL


Partial Public Class GerCotacao

    ''' <summary>
    ''' Checks for a concurrent change by comparing the requested quantity the caller holds with the
    ''' stored one for the same input and payment condition. It returns True when they match.
    ''' Otherwise it sets strMensagemValidacao to a message saying another process or user changed
    ''' the record and returns False. If no row matches, the stored value stays 0, so a caller
    ''' quantity of 0 passes and any other quantity fails.
    ''' </summary>
    Public Function ValidaAlterQtdeSolicitadaConcorrencia(intEmpresa As Integer, _
                                                          intCotGeral As Integer, _
                                                          intCotacao As Integer, _
                                                          strInsumoServ As String, _
                                                          intCondPagt As Integer, _
                                                          bytTipoCot As Byte, _
                                                          dblQtdeSolicitadaCot As Double, _
                                                          ByRef strMensagemValidacao As String) As Boolean
        Try
            Dim dblQtdeSolicitadaCotDB As Double
            Dim objGerCot As New GerCotacao

            ' CotacaoServico chooses the table. Goods quotations read ItensCotacao, and service
            ' quotations read ItensCotacaoServ with mirrored columns, so a change to one branch
            ' usually needs the same change in the other.
            If Not objGerCot.CotacaoServico(bytTipoCot) Then
                Dim _ItensCotacao As New ItensCotacao

                With _ItensCotacao
                    .Query.AddResultColumn(ItensCotacao.ColumnNames.QtdeSolicit_item)

                    ' The inner join to Cotacao is what lets the numCotG_cot filter below refer to
                    ' a column that only exists on the quotation header.
                    .Joins.Add(ItensCotacao.Relations.Cotacao, JoinParameter.enumJoinType.Inner)
                    .Joins(ItensCotacao.Relations.Cotacao).Empresa_item.JoinColumn = Cotacao.ColumnNames.Empresa_cot
                    .Joins(ItensCotacao.Relations.Cotacao).NumCot_item.JoinColumn = Cotacao.ColumnNames.Num_cot

                    .Where.CodIns_item.Value = strInsumoServ
                    .Where.CondPag_item.Value = intCondPagt
                    ' Company and quotation are applied only when both are positive. With either
                    ' one zero, the row is matched only by input, payment condition and, if given,
                    ' the general quotation number.
                    If intCotacao > 0 And intEmpresa > 0 Then
                        .Where.Empresa_item.Value = intEmpresa
                        .Where.NumCot_item.Value = intCotacao
                    End If
                    If intCotGeral > 0 Then
                        .Query.AddWhereParemeter(WhereParameter.Conj.AND, "numCotG_cot", SqlDbType.Int, WhereParameter.Operand.Igual, intCotGeral)
                    End If

                    .Query.Load("AND")

                    If .RowCount > 0 Then
                        ' Only the first row of the view is read. When the filters match several
                        ' items, for example with only a general quotation number, the others are
                        ' ignored.
                        dblQtdeSolicitadaCotDB = .DefaultView.Fields(ItensCotacao.ColumnNames.QtdeSolicit_item).Value
                    End If
                End With
            Else
                Dim _ItensCotacaoServ As New ItensCotacaoServ

                With _ItensCotacaoServ
                    .Query.AddResultColumn(ItensCotacaoServ.ColumnNames.QtdeSolicit_ItemServ)

                    .Joins.Add(ItensCotacaoServ.Relations.Cotacao, JoinParameter.enumJoinType.Inner)
                    .Joins(ItensCotacaoServ.Relations.Cotacao).Empresa_ItemServ.JoinColumn = Cotacao.ColumnNames.Empresa_cot
                    .Joins(ItensCotacaoServ.Relations.Cotacao).NumCot_ItemServ.JoinColumn = Cotacao.ColumnNames.Num_cot

                    .Where.Serv_ItemServ.Value = strInsumoServ
                    .Where.CondPag_ItemServ.Value = intCondPagt
                    If intCotacao > 0 And intEmpresa > 0 Then
                        .Where.Empresa_ItemServ.Value = intEmpresa
                        .Where.NumCot_ItemServ.Value = intCotacao
                    End If
                    If intCotGeral > 0 Then
                        .Query.AddWhereParemeter(WhereParameter.Conj.AND, "numCotG_cot", SqlDbType.Int, WhereParameter.Operand.Igual, intCotGeral)
                    End If

                    .Query.Load("AND")

                    If .RowCount > 0 Then
                        dblQtdeSolicitadaCotDB = .DefaultView.Fields(ItensCotacaoServ.ColumnNames.QtdeSolicit_ItemServ).Value
                    End If
                End With
            End If

            'Compara as Qtdes Solicitadas da Cotação (tela X banco)
            If dblQtdeSolicitadaCot <> dblQtdeSolicitadaCotDB Then
                strMensagemValidacao = "O Registro selecionado foi alterado por um outro processo do UAU! ou por outro usuário." & vbNewLine & "Por Favor, atualize os dados da tela e tente alterar o registro novamente !"
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the sum of quoted quantity times the ICMS rate difference for one supplier within
    ''' one quotation and payment condition. Example: items with quantity 10 and difference 1.5, and
    ''' quantity 4 and difference 2, give 15 + 8 = 23. It returns 0 when no difference rows match,
    ''' because the grouped query then yields no row.
    ''' </summary>
    Public Function BuscarTotalDifAliquotaICMSPorFornecedor(ByVal Empresa As Integer, ByVal NumeroCotacao As Integer, ByVal CondicaoPag As Integer, ByVal CodigoFornec As Integer) As Double
        Try

            Dim _difICMSCot As New DiferencaICMSCotacao

            With _difICMSCot
                .Query.AddResultExpression("COALESCE(SUM(ItensCotacao.QtdeCot_item * DiferencaICMSCotacao.ValorDifICMS_dic), 0)", "TotalDifAliqICMS")
                .Query.AddResultColumn(DiferencaICMSCotacao.ColumnNames.Empresa_dic)

                ' The join uses five key columns so each difference row is paired only with its
                ' own item row. A looser join would multiply quantities across items.
                .Joins.Add(DiferencaICMSCotacao.Relations.ItensCotacao, JoinParameter.enumJoinType.Inner)
                .Joins(DiferencaICMSCotacao.Relations.ItensCotacao).Empresa_dic.JoinColumn = ItensCotacao.ColumnNames.Empresa_item
                .Joins(DiferencaICMSCotacao.Relations.ItensCotacao).NumCot_dic.JoinColumn = ItensCotacao.ColumnNames.NumCot_item
                .Joins(DiferencaICMSCotacao.Relations.ItensCotacao).CodIns_dic.JoinColumn = ItensCotacao.ColumnNames.CodIns_item
                .Joins(DiferencaICMSCotacao.Relations.ItensCotacao).CondPag_dic.JoinColumn = ItensCotacao.ColumnNames.CondPag_item
                .Joins(DiferencaICMSCotacao.Relations.ItensCotacao).CodForn_dic.JoinColumn = ItensCotacao.ColumnNames.CodForn_item

                .Where.Empresa_dic.Value = Empresa
                .Where.Empresa_dic.Operator = WhereParameter.Operand.Igual
                .Where.NumCot_dic.Value = NumeroCotacao
                .Where.NumCot_dic.Operator = WhereParameter.Operand.Igual
                .Where.CondPag_dic.Value = CondicaoPag
                .Where.CondPag_dic.Operator = WhereParameter.Operand.Igual
                .Where.CodForn_dic.Value = CodigoFornec
                .Where.CodForn_dic.Operator = WhereParameter.Operand.Igual

                ' Grouping by Empresa_dic is required because that column is selected next to the
                ' aggregate. Empresa is fixed by the filter, so at most one row comes back.
                .Query.AddGroupBy(DiferencaICMSCotacao.ColumnNames.Empresa_dic)

                .Query.Load("AND")

                If .DefaultView.RecordCount > 0 Then
                    Return .DefaultView.Fields("TotalDifAliqICMS").Value
                End If
            End With

            Return 0

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the Cotacao entity loaded with Tipo_Cot and Status_Cot, where nulls read as 0. For a
    ''' grouped quotation it filters only by the general number, ignoring empresa, and groups by
    ''' type and status. So it yields one row per distinct pair, and more than one row means the
    ''' grouped quotations differ. Otherwise it loads the single quotation by company and number.
    ''' </summary>
    Public Function ConsultarTipoEstagioPorCotacao(cotacaoAgrupada As Boolean, _
                                                   numeroCotacao As Integer, _
                                                   numeroCotacaoGeral As Integer, _
                                                   empresa As Integer) As Cotacao
        Dim objCotacao As New Cotacao

        Try
            With objCotacao
                .Query.AddResultColumn("(COALESCE(Tipo_Cot, 0))", "Tipo_Cot")
                .Query.AddResultColumn("(COALESCE(Status_Cot, 0))", "Status_Cot")
                If (cotacaoAgrupada) Then
                    .Where.NumCotG_cot.Value = numeroCotacaoGeral
                    .Query.AddGroupBy(Cotacao.ColumnNames.Tipo_cot)
                    .Query.AddGroupBy(Cotacao.ColumnNames.Status_cot)
                Else
                    .Where.Empresa_cot.Value = empresa
                    .Where.Num_cot.Value = numeroCotacao
                End If
                .Query.Load("AND")
            End With

            Return objCotacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the sum of simulated quantity times ICMS rate difference for one simulation of one
    ''' quotation on one site. The query has no GROUP BY, so the aggregate always yields one row,
    ''' and the outer COALESCE turns an empty match into 0. Example: simulated quantities 5 and 2
    ''' with differences 3 and 1 give 17.
    ''' </summary>
    Public Function BuscarValorDifAliquotaICMSPorObra(ByVal Empresa As Integer, _
                                                  ByVal Obra As String, _
                                                  ByVal Cotacao As Integer, _
                                                  ByVal NumSimulacao As Integer) As Double
        Try

            Dim _itensSimulados As New ItensSimuladosConf

            With _itensSimulados
                .Query.AddResultColumn("COALESCE(SUM(ItensSimuladosConf.QtdeSimu_Simc * COALESCE(DiferencaICMSCotacao.ValorDifICMS_dic, 0)),0)", "ValorDIfAliq")

                ' The inner join on all five keys drops simulated items that have no difference
                ' row, so they add nothing to the sum.
                .Joins.Add(ItensSimuladosConf.Relations.DiferencaICMSCotacao, JoinParameter.enumJoinType.Inner)
                .Joins(ItensSimuladosConf.Relations.DiferencaICMSCotacao).Empresa_Simc.JoinColumn = DiferencaICMSCotacao.ColumnNames.Empresa_dic
                .Joins(ItensSimuladosConf.Relations.DiferencaICMSCotacao).Cotacao_simc.JoinColumn = DiferencaICMSCotacao.ColumnNames.NumCot_dic
                .Joins(ItensSimuladosConf.Relations.DiferencaICMSCotacao).CodIns_Simc.JoinColumn = DiferencaICMSCotacao.ColumnNames.CodIns_dic
                .Joins(ItensSimuladosConf.Relations.DiferencaICMSCotacao).Condicao_Simc.JoinColumn = DiferencaICMSCotacao.ColumnNames.CondPag_dic
                .Joins(ItensSimuladosConf.Relations.DiferencaICMSCotacao).CodForn_Simc.JoinColumn = DiferencaICMSCotacao.ColumnNames.CodForn_dic

                .Where.Empresa_Simc.Value = Empresa
                .Where.Empresa_Simc.Operator = WhereParameter.Operand.Igual
                .Where.Obra_Simc.Value = Obra
                .Where.Obra_Simc.Operator = WhereParameter.Operand.Igual
                .Where.Cotacao_simc.Value = Cotacao
                .Where.Cotacao_simc.Operator = WhereParameter.Operand.Igual
                .Where.NumSimu_Simc.Value = NumSimulacao
                .Where.NumSimu_Simc.Operator = WhereParameter.Operand.Igual

                .Query.Load("AND")

                If .DefaultView.RecordCount > 0 Then
                    Return .DefaultView.Fields("ValorDIfAliq").Value
                End If
            End With

            Return 0

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every TranspSi row matching all twelve key values at once and returns the entity for
    ''' the caller to walk. When nothing matches, the entity comes back empty rather than Nothing.
    ''' </summary>
    Public Function BuscarVinculoFretePorSi(ByVal Empresa As Integer, _
                                            ByVal Obra As String, _
                                            ByVal ProdutoPl As Integer, _
                                            ByVal ContratoPl As Integer, _
                                            ByVal ItemPl As String, _
                                            ByVal ServicoPl As String, _
                                            ByVal InsumoPl As String, _
                                            ByVal NumeroCotacao As Integer, _
                                            ByVal CondicaoPagamento As Integer, _
                                            ByVal InsumoProc As String, _
                                            ByVal MesPl As String, _
                                            ByVal fornecedor As Integer) As UAU.Repositorio.TranspSi

        Try

            Dim _TranspSi As New UAU.Repositorio.TranspSi

            With _TranspSi

                .Where.Empresa_TransSi.Value = Empresa
                .Where.Obra_TransSi.Value = Obra
                .Where.Prod_TransSi.Value = ProdutoPl
                .Where.Contrato_TransSi.Value = ContratoPl
                .Where.Item_TransSi.Value = ItemPl
                .Where.Serv_TransSi.Value = ServicoPl
                .Where.InsPl_TransSi.Value = InsumoPl
                .Where.Numcot_TransSi.Value = NumeroCotacao
                .Where.CondPag_TransSi.Value = CondicaoPagamento
                .Where.CodIns_TransSi.Value = InsumoProc
                .Where.Mes_TransSi.Value = MesPl
                .Where.CodForn_TransSi.Value = fornecedor

                .Query.Load("AND")

            End With

            Return _TranspSi

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same keys as BuscarVinculoFretePorSi but without the month, so valor_transSi is summed
    ''' across all months. The returned entity's view has the columns ItemItensContrato_transSi and
    ''' TotalSiTransp.
    ''' </summary>
    Public Function BuscarVinculoFreteAgrupandoPorSI(ByVal empresa As Integer, _
                                            ByVal obra As String, _
                                            ByVal produtoPl As Integer, _
                                            ByVal contratoPl As Integer, _
                                            ByVal itemPl As String, _
                                            ByVal servicoPl As String, _
                                            ByVal insumoPl As String, _
                                            ByVal numeroCotacao As Integer, _
                                            ByVal condicaoPagamento As Integer, _
                                            ByVal insumoProc As String, _
                                            ByVal fornecedor As Integer) As UAU.Repositorio.TranspSi

        Dim _TranspSi As New UAU.Repositorio.TranspSi
        Dim queryCommand As New StringBuilder

        Try
            ' Text arguments have single quotes doubled so the literals stay valid, while numbers
            ' are placed directly. The argument order ({7} insumoProc, then {8} quotation) follows
            ' the placeholders, not the order of the WHERE lines. The GROUP BY repeats columns
            ' already fixed by WHERE, so rows are effectively grouped per
            ' ItemItensContrato_transSi.
            queryCommand.Append(String.Format("SELECT ItemItensContrato_transSi, SUM(valor_transSi) as TotalSiTransp
                         FROM TranspSi 
                         WHERE Empresa_TransSi = {0}
                         AND   Obra_TransSi = '{1}'
                         AND   Prod_TransSi = {2}
                         AND   Contrato_TransSi = {3}
                         AND   Item_TransSi = '{4}' 
                         AND   Serv_TransSi = '{5}'
                         AND   InsPl_TransSi = '{6}'
                         AND   CodIns_TransSi = '{7}'
                         AND   Numcot_TransSi = {8}
                         AND   CondPag_TransSi = {9}
                         AND   CodForn_TransSi = {10} 
                         GROUP BY Empresa_TransSi, Obra_TransSi, Prod_TransSi, Contrato_TransSi, Item_TransSi, Serv_TransSi, InsPl_TransSi, 
                                  Numcot_TransSi, CondPag_TransSi, CodIns_TransSi,CodForn_TransSi, ItemItensContrato_transSi ", empresa,
                                                Replace(obra, "'", "''"),
                                                 produtoPl,
                                                 contratoPl,
                                                 Replace(itemPl, "'", "''"),
                                                 Replace(servicoPl, "'", "''"),
                                                 Replace(insumoPl, "'", "''"),
                                                 Replace(insumoProc, "'", "''"),
                                                 numeroCotacao,
                                                 condicaoPagamento,
                                                 fornecedor))

            ' loadDefaultView runs the prepared SQL text directly instead of the entity's
            ' Where-based query.
            _TranspSi.loadDefaultView(queryCommand.ToString())

            Return _TranspSi

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Picks, for each input, the supplier with the lowest positive ValorUnitarioRelativo, returns
    ''' the sum of those prices and records the winner in ListaInsumosComFornecedoresEscolhidos.
    ''' Inputs come from supplier 0's list, and the other suppliers are looked up by CodigoInsumo.
    ''' Ties stay with the earlier supplier because the comparison is strict.
    ''' </summary>
    Public Function VerificarValorMelhorCompraSemFrete(ByRef fornecedores As FornecedorMapaCot()) As Double

        Try
            Dim result As Double = 0
            Dim iThisItem As Integer = 0
            Dim qtdFornec As Integer = 0

            ' An empty array returns 0 before the member list is resized, so its previous contents
            ' are kept.
            If fornecedores.Length = 0 Then Return 0

            Dim listaInsumosFornec0 As InsumoMapaCot() = fornecedores(0).listaInsumos

            ' ReDim without Preserve sizes the list to supplier 0's input count and discards
            ' earlier choices.
            ReDim ListaInsumosComFornecedoresEscolhidos(listaInsumosFornec0.Length - 1)


            For iThisItem = 0 To listaInsumosFornec0.Length - 1

                Dim iThisFornec As Integer = 0
                Dim dblValorFornecedorAnterior As Double = 0
                Dim dblNovoValor As Double = 0
                Dim CodIns As String = listaInsumosFornec0(iThisItem).CodigoInsumo

                dblNovoValor = fornecedores(0).consultarInsumo(CodIns).ValorUnitarioRelativo
                ' A zero price counts as no offer. Example: prices 0, 12 and 9 become MaxValue,
                ' then 12, then 9, so supplier 2 wins and 9 is added. If no supplier has a
                ' positive price, Double.MaxValue is added and supplier 0 is recorded.
                If dblNovoValor = 0 Then dblNovoValor = Double.MaxValue

                For qtdFornec = 1 To fornecedores.Length - 1

                    dblValorFornecedorAnterior = fornecedores(qtdFornec).consultarInsumo(CodIns).ValorUnitarioRelativo

                    If (dblNovoValor > dblValorFornecedorAnterior And dblValorFornecedorAnterior > 0) Then
                        iThisFornec = qtdFornec
                        dblNovoValor = dblValorFornecedorAnterior
                    End If

                Next

                result += dblNovoValor

                ' The entry comes from supplier 0's list, and only the chosen supplier code is set
                ' on it.
                Me.ListaInsumosComFornecedoresEscolhidos(iThisItem) = listaInsumosFornec0(iThisItem)
                Me.ListaInsumosComFornecedoresEscolhidos(iThisItem).CodigoFornecedorEscolhido = fornecedores(iThisFornec).CodigoFornecedor

            Next

            Return result

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Loads Cotacao joined to ItensCotPrecoMeta and PrecoMeta, returning link keys, NumCotG_cot
    ''' and every PrecoMeta column. This covers one quotation, or all quotations under a general
    ''' number when TipoCotacaoGeral is set. It also appends
    ''' "empresa|quotation|target-price-number," per row to listaItensCotPrecoMeta without clearing
    ''' it first. For example, rows (1,50,3) and (1,50,2) produce "1|50|3,1|50|2".
    ''' </summary>
    Public Function ConsultaPrecosMetaDataDeCotacao(ByVal TipoCotacaoGeral As Boolean,
                                                    ByVal NumCotacao As Integer,
                                                    ByVal Empresa As Integer,
                                                    ByVal NumCotacaoGeral As Integer,
                                                    Optional ByRef listaItensCotPrecoMeta As String = "") As Cotacao

        Dim _cotacao As New Cotacao

        Try

            With _cotacao
                .Query.AddResultColumn(ItensCotPrecoMeta.ColumnNames.Empresa_ItCotMeta)
                .Query.AddResultColumn(ItensCotPrecoMeta.ColumnNames.NumCot_ItCotMeta)
                .Query.AddResultColumn(ItensCotPrecoMeta.ColumnNames.NumPrecoMeta_ItCotMeta)
                .Query.AddResultColumn(Cotacao.ColumnNames.NumCotG_cot)
                .Query.AddResultExpression("PrecoMeta.*")

                .Joins.Add(Cotacao.Relations.ItensCotPrecoMeta, JoinParameter.enumJoinType.Inner)
                .Joins(Cotacao.Relations.ItensCotPrecoMeta).Empresa_cot.JoinColumn = ItensCotPrecoMeta.ColumnNames.Empresa_ItCotMeta
                .Joins(Cotacao.Relations.ItensCotPrecoMeta).Num_cot.JoinColumn = ItensCotPrecoMeta.ColumnNames.NumCot_ItCotMeta

                .Joins.Add(Cotacao.Relations.PrecoMeta, JoinParameter.enumJoinType.Inner)
                ' PrecoMeta is joined on the link table's NumPrecoMeta_ItCotMeta, not on Cotacao,
                ' which chains Cotacao to ItensCotPrecoMeta to PrecoMeta.
                .Joins(Cotacao.Relations.PrecoMeta).AddJoinCondition(.Joins(Cotacao.Relations.ItensCotPrecoMeta), _
                                                                    _ItensCotPrecoMeta.Parameters.NumPrecoMeta_ItCotMeta, _
                                                                    WhereParameter.Operand.Igual).JoinColumn = PrecoMeta.ColumnNames.Num_PrecoMeta

                If TipoCotacaoGeral Then
                    .Where.NumCotG_cot.Value = NumCotacaoGeral
                Else
                    .Where.Empresa_cot.Value = Empresa
                    .Where.Num_cot.Value = NumCotacao
                End If

                ' Rows are sorted by company and quotation ascending and, within each quotation,
                ' by the highest target price number first. The built string follows this order.
                .Query.AddOrderBy(ItensCotPrecoMeta.ColumnNames.Empresa_ItCotMeta, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(ItensCotPrecoMeta.ColumnNames.NumCot_ItCotMeta, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(ItensCotPrecoMeta.ColumnNames.NumPrecoMeta_ItCotMeta, WhereParameter.Dir.DESC)

                .Query.Load("AND")
            End With

            ' Walking the view leaves its cursor at EOF. That is why MoveFirst below rewinds it
            ' before the entity is returned to a caller that will read it.
            While Not _cotacao.DefaultView.EOF
                listaItensCotPrecoMeta = listaItensCotPrecoMeta & _cotacao.GetColumn(ItensCotPrecoMeta.ColumnNames.Empresa_ItCotMeta) & "|" & _cotacao.GetColumn(ItensCotPrecoMeta.ColumnNames.NumCot_ItCotMeta) & "|" & _cotacao.GetColumn(ItensCotPrecoMeta.ColumnNames.NumPrecoMeta_ItCotMeta) & ","
                _cotacao.DefaultView.MoveNext()
            End While

            If _cotacao.RowCount > 0 Then
                _cotacao.DefaultView.MoveFirst()

                ' Drops the trailing comma when rows were added. An empty list stays empty.
                If listaItensCotPrecoMeta <> "" Then listaItensCotPrecoMeta = Mid(listaItensCotPrecoMeta, 1, Len(listaItensCotPrecoMeta) - 1)
            End If

            Return _cotacao

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
