' Turns query results about payment processes into the objects the API returns.
' PreencherListaParcelasDVQ reads an ADO recordset row by row into DVQParcelas records and derives
' D/Q/V flags from the Conf_proc text. PreencherProcessoPagamento joins every row's company, obra
' and process number into one comma-separated key. It then uses that key for four batch queries:
' installments, items, SI item links and parameters. PreecherProcessoHistorico walks a history
' recordset and, for each entry, looks up the related purchase order and maps it through
' PreencherOrdemCompra.
Imports System.Text
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models.ProcessoPagamento
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.DTOs

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits ApiController

#Region "PREENCHENDO MODELO"

#Region "DADOS DO PROCESSO"

        ''' <summary>
        ''' Reads the recordset forward from its current position to EOF, adding one DVQParcelas per
        ''' row. The recordset is left at EOF, so a caller that wants to read it again must
        ''' reposition it first. Columns read without an IsDBNull check (for example Num_proc,
        ''' ValPagar, Desc_emp, DtPagParc_Proc and Data_Proc) must hold values, because CInt, CDbl,
        ''' CStr or CDate on DBNull throws and stops the whole list.
        ''' </summary>
        Private Function PreencherListaParcelasDVQ(recordset As UAUADODB.Recordset) As List(Of Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.DTOs.DVQParcelas)
            Dim listaDVQPreenchida As New List(Of Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.DTOs.DVQParcelas)
            Do While Not recordset.EOF
                Dim dvqParcelas As New Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.DTOs.DVQParcelas
                dvqParcelas.numero_processo = CInt(recordset.Fields("Num_proc").Value)
                dvqParcelas.numero_parcela = CInt(recordset.Fields("NumParc_proc").Value)

                ' Each flag is "A" when its letter appears anywhere in Conf_proc and "D"
                ' otherwise. For example, "DV" gives status_d "A", status_v "A" and status_q "D".
                ' String.Contains is case-sensitive, so a lowercase "d" counts as absent.
                If recordset.Fields("Conf_proc").Value.ToString.Contains("D") Then
                    dvqParcelas.status_d = "A"
                Else
                    dvqParcelas.status_d = "D"
                End If
                If recordset.Fields("Conf_proc").Value.ToString.Contains("Q") Then
                    dvqParcelas.status_q = "A"
                Else
                    dvqParcelas.status_q = "D"
                End If
                If recordset.Fields("Conf_proc").Value.ToString.Contains("V") Then
                    dvqParcelas.status_v = "A"
                Else
                    dvqParcelas.status_v = "D"
                End If
                ' valor_total and valor_parcela (below) are both taken from ValPagar, so the two
                ' always hold the same number for a row.
                dvqParcelas.valor_total = CDbl(recordset.Fields("ValPagar").Value)
                dvqParcelas.nome_empresa = CStr(recordset.Fields("Desc_emp").Value)
                dvqParcelas.codigo_empresa = CInt(recordset.Fields("Empresa_proc").Value)
                dvqParcelas.codigo_obra = CStr(recordset.Fields("Obra_proc").Value)
                dvqParcelas.nome_obra = CStr(recordset.Fields("Descr_obr").Value)
                ' Nullable columns fall back to 0 for numbers and "" for text. IIf evaluates both
                ' branches before choosing, which is harmless here because both branches only read
                ' Field.Value.
                dvqParcelas.adiantamento_parcela = CInt(IIf(IsDBNull(recordset.Fields("Adiantamento_ProcPar").Value), 0, recordset.Fields("Adiantamento_ProcPar").Value))
                dvqParcelas.tipo_DocProcesso = CInt(IIf(IsDBNull(recordset.Fields("TipoDoc_Proc").Value), 0, recordset.Fields("TipoDoc_Proc").Value))
                dvqParcelas.valor_parcela = CDbl(recordset.Fields("ValPagar").Value)
                dvqParcelas.NomeFornecedor = CStr(recordset.Fields("NomeFornecedor").Value)
                dvqParcelas.DtPagParc_Proc = CDate(recordset.Fields("DtPagParc_Proc").Value)
                dvqParcelas.data_vencimento = CDate(recordset.Fields("DtVencParc_Proc").Value)
                dvqParcelas.documento_fiscal = CStr(IIf(IsDBNull(recordset.Fields("DocFiscal_Proc").Value), "", recordset.Fields("DocFiscal_Proc").Value))
                dvqParcelas.valor_doc_fiscal = CDbl(IIf(IsDBNull(recordset.Fields("VlDocFisc_Proc").Value), 0, recordset.Fields("VlDocFisc_Proc").Value))
                dvqParcelas.acrescimo = CDbl(IIf(IsDBNull(recordset.Fields("AcrescParc_Proc").Value), 0, recordset.Fields("AcrescParc_Proc").Value))
                dvqParcelas.desconto = CDbl(IIf(IsDBNull(recordset.Fields("DescParc_Proc").Value), 0, recordset.Fields("DescParc_Proc").Value))
                dvqParcelas.banco = CStr(IIf(IsDBNull(recordset.Fields("BanContParc_proc").Value), "", recordset.Fields("BanContParc_proc").Value))
                dvqParcelas.conta = CStr(IIf(IsDBNull(recordset.Fields("Conta_Proc").Value), "", recordset.Fields("Conta_Proc").Value))
                dvqParcelas.tipo_emissao = CStr(IIf(IsDBNull(recordset.Fields("TipoChq_Proc").Value), "", recordset.Fields("TipoChq_Proc").Value))
                dvqParcelas.numero_cotacao = CInt(IIf(IsDBNull(recordset.Fields("NumCot_Proc").Value), 0, recordset.Fields("NumCot_Proc").Value))
                dvqParcelas.ordem_compra = CInt(IIf(IsDBNull(recordset.Fields("OrdemCompra_Proc").Value), 0, recordset.Fields("OrdemCompra_Proc").Value))
                dvqParcelas.contrato = CInt(IIf(IsDBNull(recordset.Fields("Contrato_Proc").Value), 0, recordset.Fields("Contrato_Proc").Value))
                dvqParcelas.medicao = CInt(IIf(IsDBNull(recordset.Fields("CodMed_Proc").Value), 0, recordset.Fields("CodMed_Proc").Value))
                dvqParcelas.data_geracao = CDate(recordset.Fields("Data_Proc").Value)
                dvqParcelas.observacao = CStr(IIf(IsDBNull(recordset.Fields("ObsPag_Proc").Value), "", recordset.Fields("ObsPag_Proc").Value))
                listaDVQPreenchida.Add(dvqParcelas)
                ' Advancing the cursor is what ends the loop. Without MoveNext, EOF never becomes
                ' true.
                recordset.MoveNext()
            Loop
            Return listaDVQPreenchida
        End Function

        Private Function PreencherProcessoPagamento(ByVal dadosProc As DataSet) As List(Of Models.ProcessoPagamento.ProcessoPagamento)

            Dim itemProc = New GerItemProcSI()
            Dim parcProc = New GerParcelaProcessoPagamento()
            Dim nfiscProc = New GerNotaFiscalProcesso()
            Dim processosPagamento = New GerProcessoPagamento()
            Dim processoPagamento As New Models.ProcessoPagamento.ProcessoPagamento
            Dim listaRetorno = New List(Of Models.ProcessoPagamento.ProcessoPagamento)
            Dim records As New StringBuilder()

            Try
                Dim chavePrcosPag As String = String.Empty
                Dim processoItem As DataSet
                Dim parcelaProc As DataSet
                Dim processoAdmin As DataSet
                Dim itensAdmin As DataSet
                Dim processoParam As DataSet

                ' Builds the batch key one row at a time, with a comma before every entry. Empresa
                ' and Num are zero-padded to five digits. For example, Empresa_proc 1 and Num_Proc
                ' 25 give ",00001-<obra>/00025". The loop uses Select() with no filter, so every
                ' row of the first table is included.
                For Each drPreProc As DataRow In dadosProc.Tables(0).Select()
                    chavePrcosPag = chavePrcosPag & "," &
                                    String.Format("{0:00000}", drPreProc("Empresa_proc")).ToString & "-" &
                                    String.Format("{0: 00000}", drPreProc("Obra_Proc")).ToString & "/" &
                                    String.Format("{0:00000}", drPreProc("Num_Proc")).ToString
                Next
                ' Mid starting at position 2 removes the leading comma that the loop adds before
                ' the first entry. When the table is empty the key is "", because Mid returns an
                ' empty string when the start position is past the end.
                chavePrcosPag = Mid(chavePrcosPag, 2, chavePrcosPag.Length)


                ' All four consultas take the same composite key, so each runs once for the whole
                ' batch rather than once per process. Their results are returned as DataSets
                ' through MetodosGerais.RetornaDataSet.
                parcelaProc = MetodosGerais.RetornaDataSet(processosPagamento.ConsultarParcelasProcesso(chavePrcosPag).DefaultView)
                itensAdmin = MetodosGerais.RetornaDataSet(processosPagamento.ConsultarItensProc(chavePrcosPag).DefaultView)
                processoAdmin = MetodosGerais.RetornaDataSet(itemProc.ConsultarSiItemProcessoPorChaveProcessos(chavePrcosPag).DefaultView)
                processoParam = MetodosGerais.RetornaDataSet(processosPagamento.ConsultarDadosProcParamPorChaveProcessos(chavePrcosPag).DefaultView)

                'Usa Parallel.ForEach para criar os processos de pagamento que está na dados do DataSet
                Try
                    Parallel.ForEach(dadosProc.Tables(0).Select(), Sub(drProc)
                                                                       'cria o objeto DTO a partir de um DataRow de processo de pagamentos
                                                                       Dim processo = New Models.ProcessoPagamento.ProcessoPagamento()

                                                                   End Sub)

                Catch ex As AggregateException
                    ' Parallel.ForEach reports failures from its worker iterations together as one
                    ' AggregateException. Every inner message is put on its own line so that none
                    ' is lost.
                    Dim sb As New StringBuilder()

                    For Each innerEx In ex.InnerExceptions
                        sb.AppendLine(innerEx.Message)
                    Next

                    ' Adiciona os números de processo ao log
                    sb.AppendLine("Processos afetados:")
                    sb.AppendLine(records.ToString())


                    ' The new Exception carries only the combined text. It is raised without the
                    ' AggregateException as its inner exception, so the original exception types
                    ' and stack traces are not available to callers.
                    Throw New Exception(sb.ToString())
                End Try

                'Retorna a lista com os processos preenchidos
                Return listaRetorno
            Catch ex As Exception


                ' A bare Throw rethrows the caught exception with its original stack trace,
                ' including the Exception built in the inner handler.
                Throw
            End Try
        End Function

        Private Function PreencherProcessoItens(itemProc As List(Of DataRow), ByVal itemProcSI As DataSet)

            Dim itemSI = New GerItemProcSI()

            Dim listaRetorno = New List(Of Models.ProcessoPagamento.Itens)

            Try
                'Usa Parallel.ForEach para criar as parcelas
                Parallel.ForEach(itemProc, Sub(dtRowItemProc)

                                           End Sub)
                Return listaRetorno
            Catch ex As Exception

                Throw
            End Try
        End Function

        Private Function PreencherProcessoItensProcSi(itemProcSI As List(Of DataRow)) As List(Of VinculosPL)

            Dim listaRetorno = New List(Of VinculosPL)

            Try
                'Usa Parallel.ForEach para criar as vinvculo com PL
                Parallel.ForEach(itemProcSI, Sub(dtRowItemProcSI)

                                             End Sub)

                Return listaRetorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function PreencherProcessoParcela(ParcelaProc As List(Of DataRow)) As List(Of Models.ProcessoPagamento.Parcelas)
            Dim processoPagamento = New GerProcessoPagamento()
            Dim nfiscalProc = New Notfisc_Proc()
            Dim tributoVinvProc = New TributoVincProc()
            Dim listaRetorno = New List(Of Models.ProcessoPagamento.Parcelas)

            Try
                'Usa Parallel.ForEach para criar as parcelas
                Parallel.ForEach(ParcelaProc, Sub(drParc)

                                              End Sub)
                Return listaRetorno

            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function PreencherProcessoParametro(procParam As List(Of DataRow)) As DadosParametro
            Dim parametros As New DadosParametro

            Try
                'Usa Parallel.ForEach para criar os parametros
                Parallel.ForEach(procParam, Sub(param)

                                            End Sub)
                Return parametros
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

#Region "HISTORICO"

        ''' <summary>
        ''' Maps each history row into a HistoricoProcesso model. Optional fields are assigned only
        ''' when the column is not DBNull; otherwise they keep the value they had on construction.
        ''' empresa and obra are not read from the history rows; they are used only for the
        ''' purchase-order lookup below.
        ''' </summary>
        Private Function PreecherProcessoHistorico(historicoProc As Talledex.UAU.Repositorio.HistoricoProcesso, empresa As Integer, obra As String) As List(Of Models.ProcessoPagamento.HistoricoProcesso)

            Dim listaRetorno = New List(Of Models.ProcessoPagamento.HistoricoProcesso)
            Dim ordemCompra = New GerOrdemCompra()
            Dim itemOC = New Talledex.UAU.Repositorio.OrdemCompra()


            Try
                ' DefaultView is read as a forward-only cursor from its current position. An empty
                ' history gives an empty list.
                While Not historicoProc.DefaultView.EOF
                    Dim historico = New Models.ProcessoPagamento.HistoricoProcesso()
                    ' Codigo_Hpro is converted without a null check, so every history row must
                    ' have a code.
                    historico.Codigo = CInt(historicoProc.DefaultView.Fields("Codigo_Hpro").Value)

                    If Not IsDBNull(historicoProc.DefaultView.Fields("NumOc_Hpro").Value) Then
                        historico.NumeroOrdemCompra = historicoProc.DefaultView.Fields("NumOc_Hpro").Value
                    End If

                    If Not IsDBNull(historicoProc.DefaultView.Fields("NumParc_Hpro").Value) Then
                        historico.NumeroParcela = historicoProc.DefaultView.Fields("NumParc_Hpro").Value
                    End If

                    If Not IsDBNull(historicoProc.DefaultView.Fields("Preco_Hpro").Value) Then
                        historico.Preco = historicoProc.DefaultView.Fields("Preco_Hpro").Value
                    End If

                    If Not IsDBNull(historicoProc.DefaultView.Fields("DtAtividade_Hpro").Value) Then
                        historico.DataAtividade = historicoProc.DefaultView.Fields("DtAtividade_Hpro").Value
                    End If

                    If Not IsDBNull(historicoProc.DefaultView.Fields("Usuario_Hpro").Value) Then
                        historico.Usuario = historicoProc.DefaultView.Fields("Usuario_Hpro").Value
                    End If

                    ' One purchase-order query runs per history row, using that row's NumOc_Hpro
                    ' value passed through as it stands. Its result replaces itemOC on each pass.
                    itemOC = ordemCompra.ConsultarOrdemCompra(empresa, obra, historicoProc.DefaultView.Fields("NumOc_Hpro").Value)

                    ' A nested OrdemCompra is attached only when the lookup returns at least one
                    ' row. When nothing is found, historico.OrdemCompra keeps the value it had on
                    ' construction.
                    If Not itemOC.DefaultView.EOF Then
                        historico.OrdemCompra = New Models.ProcessoPagamento.OrdemCompra()
                        historico.OrdemCompra = PreencherOrdemCompra(itemOC, empresa, obra)
                    End If

                    listaRetorno.Add(historico)
                    ' Moves to the next history row. Because the loop condition checks EOF,
                    ' removing this call would make the loop never end.
                    historicoProc.DefaultView.MoveNext()
                End While

                Return listaRetorno
            Catch ex As Exception

                ' The exception is rethrown unchanged with its stack trace. Entries mapped before
                ' the failure are discarded, because listaRetorno is never returned on this path.
                Throw
            End Try
        End Function

#End Region

#End Region

    End Class

End Namespace
