' Chooses suppliers for a quotation and checks the freight and delivery data that the choice
' depends on. Each lookup starts from ConsultarFornecedoresPorCotacao, with the code in the second
' argument for a general quotation and in the third otherwise. The two ConsultarMelhorFornecedor
' functions narrow that supplier list in stages. Each qualify function returns the supplier codes
' tied on one criterion. RemoverFornecedoresDesqualificados then deletes the other rows from the
' same DefaultView, so the next stage walks only the survivors. When ties remain after the last
' stage, IdentificarCombinacaoDaMelhorCompra decides among the matching FornecedorMapaCot entries.
Imports Talledex.UAU.DAL.BusinessEntity
Imports Talledex.UAU.DAL

Partial Public Class GerCotacao

    Public Function ConsultarValorDoFretePorFornecedor(ByVal codigoCotacaoGeral As Integer, ByVal condicaoDePagamento As Integer, ByVal codigoFornecedor As Integer) As Double

        Dim repTransporte As New Repositorio.Transporte
        Try
            With repTransporte
                ' The sum of Valor_trans across every matching transport row becomes a single
                ' aggregated value. The alias lets it be read back as Valor_trans.
                .Aggregate.Valor_trans.Function = AggregateParameter.Func.Sum
                .Aggregate.Valor_trans.Alias = "Valor_trans"

                ' Transport rows are tied to their quotation by company and quotation number. The
                ' quotation is then tied to its general quotation through NumCotG_cot, so the
                ' general quotation number can be filtered below.
                .Joins.Add("Cotacao", JoinParameter.enumJoinType.Inner)
                .Joins("Cotacao").Empresa_Trans.JoinColumn = "Empresa_cot"
                .Joins("Cotacao").Numcot_trans.JoinColumn = "Num_cot"

                .Joins.Add("CotacaoGeral")
                .Joins("CotacaoGeral").AddJoinCondition(.Joins("Cotacao"), Repositorio._Cotacao.Parameters.NumCotG_cot, WhereParameter.Operand.Igual).JoinColumn = "Num_CotG"

                .Where.CondPag_trans.Value = condicaoDePagamento
                .Where.CodForn_trans.Value = codigoFornecedor

                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumCotG_cot", SqlDbType.Int, WhereParameter.Operand.Igual, codigoCotacaoGeral)
                .Query.Load("AND")
            End With

            ' A SUM over no matching rows can come back as one row holding NULL, so both the empty
            ' result and the null column give 0.
            If repTransporte.RowCount = 0 Then
                Return 0
            ElseIf repTransporte.IsColumnNull("Valor_trans") Then
                Return 0
            Else
                Return repTransporte.Valor_trans
            End If
        Catch _cotacao As Exception
            Throw
        End Try
    End Function

    Public Function ValidarPermissaoAlteracaoDaCondEntrega(ByVal empresa As Short, ByVal cotacao As Integer, ByVal condicaoPgto As Byte, ByVal fornecedor As Integer, ByVal tipoFrete As Byte) As ResultadoExecucao

        Dim resultadoDaExecucao As New ResultadoExecucao
        Dim uauConfig As New GerConfiguracoesUAU
        Try

            ' The freight rules apply only when the general setting is "Sim"; a missing setting is
            ' read as "Nao", and any other value skips straight to success.
            Dim obrigatoriedadeFrete As String = uauConfig.ConsultarConfigGerais("ConfGeral", "wobrigafretemapacot", "Nao")
            If obrigatoriedadeFrete = "Sim" Then
                Dim valorFrete As Double = ConsultarValorDoFretePorFornecedor(empresa, cotacao, condicaoPgto, fornecedor)
                ' A freight value of zero counts as no freight entered.
                Dim foiInformadoValorNoFrete As Boolean = valorFrete <> 0
                ' CIF (0) forbids a freight value and FOB (1) requires one. Any other tipoFrete
                ' passes. A failing rule returns the message without setting Sucesso to True.
                Select Case tipoFrete
                    Case 0 'CIF
                        If foiInformadoValorNoFrete Then
                            resultadoDaExecucao.Mensagem = "Para Modalidade de entrega CIF não pode existir valor de frete. Escolha uma modalidade FOB ou remova o frete na cotação."
                            Return resultadoDaExecucao
                        End If
                    Case 1 'FOB
                        If (foiInformadoValorNoFrete) Then
                        Else
                            resultadoDaExecucao.Mensagem = "É obrigatório informar o valor do frete para modalidade de entrega FOB. Escolha uma modalidade CIF ou informe o frete na cotação."
                            Return resultadoDaExecucao
                        End If
                End Select
            End If

            resultadoDaExecucao.Sucesso = True
            Return resultadoDaExecucao
        Catch _cotacao As Exception
            Throw
        End Try
    End Function

    Public Function MontaCondicaoPagto(ByVal qtdeParcelas As Integer, ByVal intervaloParcelas As Integer, ByVal dataVencimento As Date, ByVal qtdeEntregas As Double, ByVal diasCarenciaEntrega As Integer, Optional ByVal dataEntrega As Date = Nothing) As String

        Dim condPagto(3) As String
        Dim MontaCondPag As String
        Try
            ' With qtdeParcelas = 0 the installment count is left out of the text.
            condPagto(0) = If(qtdeParcelas <> 0, qtdeParcelas & " parcela(s) ", "")
            condPagto(1) = "e " & If(intervaloParcelas <> 0, intervaloParcelas & " dia(s)", "")
            MontaCondPag = " de intervalo entre elas. "
            condPagto(2) = MontaCondPag
            MontaCondPag = ""
            Dim i As Integer
            ' Only non-empty pieces are joined. The slot that is never assigned holds Nothing,
            ' which VB compares equal to "", so it is skipped.
            For i = 0 To UBound(condPagto)
                If condPagto(i) <> "" Then
                    MontaCondPag &= condPagto(i)
                End If
            Next

            ' Example: 2 deliveries, 3 installments, 30 days and 10 grace days give "2 entrega(s),
            ' cada uma com 3 parcela(s) e 30 dia(s) de intervalo entre elas. Primeira parcela: 10
            ' dia(s) após a data de cada entrega. ". "cada uma com" is used only when there is
            ' more than one delivery.
            MontaCondPag = qtdeEntregas & " entrega(s), " & If(Val(qtdeEntregas) > 1, "cada uma com ", "com ") & MontaCondPag
            MontaCondPag &= "Primeira parcela: " & diasCarenciaEntrega & " dia(s) após a data de cada entrega. "

            ' An omitted dataEntrega stays at the default Date, so the first-delivery sentence is
            ' added only when a real date is passed.
            If dataEntrega <> Nothing Then
                MontaCondPag &= "Primeira entrega: " & dataEntrega.ToString("d") & "."
            End If

            Return MontaCondPag
        Catch _cotacao As Exception
            Throw
        End Try
    End Function

    Public Function VerificarPreenchimentoCondicoesDeEntrega(ByVal codigoEmpresa As Integer, ByVal codigoCotacao As Integer, ByVal cotacaoGeral As Boolean, ByVal condicaoDePagamento As Integer) As ResultadoExecucao

        Dim retorno As New ResultadoExecucao
        Dim repFornecedores As New Repositorio.Cotacao
        Dim ger As New GerEntrega

        Try
            If cotacaoGeral Then
                repFornecedores = ConsultarFornecedoresPorCotacao(codigoEmpresa, codigoCotacao, 0)
            Else
                repFornecedores = ConsultarFornecedoresPorCotacao(codigoEmpresa, 0, codigoCotacao)
            End If

            ' Sucesso starts True and is turned False by any supplier with no delivery condition.
            ' Messages build up, one line per such supplier, so the caller sees all of them at
            ' once.
            If repFornecedores.RowCount > 0 Then
                retorno.Sucesso = True
                While Not repFornecedores.DefaultView.EOF

                    Dim cod_pes As Long = Val(repFornecedores.GetColumn("Cod_pes"))
                    ' The recordset is empty when this supplier has no delivery record for the
                    ' payment condition; only EOF is tested.
                    Dim rsEntrega As UAUADODB.Recordset = ger.ConsultaEntregaRetornaRecordset(codigoEmpresa, cod_pes, condicaoDePagamento, WhereParameter.Operand.Igual, -1, WhereParameter.Operand.Igual, -1, WhereParameter.Operand.Igual)
                    If rsEntrega.EOF Then
                        retorno.Sucesso = False
                        retorno.AddMensagem("Fornecedor " & cod_pes.ToString & " sem condição de entrega." & vbNewLine)
                    End If

                    repFornecedores.DefaultView.MoveNext()
                End While
            Else
                retorno.Sucesso = False
                retorno.AddMensagem("Não há fornecedores para esta cotação!")
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarMenorDataDeEntregaDaCotacao(ByVal codigoEmpresa As Integer, ByVal codigoCotacao As Integer, ByVal cotacaoGeral As Boolean, ByVal condicaoDePagamento As Integer) As Date

        Dim repFornecedores As New Repositorio.Cotacao
        Dim ger As New GerEntrega
        Dim repEntrega As New Repositorio.Entrega

        Dim menorDataDeEntrega As Date
        Try
            If cotacaoGeral Then
                repFornecedores = ConsultarFornecedoresPorCotacao(codigoEmpresa, codigoCotacao, 0)
            Else
                repFornecedores = ConsultarFornecedoresPorCotacao(codigoEmpresa, 0, codigoCotacao)
            End If

            If repFornecedores.RowCount > 0 Then
                ' MaxValue makes the first supplier's date always win the first comparison. With
                ' no suppliers the loop never runs and the default Date is returned.
                menorDataDeEntrega = Date.MaxValue
                While Not repFornecedores.DefaultView.EOF

                    Dim cod_pes As Long = Val(repFornecedores.GetColumn("Cod_pes"))
                    ' Deliveries come back ordered by date, so the current row is the supplier's
                    ' earliest delivery.
                    repEntrega = ger.ConsultarEntregaPorFornecedorOrdenadaPorData(codigoEmpresa, cod_pes, condicaoDePagamento, codigoCotacao)
                    If repEntrega.RowCount = 0 Then
                        ' A supplier with no delivery stops the whole search with an exception
                        ' rather than being skipped.
                        Throw New System.ArgumentException("há fornecedores sem registro de entrega para cotação: " & codigoCotacao.ToString & " Fornecedor: " & cod_pes)
                    ElseIf menorDataDeEntrega > repEntrega.DataEntrega_ent Then
                        menorDataDeEntrega = repEntrega.DataEntrega_ent
                    End If
                    repFornecedores.DefaultView.MoveNext()
                End While
            End If

            Return menorDataDeEntrega
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarMelhorFornecedorDaCotacaoPorEntrega(ByVal codigoEmpresa As Integer, ByVal codigoCotacao As Integer, ByVal cotacaoGeral As Boolean, ByVal condicaoDePagamento As Integer, ByVal menorDataDeEntrega As Date, ByRef fornecedores() As FornecedorMapaCot) As Integer

        Dim repFornecedores As New Repositorio.Cotacao
        Dim ger As New GerEntrega
        Dim repEntrega As New Repositorio.Entrega
        Dim codigoFornecedor As Long
        Dim fornecedoresQualificados As New ArrayList
        Dim fornecedoresQualificadosPrazoTotal As New ArrayList

        Try
            If cotacaoGeral Then
                repFornecedores = ConsultarFornecedoresPorCotacao(codigoEmpresa, codigoCotacao, 0)
            Else
                repFornecedores = ConsultarFornecedoresPorCotacao(codigoEmpresa, 0, codigoCotacao)
            End If

            ' Tie-break order: earliest first delivery, then shortest span from first to last
            ' delivery, then fewest deliveries, then the best-purchase combination. Example: A and
            ' B both start on day 10 and C on day 12, so A and B go on. Both span 3 days, so they
            ' tie again. A has 2 deliveries and B has 3, so A is returned.
            fornecedoresQualificados = QualificarFornecedoresPorDataDeEntrega(repFornecedores, codigoCotacao, condicaoDePagamento, menorDataDeEntrega)

            If fornecedoresQualificados.Count = 1 Then
                codigoFornecedor = fornecedoresQualificados.Item(0)
            Else
                Dim rs As UAUADODB.Recordset = repFornecedores.DefaultView
                ' Deletes the rows of suppliers that lost this stage, so the next qualify call
                ' walks only the tied ones.
                RemoverFornecedoresDesqualificados(rs, fornecedoresQualificados)
                fornecedoresQualificadosPrazoTotal = QualificarFornecedoresPorPrazoTotalDeEntrega(repFornecedores, codigoCotacao, condicaoDePagamento)

                If fornecedoresQualificadosPrazoTotal.Count = 1 Then
                    codigoFornecedor = fornecedoresQualificadosPrazoTotal.Item(0)
                Else
                    rs = repFornecedores.DefaultView
                    RemoverFornecedoresDesqualificados(rs, fornecedoresQualificadosPrazoTotal)

                    Dim fornecedoresQualificadosEntrega As ArrayList = QualificarFornecedoresPorNumeroDeEntrega(repFornecedores, codigoCotacao, condicaoDePagamento)

                    If fornecedoresQualificadosEntrega.Count = 1 Then
                        codigoFornecedor = fornecedoresQualificadosEntrega.Item(0)
                    Else
                        rs = repFornecedores.DefaultView
                        RemoverFornecedoresDesqualificados(rs, fornecedoresQualificadosEntrega)
                        ' Keeps only the caller's FornecedorMapaCot entries whose code is still
                        ' tied. The array grows by one slot per match. A supplier is added once
                        ' for each time its code appears in the list.
                        Dim fornecedoresRetorno(-1) As FornecedorMapaCot
                        Dim fornecedor As New FornecedorMapaCot
                        For Each fornecedor In fornecedores.ToList
                            ' The loop reuses codigoFornecedor as its variable. If the combination
                            ' below finds nothing, that variable's last value is what gets
                            ' returned.
                            For Each codigoFornecedor In fornecedoresQualificadosEntrega
                                If codigoFornecedor = fornecedor.CodigoFornecedor Then
                                    ReDim Preserve fornecedoresRetorno(fornecedoresRetorno.Length)
                                    fornecedoresRetorno(fornecedoresRetorno.Length - 1) = fornecedor
                                End If
                            Next
                        Next
                        Dim mapacot As InsumoMapaCot() = IdentificarCombinacaoDaMelhorCompra(fornecedoresRetorno, True)
                        If mapacot.Length > 0 Then
                            ' The supplier chosen for the first item of the best combination
                            ' decides the tie.
                            codigoFornecedor = mapacot(0).CodigoFornecedorEscolhido
                        End If
                    End If
                End If
            End If
            Return codigoFornecedor
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub RemoverFornecedoresDesqualificados(ByRef rs As UAUADODB.Recordset, ByVal fornecedoresQualificados As ArrayList)

        Try
            Dim desqualificado As Boolean
            Dim fornecedor As Integer

            ' The walk starts from the first row whatever the caller's position. A deleted row is
            ' stepped past by the following MoveNext.
            rs.MoveFirst()
            While Not rs.EOF
                desqualificado = True

                ' A row survives if its Cod_pes matches any code in the list. An empty list
                ' therefore deletes every row.
                For Each fornecedor In fornecedoresQualificados
                    If Val(rs.Fields("Cod_pes").Value) = fornecedor Then
                        desqualificado = False
                    End If
                Next

                If desqualificado Then
                    rs.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                rs.MoveNext()
            End While
        Catch ex As Exception

        End Try

    End Sub

    Private Function QualificarFornecedoresPorPrazoTotalDeEntrega(ByRef repFornecedores As Repositorio.Cotacao, ByVal codigoCotacao As Integer, ByVal condicaoDePagamento As Integer) As ArrayList

        Dim ger As New GerEntrega
        Dim repEntrega As New Repositorio.Entrega
        Dim codigoEmpresaFornecedor As Integer
        Dim codigoFornecedor As Integer
        ' Starting at MaxValue makes the first supplier with deliveries always qualify.
        Dim menorPrazoTotal As Integer = Integer.MaxValue
        Dim prim_data_ent As Date
        Dim ult_data_ent As Date
        Dim prazo_total As Integer
        Dim lista_qualificados As New ArrayList

        Try
            repFornecedores.DefaultView.MoveFirst()
            While Not repFornecedores.DefaultView.EOF

                codigoEmpresaFornecedor = Val(repFornecedores.GetColumn("Empresa_cot"))
                codigoFornecedor = Val(repFornecedores.GetColumn("Cod_pes"))

                repEntrega = ger.ConsultarEntregaPorFornecedorOrdenadaPorData(codigoEmpresaFornecedor, codigoFornecedor, condicaoDePagamento, codigoCotacao)

                If repEntrega.RowCount > 0 Then
                    ' Rows are ordered by date, so the first row is the earliest delivery and the
                    ' last row is the latest. Example: day 1 and day 8 give a span of 7.
                    prim_data_ent = repEntrega.DataEntrega_ent
                    repEntrega.DefaultView.MoveLast()
                    ult_data_ent = repEntrega.DataEntrega_ent

                    prazo_total = DateDiff(DateInterval.Day, prim_data_ent, ult_data_ent)
                    ' A shorter span starts a new list and an equal span joins it. Suppliers with
                    ' no deliveries are ignored.
                    If menorPrazoTotal > prazo_total Then
                        lista_qualificados = New ArrayList
                        lista_qualificados.Add(codigoFornecedor)
                        menorPrazoTotal = prazo_total
                    ElseIf menorPrazoTotal = prazo_total Then
                        lista_qualificados.Add(codigoFornecedor)
                    End If
                End If
                repFornecedores.DefaultView.MoveNext()
            End While
            Return lista_qualificados
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function QualificarFornecedoresPorDataDeEntrega(ByRef repFornecedores As Repositorio.Cotacao, ByVal codigoCotacao As Integer, ByVal condicaoDePagamento As Integer, ByVal menorDataEntrega As Date) As ArrayList

        Dim ger As New GerEntrega
        Dim repEntrega As New Repositorio.Entrega
        Dim codigoEmpresaFornecedor As Integer
        Dim codigoFornecedor As Integer
        Dim lista_qualificados As New ArrayList

        Try
            If repFornecedores.RowCount > 0 Then
                repFornecedores.DefaultView.MoveFirst()
                While Not repFornecedores.DefaultView.EOF
                    codigoEmpresaFornecedor = Val(repFornecedores.GetColumn("Empresa_cot"))
                    codigoFornecedor = Val(repFornecedores.GetColumn("Cod_pes"))
                    repEntrega = ger.ConsultarEntregaPorFornecedorOrdenadaPorData(codigoEmpresaFornecedor, codigoFornecedor, condicaoDePagamento, codigoCotacao)

                    ' Only suppliers whose earliest delivery equals the given date exactly
                    ' qualify. That date is normally the one from
                    ' ConsultarMenorDataDeEntregaDaCotacao.
                    If menorDataEntrega = repEntrega.DataEntrega_ent Then
                        lista_qualificados.Add(codigoFornecedor)
                    End If

                    repFornecedores.DefaultView.MoveNext()
                End While
            End If

            Return lista_qualificados
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function QualificarFornecedoresPorNumeroDeEntrega(ByRef repFornecedores As Repositorio.Cotacao, ByVal codigoCotacao As Integer, ByVal condicaoDePagamento As Integer) As ArrayList

        Dim ger As New GerEntrega
        Dim repEntrega As New Repositorio.Entrega
        Try
            Dim codigoEmpresaFornecedor As Integer
            Dim codigoFornecedor As Integer
            Dim lista_qualificados As New ArrayList
            Dim menorQuantidadeDeDatas As Integer = Integer.MaxValue
            Dim quantidadeDeDatas As Integer

            repFornecedores.DefaultView.MoveFirst()
            While Not repFornecedores.DefaultView.EOF
                codigoEmpresaFornecedor = Val(repFornecedores.GetColumn("Empresa_cot"))
                codigoFornecedor = Val(repFornecedores.GetColumn("Cod_pes"))
                ' The count of delivery rows is the number of deliveries for this supplier,
                ' quotation and payment condition.
                quantidadeDeDatas = ger.ConsultarEntregaPorFornecedorOrdenadaPorData(codigoEmpresaFornecedor, codigoFornecedor, condicaoDePagamento, codigoCotacao).RowCount
                ' Suppliers with zero deliveries cannot start a new list. A fewer count replaces
                ' the list and an equal count joins it.
                If menorQuantidadeDeDatas > quantidadeDeDatas And quantidadeDeDatas > 0 Then
                    lista_qualificados = New ArrayList
                    lista_qualificados.Add(codigoFornecedor)
                    menorQuantidadeDeDatas = quantidadeDeDatas
                ElseIf menorQuantidadeDeDatas = quantidadeDeDatas Then
                    lista_qualificados.Add(codigoFornecedor)
                End If
                repFornecedores.DefaultView.MoveNext()
            End While
            Return lista_qualificados
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarMelhorFornecedorDaCotacaoPorQualidade(ByVal codigoEmpresa As Integer, ByVal codigoCotacao As Integer, ByVal cotacaoGeral As Boolean, ByRef fornecedores() As FornecedorMapaCot, ByVal dataInicio As Date, ByVal dataTermino As Date) As Integer
        Dim repFornecedores As New Repositorio.Cotacao
        Dim codigoFornecedor As Long
        Dim fornecedoresQualificados As New ArrayList

        Try
            If cotacaoGeral Then
                repFornecedores = ConsultarFornecedoresPorCotacao(codigoEmpresa, codigoCotacao, 0)
            Else
                repFornecedores = ConsultarFornecedoresPorCotacao(codigoEmpresa, 0, codigoCotacao)
            End If
            ' Suppliers are ranked by evaluation average only. Ties are settled by the
            ' best-purchase combination, in the same way as the delivery-based function.
            fornecedoresQualificados = QualificarFornecedoresPorPercentualAvaliacao(repFornecedores, dataInicio, dataTermino)

            If fornecedoresQualificados.Count = 1 Then
                codigoFornecedor = fornecedoresQualificados.Item(0)
            Else
                Dim rs As UAUADODB.Recordset = repFornecedores.DefaultView
                ' The deleted rows change repFornecedores, which the caller passed by value as an
                ' object reference. Later reads of its DefaultView see fewer rows.
                RemoverFornecedoresDesqualificados(rs, fornecedoresQualificados)

                Dim fornecedoresRetorno(-1) As FornecedorMapaCot
                Dim fornecedor As New FornecedorMapaCot
                For Each fornecedor In fornecedores.ToList
                    For Each codigoFornecedor In fornecedoresQualificados
                        If codigoFornecedor = fornecedor.CodigoFornecedor Then
                            ReDim Preserve fornecedoresRetorno(fornecedoresRetorno.Length)
                            fornecedoresRetorno(fornecedoresRetorno.Length - 1) = fornecedor
                        End If
                    Next
                Next
                Dim mapacot As InsumoMapaCot() = IdentificarCombinacaoDaMelhorCompra(fornecedoresRetorno, True)
                If mapacot.Length > 0 Then
                    codigoFornecedor = mapacot(0).CodigoFornecedorEscolhido
                End If
            End If
            Return codigoFornecedor

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarAvaliacaoDoFornecedor(ByVal codigoFornecedor As Integer, ByVal codigoEmpresas As String, ByVal dataInicio As Date, ByVal dataTermino As Date) As Double

        Dim ger As New GerFornecedores
        Dim repAvaliacao As New Repositorio.AvalFornecedor
        Dim rsAvaliacao As UAUrecordset
        Dim mediaGeral As Double

        Try
            repAvaliacao = ger.ConsultarAvalFornecedor(codigoFornecedor, codigoEmpresas, GerFornecedores.OrigemAvaliacao.DadosProc)
            ' -1 means the supplier has no evaluation at all. It is kept apart from a real average
            ' of 0.
            If repAvaliacao.RowCount = 0 Then
                Return -1
            End If
            ' The average comes from a script built for the given companies, supplier and period.
            ' When the script returns no row, the result stays 0.
            rsAvaliacao = repAvaliacao.LoadSqlRecordset(GerarScriptAvaliacaoFornecedor(codigoEmpresas, codigoFornecedor, dataInicio, dataTermino))
            If Not rsAvaliacao.EOF Then
                mediaGeral = rsAvaliacao.Fields("Media").Value
            End If
            Return mediaGeral
        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function QualificarFornecedoresPorPercentualAvaliacao(ByRef repFornecedores As Repositorio.Cotacao, ByVal dataInicio As Date, ByVal dataTermino As Date) As ArrayList

        Dim maiorPercentualAvaliacao As Double = 0
        Dim percentualAvaliacaoFornecedor As Double = 0
        Dim codigoFornecedor As Integer
        Dim lista_qualificados As New ArrayList

        Try

            If repFornecedores.RowCount > 0 Then
                repFornecedores.DefaultView.MoveFirst()
                While Not repFornecedores.DefaultView.EOF
                    codigoFornecedor = Val(repFornecedores.GetColumn("Cod_pes"))

                    ' By default the supplier is evaluated only for the quotation's company. For a
                    ' quotation inside a general quotation, the company list comes from
                    ' ConsultarEmpresasDaCotacaoGeral instead.
                    Dim codigosEmpresas As String = Val(repFornecedores.GetColumn("Empresa_cot"))
                    Dim numcotg As Integer = 0
                    If Not repFornecedores.IsColumnNull("NumCotG_cot") Then
                        numcotg = repFornecedores.NumCotG_cot
                        codigosEmpresas = ConsultarEmpresasDaCotacaoGeral(codigoFornecedor, numcotg)
                    End If

                    percentualAvaliacaoFornecedor = ConsultarAvaliacaoDoFornecedor(codigoFornecedor, codigosEmpresas, dataInicio, dataTermino)

                    ' A supplier with no evaluation (-1) counts as 0. It then ties with anyone
                    ' scoring 0, and if every supplier scores 0, all of them qualify.
                    If percentualAvaliacaoFornecedor < 0 Then
                        percentualAvaliacaoFornecedor = 0
                    End If

                    ' Because the best score starts at 0, a higher average replaces the list and
                    ' an equal one joins it. Example: averages of 80, 80 and 60 leave the first
                    ' two suppliers.
                    If maiorPercentualAvaliacao < percentualAvaliacaoFornecedor Then
                        lista_qualificados = New ArrayList
                        lista_qualificados.Add(codigoFornecedor)
                        maiorPercentualAvaliacao = percentualAvaliacaoFornecedor
                    ElseIf maiorPercentualAvaliacao = percentualAvaliacaoFornecedor Then
                        lista_qualificados.Add(codigoFornecedor)
                    End If
                    repFornecedores.DefaultView.MoveNext()
                End While
            End If

            Return lista_qualificados
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
