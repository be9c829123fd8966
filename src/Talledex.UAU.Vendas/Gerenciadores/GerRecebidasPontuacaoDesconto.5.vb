' Groups the installments of one sale into discount groups for discount campaigns and returns them
' as one list. Both functions merge the existing installments with those to be received and sort
' them by due date, then by installment number. They load the sale's closed scored receipts and
' its returned installments, then test each installment with a scoring predicate. Scoring
' installments are tagged with a temporary group number until the group closes, either on an
' overdue installment or when a campaign's on-time threshold is met, which may also append a
' discount installment. Closing a group draws a control number from GerNumControl under a per-sale
' key and stamps it on every installment of that temporary group. The first function works with
' one fixed campaign; the dynamic one reads each installment's own Sucessivo campaigns.
#Region " Imports "

Imports Talledex.UAU.Vendas.Relatorios
Imports System.Data

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.DTOs.Desconto

#End Region

Namespace Gerenciadores

Partial Public Class GerRecebidasPontuacaoDesconto

#Region "Desconto"

    ''' <summary>
    ''' Returns the merged, sorted list made of the same DTO objects that were passed in, changed in
    ''' place, plus any appended discount installments. listaDeParcelasAReceber must have at least
    ''' one item, because First throws on an empty sequence.
    ''' </summary>
    Public Function PreencherOGrupoDeDescontoDasParcelasDaVenda(listaDeParcelasExistentes As List(Of DTODescontoParcela),
                                                                listaDeParcelasAReceber As List(Of DTODescontoParcela),
                                                                tiposDeParcelas As List(Of String),
                                                                dataDeCorrecao As Date,
                                                                antecipacao As Boolean,
                                                                formaPagamento As String,
                                                                numeroDaCampanhaDeDesconto As Integer) As List(Of DTODescontoParcela)
        Try
            Dim listaDeParcelasDaVendaParaAnalisarPontuacao As New List(Of DTODescontoParcela)
            Dim listaRecebidasPontuacaoDescontoFechadas As New List(Of DTODescontoParcela)
            Dim gerNumControl As New GerNumControl
            ' grupoDeDescontoTemporario is the number of the group still open, starting at 1.
            ' grupoDeDescontoTemporarioCount counts its on-time, unreceived members; because it is
            ' declared as Object, += and >= are late-bound.
            Dim grupoDeDescontoTemporario As Double = 1
            Dim grupoDeDescontoTemporarioCount As Object = 0
            Dim numControl As Double = 0
            Dim chaveControle As String = ""
            ' The first installment to receive supplies Empresa, Obra and NumVenda for the whole
            ' sale.
            Dim parcelaInformacaoGeral = (From parc In listaDeParcelasAReceber).First

            Dim campanhaDesconto As New CampanhaDesconto
            Dim gerCampanhaDesconto As New GerCampanhaDesconto
            ' A positive campaign number is loaded directly. Otherwise the first entry of the
            ' first installment's campaign list is used, and the parameter is overwritten so that
            ' the chosen number is the one written into the installments below.
            If numeroDaCampanhaDeDesconto > 0 Then
                campanhaDesconto.LoadByPrimaryKey(numeroDaCampanhaDeDesconto)
            Else
                numeroDaCampanhaDeDesconto = parcelaInformacaoGeral.CodigoCampanhaDescontoList(0)
                campanhaDesconto.LoadByPrimaryKey(numeroDaCampanhaDeDesconto)
            End If

            ' The grouping below works on consecutive scoring installments, so this order matters.
            ' For example, two installments due on the same date with numbers 3 and 1 are visited
            ' as 1, then 3.
            listaDeParcelasDaVendaParaAnalisarPontuacao = (From parcela In listaDeParcelasExistentes.Concat(listaDeParcelasAReceber) _
                                                          Order By parcela.DataVencimento Ascending, parcela.NumParc Ascending).ToList

            listaRecebidasPontuacaoDescontoFechadas = RetornarParcelasRecebidasPontuacaoDescontoFechadas(parcelaInformacaoGeral.Empresa,
                                                                                                         parcelaInformacaoGeral.Obra,
                                                                                                         parcelaInformacaoGeral.NumVenda)

            ' Every group of this sale draws from the same key. For example, Empresa 1, Obra
            ' "OB01" and sale 15 give "GRUPODESCONTO-1-OB01-15".
            chaveControle = "GRUPODESCONTO-" & CInt(parcelaInformacaoGeral.Empresa) & "-" & parcelaInformacaoGeral.Obra & "-" & parcelaInformacaoGeral.NumVenda

            ' A separate list holding the same installment references, handed to the predicate as
            ' the installments being paid now.
            Dim parcelasPagas As New List(Of DTODescontoParcela)
            For Each parc In listaDeParcelasAReceber
                parcelasPagas.Add(parc)
            Next
            Dim listaDeParcelasDevolvidas As List(Of ParcelasCampanhaDevolvidasInfo) =
                BuscarParcelasDevolvidasNaVenda(parcelaInformacaoGeral.Empresa,
                                            parcelaInformacaoGeral.Obra,
                                            parcelaInformacaoGeral.NumVenda)

            ' Iterates a ToList snapshot because discount installments are added to the list
            ' inside the loop, and changing a List during For Each would throw. Appended
            ' installments are therefore never tested themselves.
            For Each parcela In listaDeParcelasDaVendaParaAnalisarPontuacao.ToList
                If ParcelaPontuaNaCampanha(parcela, dataDeCorrecao, antecipacao, listaRecebidasPontuacaoDescontoFechadas,
                                           campanhaDesconto.PontuaSemAntecipacao_cd, parcelasPagas,
                                           tiposDeParcelas, campanhaDesconto,
                                           listaDeParcelasDevolvidas) Then
                    parcela.GrupoDeDescontoTemporario = CInt(grupoDeDescontoTemporario)
                    ' A Sucessivo campaign adds its number to the installment's list only if it is
                    ' not already there. Any other type replaces the single campaign code.
                    If campanhaDesconto.TipoDesconto_cd = CInt(Vendas.Enumeradores.EnumeradoresVenda.TipoDescontoTotalOuSucessivo.Sucessivo) Then
                        If parcela.CodigoCampanhaDescontoList.Where(Function(x) x = numeroDaCampanhaDeDesconto).Count = 0 Then
                            parcela.CodigoCampanhaDescontoList.Add(numeroDaCampanhaDeDesconto)
                        End If
                    Else
                        parcela.CodigoCampanhaDesconto = numeroDaCampanhaDeDesconto
                    End If


                    ' An overdue scoring installment closes the current group at once, in the
                    ' block further down.
                    Dim parcelaAtrasada As Boolean = (parcela.TipoDeRecebimento = Enumeradores.EnumeradoresVenda.TipoRecebimentoPontuacao.EmAtraso)

                    ' Only Total campaigns count on-time installments towards the threshold. Other
                    ' types close groups only on overdue installments.
                    If campanhaDesconto.TipoDesconto_cd = CInt(Vendas.Enumeradores.EnumeradoresVenda.TipoDescontoTotalOuSucessivo.Total) Then
                        If (parcela.TipoDeRecebimento = Vendas.Enumeradores.EnumeradoresVenda.TipoRecebimentoPontuacao.EmDia And parcela.JaFoiRecebida = False) Then
                            grupoDeDescontoTemporarioCount += 1

                            ' For example, with QtdeParcelasSemAtraso_cd = 3, the third on-time,
                            ' unreceived member brings the count to 3 and the group closes.
                            If grupoDeDescontoTemporarioCount >= campanhaDesconto.QtdeParcelasSemAtraso_cd Then
                                ' If every installment in the list is already received, nothing is
                                ' appended and the group stays open, so the count keeps growing.
                                If listaDeParcelasDaVendaParaAnalisarPontuacao.Where(Function(x) x.JaFoiRecebida = False).Count > 0 Then
                                    Dim parcelaTemp As DTODescontoParcela
                                    If (campanhaDesconto.TipoDesconto_cd = CInt(Vendas.Enumeradores.EnumeradoresVenda.TipoDescontoTotalOuSucessivo.Sucessivo)) Then
                                        parcelaTemp = RetornarParcelaDeDescontoTotal(parcela.Empresa,
                                                                                     parcela.Obra,
                                                                                     parcela.NumVenda,
                                                                                     tiposDeParcelas,
                                                                                     listaDeParcelasDaVendaParaAnalisarPontuacao,
                                                                                     3,
                                                                                     campanhaDesconto.DescontarQualParcela_cd)
                                        parcelaTemp.DescontoDinamico = True
                                        parcelaTemp.CodigoCampanhaDescontoList.Add(numeroDaCampanhaDeDesconto)
                                    Else
                                        parcelaTemp = RetornarParcelaDeDescontoTotal(parcela.Empresa,
                                                                                     parcela.Obra,
                                                                                     parcela.NumVenda,
                                                                                     tiposDeParcelas,
                                                                                     listaDeParcelasDaVendaParaAnalisarPontuacao,
                                                                                     2,
                                                                                     campanhaDesconto.DescontarQualParcela_cd)
                                        parcelaTemp.CodigoCampanhaDesconto = numeroDaCampanhaDeDesconto
                                    End If
                                    ' A returned installment with Empresa 0 is not appended, but
                                    ' the group still closes through parcelaAtrasada below.
                                    If parcelaTemp.Empresa <> 0 Then
                                        parcelaTemp.GrupoDeDescontoTemporario = CInt(grupoDeDescontoTemporario)
                                        parcelaTemp.ObraFiscal = parcela.ObraFiscal
                                        parcelaTemp.ParcType = formaPagamento
                                        listaDeParcelasDaVendaParaAnalisarPontuacao.Add(parcelaTemp)
                                    End If
                                    ' Reaching the threshold closes the group in the same way an
                                    ' overdue installment does.
                                    parcelaAtrasada = True
                                End If
                            End If
                        End If
                    End If

                    ' Closing: one control number is drawn per group. Every list member carrying
                    ' the current temporary number, including an appended discount installment,
                    ' gets it as GrupoDeDesconto and is flagged for processing. For example, with
                    ' threshold 2, on-time installments A and B both receive number N, and the
                    ' next scoring installment starts temporary group 2.
                    If parcelaAtrasada Then
                        numControl = gerNumControl.GeraNumControl(chaveControle, 0)
                        For Each linha In listaDeParcelasDaVendaParaAnalisarPontuacao
                            If linha.GrupoDeDescontoTemporario = grupoDeDescontoTemporario Then
                                linha.GrupoDeDesconto = CInt(numControl)
                                linha.ProcessarCampanhaDeDesconto = True
                            End If
                        Next
                        grupoDeDescontoTemporario += 1
                        grupoDeDescontoTemporarioCount = 0
                    End If
                End If
            Next
            Return listaDeParcelasDaVendaParaAnalisarPontuacao

        Catch ex As Exception
            ' Rethrows unchanged, keeping the original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dynamic variant with no fixed campaign: each scoring installment's own campaign codes are
    ''' loaded, and their item types come from each campaign instead of a parameter. It also
    ''' requires a non-empty listaDeParcelasAReceber.
    ''' </summary>
    Public Function PreencherOGrupoDeDescontoDasParcelasDaVendaDinamico(listaDeParcelasExistentes As List(Of DTODescontoParcela),
                                                                        listaDeParcelasAReceber As List(Of DTODescontoParcela),
                                                                        dataDeCorrecao As Date,
                                                                        antecipacao As Boolean,
                                                                        formaPagamento As String) As List(Of DTODescontoParcela)
        Try
            Dim listaDeParcelasDaVendaParaAnalisarPontuacao As New List(Of DTODescontoParcela)
            Dim listaRecebidasPontuacaoDescontoFechadas As New List(Of DTODescontoParcela)
            Dim gerNumControl As New GerNumControl
            Dim grupoDeDescontoTemporario As Double = 1
            Dim grupoDeDescontoTemporarioCount As Object = 0
            Dim numControl As Double = 0
            Dim chaveControle As String = ""
            Dim parcelaInformacaoGeral = (From parc In listaDeParcelasAReceber).First
            Dim gerCampanhaDesconto As New GerCampanhaDesconto

            listaDeParcelasDaVendaParaAnalisarPontuacao = (From parcela In listaDeParcelasExistentes.Concat(listaDeParcelasAReceber) _
                                                          Order By parcela.DataVencimento Ascending, parcela.NumParc Ascending).ToList

            listaRecebidasPontuacaoDescontoFechadas = RetornarParcelasRecebidasPontuacaoDescontoFechadas(parcelaInformacaoGeral.Empresa,
                                                                                                         parcelaInformacaoGeral.Obra,
                                                                                                         parcelaInformacaoGeral.NumVenda)

            chaveControle = "GRUPODESCONTO-" & CInt(parcelaInformacaoGeral.Empresa) & "-" & parcelaInformacaoGeral.Obra & "-" & parcelaInformacaoGeral.NumVenda

            Dim listaDeParcelasDevolvidas As List(Of ParcelasCampanhaDevolvidasInfo) =
                BuscarParcelasDevolvidasNaVenda(parcelaInformacaoGeral.Empresa,
                                            parcelaInformacaoGeral.Obra,
                                            parcelaInformacaoGeral.NumVenda)

            For Each parcela In listaDeParcelasDaVendaParaAnalisarPontuacao.ToList
                ' Uses the dynamic predicate, which takes neither the campaign nor the item types.
                If ParcelaPontuaNaCampanhaDinamico(parcela, dataDeCorrecao, antecipacao, listaRecebidasPontuacaoDescontoFechadas,
                                           listaDeParcelasDevolvidas) Then
                    parcela.GrupoDeDescontoTemporario = CInt(grupoDeDescontoTemporario)

                    Dim campanhasDeDescontoSelecionadas As List(Of Integer) = parcela.CodigoCampanhaDescontoList
                    Dim listaCampanhasDeDescontoAplicaveis As List(Of CampanhaDescontoInfo) _
                        = New List(Of CampanhaDescontoInfo)
                    ' Every campaign code on the installment is loaded from the repository once
                    ' per scoring installment.
                    For Each numeroCampanhaDesconto In campanhasDeDescontoSelecionadas
                        Dim campanhaConsultada As New CampanhaDesconto
                        campanhaConsultada.LoadByPrimaryKey(numeroCampanhaDesconto)
                        listaCampanhasDeDescontoAplicaveis.Add(campanhaConsultada.GetInfoData())
                    Next

                    Dim parcelaAtrasada As Boolean = False
                    ' Starts at 1 and is set to 0 after the first qualifying campaign, so each
                    ' installment adds at most 1 to the group count however many campaigns apply.
                    ' For example, with campaigns at thresholds 2 and 4 and a prior count of 1,
                    ' the first campaign raises the count to 2 and meets its threshold, while the
                    ' second compares 2 with 4.
                    Dim contadorParcelasSemAtraso As Short = 1

                    ' Only Sucessivo campaigns are considered, lowest threshold first.
                    For Each parcelaCampanha In (From pc In listaCampanhasDeDescontoAplicaveis
                                                 Where pc.TipoDesconto_cd = CInt(Vendas.Enumeradores.EnumeradoresVenda.TipoDescontoTotalOuSucessivo.Sucessivo)
                                                 Order By pc.QtdeParcelasSemAtraso_cd)
                        ' An installment counts when it is on time and unreceived, or whenever the
                        ' campaign's PontuaAtrasadas_cd allows overdue installments to score.
                        If ((parcela.TipoDeRecebimento = Vendas.Enumeradores.EnumeradoresVenda.TipoRecebimentoPontuacao.EmDia And parcela.JaFoiRecebida = False) Or parcelaCampanha.PontuaAtrasadas_cd) Then
                            grupoDeDescontoTemporarioCount += contadorParcelasSemAtraso
                            contadorParcelasSemAtraso = 0

                            If grupoDeDescontoTemporarioCount >= parcelaCampanha.QtdeParcelasSemAtraso_cd Then
                                If listaDeParcelasDaVendaParaAnalisarPontuacao.Where(Function(x) x.JaFoiRecebida = False).Count > 0 Then
                                    ' At most one unreceived dynamic discount installment is
                                    ' created. Once one exists, every installment in the list,
                                    ' received or not, is flagged as dynamic and has this campaign
                                    ' number appended, and the group is not closed on this path.
                                    If listaDeParcelasDaVendaParaAnalisarPontuacao.Where(Function(x) x.JaFoiRecebida = False And x.DescontoDinamico = True).Count = 0 Then
                                        Dim gerCampanha As New GerCampanhaDesconto
                                        Dim arrTipoPcl As List(Of String) = gerCampanha.RetornarTiposDeParcelasDaCampanhaDeDesconto(parcelaCampanha.Num_cd)
                                        Dim parcelaTemp As DTODescontoParcela
                                        parcelaTemp = RetornarParcelaDeDescontoTotalDinamico(parcela.Empresa,
                                                                                     parcela.Obra,
                                                                                     parcela.NumVenda,
                                                                                     arrTipoPcl,
                                                                                     listaDeParcelasDaVendaParaAnalisarPontuacao,
                                                                                     3,
                                                                                     parcelaCampanha.DescontarQualParcela_cd)
                                        ' The flag and campaign number are set before the Empresa
                                        ' check, so they are set even on an installment that is
                                        ' then discarded.
                                        parcelaTemp.DescontoDinamico = True
                                        parcelaTemp.CodigoCampanhaDescontoList.Add(parcelaCampanha.Num_cd)
                                        If parcelaTemp.Empresa <> 0 Then
                                            parcelaTemp.GrupoDeDescontoTemporario = CInt(grupoDeDescontoTemporario)
                                            parcelaTemp.ObraFiscal = parcela.ObraFiscal
                                            parcelaTemp.ParcType = formaPagamento
                                            listaDeParcelasDaVendaParaAnalisarPontuacao.Add(parcelaTemp)
                                        End If
                                        parcelaAtrasada = True
                                    Else
                                        listaDeParcelasDaVendaParaAnalisarPontuacao.
                                        ForEach(Sub(pc)
                                                    pc.DescontoDinamico = True
                                                    pc.CodigoCampanhaDescontoList.Add(parcelaCampanha.Num_cd)
                                                End Sub)
                                    End If

                                End If
                            End If
                        End If
                        ' This check sits inside the campaign loop. Once parcelaAtrasada is set,
                        ' each following campaign of the same installment draws another control
                        ' number and restamps the group, so the last number drawn remains.
                        If parcelaAtrasada Then
                            numControl = gerNumControl.GeraNumControl(chaveControle, 0)
                            For Each linha In listaDeParcelasDaVendaParaAnalisarPontuacao
                                If linha.GrupoDeDescontoTemporario = grupoDeDescontoTemporario Then
                                    linha.GrupoDeDesconto = CInt(numControl)
                                    linha.ProcessarCampanhaDeDesconto = True
                                End If
                            Next
                        End If
                    Next

                    ' The temporary group advances and the counter resets once per installment,
                    ' after all of its campaigns have been processed.
                    If parcelaAtrasada Then
                        grupoDeDescontoTemporario += 1
                        grupoDeDescontoTemporarioCount = 0
                    End If
                End If
            Next

            ' The returned list holds the caller's DTOs changed in place, plus appended dynamic
            ' discount installments.
            Return listaDeParcelasDaVendaParaAnalisarPontuacao
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class

End Namespace
