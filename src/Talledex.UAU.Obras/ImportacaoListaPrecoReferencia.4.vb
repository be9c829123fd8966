' Turns the sheets of an imported price-list spreadsheet, read as ADODB recordsets, into lists of
' info objects for supplier headers, items without a supplier, supplier items and excluded works,
' stamping each with the given user and the current time. It also runs two validation sequences
' and reports progress through EventosAcoesValue.onExecutarAcao, at step offsets added to
' numeroAtual. Every converter reads through MetodosGerais.ConverterRecordSetToDataSet, so it sees
' only the rows that the recordset's current Filter leaves visible. The two item converters set
' that filter themselves and split the same sheet by whether Fornecedor is blank. The
' reference-list validation checks suppliers, items and excluded works only after the list itself
' passes, then clears the list filter.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports UAUADODB
Imports Ini
Imports UAU.Reports.Services
Imports UAU.DAL

Partial Public Class ImportacaoListaPrecoReferencia

    ''' <summary>
    ''' Builds one supplier header per row of the first table. Status and NumeroLista are trimmed
    ''' with no DBNull check, so those cells are expected to be present. The optional cells below
    ''' are handled differently.
    ''' </summary>
    Private Function ConverterListaPrecoRefFornDataSet(fornecedores As UAUADODB.Recordset, usuario As String) As List(Of ListaPrecoReferFornInfo)
        Dim listaPrecoRefForns As New List(Of ListaPrecoReferFornInfo)
        Try

            Dim dtsForn As DataSet = MetodosGerais.ConverterRecordSetToDataSet(fornecedores)
            For Each row As DataRow In dtsForn.Tables(0).AsEnumerable()

                ' DataAlt_lprf is stored as text in day-first order with 24-hour time, not as a
                ' DateTime. Email, Contato and FoneContato become an empty string when the cell is
                ' DBNull.
                Dim fornecedor As New ListaPrecoReferFornInfo With {
                    .UsrAlt_lprf = usuario,
                    .Status_lprf = Trim(row("Status")),
                    .DataAlt_lprf = Format(Now, "dd/MM/yyyy HH:mm:ss"),
                    .Email_lprf = If(IsDBNull(row("Email")), "", Trim(row("Email"))),
                    .Contato_lprf = If(IsDBNull(row("Contato")), "", MetodosGerais.TrocarCaracteresEspeciais(Trim(row("Contato")))),
                    .FoneContato_lprf = If(IsDBNull(row("FoneContato")), "", MetodosGerais.TrocarCaracteresEspeciais(Trim(row("FoneContato")))),
                    .NumLista_lprf = Trim(row("NumeroLista"))
                }

                ' An optional cell is assigned only when it is non-null and non-blank after
                ' trimming. A missing or blank cell therefore leaves the property at its default
                ' rather than setting an empty string.
                If Not IsDBNull(row("Fornecedor")) AndAlso Trim(row("Fornecedor")) <> "" Then
                    fornecedor.CodForn_lprf = Trim(row("Fornecedor"))
                End If

                If Not IsDBNull(row("FoneContato")) AndAlso Trim(row("FoneContato")) <> "" Then
                    fornecedor.FoneContato_lprf = MetodosGerais.TrocarCaracteresEspeciais(Trim(row("FoneContato")))
                End If

                If Not IsDBNull(row("DataFinal")) AndAlso Trim(row("DataFinal")) <> "" Then
                    fornecedor.DataTermino_lprf = Trim(row("DataFinal"))
                End If

                If Not IsDBNull(row("DataInicial")) AndAlso Trim(row("DataInicial")) <> "" Then
                    fornecedor.DataInicio_lprf = Trim(row("DataInicial"))
                End If

                If Not IsDBNull(row("ValorMinimoFOB")) AndAlso Trim(row("ValorMinimoFOB")) <> "" Then
                    fornecedor.ValorMinPedFOB_lprf = Trim(row("ValorMinimoFOB"))
                End If

                If Not IsDBNull(row("ValorMinimoCIF")) AndAlso Trim(row("ValorMinimoCIF")) <> "" Then
                    fornecedor.ValorMinPedCIF_lprf = Trim(row("ValorMinimoCIF"))
                End If

                listaPrecoRefForns.Add(fornecedor)

            Next
            Return listaPrecoRefForns
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace, so the Catch adds
            ' no handling. The other Catch blocks in this class behave the same way.
            Throw
        End Try

    End Function

    Private Function ConverterItensListaPrecoRefDataSet(itens As UAUADODB.Recordset, usuario As String) As List(Of ItensListaPrecoReferenciaInfo)
        Try
            ' The ADO Filter keeps only rows with no supplier code, which are items of the list
            ' itself. The filter stays set on the recordset after this method returns, so a later
            ' reader of the same recordset sees only these rows unless it resets Filter.
            itens.Filter = "Fornecedor = NULL OR Fornecedor = ''"
            ' A null Observacao becomes an empty string here. The supplier-item converter below
            ' uses Nothing instead.
            Return (From row In MetodosGerais.ConverterRecordSetToDataSet(itens).Tables(0).AsEnumerable()
                    Select New ItensListaPrecoReferenciaInfo With {.CodIns_ilpr = Trim(row("Item")),
                                                                   .UsrAlt_ilpr = usuario,
                                                                   .Data_ilp = Format(Now, "dd/MM/yyyy HH:mm:ss"),
                                                                   .Observacao_ilpr = If(IsDBNull(row("Observacao")), "", MetodosGerais.TrocarCaracteresEspeciais(Trim(row("Observacao"))))}).ToList()
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ConverterItensListaPrecoRefFornDataSet(itensForn As UAUADODB.Recordset, usuario As String) As List(Of ItensListaPrecoReferFornInfo)
        Dim itnsLPRF As New List(Of ItensListaPrecoReferFornInfo)
        Try


            ' This is the complement of the filter in ConverterItensListaPrecoRefDataSet. Rows
            ' that carry a supplier code become supplier items, so each row of the shared sheet
            ' goes to one converter or the other. The filter also stays on the recordset
            ' afterward.
            itensForn.Filter = "Fornecedor <> NULL AND Fornecedor <> ''"
            Dim dts As DataSet = MetodosGerais.ConverterRecordSetToDataSet(itensForn)
            For Each row As DataRow In dts.Tables(0).AsEnumerable()
                ' Price and every tax field start at 0, so a missing or blank cell yields zero
                ' instead of Nothing. DataCot_ilprf holds Now as a date value, while Data_ilprf
                ' holds it as formatted text.
                Dim itensLPRF As New ItensListaPrecoReferFornInfo With {.CodForn_ilprf = Trim(row("Fornecedor")),
                                                                        .CodIns_ilprf = Trim(row("Item")),
                                                                        .UsrAlt_ilprf = usuario,
                                                                        .Data_ilprf = Format(Now, "dd/MM/yyyy HH:mm:ss"),
                                                                        .Observacao_ilprf = If(IsDBNull(row("Observacao")), Nothing, MetodosGerais.TrocarCaracteresEspeciais(Trim(row("Observacao")))),
                                                                        .NumLista_ilprf = Trim(row("NumeroLista")),
                                                                        .DataCot_ilprf = Now,
                                                                        .Preco_ilprf = 0,
                                                                        .PorcIPI_ilprf = 0,
                                                                        .ValorIPI_ilprf = 0,
                                                                        .PorcICMS_ilprf = 0,
                                                                        .ValorICMS_ilprf = 0,
                                                                        .PorcDifICMS_ilprf = 0,
                                                                        .ValorDifICMS_ilprf = 0}

                If Not IsDBNull(row("Preco")) AndAlso Trim(row("Preco")) <> "" Then
                    itensLPRF.Preco_ilprf = Trim(row("Preco"))
                End If

                If Not IsDBNull(row("Multiplo")) AndAlso Trim(row("Multiplo")) <> "" Then
                    itensLPRF.Multiplo_ilprf = Trim(row("Multiplo"))
                End If

                If Not IsDBNull(row("TipoFrete")) AndAlso Trim(row("TipoFrete")) <> "" Then
                    itensLPRF.TipoFrete_ilprf = Trim(row("TipoFrete"))
                End If

                If Not IsDBNull(row("QtdeMinima")) AndAlso Trim(row("QtdeMinima")) <> "" Then
                    itensLPRF.QtdeMinima_ilprf = Trim(row("QtdeMinima"))
                End If

                If Not IsDBNull(row("DiasEntrega")) AndAlso Trim(row("DiasEntrega")) <> "" Then
                    itensLPRF.DiasEntrega_ilprf = Trim(row("DiasEntrega"))
                End If

                ' The tax columns may be absent from the sheet. Checking Columns.Contains first
                ' avoids the ArgumentException that row("PorcIPI") would raise for a missing
                ' column. For example, a sheet that has Preco but no IPI columns produces
                ' PorcIPI_ilprf = 0 and ValorIPI_ilprf = 0.
                If dts.Tables(0).Columns.Contains("PorcIPI") Then
                    If Not IsDBNull(row("PorcIPI")) AndAlso Trim(row("PorcIPI")) <> "" Then
                        itensLPRF.PorcIPI_ilprf = Trim(row("PorcIPI"))
                    End If
                End If

                If dts.Tables(0).Columns.Contains("ValorIPI") Then
                    If Not IsDBNull(row("ValorIPI")) AndAlso Trim(row("ValorIPI")) <> "" Then
                        itensLPRF.ValorIPI_ilprf = Trim(row("ValorIPI"))
                    End If
                End If

                If dts.Tables(0).Columns.Contains("PorcICMS") Then
                    If Not IsDBNull(row("PorcICMS")) AndAlso Trim(row("PorcICMS")) <> "" Then
                        itensLPRF.PorcICMS_ilprf = Trim(row("PorcICMS"))
                    End If
                End If

                If dts.Tables(0).Columns.Contains("ValorICMS") Then
                    If Not IsDBNull(row("ValorICMS")) AndAlso Trim(row("ValorICMS")) <> "" Then
                        itensLPRF.ValorICMS_ilprf = Trim(row("ValorICMS"))
                    End If
                End If

                If dts.Tables(0).Columns.Contains("PorcDifICMS") Then
                    If Not IsDBNull(row("PorcDifICMS")) AndAlso Trim(row("PorcDifICMS")) <> "" Then
                        itensLPRF.PorcDifICMS_ilprf = Trim(row("PorcDifICMS"))
                    End If
                End If

                If dts.Tables(0).Columns.Contains("ValorDifICMS") Then
                    If Not IsDBNull(row("ValorDifICMS")) AndAlso Trim(row("ValorDifICMS")) <> "" Then
                        itensLPRF.ValorDifICMS_ilprf = Trim(row("ValorDifICMS"))
                    End If
                End If

                itnsLPRF.Add(itensLPRF)
            Next
            Return itnsLPRF
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Produces one record per row, that is, per excluded company, supplier, list and item
    ''' combination. Every column is trimmed without a DBNull check, so all four cells must be
    ''' filled.
    ''' </summary>
    Private Function ConverterListaPrecoRefObrasExDataSet(obrasEx As UAUADODB.Recordset, usuario As String) As List(Of ListaPrecoReferenciaObrasExcluidasInfo)
        Try
            Return (From row In MetodosGerais.ConverterRecordSetToDataSet(obrasEx).Tables(0).AsEnumerable()
                    Select New ListaPrecoReferenciaObrasExcluidasInfo With {.CodEmp_lpoe = Trim(row("Empresa")),
                                                                            .CodForn_lpoe = Trim(row("Fornecedor")),
                                                                            .NumLista_lpoe = Trim(row("NumeroLista")),
                                                                            .CodIns_lpoe = Trim(row("Item")),
                                                                            .UsrAlt_lpoe = usuario}).ToList()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Progress is reported at numeroAtual + 5 through + 8. For example, numeroAtual = 10 reports
    ''' steps 15, 16, 17 and 18 of totalExecucoes. If the list check fails, only step 15 is reported
    ''' and the other three validators never run.
    ''' </summary>
    Private Function ValidarImportacaoListaPrecoRef(lista As UAUADODB.Recordset, fornecedores As UAUADODB.Recordset,
                                                    itensForn As UAUADODB.Recordset, obrasEx As UAUADODB.Recordset, nomeArquivo As String, numeroAtual As Integer, totalExecucoes As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim retornoLista As ResultadoExecucao
        ' These three results are created up front so the combined check further down can read
        ' them even when the list check fails and they are never reassigned. retornoLista needs no
        ' New because it is always assigned before use.
        Dim retornoForn, retornoItensCot, retornoObrasEx As New ResultadoExecucao
        Try
            retorno.Sucesso = True
            EventosAcoesValue.onExecutarAcao(String.Format("Validando planilhas do arquivo '{0}'...", nomeArquivo), numeroAtual + 5, totalExecucoes)
            'validando lista
            retornoLista = ValidarLista(lista)

            If retornoLista.Sucesso Then
                EventosAcoesValue.onExecutarAcao(String.Format("Validando planilhas do arquivo '{0}'...", nomeArquivo), numeroAtual + 6, totalExecucoes)
                'validando fornecedores
                retornoForn = ValidarFornecedores(lista, fornecedores, itensForn)

                EventosAcoesValue.onExecutarAcao(String.Format("Validando planilhas do arquivo '{0}'...", nomeArquivo), numeroAtual + 7, totalExecucoes)
                ' Item validation receives the same three recordsets as supplier validation, so
                ' any filter that ValidarFornecedores leaves on them is still in effect here.
                retornoItensCot = ValidarItensFornecedor(lista, fornecedores, itensForn)

                EventosAcoesValue.onExecutarAcao(String.Format("Validando planilhas do arquivo '{0}'...", nomeArquivo), numeroAtual + 8, totalExecucoes)
                'validando obras excluídas
                retornoObrasEx = ValidarObrasEx(lista, obrasEx)
            End If

            ' Clearing the list recordset's filter means later steps read every row, whatever
            ' filter the validators left on it. The filters on the other recordsets are not reset
            ' here.
            lista.Filter = ""

            ' VB's And does not short-circuit, so all four Sucesso flags are read. Any single
            ' failure marks the whole result as failed.
            If Not (retornoLista.Sucesso And retornoForn.Sucesso And retornoItensCot.Sucesso And retornoObrasEx.Sucesso) Then
                retorno.Mensagem = retornoLista.Mensagem
                retorno.Mensagem = retornoForn.Mensagem
                retorno.Mensagem = retornoItensCot.Mensagem
                retorno.Mensagem = retornoObrasEx.Mensagem

                retorno.Sucesso = False
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' tipo is passed ByRef and is forwarded to both validators. The currency, unit and
    ''' manufacturer locals are also passed to both, supplier sheet first, so any values the first
    ''' call sets reach the item check. Progress uses offsets + 3 and + 4, which come before the + 5
    ''' to + 8 steps of ValidarImportacaoListaPrecoRef.
    ''' </summary>
    Private Function ValidarImportacaoTabelaFornecedor(itensForn As UAUADODB.Recordset, fornecedores As UAUADODB.Recordset,
                                                       ByRef tipo As Byte, nomeArquivo As String, numeroAtual As Integer, totalExecucoes As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim retornoForn, retornoItensForn As ResultadoExecucao
        Dim codUnidadeMedidaItensForn As String = ""
        Dim moedaItensForn As Integer
        Dim fabricanteItensForn As String = ""
        Try
            retorno.Sucesso = True
            EventosAcoesValue.onExecutarAcao(String.Format("Validando planilhas do arquivo '{0}'...", nomeArquivo), numeroAtual + 3, totalExecucoes)
            retornoForn = ValidarTabelaFornecedor(fornecedores, tipo, moedaItensForn, codUnidadeMedidaItensForn, fabricanteItensForn)

            EventosAcoesValue.onExecutarAcao(String.Format("Validando planilhas do arquivo '{0}'...", nomeArquivo), numeroAtual + 4, totalExecucoes)
            retornoItensForn = ValidarTabelaItens(itensForn, tipo, moedaItensForn, codUnidadeMedidaItensForn, fabricanteItensForn)


            ' Both validators have already run at this point, regardless of the first one's
            ' outcome. The result fails if either one failed.
            If Not (retornoForn.Sucesso And retornoItensForn.Sucesso) Then
                retorno.Mensagem = retornoForn.Mensagem
                retorno.Mensagem = retornoItensForn.Mensagem
                retorno.Sucesso = False
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
