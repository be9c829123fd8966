''' <summary>
''' Collects tax-withholding entries for service invoices in one list that lives as long as the
''' object and is exposed to COM. The calculation method validates a fiscal service code and, only
''' when validation succeeds, appends the generated taxes to the list and tags untagged entries with
''' the seller code and service value. The other methods read that same list: a merged summary
''' across sellers, the entries or the total for one seller and base value, a direct append, and a
''' clear. Entries pile up across calls until LimparListaImpostos runs, so repeating a calculation
''' for the same seller and value duplicates its entries.
''' </summary>
<ComClass()>
Public Class Comissao

    ''' <summary>
    ''' Shared state for every method below. Only LimparListaImpostos removes entries from it.
    ''' </summary>
    Dim _listaImpostosGeral As New List(Of Talledex.UAU.Fiscal.DescontoImpostoCodigoServicoFiscal)

    Public Function CalcularDescontoRetencaoImpostoCodigoServico(CodigoEmpresa As Integer, CodigoObra As String, CodigoPessoa As Integer, numeroServico As Integer,
                                                                  TipoNotaFiscal As Talledex.UAU.Fiscal.TipoNotaFiscais, ValorServico As Double,
                                                                  AnoVigente As String, CodigoCidade As Integer) As Talledex.UAU.Comp.ResultadoExecucao

        Dim ServicoFiscal As New Fiscal.GerCodigoServicos
        Dim res As New Comp.ResultadoExecucao
        Dim rsCodigoServico As UAUADODB.Recordset

        Try
            With ServicoFiscal

                ' The recordset built for the service number is the input that the parameter
                ' validation below checks against the person, city and invoice type.
                rsCodigoServico = .MontarRecordsetCodServFiscal(numeroServico)

                ' This result is what the method returns. When it is not successful, the list is
                ' left unchanged.
                res = .ValidarParametrosImpostosPorCodigoServicoFiscal(rsCodigoServico, CodigoPessoa, CodigoCidade, "", TipoNotaFiscal)

                If res.Sucesso Then
                    ' AddRange appends to the existing list rather than replacing it, so entries
                    ' from earlier calls stay in place.
                    _listaImpostosGeral.AddRange(ServicoFiscal.GerarListaImpostos(numeroServico, CodigoPessoa, CodigoEmpresa, CodigoObra,
                            CodigoCidade, TipoNotaFiscal, ValorServico, AnoVigente))

                    ' The loop walks the whole list, not only the entries just added. Any earlier
                    ' entry still carrying seller 0, including one added through
                    ' AddListaImpostosGeral, is tagged as well. For example, with CodigoPessoa 12
                    ' and ValorServico 1000.0, each untagged entry becomes seller 12 with base
                    ' 1000.0, which is the pair the per-seller lookups match on.
                    For Each imposto In _listaImpostosGeral
                        If imposto.CodVendedor.Equals(0) Then
                            imposto.CodVendedor = CodigoPessoa
                            imposto.ValorBase = ValorServico
                        End If
                    Next
                End If

            End With

            ' A failed validation is returned rather than thrown, so callers must check Sucesso.
            Return res
        Catch ex As Exception
            ' Rethrows the original exception unchanged.
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Builds new objects, so the stored entries are never modified. The merged rows leave
    ''' CodVendedor and ValorBase unset, and each row takes TaxaImposto from the first entry of its
    ''' group. An empty list gives an empty array.
    ''' </summary>
    Public Function RetonarListaImpostosAgrupadaPorValor() As Fiscal.DescontoImpostoCodigoServicoFiscal()

        Dim listaImpostosAgrupado As New List(Of Fiscal.DescontoImpostoCodigoServicoFiscal)

        Try
            ' Groups by every descriptive field except CodVendedor and ValorBase, so matching
            ' taxes from different sellers and invoices merge into one row. Example: two entries
            ' of 150.00 at rate 1.5 give one row of 300.00 at rate 1.5.
            listaImpostosAgrupado.AddRange(_listaImpostosGeral.GroupBy(
                Function(imposto) New With {
                    Key imposto.CodigoDesconto,
                    Key imposto.DescricaoDesconto,
                    Key imposto.ItemProcesso,
                    Key imposto.DescricaoItem,
                    Key imposto.CodFornecedor,
                    Key imposto.DescricaoFornecedor,
                    Key imposto.TipoDesconto,
                    Key imposto.ChqNominal,
                    Key imposto.VencimentoDesconto,
                    Key imposto.Cap,
                    Key imposto.DescricaoCAP,
                    Key imposto.NumImposto,
                    Key imposto.CodImposto,
                    Key imposto.CodigoCmf,
                    Key imposto.DescricaoCmf,
                    Key imposto.TipoPagto,
                    Key imposto.HistLancPago,
                    Key imposto.HistLancPagar,
                    Key imposto.FornProcPrincipal,
                    Key imposto.DataVencimento,
                    Key imposto.CodObraFiscal,
                    Key imposto.DescObraFiscal,
                    Key imposto.TipoVencimento},
                Function(imposto) imposto,
                Function(chave,
                         g) New With {
                         chave.CodigoDesconto,
                         chave.DescricaoDesconto,
                         chave.ItemProcesso,
                         chave.DescricaoItem,
                         chave.CodFornecedor,
                         chave.DescricaoFornecedor,
                         chave.TipoDesconto,
                         chave.ChqNominal,
                         chave.VencimentoDesconto,
                         chave.Cap,
                         chave.DescricaoCAP,
                         chave.NumImposto,
                         chave.CodImposto,
                         chave.CodigoCmf,
                         chave.DescricaoCmf,
                         chave.TipoPagto,
                         chave.HistLancPago,
                         chave.HistLancPagar,
                         chave.FornProcPrincipal,
                         chave.DataVencimento,
                         chave.CodObraFiscal,
                         chave.DescObraFiscal, chave.TipoVencimento,
                         .impostoGroup = g,
                         .valorImposto = g.Sum(Function(imposto) imposto.ValorImposto),
                         .TaxaImposto = g.First().TaxaImposto}) _
                   .Select(
                         Function(imposto) New UAU.Fiscal.DescontoImpostoCodigoServicoFiscal With {
                             .CodigoDesconto = imposto.CodigoDesconto,
                             .DescricaoDesconto = imposto.DescricaoDesconto,
                             .ItemProcesso = imposto.ItemProcesso,
                             .DescricaoItem = imposto.DescricaoItem,
                             .CodFornecedor = imposto.CodFornecedor,
                             .DescricaoFornecedor = imposto.DescricaoFornecedor,
                             .TipoDesconto = imposto.TipoDesconto,
                             .ChqNominal = imposto.ChqNominal,
                             .VencimentoDesconto = imposto.VencimentoDesconto,
                             .Cap = imposto.Cap,
                             .DescricaoCAP = imposto.DescricaoCAP,
                             .NumImposto = imposto.NumImposto,
                             .CodImposto = imposto.CodImposto,
                             .CodigoCmf = imposto.CodigoCmf,
                             .DescricaoCmf = imposto.DescricaoCmf,
                             .TipoPagto = imposto.TipoPagto,
                             .HistLancPago = imposto.HistLancPago,
                             .HistLancPagar = imposto.HistLancPagar,
                             .FornProcPrincipal = imposto.FornProcPrincipal,
                             .DataVencimento = imposto.DataVencimento,
                             .CodObraFiscal = imposto.CodObraFiscal,
                             .DescObraFiscal = imposto.DescObraFiscal,
                             .TipoVencimento = imposto.TipoVencimento,
                             .ValorImposto = imposto.valorImposto,
                             .TaxaImposto = imposto.TaxaImposto}).ToList())

            ' Copies the list into an array to suit the array return type.
            Return listaImpostosAgrupado.ToArray
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Both conditions must hold, and ValorBase is a Double compared exactly. The value passed here
    ''' must therefore be the same ValorServico used when the entries were tagged. For example,
    ''' entries tagged with 1000.0 are not found by a query for 999.99.
    ''' </summary>
    Public Function RetornarListaImpostosPorVendedor(codigoVendedor As Integer, valorServico As Double) As Fiscal.DescontoImpostoCodigoServicoFiscal()
        Try
            Return Me._listaImpostosGeral.FindAll(Function(imposto As Fiscal.DescontoImpostoCodigoServicoFiscal) (imposto.CodVendedor = codigoVendedor) AndAlso (imposto.ValorBase = valorServico)).ToArray
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' In Visual Basic the bound is the upper index, so tamanho 2 gives an array of 3 elements,
    ''' each holding the type's default value.
    ''' </summary>
    Public Function NewDescontoImpostoCodigoServicoFiscal(tamanho As Int32) As Fiscal.DescontoImpostoCodigoServicoFiscal()
        Return New UAU.Fiscal.DescontoImpostoCodigoServicoFiscal(tamanho) {}
    End Function

    Public Function RetornarSomaImpostosPorVendedor(codigoVendedor As Integer, valorServico As Double) As Double
        Try
            ' Uses the same seller and exact base-value match as RetornarListaImpostosPorVendedor.
            ' Sum over no matches returns 0, so an unknown seller yields 0.0 rather than an error.
            Return ((From imposto In _listaImpostosGeral
                     Where imposto.CodVendedor = codigoVendedor AndAlso
                           imposto.ValorBase = valorServico).Select(Function(imposto) imposto.ValorImposto).Sum)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Call this between independent batches. Otherwise later calculations and the grouped summary
    ''' include every earlier entry.
    ''' </summary>
    Public Sub LimparListaImpostos()
        Try
            Me._listaImpostosGeral.Clear()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds the entry as given. If its CodVendedor is 0, the next successful calculation tags it
    ''' with that call's seller and value.
    ''' </summary>
    Public Sub AddListaImpostosGeral(ImpostoCodigoServico As Fiscal.DescontoImpostoCodigoServicoFiscal)
        Try
            Me._listaImpostosGeral.Add(ImpostoCodigoServico)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
