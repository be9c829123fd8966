' Applies campaign discounts to received installments in two variants: a last-installment
' campaign, where each sale gets one campaign number, and dynamic campaigns, where a sale can
' match several. Each entry point turns the receipt's installments into discount DTOs and collects
' the distinct sales (company, obra, sale) that pass the participation check. For each such sale
' it finds the active campaign or campaigns, keeps the installments the campaign covers, and
' computes their discounted values. It then passes the originals and the discounted installments
' to RetornarListaDasParcelasOriginaisModificadas. Campaign lookups are recorded in
' ListaDeNumeroCampanhaEmpresaObra, but only the last-installment lookup reads that list back.
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.DTOs.Desconto
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.Utilitarios
Imports UAUADODB
Imports UAU.Repositorio
Namespace Gerenciadores
Partial Public Class GerRecebidasPontuacaoDesconto
    Implements IDisposable

#Region "Novos"
    ''' <summary>
    ''' Returns the translated installments with last-installment discounts applied.
    ''' RecebimentosNovos must carry Empresa and DataRecebimento, because both are stamped on every
    ''' DTO and used for the campaign lookup.
    ''' </summary>
    Public Function ConcederDescontosDaUltimaParcela(RecebimentosNovos As DTOAssistenteRecebimento, ByVal formaPagamento As String) As List(Of DTODescontoParcela)
        Dim listaDescontosDaUltimaParcela As New List(Of DTODescontoParcela)
        Dim listaDescontosComSubstituicao As New List(Of DTODescontoParcela)
        Dim listaDescontosRecebidos As New List(Of DTODescontoParcela)
        Dim listaParcelasPorVenda As New List(Of DTODescontoParcela)
        Dim listaDescontosOriginais As New List(Of DTODescontoParcela)
        Dim listaTodasAsVendas As New List(Of ChaveDaVenda)
        Try
            ' Translation runs before the TipoRecebimento test so the total-residue branch can
            ' return this same list, without the company or receipt date stamped on it.
            listaDescontosRecebidos = TradutoraDTOsCampanhaDeDesconto.TraduzDTOsRecebimentoParcelaEmDescontoParcela(RecebimentosNovos.Parcelas, formaPagamento)

            If RecebimentosNovos.TipoRecebimento <> EnumeradoresVenda.TipoRecebimento.TotalResiduo Then
                For Each Cada As DTORecebimentoParcela In RecebimentosNovos.Parcelas
                    ' The key test keeps each (company, obra, sale) at most once in
                    ' listaTodasAsVendas, so a sale with several installments in one receipt is
                    ' processed only once below.
                    If listaTodasAsVendas.Where(Function(fi) fi.Empresa = RecebimentosNovos.Empresa And fi.Obra = Cada.Obra And fi.Venda = Cada.NumVenda).Count() = 0 Then

                        If VendaParticipaDaCamanhaDeDescontoUltimaParcela(RecebimentosNovos.Empresa, Cada.Obra, Cada.NumVenda) Then
                            Dim chaveVenda As New ChaveDaVenda
                            chaveVenda.Empresa = RecebimentosNovos.Empresa
                            chaveVenda.Obra = Cada.Obra
                            chaveVenda.Venda = Cada.NumVenda
                            listaTodasAsVendas.Add(chaveVenda)
                            chaveVenda = Nothing
                        End If
                    End If
                Next

                ' Copy taken before the per-sale work; it is passed as the original list when the
                ' results are merged at the end.
                listaDescontosOriginais = listaDescontosRecebidos.ToList()

                For Each Cada As DTODescontoParcela In listaDescontosRecebidos

                    ' Company and receipt date come from the receipt header. The per-sale filter
                    ' below matches on Empresa, so this stamping must run before that loop.
                    Cada.Empresa = RecebimentosNovos.Empresa
                    Cada.DataDeRecebimento = RecebimentosNovos.DataRecebimento
                Next

                For Each Cada As ChaveDaVenda In listaTodasAsVendas
                    Dim numeroDaCampanha As Integer = 0
                    Dim listaDescontosDaVenda As List(Of DTODescontoParcela) = listaDescontosRecebidos.Where(Function(fi) fi.Empresa = Cada.Empresa And fi.Obra = Cada.Obra And fi.NumVenda = Cada.Venda).ToList()
                    ' A result of 0 means neither an obra campaign for that date nor a
                    ' company-wide campaign was found, and the sale contributes nothing.
                    numeroDaCampanha = BuscarNumeroDaCampanhaDeDescontoTotalUltimaParcelaVigente(Cada.Empresa, Cada.Obra, RecebimentosNovos.DataRecebimento)


                    If numeroDaCampanha > 0 Then
                        ' Only installments whose type the campaign lists go on to the discount
                        ' calculation. An empty result skips the sale.
                        listaParcelasPorVenda = BuscarParcelasQueFazemParteDaCampanhaDeDesconto(listaDescontosDaVenda, numeroDaCampanha)
                        If listaParcelasPorVenda.Count > 0 Then
                            listaDescontosComSubstituicao = MontarListaDeParcelasRecebidasDaVenda(listaParcelasPorVenda, RecebimentosNovos.DataRecebimento, RecebimentosNovos.DataDeCorrecao, RecebimentosNovos.RecebimentoAntecipado, formaPagamento)
                            ' Each sale's results are appended, so the final list holds the
                            ' discounted installments of every qualifying sale, in the order the
                            ' sales were first seen.
                            listaDescontosDaUltimaParcela = listaDescontosDaUltimaParcela.Concat(listaDescontosComSubstituicao).ToList()
                            ' Tags the discounted installments of this sale with the campaign that
                            ' produced them.
                            listaDescontosComSubstituicao.ForEach(Sub(item) item.CodigoCampanhaDesconto = numeroDaCampanha)
                        End If
                    End If
                Next
                ' If no sale qualified, the modified list is empty and only the originals are
                ' passed.
                Return RetornarListaDasParcelasOriginaisModificadas(listaDescontosOriginais, listaDescontosDaUltimaParcela)
            Else
                ' Total-residue receipts receive no campaign discount here.
                Return listaDescontosRecebidos
            End If

        Catch ex As Exception
            Throw
        Finally
            If listaDescontosRecebidos IsNot Nothing Then
                listaDescontosRecebidos = Nothing
            End If
            If listaParcelasPorVenda IsNot Nothing Then
                listaParcelasPorVenda = Nothing
            End If
            If listaDescontosComSubstituicao IsNot Nothing Then
                listaDescontosComSubstituicao = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Follows the same flow as ConcederDescontosDaUltimaParcela, except that each sale may match
    ''' several dynamic campaigns. There is no test for a number above zero; a sale drops out when
    ''' its campaign list is empty, because the filter then keeps nothing.
    ''' </summary>
    Public Function ConcederDescontosDinamico(RecebimentosNovos As DTOAssistenteRecebimento, ByVal formaPagamento As String) As List(Of DTODescontoParcela)
        Try
            Dim listaDescontosComSubstituicao As New List(Of DTODescontoParcela)
            Dim listaDescontosDaUltimaParcela As New List(Of DTODescontoParcela)
            Dim listaDescontosRecebidos As New List(Of DTODescontoParcela)
            Dim listaDeParcelasPontuacaoDesconto As New List(Of DTODescontoParcela)
            Dim listaParcelasPorVenda As New List(Of DTODescontoParcela)
            Dim listaTodasAsVendas As New List(Of ChaveDaVenda)
            listaDescontosRecebidos = TradutoraDTOsCampanhaDeDesconto.TraduzDTOsRecebimentoParcelaEmDescontoParcela(RecebimentosNovos.Parcelas, formaPagamento)
            If RecebimentosNovos.TipoRecebimento <> EnumeradoresVenda.TipoRecebimento.TotalResiduo Then
                For Each Cada As DTORecebimentoParcela In RecebimentosNovos.Parcelas
                    If listaTodasAsVendas.Where(Function(fi) fi.Empresa = RecebimentosNovos.Empresa And fi.Obra = Cada.Obra And fi.Venda = Cada.NumVenda).Count() = 0 Then

                        If VendaParticipaDaCamanhaDeDescontoUltimaParcela(RecebimentosNovos.Empresa, Cada.Obra, Cada.NumVenda) Then
                            Dim chaveVenda As New ChaveDaVenda
                            chaveVenda.Empresa = RecebimentosNovos.Empresa
                            chaveVenda.Obra = Cada.Obra
                            chaveVenda.Venda = Cada.NumVenda
                            listaTodasAsVendas.Add(chaveVenda)
                            chaveVenda = Nothing
                        End If
                    End If
                Next

                ' Copy of the translated list, passed at the end as the originals to be overlaid.
                listaDescontosDaUltimaParcela = listaDescontosRecebidos.ToList()

                For Each Cada As DTODescontoParcela In listaDescontosRecebidos

                    Cada.Empresa = RecebimentosNovos.Empresa
                    Cada.DataDeRecebimento = RecebimentosNovos.DataRecebimento
                Next

                For Each Cada As ChaveDaVenda In listaTodasAsVendas
                    Dim campanhas As New List(Of Integer)
                    Dim listaDescontosDaVenda As List(Of DTODescontoParcela) = listaDescontosRecebidos.Where(Function(fi) fi.Empresa = Cada.Empresa And fi.Obra = Cada.Obra And fi.NumVenda = Cada.Venda).ToList()
                    ' Obra/period campaigns come first, followed by company-wide ones, in one
                    ' list.
                    campanhas = BuscarNumeroDaCampanhaDeDescontoDinamico(Cada.Empresa, Cada.Obra, RecebimentosNovos.DataRecebimento)
                    listaParcelasPorVenda = BuscarParcelasQueFazemParteDaCampanhaDeDescontoDinamico(listaDescontosDaVenda, campanhas)
                    If listaParcelasPorVenda.Count > 0 Then
                        ' Campaign codes travel on each installment's CodigoCampanhaDescontoList,
                        ' which the filter above fills, so nothing is tagged here.
                        listaDescontosComSubstituicao = RetornarListaDeParcelasPontuacaoDescontoDinamico(listaParcelasPorVenda, RecebimentosNovos.DataRecebimento, RecebimentosNovos.DataDeCorrecao, RecebimentosNovos.RecebimentoAntecipado, formaPagamento)
                        listaDeParcelasPontuacaoDesconto = listaDeParcelasPontuacaoDesconto.Concat(listaDescontosComSubstituicao).ToList()
                    End If
                Next
                Return RetornarListaDasParcelasOriginaisModificadas(listaDescontosDaUltimaParcela, listaDeParcelasPontuacaoDesconto)
            Else
                Return listaDescontosRecebidos
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Keeps the installments whose TipoParc is among the campaign's types, in their original
    ''' order. For example, types {"P","R"} and installments typed P, P, F keep the two P
    ''' installments. The match is on the raw TipoParc, so it is case-sensitive, unlike the dynamic
    ''' filter.
    ''' </summary>
    Public Function BuscarParcelasQueFazemParteDaCampanhaDeDesconto(listaDeParcelasPorVenda As List(Of DTODescontoParcela), numeroDaCampanha As Integer) As List(Of DTODescontoParcela)
        Dim gerCampanhaDesconto As New GerCampanhaDesconto
        Dim tiposParcelasDoParceiroSecenario As New List(Of String)
        Dim parcelasFiltradas As New List(Of DTODescontoParcela)
        Try
            tiposParcelasDoParceiroSecenario = gerCampanhaDesconto.RetornarTiposDeParcelasDaCampanhaDeDesconto(numeroDaCampanha)
            For Each parcela In listaDeParcelasPorVenda
                If tiposParcelasDoParceiroSecenario.Contains(parcela.TipoParc) Then
                    parcelasFiltradas.Add(parcela)
                End If
            Next
            Return parcelasFiltradas

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A campaign is attached to an installment only when every test passes, checked in this order.
    ''' The sale must have at least QtdeParcelasRec_cd installments here, and their received total
    ''' must reach ValMinimoRecebimento_cd. FiltrarCampanhaEncontradaPorVendas must return False,
    ''' the campaign's types must include the upper-cased TipoParc, and the code must not already be
    ''' on the installment.
    ''' </summary>
    Public Function BuscarParcelasQueFazemParteDaCampanhaDeDescontoDinamico(listaDeParcelasPorVenda As List(Of DTODescontoParcela), campanhas As List(Of Integer)) As List(Of DTODescontoParcela)
        Try
            Dim gerCampanhaDesconto As New GerCampanhaDesconto
            Dim tiposParcelasDoParceiroSecenario As New List(Of String)
            Dim parcelasFiltradas As New List(Of DTODescontoParcela)
            Dim campanha As Talledex.UAU.Repositorio.CampanhaDesconto
            ' Count and total cover every installment passed in, not just the one being tested.
            ' For example, three installments of 500 give 3 and 1500, which passes a campaign
            ' requiring 2 installments and 1000.
            Dim qtdParcelas As Integer = listaDeParcelasPorVenda.Count
            Dim vlrRecebido As Double = listaDeParcelasPorVenda.Select(Function(itn) itn.ValorLiquidoRecebido).Sum()

            For Each parcela In listaDeParcelasPorVenda
                For Each cada As Integer In campanhas
                    ' The campaign record is read once for each pair of installment and campaign.
                    campanha = gerCampanhaDesconto.ConsultarCampanhaDescontoPorChave(cada)

                    ' The sale is identified from the first installment, so callers must pass
                    ' installments of a single sale. An empty list never gets here, because the
                    ' outer loop does not run.
                    If qtdParcelas >= campanha.QtdeParcelasRec_cd AndAlso vlrRecebido >= campanha.ValMinimoRecebimento_cd AndAlso
                    Not gerCampanhaDesconto.FiltrarCampanhaEncontradaPorVendas(campanha, listaDeParcelasPorVenda(0).Empresa, listaDeParcelasPorVenda(0).Obra, listaDeParcelasPorVenda(0).NumVenda) AndAlso
                    gerCampanhaDesconto.RetornarTiposDeParcelasDaCampanhaDeDesconto(cada).Contains(parcela.TipoParc.ToUpper()) AndAlso Not parcela.CodigoCampanhaDescontoList.Contains(cada) Then
                        ' The Contains test keeps a code single on an installment even when both
                        ' the obra query and the company query returned the same campaign.
                        parcela.CodigoCampanhaDescontoList.Add(cada)
                    End If
                Next

                ' An installment is kept if its list holds any code, including codes it carried
                ' before this call.
                If parcela.CodigoCampanhaDescontoList.Count > 0 Then
                    parcelasFiltradas.Add(parcela)
                End If
            Next
            Return parcelasFiltradas
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the campaign number for a company, obra and receipt date. A campaign tied to the
    ''' obra for that date takes precedence, the company-wide campaign is the fallback, and 0 is
    ''' returned when neither exists.
    ''' </summary>
    Public Function BuscarNumeroDaCampanhaDeDescontoTotalUltimaParcelaVigente(empresa As Short, obra As String, dataDeRecebimento As Date) As Integer
        Dim gerCampanhaDesconto As GerCampanhaDesconto = New GerCampanhaDesconto
        Dim numeroDaCampanha As Short = 0
        Dim rs As Recordset
        Dim numeroCampanhaPorEmpresaObra As NumeroCampanhaPorEmpresaObra
        Try

            ' A lookup that found no campaign is stored with number 0 too; only entries with a
            ' number are read back, since dynamic entries also hold 0.
            numeroCampanhaPorEmpresaObra = ListaDeNumeroCampanhaEmpresaObra.FirstOrDefault(Function(itn) itn.Empresa = empresa And itn.Obra = obra And itn.DataRecebimento = dataDeRecebimento And itn.NumeroCampanha > 0)
            ' A cached hit returns without querying the database.
            If numeroCampanhaPorEmpresaObra IsNot Nothing Then
                numeroDaCampanha = numeroCampanhaPorEmpresaObra.NumeroCampanha
            Else
                rs = gerCampanhaDesconto.BuscarCampanhaDescontoAtivaObraPeriodo(empresa, obra, dataDeRecebimento, 1)
                ' When the query returns several rows, only Num_cd from the first row is used.
                If Not rs.EOF Then
                    numeroDaCampanha = rs.Fields("Num_cd").Value

                Else
                    rs = gerCampanhaDesconto.BuscarCampanhaDescontoAtivaPorEmpresa(empresa, 1)
                    If Not rs.EOF Then
                        numeroDaCampanha = rs.Fields("Num_cd").Value
                    End If
                End If

                ' The entry is keyed by company, obra and receipt date, so the same obra on
                ' another date triggers a new query.
                numeroCampanhaPorEmpresaObra = New NumeroCampanhaPorEmpresaObra
                numeroCampanhaPorEmpresaObra.Empresa = empresa
                numeroCampanhaPorEmpresaObra.Obra = obra
                numeroCampanhaPorEmpresaObra.DataRecebimento = dataDeRecebimento
                numeroCampanhaPorEmpresaObra.NumeroCampanha = numeroDaCampanha
                ListaDeNumeroCampanhaEmpresaObra.Add(numeroCampanhaPorEmpresaObra)

            End If
            Return numeroDaCampanha
        Catch ex As Exception
            Throw
        Finally
            If gerCampanhaDesconto IsNot Nothing Then
                gerCampanhaDesconto = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Has no cache read. Every call runs both queries and appends a new entry to
    ''' ListaDeNumeroCampanhaEmpresaObra. Company-wide campaigns are appended after the obra/period
    ''' ones.
    ''' </summary>
    Public Function BuscarNumeroDaCampanhaDeDescontoDinamico(empresa As Short, obra As String, dataDeRecebimento As Date) As List(Of Integer)
        Dim gerCampanhaDesconto As GerCampanhaDesconto = New GerCampanhaDesconto
        Dim campanhas As New List(Of Integer)
        Dim numeroCampanhaPorEmpresaObra As NumeroCampanhaPorEmpresaObra
        Try
            campanhas = gerCampanhaDesconto.BuscarCampanhaAtivaObraPeriodoTipoDinamico(empresa, obra, dataDeRecebimento)
            campanhas.AddRange(gerCampanhaDesconto.BuscarCampanhaAtivaEmpresaTipoDinamico(empresa))

            numeroCampanhaPorEmpresaObra = New NumeroCampanhaPorEmpresaObra
            numeroCampanhaPorEmpresaObra.Empresa = empresa
            numeroCampanhaPorEmpresaObra.Obra = obra
            numeroCampanhaPorEmpresaObra.DataRecebimento = dataDeRecebimento
            numeroCampanhaPorEmpresaObra.NumeroCampanha = 0
            ' The dynamic result is kept in campanhasDinamicas rather than in NumeroCampanha.
            numeroCampanhaPorEmpresaObra.campanhasDinamicas = campanhas
            ListaDeNumeroCampanhaEmpresaObra.Add(numeroCampanhaPorEmpresaObra)

            Return campanhas
        Catch ex As Exception
            Throw
        Finally
            If gerCampanhaDesconto IsNot Nothing Then
                gerCampanhaDesconto = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Delegates directly to RetornarListaDeParcelasPontuacaoDesconto. In
    ''' ConcederDescontosDaUltimaParcela, dataDeCalculo is the receipt date.
    ''' </summary>
    Public Function MontarListaDeParcelasRecebidasDaVenda(listaDeParcelasRecebidasDaVenda As List(Of DTODescontoParcela),
                                                          dataDeCalculo As Date, dataDeCorrecao As Date, antecipacao As Boolean, ByVal formaPagamento As String) As List(Of DTODescontoParcela)
        Dim parcelasComSubstituicao As New List(Of DTODescontoParcela)
        Try
            parcelasComSubstituicao = RetornarListaDeParcelasPontuacaoDesconto(listaDeParcelasRecebidasDaVenda, dataDeCalculo, dataDeCorrecao, antecipacao, formaPagamento)
            Return parcelasComSubstituicao

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

End Class
End Namespace
