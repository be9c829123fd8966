' Collects the products of sales-contract measurements in memory, works out their service taxes,
' and issues a municipal service invoice for them. Items enter listaItens through
' AdicionarProduto, and CarregarListaItens and DescarregarListaItens create and drop that list.
' RetornaValorImposto fills each item's invoice DTO through the shared GerNotaFiscal.
' RetornaImpostosDoProduto then turns the resulting totals into a tax sum and, on request, a
' per-tax list stored on the item. AgruparItens merges items by service code, and optionally by
' municipality, for totals and tax queries. GerarNotaFiscal groups by product, checks each tax
' entry, saves the invoice and links it to the sale's installments, so tax lists must be on the
' items before it runs.
Option Explicit On
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Fiscal
Imports System.Text
<ComClass()> _
Public Class GerAcompContratoVenda
    Implements IDisposable

    ''' <summary>
    ''' Stays Nothing until CarregarListaItens or AdicionarProduto creates it, and becomes Nothing
    ''' again after DescarregarListaItens. Only those two and RetornaItensPorCodServFiscal check for
    ''' Nothing, so every other reader needs the list to exist. Stored items are changed in place by
    ''' RetornaValorImposto and by callers of RetornaItensMedicao.
    ''' </summary>
    Private listaItens As List(Of DTOProdutoContratoVenda)
    ''' <summary>
    ''' One instance serves every invoice fill, calculation and save in the class, and Dispose
    ''' releases it, so calls made after Dispose reach a disposed instance.
    ''' </summary>
    Private oGerNotaFiscal As New GerNotaFiscal

    ''' <summary>
    ''' Hands all its arguments to PreencherDTONotaFiscal with a final False; the DTO is filled in
    ''' place, and the catch only rethrows.
    ''' </summary>
    Public Sub RetornaDTONotaFiscal(ByRef DTONotaFiscalSaida As DTONotaFiscalSaida, empresa As Short, obra As String, venda As Integer, usuario As String, valorDaNotaComImpostos As Double, _
                                    clienteVenda As Integer, codigoServicoFiscal As Integer, dataVencimento As Date, boleto As String)
        Try
            oGerNotaFiscal.PreencherDTONotaFiscal(DTONotaFiscalSaida, empresa, obra, venda, usuario, valorDaNotaComImpostos, clienteVenda, codigoServicoFiscal, dataVencimento, boleto, False)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ExisteItensPorTipo(tipoProduto As Byte) As Boolean
        ' True when at least one stored item has this Controle value; an empty list gives False.
        Return listaItens.Any(Function(i) i.Controle = tipoProduto)
    End Function

    Public Function RetornaIdServicoFiscal(codServicoFiscal As String) As Integer
        Try
            ' Both sides are upper-cased, so "abc" matches "ABC"; the first match wins, and no
            ' match returns 0.
            Dim item = listaItens.FirstOrDefault(Function(i) i.CodServicoFiscal.ToUpper().Equals(codServicoFiscal.ToUpper()))
            If item Is Nothing Then Return 0
            Return item.IdServicoFiscal
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornaIdMunicipio(codServicoFiscal As String, municipio As String) As Integer
        Try
            ' Both the service code and the municipality description must match, ignoring case;
            ' the result is the numeric Municipio of the first such item, or 0 when none matches.
            Dim item = listaItens.FirstOrDefault(Function(i) i.CodServicoFiscal.ToUpper().Equals(codServicoFiscal.ToUpper()) AndAlso i.DescricaoMunicipio.ToUpper().Equals(municipio.ToUpper()))
            If item Is Nothing Then Return 0
            Return item.Municipio
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Criar coleção vazia para listar os itens
    Public Sub CarregarListaItens()
        ' An existing list is kept, so calling this twice does not drop items already added.
        If listaItens Is Nothing Then
            listaItens = New List(Of DTOProdutoContratoVenda)
        End If
    End Sub

    'Remover coleção de itens
    Public Sub DescarregarListaItens()
        ' Drops every item and every cached tax; most methods then need CarregarListaItens or
        ' AdicionarProduto before they are called again.
        listaItens = Nothing
    End Sub

    'Adiciona itens a uma coleção
    Public Sub AdicionarProduto(empresa As Short, obra As String, obraVenda As String, produto As Integer, unidade As String,
                                acompanhamento As Integer, medicao As Integer, contratoPlan As Integer, itemPlan As Integer,
                                controle As Byte, quantidade As Double, valorUnitario As Double, valorTotal As Double,
                                idServFiscal As Integer, codServFiscal As String, municipio As Integer,
                                descMunicipio As String, cliente As Integer)
        Dim produtoInt As Integer = produto
        Dim acompInt As Integer = acompanhamento
        Dim medicaoInt As Integer = medicao

        Try
            If listaItens Is Nothing Then
                listaItens = New List(Of DTOProdutoContratoVenda)
            End If
            ' An item whose product, measurement and acompanhamento already appear is ignored, so
            ' the first values added for that triple are kept, even when a later call brings
            ' different quantities or amounts.
            If Not (listaItens.Where(Function(i) i.Produto = produtoInt AndAlso i.Medicao = medicaoInt AndAlso i.Acompanhamento = acompInt).Any()) Then
                ' The last argument is 0 here, in the position where AgruparItens passes the
                ' summed ValorTotalImpostosItem, so a new item carries no tax total until
                ' RetornaValorImposto computes it.
                listaItens.Add(New DTOProdutoContratoVenda(empresa, obra, obraVenda, produtoInt, unidade, acompInt, medicaoInt, contratoPlan, itemPlan, controle, quantidade, valorUnitario, valorTotal, idServFiscal, codServFiscal, municipio, descMunicipio, cliente, 0))
            End If

        Catch
            Throw
        End Try
    End Sub

    Public Function RetornaItensPorCodServFiscal(quebrarPorMunicipio As Boolean) As DTOProdutoContratoVenda()
        Try
            ' A Nothing or empty list yields an empty array rather than an error.
            If listaItens Is Nothing OrElse Not listaItens.Any() Then Return {}
            ' Returns merged DTOs built by AgruparItens, so changing them does not alter the
            ' stored items.
            Return AgruparItens(listaItens, quebrarPorMunicipio).ToArray()
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Remove itens na lista
    Public Sub RemoveItensLista(medicao As Integer, Optional codigoProduto As Integer = 0, Optional acompanhamento As Integer = 0)
        Try
            ' The measurement must always match, while 0 in codigoProduto or acompanhamento means
            ' any value. For example, RemoveItensLista(5) drops every item of measurement 5, and
            ' RemoveItensLista(5, 12) drops only product 12 within it.
            listaItens.RemoveAll(Function(i) i.Medicao = medicao AndAlso (codigoProduto = 0 OrElse i.Produto = codigoProduto) AndAlso (acompanhamento = 0 OrElse i.Acompanhamento = acompanhamento))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ValidarIssItensAcompanhamento() As Boolean
        Try
            ' True flags a problem: some item holds an ISS entry whose base percentage is zero or
            ' negative. Each item needs a non-Nothing ListaImpostosDetalhados here, which
            ' RetornaImpostosDoProduto leaves on every item it processes.
            Return listaItens.Any(Function(item) item.ListaImpostosDetalhados.Any(Function(imposto) imposto.CodImposto = "ISS" AndAlso imposto.PorBaseCalc <= 0))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornaImpostos(codServFiscal As Integer, municipio As Integer, quebrarPorMunicipio As Boolean) As DTOInformacoesImpostoContratoVenda()
        Try
            ' Items are regrouped on every call, and the codServFiscal argument is compared with
            ' IdServicoFiscal. The municipality counts only when quebrarPorMunicipio is True, and
            ' the first matching group is taken.
            Dim item = AgruparItens(listaItens, quebrarPorMunicipio).Where(Function(i) i.IdServicoFiscal = codServFiscal AndAlso (quebrarPorMunicipio = False OrElse i.Municipio = municipio)).FirstOrDefault()
            If item Is Nothing OrElse item.ListaImpostosDetalhados Is Nothing Then Return New DTOInformacoesImpostoContratoVenda() {}
            ' Each entry is rebuilt field by field into a new DTO, so the caller receives objects
            ' separate from the grouped ones.
            Return (From orig As DTOInformacoesImpostoContratoVenda In item.ListaImpostosDetalhados _
               Select New DTOInformacoesImpostoContratoVenda(orig.CodImposto, orig.PorBaseCalc, orig.ValorBaseCalc, orig.Aliquota, orig.ValorImposto, orig.Deduzir, orig.CodSr, orig.CapReceitaVenda, orig.HistLancamentoReceitaVenda)).ToArray()
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornaValorImpostoMedicao(medicao As Integer, usuario As String, quebrarPorMunicipio As Boolean, detalharImpostos As Boolean) As Double
        Try
            'Item medição não quebrado por municipio
            'Item medição sem imposto
            'Item medição com municipio com imposto
            'Item medição com municipio sem imposto
            Return CDbl(IIf(detalharImpostos, RetornaValorImposto(AgruparItens(listaItens.Where(Function(i) i.Medicao = medicao).ToList(), quebrarPorMunicipio), usuario, detalharImpostos), RetornaValorImposto(listaItens.Where(Function(i) i.Medicao = medicao).ToList(), usuario, detalharImpostos)))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornaValorImpostoSemMedicao(usuario As String, quebrarPorMunicipio As Boolean, detalharImpostos As Boolean) As Double
        Try
            'Item medição sem imposto
            'Item medição com imposto não quebrado por municipio
            'Item medição com municipio com imposto
            'Item medição com municipio sem imposto
            Return CDbl(IIf(detalharImpostos, RetornaValorImposto(AgruparItens(listaItens, quebrarPorMunicipio), usuario, detalharImpostos), RetornaValorImposto(listaItens, usuario, detalharImpostos)))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums ValorTotalImpostosItem over the given items, rounded to two decimals. Items whose
    ''' ListaImpostosDetalhados is still Nothing are calculated first and changed in place, while
    ''' the others keep their earlier total, so each item is calculated only once. An empty list
    ''' returns 0.
    ''' </summary>
    Public Function RetornaValorImposto(itens As List(Of DTOProdutoContratoVenda), usuario As String, detalharImpostos As Boolean) As Double
        Dim empresas As New Empresas
        Dim cEmpresas As New GerEmpresas
        Dim totalImpostos As Double = 0
        Dim infoItensNF As ItensNotaFiscalInfoExt
        Dim idNotaFiscalEntrada As Integer

        Try

            Dim valISSServicos As Double = 0
            For n = 0 To itens.Count - 1
                ' RetornaImpostosDoProduto always leaves a non-Nothing list, and that list marks
                ' an item as done; without this check, AddItensServico would add the service line
                ' to DTOImpostos again on each call.
                If itens(n).ListaImpostosDetalhados Is Nothing Then
                    valISSServicos = 0
                    idNotaFiscalEntrada = 0
                    infoItensNF = New ItensNotaFiscalInfoExt

                    empresas = cEmpresas.BuscarConfigRedICMSEmp(itens(n).Empresa)

                    If empresas.RowCount > 0 Then
                        ' idNotaFiscalEntrada is reset for each item. When the field is null or no
                        ' row comes back, 0 is used.
                        If Not IsDBNull(empresas.DefaultView.Fields("NumApiSaidaServ_efisc").Value) Then
                            idNotaFiscalEntrada = CInt(empresas.DefaultView.Fields("NumApiSaidaServ_efisc").Value)
                        End If
                    End If

                    ' Values come from the current item, except two: the second company argument
                    ' is always the first item's, and the quantity is the average over all given
                    ' items, rounded to two decimals. Quantities of 3 and 4 pass 3.5 for every
                    ' item.
                    oGerNotaFiscal.PreencherInfoItensServico(infoItensNF, idNotaFiscalEntrada,
                        itens(n).Empresa, itens(0).Empresa, CStr(itens(n).Produto),
                        "", itens(n).Unidade, 1, itens(n).ValorTotal,
                        Math.Round(itens.Average(Function(i) i.Quantidade), 2), valISSServicos, itens(n).Cliente)

                    ' The same valISSServicos variable, reset to 0 for each item, is handed to the
                    ' invoice fill below as valorDaNotaComImpostos.
                    oGerNotaFiscal.CalcularValoresItemServico(infoItensNF, itens(n).ValorTotal, valISSServicos)

                    itens(n).DTOImpostos.AddItensServico(infoItensNF)
                    ' Fills the item's invoice DTO with sale 0 and the first item's company and
                    ' work before RetornaImpostosDoProduto reads infoNotaFiscalTotalServico from
                    ' the same DTO.
                    RetornaDTONotaFiscal(itens(n).DTOImpostos, itens(0).Empresa, itens(0).ObraVenda, 0, usuario, valISSServicos, itens(n).Cliente, itens(n).IdServicoFiscal, Date.Today, String.Empty)
                    itens(n).ValorTotalImpostosItem = RetornaImpostosDoProduto(itens(n), detalharImpostos)
                End If
                ' This line runs for every item, whether it was calculated now or earlier.
                totalImpostos += itens(n).ValorTotalImpostosItem
            Next

            ' Example: item totals of 10.004 and 5.003 sum to 15.007 and return 15.01.
            Return Math.Round(totalImpostos, 2)
        Catch
            Throw
        Finally
            empresas = Nothing
            cEmpresas = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Merges items that share CodServicoFiscal and, when quebrarPorMunicipio is True, Municipio;
    ''' without the split the municipality key is 0, so all municipalities merge. The anonymous key
    ''' compares codes with case, unlike the upper-cased lookups above, so "a" and "A" form two
    ''' groups. Groups keep the order in which their first item appears, and each yields a new DTO
    ''' without changing the input items.
    ''' </summary>
    Private Function AgruparItens(itens As List(Of DTOProdutoContratoVenda), quebrarPorMunicipio As Boolean) As List(Of DTOProdutoContratoVenda)
        Try
            Return itens.GroupBy(Function(i) New With {Key .Cod = i.CodServicoFiscal, Key .Mun = If(quebrarPorMunicipio, i.Municipio, 0)}).Select(
                Function(g)
                    ' Descriptive fields come from the group's first item; quantity, total value
                    ' and tax total are summed, and the unit value is averaged. Example without
                    ' the split: items for code S at municipalities 10 and 20, worth 100 and 50,
                    ' give one item worth 150 with municipality 10.
                    Dim prod As New DTOProdutoContratoVenda(g.First().Empresa, g.First().Obra, g.First().ObraVenda, g.First().Produto, g.First().Unidade,
                                                            g.First().Acompanhamento, g.First().Medicao, g.First().Contrato, g.First().Item, g.First().Controle,
                                                            g.Sum(Function(x) x.Quantidade), g.Average(Function(x) x.ValorUnitario), g.Sum(Function(x) x.ValorTotal),
                                                            g.First().IdServicoFiscal, g.Key.Cod, If(quebrarPorMunicipio, g.Key.Mun, g.First().Municipio),
                                                            g.First().DescricaoMunicipio, g.First().Cliente, g.Sum(Function(pc) pc.ValorTotalImpostosItem))
                    ' Only entries from members that already have a tax list are merged, keyed by
                    ' CodImposto and CodSr; when no member has one, the list is left as the
                    ' constructor sets it.
                    If g.Any(Function(x) x.ListaImpostosDetalhados IsNot Nothing) Then
                        prod.ListaImpostosDetalhados = g.Where(Function(x) x.ListaImpostosDetalhados IsNot Nothing).SelectMany(Function(x) x.ListaImpostosDetalhados).GroupBy(Function(i) New With {Key .CodImposto = i.CodImposto, Key .CodSr = i.CodSr}).Select(
                            Function(grp)
                                ' Typed as Object, so its members are resolved at run time, and
                                ' the conversions below bring them back to the constructor's
                                ' types.
                                Dim primeiro As Object = grp.First()
                                ' Base and tax values are summed; PorBaseCalc and Aliquota come
                                ' from the first entry. Two ISS entries at 5% therefore merge into
                                ' one entry showing 5%.
                                Return New DTOInformacoesImpostoContratoVenda(CStr(primeiro.CodImposto), CDbl(primeiro.PorBaseCalc), grp.Sum(Function(x) x.ValorBaseCalc), CDbl(primeiro.Aliquota), grp.Sum(Function(x) x.ValorImposto), CBool(primeiro.Deduzir), CInt(primeiro.CodSr), CStr(primeiro.CapReceitaVenda), CStr(primeiro.HistLancamentoReceitaVenda))
                            End Function).ToList()
                    End If
                    Return prod
                End Function).ToList()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns the service totals that RetornaValorImposto placed in dtoProduto.DTOImpostos into a
    ''' tax sum. Each tax whose deduct flag is set there adds its value. With detalharImpostos, that
    ''' tax also gets one entry in ListaImpostosDetalhados, using the item's ValorTotal as base and
    ''' the CAP and history from the service-code configuration. Example: with ISS 5.00 and PIS 0.65
    ''' flagged and the rest not, it returns 5.65.
    ''' </summary>
    Private Function RetornaImpostosDoProduto(ByRef dtoProduto As DTOProdutoContratoVenda, detalharImpostos As Boolean) As Double
        Dim infoImposto As Fiscal.AliquotaImpostoCodigoServicoFiscal
        ' The configuration is read by company, client, IdServicoFiscal and Municipio, with
        ' Municipio passed for both municipality arguments, as an outgoing invoice for a
        ' legal-entity customer.
        infoImposto = New GerCodigoServicos().BuscaConfiguracaoImpostosCodigoServicoFiscal(dtoProduto.Empresa, dtoProduto.Cliente, dtoProduto.IdServicoFiscal, dtoProduto.Municipio, dtoProduto.Municipio, TipoNotaFiscais.Saida, TipoPessoa.Juridica, "", "")

        Try

            Dim valorImposto As Double = 0
            ' The list is replaced on each call, so entries never pile up from earlier runs. It
            ' stays non-Nothing even when detalharImpostos is False, and RetornaValorImposto
            ' treats that as already calculated.
            dtoProduto.ListaImpostosDetalhados = New List(Of DTOInformacoesImpostoContratoVenda)
            'Imposto de serviço
            If dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.DeduzirNfISS_nfts Then
                If detalharImpostos Then
                    If Not dtoProduto.ListaImpostosDetalhados.Any(Function(id) id.CodImposto.Equals("ISS")) Then
                        ' Unlike the taxes below, ISS takes its base percentage, rate and deduct
                        ' flag from the service-code configuration, while its value and code come
                        ' from the invoice totals.
                        dtoProduto.ListaImpostosDetalhados.Add(New DTOInformacoesImpostoContratoVenda("ISS", infoImposto.PorcBaseCalculoISS_csfp, dtoProduto.ValorTotal, infoImposto.PorcISS_csfp, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.ValISS_nfts, infoImposto.DeduzirNfISS_csfp, CInt(dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.CodImpostoISS_nfts), infoImposto.ISS_CAPReceitaVenda, infoImposto.ISS_HistLancReceitaVenda))
                    End If
                End If
                valorImposto += dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.ValISS_nfts
            End If
            'IRRF
            If dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.DeduzirNfIRRF_nfts Then
                If detalharImpostos Then
                    If Not dtoProduto.ListaImpostosDetalhados.Any(Function(id) id.CodImposto.Equals("IRRF")) Then
                        dtoProduto.ListaImpostosDetalhados.Add(New DTOInformacoesImpostoContratoVenda("IRRF", dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.PorcBaseCalculoIRRF_nfts, dtoProduto.ValorTotal, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.PorcIRRF_nfts, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.ValIRRF_nfts, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.DeduzirNfIRRF_nfts, CInt(dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.CodImpostoIRRF_nfts), infoImposto.IRRF_CAPReceitaVenda, infoImposto.IRRF_HistLancReceitaVenda))
                    End If
                End If
                valorImposto += dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.ValIRRF_nfts
            End If
            'PIS
            If dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.DeduzirNfPIS_nfts Then
                If detalharImpostos Then
                    If Not dtoProduto.ListaImpostosDetalhados.Any(Function(id) id.CodImposto.Equals("PIS")) Then
                        dtoProduto.ListaImpostosDetalhados.Add(New DTOInformacoesImpostoContratoVenda("PIS", dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.PorcBaseCalculoPIS_nfts, dtoProduto.ValorTotal, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.PorcPIS_nfts, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.ValPIS_nfts, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.DeduzirNfPIS_nfts, CInt(dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.CodImpostoPIS_nfts), infoImposto.PIS_CAPReceitaVenda, infoImposto.PIS_HistLancReceitaVenda))
                    End If
                End If
                valorImposto += dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.ValPIS_nfts
            End If
            'COFINS
            If dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.DeduzirNfCOFINS_nfts Then
                If detalharImpostos Then
                    If Not dtoProduto.ListaImpostosDetalhados.Any(Function(id) id.CodImposto.Equals("Cofins")) Then
                        ' The codes stored are "ISS", "IRRF", "PIS", "Cofins", "C. Social" and
                        ' "INSS". ValidarIssItensAcompanhamento looks for "ISS" exactly, and
                        ' AgruparItens merges entries by these strings.
                        dtoProduto.ListaImpostosDetalhados.Add(New DTOInformacoesImpostoContratoVenda("Cofins", dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.PorcBaseCalculoCOFINS_nfts, dtoProduto.ValorTotal, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.PorcCOFINS_nfts, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.ValCOFINS_nfts, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.DeduzirNfCOFINS_nfts, CInt(dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.CodImpostoCOFINS_nfts), infoImposto.COFINS_CAPReceitaVenda, infoImposto.COFINS_HistLancReceitaVenda))
                    End If
                End If
                valorImposto += dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.ValCOFINS_nfts
            End If
            'CSLL
            If dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.DeduzirNfCSSL_nfts Then
                If detalharImpostos Then
                    If Not dtoProduto.ListaImpostosDetalhados.Any(Function(id) id.CodImposto.Equals("C. Social")) Then
                        dtoProduto.ListaImpostosDetalhados.Add(New DTOInformacoesImpostoContratoVenda("C. Social", dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.PorcBaseCalculoCSSL_nfts, dtoProduto.ValorTotal, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.PorcCSSL_nfts, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.ValCSSL_nfts, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.DeduzirNfCSSL_nfts, CInt(dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.CodImpostoCSSL_nfts), infoImposto.CSLL_CAPReceitaVenda, infoImposto.CSLL_HistLancReceitaVenda))
                    End If
                End If
                valorImposto += dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.ValCSSL_nfts
            End If
            'INSS
            If dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.DeduzirNfINSS_nfts Then
                If detalharImpostos Then
                    If Not dtoProduto.ListaImpostosDetalhados.Any(Function(id) id.CodImposto.Equals("INSS")) Then
                        dtoProduto.ListaImpostosDetalhados.Add(New DTOInformacoesImpostoContratoVenda("INSS", dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.PorcBaseCalculoINSS_nfts, dtoProduto.ValorTotal, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.PorcINSS_nfts, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.ValINSS_nfts, dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.DeduzirNfINSS_nfts, CInt(dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.CodImpostoINSS_nfts), infoImposto.INSS_CAPReceitaVenda, infoImposto.INSS_HistLancReceitaVenda))
                    End If
                End If
                valorImposto += dtoProduto.DTOImpostos.infoNotaFiscalTotalServico.ValINSS_nfts
            End If

            ' Only flagged taxes are added, whether or not detalharImpostos is set.
            Return valorImposto
        Catch ex As Exception
            Throw
        Finally
            infoImposto = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Only items with this IdServicoFiscal are considered, and also only those of this
    ''' municipality when quebrarPorMunicipio is True.
    ''' </summary>
    Public Function RetornaItensMedicao(idServicoFiscal As Integer, municipio As Integer, quebrarPorMunicipio As Boolean) As DTOProdutoContratoVenda()
        Try
            ' One stored item of each product is returned, not a copy, so a caller can set its tax
            ' list on it. GerarNotaFiscal adds the quantities and values of its other measurements.
            Return AgruparItensMedicao(idServicoFiscal, municipio, quebrarPorMunicipio).Select(Function(g) g(0)).ToArray()
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The stored items of each product, one list per product in the order RetornaItensMedicao
    ''' returns the products.
    ''' </summary>
    Private Function AgruparItensMedicao(idServicoFiscal As Integer, municipio As Integer, quebrarPorMunicipio As Boolean) As List(Of List(Of DTOProdutoContratoVenda))
        ' Items of the same product under different measurements or acompanhamento fall into one
        ' inner list. The outer order follows first appearance in listaItens, and GerarNotaFiscal
        ' pairs itens(n) with itensPorProduto(n) by this index.
        Return listaItens.Where(Function(i) i.IdServicoFiscal = idServicoFiscal AndAlso (quebrarPorMunicipio = False OrElse i.Municipio = municipio)) _
                    .GroupBy(Function(i) New With {Key .Prod = i.Produto, Key .Cod = i.CodServicoFiscal, Key .Mun = If(quebrarPorMunicipio, i.Municipio, 0)}) _
                    .Select(Function(g) g.ToList()).ToList()
    End Function

    ''' <summary>
    ''' Issues one service invoice covering every stored item of the service code, and of the
    ''' municipality when split, after checking the tax entries. It returns False with the reason in
    ''' logRetorno, or True with the invoice number. Every item needs ListaImpostosDetalhados
    ''' already set, and at least one item must match, because itens(0) supplies the company, work
    ''' and client.
    ''' </summary>
    Public Function GerarNotaFiscal(idServicoFiscal As Integer, municipio As Integer, quebrarPorMunicipio As Boolean, venda As Integer, usuario As String, ByRef logRetorno As String) As Boolean
        Dim oRsParcelas As Recordset = New RecordsetClass
        Dim oGerVenda As New Talledex.UAU.Comp.GerVenda
        Dim empresas As New Empresas
        Dim cEmpresas As New GerEmpresas
        Dim idNotaFiscalEntrada As Integer

        Try
            Dim nf As ResultadoExecucao = New ResultadoExecucao()

            Dim infoItensNF As ItensNotaFiscalInfoExt
            Dim valISSServicos As Double = 0
            Dim notaFiscal As New DTONotaFiscalSaida
            Dim inconsistenciesError = New StringBuilder()

            Dim itensPorProduto = AgruparItensMedicao(idServicoFiscal, municipio, quebrarPorMunicipio)
            Dim itens = itensPorProduto.Select(Function(g) g(0)).ToList()
            For n As Integer = 0 To itens.Count - 1
                ' Only the first stored item of each product is checked. All problems are
                ' collected before returning, so one message lists every missing CAP or history.
                For nImp = 0 To itens(n).ListaImpostosDetalhados.Count - 1
                    'Valida cap de receita
                    If String.IsNullOrEmpty(itens(n).ListaImpostosDetalhados(nImp).CapReceitaVenda) Then
                        inconsistenciesError.AppendLine(String.Format("O CAP de receita de venda do imposto {0}, cód. de serv. fiscal {1}, item {2} não está preenchido.", itens(n).ListaImpostosDetalhados(nImp).CodImposto.ToUpper(), itens(n).CodServicoFiscal, itens(n).Produto))
                    End If
                    'Valida Historico contabil
                    Using cConfigUau = New GerConfiguracoesUAU
                        ' The history is required only when the company's WHistoricoContabil
                        ' setting is exactly "SIM"; the setting is read again for each tax entry.
                        If cConfigUau.ConsultaConfigEmpresa(itens(n).Empresa, "WHistoricoContabil", "") = "SIM" AndAlso
                            String.IsNullOrEmpty(itens(n).ListaImpostosDetalhados(nImp).HistLancamentoReceitaVenda) Then
                            inconsistenciesError.AppendLine(String.Format("O histórico contábil de receita de venda do imposto {0}, cód. de serv. fiscal {1}, item {2} não está preenchido.", itens(n).ListaImpostosDetalhados(nImp).CodImposto.ToUpper(), itens(n).CodServicoFiscal, itens(n).Produto))
                        End If
                    End Using
                Next
            Next
            If inconsistenciesError.Length > 0 Then
                logRetorno = String.Format("Nota fiscal da venda nº {0}, empresa {1}, obra '{2}', não foi gerada devido as inconsistências abaixo: {3} {4}", venda, itens(0).Empresa, itens(0).ObraVenda, vbNewLine, inconsistenciesError)
                Return False
            End If

            ' The API number is read from the first item's company only, and it stays 0 when the
            ' field is null or no row comes back.
            empresas = cEmpresas.BuscarConfigRedICMSEmp(itens(0).Empresa)

            If empresas.RowCount > 0 Then
                If Not IsDBNull(empresas.DefaultView.Fields("NumApiSaidaServ_efisc").Value) Then
                    idNotaFiscalEntrada = CInt(empresas.DefaultView.Fields("NumApiSaidaServ_efisc").Value)
                End If
            End If

            ' A product measured more than once is invoiced with the quantities and values of all
            ' its stored items.
            ' Unlike the tax calculation, this average is not rounded.
            Dim quantidadeMedia As Double = itensPorProduto.Average(Function(g) g.Sum(Function(x) x.Quantidade))
            ' Sum of all invoice lines, rounded to two decimals only when it is passed as the
            ' invoice value.
            Dim valorTotalNota As Double = 0
            ' Each product becomes one invoice line worth the sum of its items, and every line
            ' gets the same quantidadeMedia. Product A measured with 2 and 3 and product B with 4
            ' give sums of 5 and 4, so 4.5 goes on both lines.
            For n = 0 To itens.Count - 1
                infoItensNF = New ItensNotaFiscalInfoExt
                valISSServicos = 0
                Dim valorProduto As Double = itensPorProduto(n).Sum(Function(i) i.ValorTotal)
                valorTotalNota += valorProduto
                oGerNotaFiscal.PreencherInfoItensServico(infoItensNF, idNotaFiscalEntrada,
                    itens(n).Empresa, itens(0).Empresa, CStr(itens(n).Produto),
                    "", itens(n).Unidade, 1, valorProduto,
                    quantidadeMedia, valISSServicos, itens(n).Cliente)
                oGerNotaFiscal.CalcularValoresItemServico(infoItensNF, valorProduto, valISSServicos)
                notaFiscal.AddItensServico(infoItensNF)
            Next

            ' Nothing becomes 0 for the Integer sale argument; the DTO is completed here before
            ' GravarDados saves it.
            RetornaDTONotaFiscal(notaFiscal, itens(0).Empresa, itens(0).ObraVenda, Nothing, usuario, Math.Round(valorTotalNota, 2), itens(0).Cliente, idServicoFiscal, Date.Today, String.Empty)
            ' Saved as a municipal-model invoice. On failure the saver's message is returned, and
            ' no installment is linked.
            nf = oGerNotaFiscal.GravarDados(notaFiscal, True, usuario, TiposModelosNotasFiscais.Municipal)
            If Not nf.Sucesso Then
                logRetorno = String.Format("Nota fiscal da venda nº {0}, empresa {1}, obra '{2}', não foi gerada devido as inconsistências abaixo: {3} {4}", venda, itens(0).Empresa, itens(0).ObraVenda, vbNewLine, nf.Mensagem)
                Return False
            End If

            'Busca parcelas a vincular nota fiscal
            oRsParcelas = oGerVenda.BuscaParcAReceber(itens(0).Empresa, itens(0).ObraVenda, venda, False, False, False, True, String.Empty, False, #12:00:00 AM#, False, usuario, " ContasReceber.NumParc_Prc, ContasReceber.NumParcGer_Prc, ContasReceber.Tipo_Prc", False)
            For iContParc As Integer = 0 To oRsParcelas.RecordCount - 1
                ' Each installment is linked using the invoice number read from notaFiscal after
                ' the save, and the recordset is walked RecordCount times with MoveNext.
                oGerNotaFiscal.IncluirVinculoNotaVendaParcela(CInt(itens(0).Empresa), notaFiscal.infoNotasFiscais.Num_nf, itens(0).ObraVenda, venda, CInt(oRsParcelas.Fields("NumParc_Prc").Value), CInt(oRsParcelas.Fields("NumParcGer_Prc").Value), CStr(oRsParcelas.Fields("Tipo_Prc").Value), usuario, CDate(oRsParcelas.Fields("Data_Ven").Value))
                oRsParcelas.MoveNext()
            Next

            logRetorno = String.Format("Nota fiscal gerada nº {0}, vinculada as parcelas da venda {1}, empresa {2}, obra '{3}'.", notaFiscal.infoNotasFiscais.Num_nf, venda, itens(0).Empresa, itens(0).ObraVenda.ToUpper())

            Return True
        Catch ex As Exception
            Throw
        Finally
            ' Only local references are dropped here; the shared oGerNotaFiscal stays alive until
            ' Dispose.
            oRsParcelas = Nothing
            empresas = Nothing
            oGerVenda = Nothing
            cEmpresas = Nothing
        End Try

    End Function

#Region " IDisposable Support "
    ''' <summary>
    ''' Set after the first Dispose, so later calls do nothing.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Dispose(False) only sets the flag; the shared GerNotaFiscal is disposed only when the
        ' call comes through Dispose().
        If Not Me.disposedValue Then
            If disposing Then
                oGerNotaFiscal.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region
End Class
