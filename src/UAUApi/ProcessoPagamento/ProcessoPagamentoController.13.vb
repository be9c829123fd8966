' Maps purchase-order records read through a `DefaultView` cursor (fields, `EOF`, `MoveNext`) into
' API models, and converts request payloads into repository objects for the payment-process
' controller. `PreencherOrdemCompra` walks the order rows and, for each row, asks `GerOrdemCompra`
' for that order's items, handing the item cursor to `PreencherItensOrdemCompra`.
' `PreencherTributo` and `ConverterRequestParcelaParc_Proc` are independent one-pass mappers.
' Every cursor-driven method advances its cursor to `EOF`, so a record set passed in is consumed
' and must be repositioned before any further read.
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Helpers
Imports UAUApi.Models
Imports UAUApi.Models.ProcessoPagamento
Imports UAUApi.ProcessoPagamento.BO
Imports UAUApi.ProcessoPagamento.ConsultarParcelas
Imports UAUApi.ProcessoPagamento.Repositórios
Imports UAUApi.ProcessoPagamento.Services
Imports Dradevio.Utils
Imports UAUApi.Obra.Modelos

Imports Talledex.UAU

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits ApiController

#Region "Métodos auxiliares"

        ''' <summary>
        ''' Builds one `OrdemCompra` from every row of the order cursor, overwriting the same object
        ''' on each pass, so the result holds the last row's values. An optional column that is
        ''' `DBNull` in a later row keeps the value from an earlier row. For example, with two rows
        ''' where row 1 has `Obs_Ocp` "A" and row 2 has `Obs_Ocp` `DBNull`, the result carries row
        ''' 2's `NumeroOC_Ocp` and `Observacao` "A".
        ''' </summary>
        Private Function PreencherOrdemCompra(ordemCompra As Repositorio.OrdemCompra, empresa As Int32, obra As String) As OrdemCompra
            Dim itensOrdemCompraRequest As OrdemCompra = New OrdemCompra()
            ' A single service instance is created up front and reused for the item query of every
            ' order row in the loop.
            Dim ordemCompraservices As Talledex.UAU.Comp.GerOrdemCompra = New Talledex.UAU.Comp.GerOrdemCompra()
            Dim itensOrdem As Repositorio.ItensOrdemCompra = New Repositorio.ItensOrdemCompra()

            Try
                ' The loop ends only through the `MoveNext` call at its bottom. With zero rows,
                ' the freshly constructed `OrdemCompra` is returned with default property values
                ' and `ItensOrdemCompra` left unset.
                While Not ordemCompra.DefaultView.EOF
                    ' The order number is copied without a `DBNull` check, unlike the optional
                    ' columns that follow. It is read again below as the key for the item query.
                    itensOrdemCompraRequest.NumeroOrdemCompra = ordemCompra.DefaultView.Fields("NumeroOC_Ocp").Value

                    ' Each optional column is copied only when it is not `DBNull`. Otherwise the
                    ' property keeps its previous value.
                    If Not IsDBNull(ordemCompra.DefaultView.Fields("CodForn_Ocp").Value) Then
                        itensOrdemCompraRequest.CodigoFornecedor = ordemCompra.DefaultView.Fields("CodForn_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("DataGer_Ocp").Value) Then
                        itensOrdemCompraRequest.DataGeracao = ordemCompra.DefaultView.Fields("DataGer_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("Usuario_Ocp").Value) Then
                        itensOrdemCompraRequest.Usuario = ordemCompra.DefaultView.Fields("Usuario_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("ObsPag_Ocp").Value) Then
                        itensOrdemCompraRequest.ObservacaoPgto = ordemCompra.DefaultView.Fields("ObsPag_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("EndPag_Ocp ").Value) Then
                        itensOrdemCompraRequest.EnderecoPgto = ordemCompra.DefaultView.Fields("EndPag_Ocp ").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("ObsEntreg_Ocp").Value) Then
                        itensOrdemCompraRequest.ObservacaoEntrega = ordemCompra.DefaultView.Fields("ObsEntreg_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("EndEntr_Ocp").Value) Then
                        itensOrdemCompraRequest.EnderecoEntrega = ordemCompra.DefaultView.Fields("EndEntr_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("Contato_Ocp").Value) Then
                        itensOrdemCompraRequest.ContatoEmpresa = ordemCompra.DefaultView.Fields("Contato_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("Tipo_Ocp").Value) Then
                        itensOrdemCompraRequest.TipoOrdemCompra = ordemCompra.DefaultView.Fields("Tipo_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("EmpPaga_Ocp").Value) Then
                        itensOrdemCompraRequest.CodigoEmpresaPagadora = ordemCompra.DefaultView.Fields("EmpPaga_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("EmpFatura_Ocp").Value) Then
                        itensOrdemCompraRequest.CodigoEmpresaFatura = ordemCompra.DefaultView.Fields("EmpFatura_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("Desc_Ocp").Value) Then
                        itensOrdemCompraRequest.Desconto = ordemCompra.DefaultView.Fields("Desc_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("TipoPgto_Ocp").Value) Then
                        itensOrdemCompraRequest.TipoPagamento = ordemCompra.DefaultView.Fields("TipoPgto_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("TemFrete_Ocp").Value) Then
                        itensOrdemCompraRequest.TemFrete = ordemCompra.DefaultView.Fields("TemFrete_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("TipoEndPag_Ocp").Value) Then
                        itensOrdemCompraRequest.TipoEnderecoPgto = ordemCompra.DefaultView.Fields("TipoEndPag_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("TipoEndEntr_Ocp").Value) Then
                        itensOrdemCompraRequest.TipoEnderecoEntrega = ordemCompra.DefaultView.Fields("TipoEndEntr_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("NumCot_Ocp").Value) Then
                        itensOrdemCompraRequest.NumeroCotacao = ordemCompra.DefaultView.Fields("NumCot_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("Origem_Ocp").Value) Then
                        itensOrdemCompraRequest.Origem = ordemCompra.DefaultView.Fields("Origem_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("Obs_Ocp").Value) Then
                        itensOrdemCompraRequest.Observacao = ordemCompra.DefaultView.Fields("Obs_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("TransfCusto_Ocp").Value) Then
                        itensOrdemCompraRequest.TransferenciaCusto = ordemCompra.DefaultView.Fields("TransfCusto_Ocp").Value
                    End If

                    If Not IsDBNull(ordemCompra.DefaultView.Fields("Anexos_Ocp").Value) Then
                        itensOrdemCompraRequest.Anexos = ordemCompra.DefaultView.Fields("Anexos_Ocp").Value
                    End If

                    ' The two decimal-place columns are assigned directly, with no `DBNull` guard,
                    ' just like the order number.
                    itensOrdemCompraRequest.QtdeCasaDecimais = ordemCompra.DefaultView.Fields("CasaDecQtde_Ocp").Value

                    itensOrdemCompraRequest.QdtCasaDecimaisPreco = ordemCompra.DefaultView.Fields("CasaDecPreco_Ocp").Value

                    ' The items are fetched per order row, keyed by the caller's company and work
                    ' codes plus the current row's order number.
                    itensOrdem = ordemCompraservices.ConsultarItensOrdemCompra(empresa, obra, ordemCompra.DefaultView.Fields("NumeroOC_Ocp").Value)


                    ' The item list is replaced only when the item cursor has at least one row.
                    ' When an order has no items, the list from an earlier row, or `Nothing`,
                    ' stays in place.
                    If Not itensOrdem.DefaultView.EOF Then
                        itensOrdemCompraRequest.ItensOrdemCompra = New List(Of ItensOrdemCompra)()
                        itensOrdemCompraRequest.ItensOrdemCompra = PreencherItensOrdemCompra(itensOrdem)
                    End If

                    ' Advancing the cursor is what lets the `EOF` test end the loop. Removing this
                    ' line would make the loop spin on the first row forever.
                    ordemCompra.DefaultView.MoveNext()

                End While

                Return itensOrdemCompraRequest
            Catch ex As Exception
                ' A bare `Throw` rethrows the original exception with its stack trace, so callers
                ' see the failure from the recordset or service unchanged.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Produces one `ItensOrdemCompra` model per remaining row of the item cursor, in cursor
        ''' order. A cursor already at `EOF` yields an empty list, not `Nothing`.
        ''' </summary>
        Private Function PreencherItensOrdemCompra(itensOrdem As Repositorio.ItensOrdemCompra) As List(Of UAUApi.Models.ProcessoPagamento.ItensOrdemCompra)
            Dim itensOrdemCompraRequest As List(Of UAUApi.Models.ProcessoPagamento.ItensOrdemCompra) = New List(Of UAUApi.Models.ProcessoPagamento.ItensOrdemCompra)()

            Try

                While Not itensOrdem.DefaultView.EOF
                    ' A new model is created for every row, so each list entry is a separate
                    ' object.
                    Dim objItensOrdemCompra As UAUApi.Models.ProcessoPagamento.ItensOrdemCompra = New UAUApi.Models.ProcessoPagamento.ItensOrdemCompra()

                    ' `Item`, `CodigoInsumo` and `Qtde_Ioc` are read without a `DBNull` guard.
                    ' Only unit, price, quotation and item observation are checked before copying.
                    objItensOrdemCompra.Item = itensOrdem.DefaultView.Fields("Item_Ioc").Value
                    objItensOrdemCompra.CodigoInsumo = itensOrdem.DefaultView.Fields("CodInsumo_Ioc").Value

                    If Not IsDBNull(itensOrdem.DefaultView.Fields("Unidade_Ioc").Value) Then
                        objItensOrdemCompra.Unidade = itensOrdem.DefaultView.Fields("Unidade_Ioc").Value
                    End If

                    objItensOrdemCompra.Quatidade = itensOrdem.DefaultView.Fields("Qtde_Ioc").Value

                    If Not IsDBNull(itensOrdem.DefaultView.Fields("Preco_Ioc").Value) Then
                        objItensOrdemCompra.Preco = itensOrdem.DefaultView.Fields("Preco_Ioc").Value
                    End If

                    If Not IsDBNull(itensOrdem.DefaultView.Fields("Cotacao_Ioc").Value) Then
                        objItensOrdemCompra.Cotacao = itensOrdem.DefaultView.Fields("Cotacao_Ioc").Value
                    End If

                    If Not IsDBNull(itensOrdem.DefaultView.Fields("ObsInsumo_Ioc").Value) Then
                        objItensOrdemCompra.ObservacaoInsumo = itensOrdem.DefaultView.Fields("ObsInsumo_Ioc").Value
                    End If

                    ' Both the `QtdeTrans_Ioc` and `QtdeAMais_Ioc` columns are written to
                    ' `QtdeTransferida`. The second assignment determines the stored value.
                    objItensOrdemCompra.QtdeTransferida = itensOrdem.DefaultView.Fields("QtdeTrans_Ioc").Value

                    objItensOrdemCompra.QtdeTransferida = itensOrdem.DefaultView.Fields("QtdeAMais_Ioc").Value

                    ' The IPI and ICMS value and rate columns are copied as stored, without any
                    ' calculation.
                    objItensOrdemCompra.ValorIPI = itensOrdem.DefaultView.Fields("ValorIpi_Ioc").Value

                    objItensOrdemCompra.TaxaIPI = itensOrdem.DefaultView.Fields("PorcIpi_Ioc").Value

                    objItensOrdemCompra.TaxaICMS = itensOrdem.DefaultView.Fields("PorcIcms_Ioc").Value

                    objItensOrdemCompra.ValorICMS = itensOrdem.DefaultView.Fields("ValorIcms_Ioc").Value

                    itensOrdemCompraRequest.Add(objItensOrdemCompra)

                    ' Moving to the next row is required for the `EOF` check to terminate. It also
                    ' leaves the caller's cursor at the end of the set.
                    itensOrdem.DefaultView.MoveNext()
                End While

                Return itensOrdemCompraRequest

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Turns each row of the tax cursor into a `TributoProcesso` holding the tax number, tax
        ''' type and process installment number. An empty cursor gives an empty list. No column is
        ''' checked for `DBNull` before assignment.
        ''' </summary>
        Private Function PreencherTributo(tributo As Repositorio.TributoVincProc) As List(Of TributoProcesso)
            Dim TributoRequest As List(Of TributoProcesso) = New List(Of TributoProcesso)()

            Try

                While Not tributo.DefaultView.EOF
                    Dim objTributo As TributoProcesso = New TributoProcesso()

                    objTributo.Numero = tributo.DefaultView.Fields("NumTri_tvp").Value
                    objTributo.Tipo = tributo.DefaultView.Fields("TipoTri_tvp").Value
                    objTributo.NumeroParcela = tributo.DefaultView.Fields("NumParcProc_tvp").Value

                    TributoRequest.Add(objTributo)

                    tributo.DefaultView.MoveNext()
                End While

                Return TributoRequest

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Converts the installments of a confirmation request into repository `Parc_ProcInfo`
        ''' entries, one per installment and in the same order. Each entry copies company, work,
        ''' process number and installment number. An empty `parcelas` collection returns an empty
        ''' list. A `parcelas` of `Nothing` makes the `For Each` raise `NullReferenceException`,
        ''' which the catch rethrows.
        ''' </summary>
        Private Function ConverterRequestParcelaParc_Proc(processo As ConfirmarParcelasRequest) As List(Of Repositorio.Parc_ProcInfo)
            Dim parcelaProc As Repositorio.Parc_ProcInfo
            Dim listaParc_Proc As List(Of Repositorio.Parc_ProcInfo)

            Try
                parcelaProc = New Repositorio.Parc_ProcInfo
                listaParc_Proc = New List(Of Repositorio.Parc_ProcInfo)

                For Each parcela In processo.parcelas
                    ' A new instance per installment keeps the list entries from sharing one
                    ' object. Clearing the variable afterwards does not affect the entry already
                    ' added.
                    parcelaProc = New Repositorio.Parc_ProcInfo
                    parcelaProc.Empresa_proc = parcela.codEmpresa
                    parcelaProc.Obra_Proc = parcela.codObra
                    parcelaProc.Num_Proc = parcela.numeroProcesso
                    parcelaProc.NumParc_Proc = parcela.numeroParcela
                    listaParc_Proc.Add(parcelaProc)

                    parcelaProc = Nothing
                Next
                Return listaParc_Proc

            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function ConverterProcessoMntParaDadosProc(processo As ManutencaoProcessoRequest) As Repositorio.Dados_ProcInfo
            Try
                Return New Repositorio.Dados_ProcInfo()
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

        ''' <summary>
        ''' Reports whether evaluating the delegate raises `InvalidOperationException`. The returned
        ''' value is discarded, so only the exception matters. For example, a delegate that reads
        ''' `.Value` on an empty `Nullable` returns `True`, while one that returns normally gives
        ''' `False`. Any other exception type is not caught here and propagates to the caller.
        ''' </summary>
        Public Function IsInvalidOperationExceptionThrown(ByVal campo As Func(Of Object)) As Boolean
            Try
                Dim value = campo.Invoke()
                Return False
            Catch ex As InvalidOperationException
                Return True
            End Try
        End Function


    End Class
End Namespace
