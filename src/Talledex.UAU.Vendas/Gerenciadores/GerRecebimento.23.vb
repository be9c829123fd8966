' Turns received installments into divided-value items, can overlay securitization CAP codes onto
' a parcel's CAP set, and writes one payment-division row per parcel, either for a sale
' (RecebePgtoDiv) or for a sale proposal (PropostaRecebePgtoDiv).
' PreencherListValoresDividosParcela builds the items, and each item keeps its originating parcel.
' Each Gravar method then takes one item with its parcel and one launched receipt entry, merges
' them with the receipt header and inserts a row. Both Gravar methods read CAP values from
' parcela.CAPsParcela, so any securitization adjustment must already be in that property before
' they are called.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs.Recebimento

Namespace Gerenciadores

    Partial Public Class GerRecebimento

#Region " FUNÇÕES "

        ''' <summary>
        ''' Builds one divided-value item per parcel that had a net amount received, copying each
        ''' launched component amount (principal, correction, interest, fine, discounts, fees, real
        ''' principal and interest) into the item. Order follows the input list. An empty list gives
        ''' an empty result, and a Nothing list fails in the For Each and is rethrown. Example:
        ''' parcels received 100, 0 and 50 give a two-item list for the first and third parcels.
        ''' </summary>
        Private Function PreencherListValoresDividosParcela( _
            ByVal parcelas As List(Of DTORecebimentoParcela)) As List(Of DTORecebimentoValDividosParcela)

            Dim oValor As List(Of DTORecebimentoValDividosParcela) = New List(Of DTORecebimentoValDividosParcela)

            Try
                Dim oItem As DTORecebimentoValDividosParcela

                For Each parcela As DTORecebimentoParcela In parcelas

                    ' A parcel with zero net received yields no item, so nothing is divided or
                    ' written for it from this list.
                    If parcela.ValorLiquidoRecebido = 0 Then Continue For

                    oItem = New DTORecebimentoValDividosParcela()

                    oItem.Valor = parcela.ValorLiquidoRecebido
                    oItem.Principal = parcela.ValorPrincLanc
                    oItem.Correcao = parcela.ValorCorrecaoLanc
                    oItem.JurosCompensatorio = parcela.ValorJurosParcelaLanc
                    oItem.JurosAtraso = parcela.ValorJurosAtrasoLanc
                    oItem.Multa = parcela.ValorMultaLanc
                    oItem.Acrescimo = parcela.ValorAcrescimoLanc
                    oItem.Desconto = parcela.ValorDescontoLanc
                    oItem.CorrecaoAtraso = parcela.ValorCorrAtrasoLanc
                    oItem.DescontoAntecipacao = parcela.ValorDescAdiantLanc
                    ' Unlike the other fields, this one comes from the accumulated correction
                    ' rather than a launched amount. The Gravar methods add it to Correcao when
                    ' the parcel is on a contract anniversary.
                    oItem.CorrecaoEmbutida = parcela.ValorCorrecaoAcumulada
                    oItem.TaxaBoleto = parcela.ValorTaxaBolLanc
                    oItem.DescontoImposto = parcela.ValorDescontoImposto
                    oItem.PrincipalReal = parcela.ValorPrincRealReceb
                    oItem.JurosReal = parcela.ValorJurosRealReceb
                    oItem.DescontoCondicional = parcela.ValorDescontoCondicional

                    ' Keeps the source parcel so a caller holding only the item can still reach
                    ' its key fields and CAP set.
                    oItem.ParcelaOrig = parcela

                    oValor.Add(oItem)

                Next

                Return oValor

            Catch ex As Exception
                ' Rethrows with the original stack trace, so the caller sees the failure
                ' unchanged.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Looks up the securitization linked to this parcel's full key and, for each CAP field,
        ''' replaces the current value with the securitization's value when the joined column is
        ''' non-empty. When no securitization row matches, the CAP set is returned as it was. The
        ''' empresa argument is used only as a filter.
        ''' </summary>
        Public Function AjustaCAPReceitaSecuritizacao(ByVal empresa As Integer, ByVal parcela As DTORecebimentoParcela) As DTORecebimentoCAPParcelas

            Try
                Dim caps As DTORecebimentoCAPParcelas = parcela.CAPsParcela

                Dim oSecParcVenda As New SecuritizacaoParcelaVenda()
                ' Only SecuritizacaoCAP columns are selected, so every field read below comes from
                ' the joined table rather than from the parcel-sale link.
                oSecParcVenda.Query.AddResultExpression("SecuritizacaoCAP.*")
                oSecParcVenda.Joins.Add("SecuritizacaoCAP", DAL.JoinParameter.enumJoinType.Inner)
                ' The parcel link and the CAP table are matched on the securitization number,
                ' NumSec_parven = NumSec_sca. Because the join is inner, a link with no CAP row
                ' counts as no match.
                oSecParcVenda.Joins("SecuritizacaoCAP").NumSec_parven.JoinColumn = "NumSec_sca"

                ' All six key parts must match; Load("AND") combines these conditions with AND.
                With oSecParcVenda.Where
                    .Empresa_parven.Value = empresa
                    .Obra_parven.Value = parcela.Obra
                    .NumVend_parven.Value = parcela.NumVenda
                    .NumParc_parven.Value = parcela.NumParc
                    .NumParcGer_parven.Value = parcela.NumParcGer
                    .TipoParc_parven.Value = parcela.TipoParc
                End With

                oSecParcVenda.Query.Load("AND")

                ' Values are read from the view's current row, so when several rows match only
                ' that row is used.
                If oSecParcVenda.RowCount > 0 Then
                    With caps
                        ' Appending "" turns a null or DBNull column into "", so a missing
                        ' securitization value keeps the parcel's existing CAP. IIf evaluates both
                        ' arms, and here both are plain reads. The same rule repeats for each CAP
                        ' field below.
                        .CAPPrincipal = IIf(oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapPrincipal_sca).Value & "" <> "", oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapPrincipal_sca).Value, .CAPPrincipal)
                        .CAPJuros = IIf(oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapJuros_sca).Value & "" <> "", oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapJuros_sca).Value, .CAPJuros)
                        .CAPCorrecao = IIf(oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapCorrecao_sca).Value & "" <> "", oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapCorrecao_sca).Value, .CAPCorrecao)
                        .CAPMulta = IIf(oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapMulta_sca).Value & "" <> "", oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapMulta_sca).Value, .CAPMulta)
                        .CAPJurosAtraso = IIf(oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapJurosAtr_sca).Value & "" <> "", oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapJurosAtr_sca).Value, .CAPJurosAtraso)
                        .CAPCorrecaoAtraso = IIf(oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapCorrecaoAtr_sca).Value & "" <> "", oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapCorrecaoAtr_sca).Value, .CAPCorrecaoAtraso)
                        .CAPAcrescimo = IIf(oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapAcrescimo_sca).Value & "" <> "", oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapAcrescimo_sca).Value, .CAPAcrescimo)
                        .CAPDesconto = IIf(oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapDesconto_sca).Value & "" <> "", oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapDesconto_sca).Value, .CAPDesconto)
                        .CAPDescontoAntecipacao = IIf(oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapDescontoAntec_sca).Value & "" <> "", oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapDescontoAntec_sca).Value, .CAPDescontoAntecipacao)
                        .CAPTaxaBoleto = IIf(oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapTaxaBol_sca).Value & "" <> "", oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapTaxaBol_sca).Value, .CAPTaxaBoleto)
                        .CAPDescontoCusta = IIf(oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapDescontoCusta_sca).Value & "" <> "", oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapDescontoCusta_sca).Value, .CAPDescontoCusta)
                        .CAPRepasse = IIf(oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapRepasse_sca).Value & "" <> "", oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapRepasse_sca).Value, .CAPRepasse)
                        .CAPDescontoCondicional = IIf(oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapDescontoCondicional_sca).Value & "" <> "", oSecParcVenda.DefaultView.Fields(SecuritizacaoCAP.ColumnNames.CapDescontoCondicional_sca).Value, .CAPDescontoCondicional)
                    End With
                Else
                    ' With no securitization match, the CAP set goes back untouched.
                    Return caps
                End If

                Return caps

            Catch ex As Exception
                Throw
            End Try

        End Function

#End Region

#Region " FUNÇÕES PRIVADAS "

        ''' <summary>
        ''' Builds and inserts one RecebePgtoDiv row for a single parcel and a single launched
        ''' receipt entry. The row is keyed by company, receipt number, receipt type, entry code and
        ''' the parcel's sale, work, number, general number and type. It carries the divided amounts
        ''' from valoresPercentDiv and the CAP fields from parcela.CAPsParcela.
        ''' </summary>
        Private Sub GravarRecebePgtoDiv( _
            ByVal numRecebimento As Integer, _
            ByVal dadosRecebimento As DTOAssistenteRecebimento, _
            ByVal parcela As DTORecebimentoParcela, _
            ByVal valoresPercentDiv As DTORecebimentoValDividosParcela, _
            ByVal recebimentoLancados As DTORecebimentoLancado, _
            ByVal formaPgto As String)

            Dim oRecebePgtoDivInfo As New RecebePgtoDivInfo()
            Dim oRecebePgtoDiv As New RecebePgtoDiv()
            Dim oVendas As New Repositorio.Vendas()

            Try
                With oRecebePgtoDivInfo
                    .Empresa_Rpd = dadosRecebimento.Empresa
                    .NumReceb_Rpd = numRecebimento
                    .TipoRpg_Rpd = recebimentoLancados.tipoReceb
                    .NumCont_Rpd = recebimentoLancados.codigo
                    .NumParc_Rpd = parcela.NumParc
                    .NumVend_Rpd = parcela.NumVenda
                    .Obra_Rpd = parcela.Obra

                    .ParcType_Rpd = formaPgto
                    .Tipo_Rpd = parcela.TipoParc
                    .NumParcGer_Rpd = parcela.NumParcGer

                    '----------------------- VALOR DIVIDO -----------------------
                    .PercentValor_Rpd = valoresPercentDiv.Valor
                    .PercentPrinc_Rpd = valoresPercentDiv.Principal
                    ' On a contract anniversary, embedded correction is folded into correction.
                    ' Example: Correcao 10 and CorrecaoEmbutida 4 store 14 with an anniversary and
                    ' 10 without. PercentCorrEmb_Rpd below receives the embedded part in both
                    ' cases.
                    .PercentCorr_Rpd = IIf(parcela.AniversarioContrato, valoresPercentDiv.CorrecaoEmbutida + valoresPercentDiv.Correcao, valoresPercentDiv.Correcao)
                    .PercentJurComp_Rpd = valoresPercentDiv.JurosCompensatorio
                    .PercentJurAtr_Rpd = valoresPercentDiv.JurosAtraso
                    .PercentMultaAtr_Rpd = valoresPercentDiv.Multa
                    .PercentAcres_Rpd = valoresPercentDiv.Acrescimo
                    .PercentDesc_Rpd = valoresPercentDiv.Desconto
                    .Cap_Rpd = parcela.CAPsParcela.CAPPrincipal
                    .PercentCorrAtr_Rpd = valoresPercentDiv.CorrecaoAtraso
                    .CapCorrecaoAtr_Rpd = parcela.CAPsParcela.CAPCorrecaoAtraso
                    .CapJuros_Rpd = parcela.CAPsParcela.CAPJuros
                    .CapCorrecao_Rpd = parcela.CAPsParcela.CAPCorrecao
                    .CapMulta_Rpd = parcela.CAPsParcela.CAPMulta
                    .CapJurosAtr_Rpd = parcela.CAPsParcela.CAPJurosAtraso
                    .CapAcrescimo_Rpd = parcela.CAPsParcela.CAPAcrescimo
                    .CapDesconto_Rpd = parcela.CAPsParcela.CAPDesconto

                    .PercentDescAntec_Rpd = valoresPercentDiv.DescontoAntecipacao
                    .CapDescontoAntec_Rpd = parcela.CAPsParcela.CAPDescontoAntecipacao

                    ' Compensatory interest is recorded as embedded only on an anniversary,
                    ' otherwise 0. PercentJurComp_Rpd above holds it either way, so on an
                    ' anniversary the same amount appears in both fields.
                    .PercentJurCompEmb_Rpd = IIf(parcela.AniversarioContrato, valoresPercentDiv.JurosCompensatorio, 0)
                    .PercentCorrEmb_Rpd = valoresPercentDiv.CorrecaoEmbutida
                    .CapTaxaBol_Rpd = parcela.CAPsParcela.CAPTaxaBoleto
                    .PercentTaxaBol_Rpd = valoresPercentDiv.TaxaBoleto
                    .ObraFiscal_Rpd = parcela.ObraFiscal
                    ' The court-cost discount comes from the parcel, because
                    ' PreencherListValoresDividosParcela copies no such field into the divided
                    ' item.
                    .PercentDescontoCusta_Rpd = parcela.ValorDescontoCusta
                    .CapDescontoCusta_Rpd = parcela.CAPsParcela.CAPDescontoCusta
                    .PercentDescontoImposto_Rpd = valoresPercentDiv.DescontoImposto

                    ' Loads the sale by company, sale number and work only to copy its receipt
                    ' history text. When that text is null or empty, HistLancRec_Rpd is left
                    ' unset.
                    oVendas.LoadByPrimaryKey(dadosRecebimento.Empresa, parcela.NumVenda, parcela.Obra)
                    If Not String.IsNullOrEmpty(oVendas.DefaultView.Fields(Repositorio.Vendas.ColumnNames.HistLancRec_ven).Value & "") Then
                        .HistLancRec_Rpd = oVendas.DefaultView.Fields(Repositorio.Vendas.ColumnNames.HistLancRec_ven).Value
                    End If
                    .CapRepasse_Rpd = parcela.CAPsParcela.CAPRepasse

                    ' The accounting date is filled only for receipt type "E" when both bank and
                    ' account are given; otherwise it stays at its default. And evaluates all
                    ' three tests, which is harmless because IsNullOrEmpty accepts Nothing.
                    If recebimentoLancados.tipoReceb = "E" And _
                        Not String.IsNullOrEmpty(dadosRecebimento.Banco) And Not String.IsNullOrEmpty(dadosRecebimento.Conta) Then
                        .DataContabil_Rpd = dadosRecebimento.DataRecebimento
                    End If

                    .ValorPrincipalPrice_rpd = valoresPercentDiv.PrincipalReal
                    .ValorJurosPrice_rpd = valoresPercentDiv.JurosReal
                    .PercentDescontoCondicional_rpd = valoresPercentDiv.DescontoCondicional
                    .CapDescontoCondicional_rpd = parcela.CAPsParcela.CAPDescontoCondicional
                    ' The receipt means is resolved from the receipt type just stored and the
                    ' receipt header.
                    .NumMdr_Rpd = MeioDeRecebimentoUtilizado(.TipoRpg_Rpd, dadosRecebimento)
                End With

                ' Any insert failure reaches the caller through the rethrow below.
                oRecebePgtoDiv.Insert(oRecebePgtoDivInfo)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Writes the same divided amounts, CAP fields, history, accounting date and receipt means
        ''' as GravarRecebePgtoDiv, but into the proposal table. That row links to its parent
        ''' records through two surrogate numbers looked up first, rather than storing company and
        ''' parcel keys itself.
        ''' </summary>
        Private Sub GravarPropostaRecebePgtoDiv( _
            ByVal numRecebimento As Integer, _
            ByVal dadosRecebimento As DTOAssistenteRecebimento, _
            ByVal parcela As DTORecebimentoParcela, _
            ByVal valoresPercentDiv As DTORecebimentoValDividosParcela, _
            ByVal recebimentoLancados As DTORecebimentoLancado, _
            ByVal formaPgto As String)

            Dim oPropostaRecebePgtoDivInfo As New PropostaRecebePgtoDivInfo()
            Dim oPropostaRecebePgtoDiv As New PropostaRecebePgtoDiv()
            Dim oPropostaVenda As New PropostaVenda()
            Dim oGerPropostaVenda As New Comp.GerPropostaVenda()
            Dim oPropostaParcelaRecebida As New PropostaParcelaRecebida()
            Dim oPropostaRecebimentoPgto As New PropostaRecebePgto()

            Try
                ' The received proposal parcel is found by sale number, parcel number, general
                ' parcel number and type, without company or work.
                oPropostaParcelaRecebida = oGerPropostaVenda.ConsultarParcelaPropostaRecebidaPorChave(parcela.NumVenda, parcela.NumParc, parcela.NumParcGer, parcela.TipoParc)
                ' The proposal payment entry is found by company, receipt number, entry code and
                ' receipt type. Its Num_prpg becomes the second link of the row.
                oPropostaRecebimentoPgto = oGerPropostaVenda.ConsultarPropostaRecebePgto(dadosRecebimento.Empresa, numRecebimento, recebimentoLancados.codigo, recebimentoLancados.tipoReceb)

                With oPropostaRecebePgtoDivInfo
                    ' Both link numbers are read from the current row of each lookup result.
                    .NumPpr_rpd = oPropostaParcelaRecebida.DefaultView.Fields(PropostaParcelaRecebida.ColumnNames.Num_ppr).Value
                    .NumPrpg_rpd = oPropostaRecebimentoPgto.DefaultView.Fields(PropostaRecebePgto.ColumnNames.Num_prpg).Value

                    '----------------------- VALOR DIVIDO -----------------------
                    .PercentValor_rpd = valoresPercentDiv.Valor
                    .PercentPrinc_rpd = valoresPercentDiv.Principal
                    ' Same anniversary rule as the sale variant: embedded correction is added to
                    ' correction only when AniversarioContrato is true.
                    .PercentCorr_rpd = IIf(parcela.AniversarioContrato, valoresPercentDiv.CorrecaoEmbutida + valoresPercentDiv.Correcao, valoresPercentDiv.Correcao)
                    .PercentJurComp_rpd = valoresPercentDiv.JurosCompensatorio
                    .PercentJurAtr_rpd = valoresPercentDiv.JurosAtraso
                    .PercentMultaAtr_rpd = valoresPercentDiv.Multa
                    .PercentAcres_rpd = valoresPercentDiv.Acrescimo
                    .PercentDesc_rpd = valoresPercentDiv.Desconto
                    .Cap_rpd = parcela.CAPsParcela.CAPPrincipal
                    .PercentCorrAtr_rpd = valoresPercentDiv.CorrecaoAtraso
                    .CapCorrecaoAtr_rpd = parcela.CAPsParcela.CAPCorrecaoAtraso
                    .CapJuros_rpd = parcela.CAPsParcela.CAPJuros
                    .CapCorrecao_rpd = parcela.CAPsParcela.CAPCorrecao
                    .CapMulta_rpd = parcela.CAPsParcela.CAPMulta
                    .CapJurosAtr_rpd = parcela.CAPsParcela.CAPJurosAtraso
                    .CapAcrescimo_rpd = parcela.CAPsParcela.CAPAcrescimo
                    .CapDesconto_rpd = parcela.CAPsParcela.CAPDesconto

                    .PercentDescAntec_rpd = valoresPercentDiv.DescontoAntecipacao
                    .CapDescontoAntec_rpd = parcela.CAPsParcela.CAPDescontoAntecipacao

                    ' Embedded compensatory interest is stored only on an anniversary, otherwise
                    ' 0.
                    .PercentJurCompEmb_rpd = IIf(parcela.AniversarioContrato, valoresPercentDiv.JurosCompensatorio, 0)
                    .PercentCorrEmb_rpd = valoresPercentDiv.CorrecaoEmbutida
                    .CapTaxaBol_rpd = parcela.CAPsParcela.CAPTaxaBoleto
                    .PercentTaxaBol_rpd = valoresPercentDiv.TaxaBoleto
                    .ObraFiscal_rpd = parcela.ObraFiscal
                    .PercentDescontoCusta_rpd = parcela.ValorDescontoCusta
                    .CapDescontoCusta_rpd = parcela.CAPsParcela.CAPDescontoCusta
                    .PercentDescontoImposto_rpd = valoresPercentDiv.DescontoImposto

                    ' The proposal is loaded by sale number alone to copy its receipt history text
                    ' when non-empty.
                    oPropostaVenda.LoadByPrimaryKey(parcela.NumVenda)
                    If Not String.IsNullOrEmpty(oPropostaVenda.DefaultView.Fields(PropostaVenda.ColumnNames.HistLancRec_pven).Value & "") Then
                        .HistLancRec_rpd = oPropostaVenda.DefaultView.Fields(PropostaVenda.ColumnNames.HistLancRec_pven).Value
                    End If
                    .CapRepasse_rpd = parcela.CAPsParcela.CAPRepasse

                    ' Same condition as the sale variant: accounting date only for type "E" with
                    ' both bank and account present.
                    If recebimentoLancados.tipoReceb = "E" And _
                        Not String.IsNullOrEmpty(dadosRecebimento.Banco) And Not String.IsNullOrEmpty(dadosRecebimento.Conta) Then
                        .DataContabil_rpd = dadosRecebimento.DataRecebimento
                    End If

                    .ValorPrincipalPrice_rpd = valoresPercentDiv.PrincipalReal
                    .ValorJurosPrice_rpd = valoresPercentDiv.JurosReal
                    .PercentDescontoCondicional_rpd = valoresPercentDiv.DescontoCondicional
                    .CapDescontoCondicional_rpd = parcela.CAPsParcela.CAPDescontoCondicional
                    ' Receives the same receipt type the sale variant passes through .TipoRpg_Rpd,
                    ' so both tables get the same receipt means for the same entry.
                    .NumMdr_rpd = MeioDeRecebimentoUtilizado(recebimentoLancados.tipoReceb, dadosRecebimento)
                End With

                ' Any insert failure reaches the caller through the rethrow below.
                oPropostaRecebePgtoDiv.Insert(oPropostaRecebePgtoDivInfo)

            Catch ex As Exception
                Throw
            End Try

        End Sub

#End Region

    End Class
End Namespace
