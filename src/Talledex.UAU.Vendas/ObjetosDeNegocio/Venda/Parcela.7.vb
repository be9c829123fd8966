' Loads one sale installment into this Parcela object from one of two repository records: the
' open-receivable row (ContasReceber) or the received row (Recebidas). Consultar tries the
' open-receivable table first by its full key and queries the received table only when that lookup
' fails, then hands the row to the matching Carregar overload. Each Carregar copies the row's
' columns into the object's properties, with fixed defaults for nullable columns, and sets
' ParcelaRecebida to show which source was used. Both overloads then run the same loaders for cost
' discounts, tax discounts, conditional discount, extensions and receipt data.
#Region " Imports "

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.Utilitarios

#End Region

Namespace ObjetosDeNegocio.Venda
    Partial Public Class Parcela
        Implements IDisposable

        ''' <summary>
        ''' Fills this object from whichever table holds the installment. If neither lookup finds
        ''' the key, no property is assigned and no error is raised, so callers cannot tell "not
        ''' found" from the object's previous state.
        ''' </summary>
        Public Sub Consultar(ByVal Empresa As Short, ByVal Obra As String, ByVal NumeroDaVenda As Integer, ByVal TipoDaParcela As String, ByVal NumeroDaParcela As Integer, ByVal NumeroGeralDaParcela As Integer)

            ' Both repository objects are created up front, but recebidas is queried only when the
            ' open-receivable lookup returns False.
            Dim contasReceber As New ContasReceber
            Dim recebidas As New Recebidas

            Try
                ' The key is passed as Empresa, NumeroGeralDaParcela, NumeroDaParcela,
                ' NumeroDaVenda, Obra, TipoDaParcela, which is not the order of this method's
                ' parameters. The received lookup below adds a fixed "E" before the type, so keep
                ' both argument lists aligned with their repository signatures when editing.
                If contasReceber.LoadByPrimaryKey(Empresa, NumeroGeralDaParcela, NumeroDaParcela, NumeroDaVenda, Obra, TipoDaParcela) Then

                    ' GetInfoData yields a ContasReceberInfo here, which selects the overload that
                    ' marks the installment as not received.
                    Me.Carregar(Empresa, Obra, NumeroDaVenda, contasReceber.GetInfoData)

                ElseIf recebidas.LoadByPrimaryKey(Empresa, NumeroGeralDaParcela, NumeroDaParcela, NumeroDaVenda, Obra, "E", TipoDaParcela) Then

                    ' Here GetInfoData yields a RecebidasInfo, which selects the overload that
                    ' marks the installment as received and fills the paid amounts.
                    Me.Carregar(Empresa, Obra, NumeroDaVenda, recebidas.GetInfoData)

                End If

            Catch ex As Exception

                ' Throw without an argument rethrows the original exception with its stack trace,
                ' so failures from either lookup or from Carregar reach the caller unchanged.
                Throw

            End Try

        End Sub

        ''' <summary>
        ''' Maps an open installment row onto this object. A Nothing row leaves every property
        ''' untouched. The loaders at the end read TipoParcela, NumeroParcela and NumeroParcelaGeral
        ''' from Me, so those identification properties must be assigned before the loader calls.
        ''' </summary>
        Public Sub Carregar(ByVal Empresa As Short, ByVal Obra As String, ByVal NumeroDaVenda As Int32, ByVal dadosDaParcela As Repositorio.ContasReceberInfo)

            Try
                ' Guards the whole mapping. Without it, the first column read would fail on a
                ' missing row.
                If dadosDaParcela IsNot Nothing Then

                    'Identificação da Parcela
                    Me.ParcelaRecebida = EnumeradoresVenda.SimNao.Nao
                    Me.NumeroParcela = dadosDaParcela.NumParc_Prc
                    Me.NumeroParcelaGeral = dadosDaParcela.NumParcGer_Prc
                    Me.TipoParcela = dadosDaParcela.Tipo_Prc
                    Me.OrigemParcela = dadosDaParcela.Origem_Prc
                    Me.NumeroDoGrupoDaParcela = dadosDaParcela.GrupoParc_Prc
                    Me.TotalParcelasDoGrupo = dadosDaParcela.TotParc_Prc
                    Me.TotalParcelasDoGrupoInformado = dadosDaParcela.TotParcGrupo_prc

                    'Valores e Datas
                    Me.ValorPrincipal = dadosDaParcela.Valor_Prc
                    Me.ValorResiduo = dadosDaParcela.ValorResiduo_Prc
                    ' For an open installment the due date comes from Data_Prc. In the received
                    ' overload, Data_Rec becomes DataRecebimento and the due date comes from
                    ' DataVenci_Rec instead.
                    Me.DataVencimento = dadosDaParcela.Data_Prc
                    Me.DataPrimeiraParcelaGrupo = dadosDaParcela.DtParc_Prc
                    ' DataProrrogacao is assigned only in this overload. A received row leaves it
                    ' as it was.
                    Me.DataProrrogacao = dadosDaParcela.DataPror_Prc

                    'Juros 
                    Me.Amortizacao = dadosDaParcela.AmortParc_Prc
                    Me.BeginEndPrice = dadosDaParcela.BegEndParc_Prc
                    Me.FrequenciaVencimento = dadosDaParcela.ComoParc_Prc
                    Me.DataInicioPrimeiroJuros = dadosDaParcela.DtJurParc_Prc
                    ' The stored first rate passes through Converter1PercentualPara100 before it
                    ' is kept. The second rate below uses the same conversion, so both properties
                    ' share one scale.
                    Me.TaxaPrimeiroJuros = Funcoes.Converter1PercentualPara100(dadosDaParcela.JurosParc_Prc)
                    ' The column is tested with IsColumnNull before its typed property is read. A
                    ' null second rate becomes 0 rather than a converted value.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().PorcSegJuros_prc) Then
                        Me.TaxaSegundoJuros = 0
                    Else
                        Me.TaxaSegundoJuros = Funcoes.Converter1PercentualPara100(dadosDaParcela.PorcSegJuros_prc)
                    End If
                    ' A null second-interest start date leaves DataInicioSegundoJuros as Nothing.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().DataSegJuros_prc) Then
                        Me.DataInicioSegundoJuros = Nothing
                    Else
                        Me.DataInicioSegundoJuros = dadosDaParcela.DataSegJuros_prc
                    End If

                    'Indexadores 
                    Me.DataInicioReajuste = dadosDaParcela.DtIdxParc_Prc
                    ' The readjustment index and its indexer group are copied as read, with no
                    ' null check in this overload.
                    Me.IndiceReajuste = dadosDaParcela.IdxReaj_Prc
                    Me.GrupoPlanoIndexador = dadosDaParcela.GrupoIdx_Prc

                    'Carência de Juros e Correção Monetária  
                    Me.CobrarJurosPrimeiroPeriodo = IIf(dadosDaParcela.DtJurosComJuros_Prc, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    ' Grace days for late fees and late correction are copied without a null
                    ' check.
                    Me.DiasCarenciaMultaJurosAtraso = dadosDaParcela.CarenciaAtraso_prc
                    Me.DiasCarenciaCorrecaoAtraso = dadosDaParcela.CarenciaAtrasoCorrecao_prc

                    'Pró-Rata 
                    Me.CobrarJurosProRata = IIf(dadosDaParcela.CobrarJurosProRata_prc, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    ' IIf evaluates both branches and returns Object, which is converted on
                    ' assignment. Both branches are constants, so this only maps the boolean
                    ' column to SimNao.Sim or SimNao.Nao.
                    Me.CobrarJurosProRataPrimeiroMes = IIf(dadosDaParcela.CobrarJurosProRataPrimeiroMes_prc, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)

                    'Capitalização do Número de Dias para Juros e Correção Monetária  
                    Me.CapPrincipal = dadosDaParcela.Cap_Prc
                    ' The capitalization settings are copied one-to-one from their _Prc columns.
                    Me.CapAcrescimo = dadosDaParcela.CapAcrescimo_Prc
                    Me.CapCorrecao = dadosDaParcela.CapCorrecao_Prc
                    Me.CapCorrecaoAtraso = dadosDaParcela.CapCorrecaoAtr_Prc
                    Me.CapDesconto = dadosDaParcela.CapDesconto_Prc
                    Me.CapDescontoAntecipacao = dadosDaParcela.CapDescontoAntec_Prc
                    ' CapDescontoCondicional is copied directly here, whereas the received
                    ' overload checks its column for null and uses Nothing.
                    Me.CapDescontoCondicional = dadosDaParcela.CapDescontoCondicional_prc
                    Me.CapDescontoCusta = dadosDaParcela.CapDescontoCusta_prc
                    Me.CapJuros = dadosDaParcela.CapJuros_Prc
                    Me.CapJurosAtraso = dadosDaParcela.CapJurosAtr_Prc
                    Me.CapMulta = dadosDaParcela.CapMulta_Prc
                    Me.CapRepasse = dadosDaParcela.CapRepasse_Prc
                    Me.CapTaxaBoleto = dadosDaParcela.CapTaxaBol_prc

                    'Custas 
                    Me.OrigemCusta = dadosDaParcela.OrigemCusta_prc
                    ' Each cost flag uses the same boolean-to-SimNao mapping. A True column gives
                    ' Sim, and anything else gives Nao.
                    Me.CobrarMultaCusta = IIf(dadosDaParcela.CobrarMulta_prc, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    Me.CobrarJurosAtrasoCusta = IIf(dadosDaParcela.CobrarJurosAtr_prc, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    Me.CobrarTaxaAdministracaoCusta = IIf(dadosDaParcela.CobrarTxAdm_prc, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    Me.CobrarImpostoCusta = IIf(dadosDaParcela.CobrarImposto_prc, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    Me.CobrarCorrecaoCusta = IIf(dadosDaParcela.CobrarCorrecao_prc, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    Me.RepassarValorLocadorCusta = IIf(dadosDaParcela.RepassarLocador_prc, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    ' A null preferred receipt method defaults to 1, while the other null integer
                    ' columns below default to 0. For example, a row with NumMdrPreferencial_prc
                    ' null and NumPcb_prc null ends with MeioRecebimentoPreferencial = 1 and
                    ' PadraoCobranca = 0.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().NumMdrPreferencial_prc) Then
                        Me.MeioRecebimentoPreferencial = 1
                    Else
                        Me.MeioRecebimentoPreferencial = dadosDaParcela.NumMdrPreferencial_prc
                    End If

                    ' A null billing standard is stored as 0.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().NumPcb_prc) Then
                        Me.PadraoCobranca = 0
                    Else
                        Me.PadraoCobranca = dadosDaParcela.NumPcb_prc
                    End If

                    ' A null insurance type is stored as Nothing, not as a default code.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().TipoSeguro_prc) Then
                        Me.TipoSeguro = Nothing
                    Else
                        Me.TipoSeguro = dadosDaParcela.TipoSeguro_prc
                    End If

                    ' A null cost type is stored as 0.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().NumCtp_prc) Then
                        Me.TipoDaCusta = 0
                    Else
                        Me.TipoDaCusta = dadosDaParcela.NumCtp_prc
                    End If

                    ' A null observation leaves ObservacaoCusta as Nothing. After this check, the
                    ' cost-discount loader takes the type and numbers from the row, while the tax
                    ' and conditional-discount loaders take the same values from the Me properties
                    ' just set.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().Obs_Prc) Then
                        Me.ObservacaoCusta = Nothing
                    Else
                        Me.ObservacaoCusta = dadosDaParcela.Obs_Prc
                    End If

                    'Descontos de Custas
                    Me.CarregarDescontosDeCustasDaParcela(Empresa, Obra, NumeroDaVenda, dadosDaParcela.Tipo_Prc, dadosDaParcela.NumParc_Prc, dadosDaParcela.NumParcGer_Prc)

                    'Descontos de Imposto PIS, COFINS, ISS e RECEITAS FINANCEIRAS
                    Me.CarregarDescontoDeImposto(Empresa, Obra, NumeroDaVenda, Me.TipoParcela, Me.NumeroParcela, Me.NumeroParcelaGeral)

                    'Desconto Condicional 
                    Me.CarregarDescontoCondicionalDaParcela(Empresa, Obra, NumeroDaVenda, Me.NumeroParcela, Me.NumeroParcelaGeral, Me.TipoParcela)

                    ' Builds the extension lookup key as sale-installment-Obra-type-general
                    ' installment. For sale 120, installment 3, Obra "OB01", type "P" and general
                    ' number 45, it gives "120-3-OB01-P-45". The same format is built in the
                    ' received overload, so extensions load the same way from either source.
                    Dim ident As String = CStr(NumeroDaVenda) + "-" + CStr(Me.NumeroParcela) + "-" + Obra + "-" + Me.TipoParcela + "-" + CStr(Me.NumeroParcelaGeral)

                    'Prorrogações 
                    Me.CarregarProrrogacoesDaParcela(Empresa, ident)

                    'Dados do Recebimento 
                    Me.CarregarDadosRecebimento(Empresa, Obra, NumeroDaVenda)

                End If

            Catch ex As Exception
                ' Rethrows any failure from the mapping or the loaders with its original stack
                ' trace.
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Maps a received installment row. It sets ParcelaRecebida to Sim and fills the receipt
        ''' number, receipt type, receipt date and each paid amount with its confirmed counterpart.
        ''' It then calls the same loaders as the open-receivable overload.
        ''' </summary>
        Public Sub Carregar(ByVal Empresa As Short, ByVal Obra As String, ByVal NumeroDaVenda As Int32, ByVal dadosDaParcela As Repositorio.RecebidasInfo)

            Try
                ' A Nothing row leaves the object unchanged, as in the other overload.
                If dadosDaParcela IsNot Nothing Then

                    'Identificação da Parcela
                    Me.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim
                    ' The numeric receipt number is kept as text through CStr.
                    Me.NumeroDoRecebimento = CStr(dadosDaParcela.NumReceb_Rec)
                    Me.NumeroParcela = dadosDaParcela.NumParc_Rec
                    Me.NumeroParcelaGeral = dadosDaParcela.NumParcGer_Rec
                    Me.TipoParcela = dadosDaParcela.Tipo_Rec
                    Me.OrigemParcela = dadosDaParcela.OrigParc_Rec
                    ' TipoRecebimento exists only for received rows. The open overload never
                    ' assigns it.
                    Me.TipoRecebimento = dadosDaParcela.ParcType_Rec
                    Me.NumeroParcelaGeral = dadosDaParcela.NumParcGer_Rec
                    Me.NumeroDoGrupoDaParcela = dadosDaParcela.GrupoParc_Rec
                    Me.TotalParcelasDoGrupo = dadosDaParcela.TotParc_Rec
                    Me.TotalParcelasDoGrupoInformado = dadosDaParcela.TotParcGrupo_rec

                    'Valores e Datas
                    Me.ValorPrincipal = dadosDaParcela.Valor_Rec
                    Me.ValorResiduo = dadosDaParcela.ValorResiduo_Rec
                    ' Data_Rec is the receipt date here. The due date is read separately from
                    ' DataVenci_Rec with a null check.
                    Me.DataRecebimento = dadosDaParcela.Data_Rec
                    Me.DataPrimeiraParcelaGrupo = dadosDaParcela.DtParc_Rec

                    'Juros
                    Me.Amortizacao = dadosDaParcela.AmortParc_Rec
                    Me.BeginEndPrice = dadosDaParcela.BegEndParc_Rec
                    Me.FrequenciaVencimento = dadosDaParcela.ComoParc_Rec
                    Me.DataInicioPrimeiroJuros = dadosDaParcela.DtJurParc_Rec
                    ' This uses the same rate conversion as the open overload, so
                    ' TaxaPrimeiroJuros has one scale whatever the source.
                    Me.TaxaPrimeiroJuros = Funcoes.Converter1PercentualPara100(dadosDaParcela.JurosParc_Rec)
                    Me.NumeroDoRecebimento = CStr(dadosDaParcela.NumReceb_Rec)

                    'Recebíveis
                    Me.ValorPrincipal = dadosDaParcela.Valor_Rec
                    ' Each amount is stored next to its confirmed value from the matching Conf
                    ' column. Both are copied as read, with no arithmetic between them.
                    Me.ValorPrincipalConfirmado = dadosDaParcela.ValorConf_Rec
                    Me.ValorCorrecao = dadosDaParcela.VlCorrecao_Rec
                    Me.ValorCorrecaoConfirmado = dadosDaParcela.VlCorrecaoConf_Rec
                    Me.ValorMulta = dadosDaParcela.VlMulta_Rec
                    Me.ValorMultaConfirmado = dadosDaParcela.VlMultaConf_Rec
                    Me.ValorJurosContrato = dadosDaParcela.VlJurosParc_Rec
                    Me.ValorJurosContratoConfirmado = dadosDaParcela.VlJurosParcConf_Rec
                    Me.ValorJurosAtraso = dadosDaParcela.VlJuros_Rec
                    Me.ValorJurosAtrasoConfirmado = dadosDaParcela.VlJurosConf_Rec
                    Me.ValorDesconto = dadosDaParcela.VlDesconto_Rec
                    Me.ValorDescontoConfirmado = dadosDaParcela.VlDescontoConf_Rec
                    Me.ValorAcrescimo = dadosDaParcela.VlAcres_Rec
                    Me.ValorAcrescimoConfirmado = dadosDaParcela.VlAcresConf_Rec
                    ' These embedded interest and correction amounts are converted explicitly with
                    ' CDec before assignment, unlike the neighbouring amounts.
                    Me.ValorJurosContratoEmbutido = CDec(dadosDaParcela.VlJurosParcEmb_Rec)
                    Me.ValorJurosContratoEmbutidoConfirmado = CDec(dadosDaParcela.VlJurosParcEmbConf_Rec)
                    Me.ValorCorrecaoEmbutida = CDec(dadosDaParcela.VlCorrecaoEmb_Rec)
                    Me.ValorCorrecaoEmbutidaConfirmado = CDec(dadosDaParcela.VlCorrecaoEmbConf_Rec)
                    ' ValorResiduo was already set from the same column above. This CDec
                    ' assignment is the value that remains.
                    Me.ValorResiduo = CDec(dadosDaParcela.ValorResiduo_Rec)
                    Me.ValorDescontoAdiantamento = dadosDaParcela.VlrDescAdiant_Rec
                    Me.ValorCorrecaoAtraso = dadosDaParcela.VlCorrecaoAtr_Rec
                    Me.ValorCorrecaoAtrasoConfirmado = dadosDaParcela.VlCorrecaoAtrConf_Rec

                    ' A null second rate becomes 0, matching the open overload.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().PorcSegJuros_rec) Then
                        Me.TaxaSegundoJuros = 0
                    Else
                        Me.TaxaSegundoJuros = Funcoes.Converter1PercentualPara100(dadosDaParcela.PorcSegJuros_rec)
                    End If
                    ' The conditional discount and its confirmed value are copied without a null
                    ' check.
                    Me.ValorDescontoCondicional = dadosDaParcela.ValDescontoCondicional_rec
                    Me.ValorDescontoCondicionalConfirmado = dadosDaParcela.ValDescontoCondicionalConf_rec

                    ' Unlike the open overload, which reads its due date unchecked, a null due
                    ' date here leaves DataVencimento as Nothing.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().DataVenci_Rec) Then
                        Me.DataVencimento = Nothing
                    Else
                        Me.DataVencimento = dadosDaParcela.DataVenci_Rec
                    End If

                    ' The readjustment start date is null-checked here but copied directly in the
                    ' open overload.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().DtIdxParc_Rec) Then
                        Me.DataInicioReajuste = Nothing
                    Else
                        Me.DataInicioReajuste = dadosDaParcela.DtIdxParc_Rec
                    End If

                    ' A null second-interest start date leaves the property as Nothing.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().DataSegJuros_rec) Then
                        Me.DataInicioSegundoJuros = Nothing
                    Else
                        Me.DataInicioSegundoJuros = dadosDaParcela.DataSegJuros_rec
                    End If

                    ' DataCalculoReajuste is set only from received rows. A null column leaves it
                    ' as Nothing.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().DtCalReaj_Rec) Then
                        Me.DataCalculoReajuste = Nothing
                    Else
                        Me.DataCalculoReajuste = dadosDaParcela.DtCalReaj_Rec
                    End If

                    'Indexadores 
                    Me.IndiceReajuste = dadosDaParcela.IdxReaj_Rec
                    ' The index and indexer group are copied as read.
                    Me.GrupoPlanoIndexador = dadosDaParcela.GrupoIdx_Rec

                    'Carência de Juros e Correção Monetária  
                    Me.CobrarJurosPrimeiroPeriodo = IIf(dadosDaParcela.DtJurosComJuros_Rec, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    ' Grace days are copied from the _rec columns without a null check.
                    Me.DiasCarenciaMultaJurosAtraso = dadosDaParcela.CarenciaAtraso_rec
                    Me.DiasCarenciaCorrecaoAtraso = dadosDaParcela.CarenciaAtrasoCorrecao_rec

                    'Pró-Rata 
                    Me.CobrarJurosProRata = IIf(dadosDaParcela.CobrarJurosProRata_rec, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    ' This maps the boolean to SimNao in the same way as the open overload.
                    Me.CobrarJurosProRataPrimeiroMes = IIf(dadosDaParcela.CobrarJurosProRataPrimeiroMes_rec, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)

                    'Capitalização do Número de Dias para Juros e Correção Monetária  
                    Me.CapPrincipal = dadosDaParcela.Cap_Rec
                    ' The capitalization settings are copied one-to-one, except
                    ' CapDescontoCondicional, which is null-checked below.
                    Me.CapAcrescimo = dadosDaParcela.CapAcrescimo_Rec
                    Me.CapCorrecao = dadosDaParcela.CapCorrecao_Rec
                    Me.CapCorrecaoAtraso = dadosDaParcela.CapCorrecaoAtr_Rec
                    Me.CapDesconto = dadosDaParcela.CapDesconto_Rec
                    Me.CapDescontoAntecipacao = dadosDaParcela.CapDescontoAntec_Rec

                    ' A null conditional-discount capitalization becomes Nothing here, while the
                    ' open overload reads it unchecked.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().CapDescontoCondicional_rec) Then
                        Me.CapDescontoCondicional = Nothing
                    Else
                        Me.CapDescontoCondicional = dadosDaParcela.CapDescontoCondicional_rec
                    End If

                    ' The remaining capitalization settings are copied directly.
                    Me.CapDescontoCusta = dadosDaParcela.CapDescontoCusta_rec
                    Me.CapJuros = dadosDaParcela.CapJuros_Rec
                    Me.CapJurosAtraso = dadosDaParcela.CapJurosAtr_Rec
                    Me.CapMulta = dadosDaParcela.CapMulta_Rec
                    Me.CapRepasse = dadosDaParcela.CapRepasse_Rec
                    Me.CapTaxaBoleto = dadosDaParcela.CapTaxaBol_Rec

                    'Custas  
                    Me.OrigemCusta = dadosDaParcela.OrigemCusta_Rec
                    ' The cost flags use the same boolean-to-SimNao mapping as the open overload.
                    Me.CobrarMultaCusta = IIf(dadosDaParcela.CobrarMulta_rec, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    Me.CobrarJurosAtrasoCusta = IIf(dadosDaParcela.CobrarJurosAtr_rec, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    Me.CobrarTaxaAdministracaoCusta = IIf(dadosDaParcela.CobrarTxAdm_rec, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    Me.CobrarImpostoCusta = IIf(dadosDaParcela.CobrarImposto_rec, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    Me.CobrarCorrecaoCusta = IIf(dadosDaParcela.CobrarCorrecao_rec, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    Me.RepassarValorLocadorCusta = IIf(dadosDaParcela.RepassarLocador_rec, EnumeradoresVenda.SimNao.Sim, EnumeradoresVenda.SimNao.Nao)
                    ' The same default applies here: a null preferred receipt method becomes 1.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().NumMdrPreferencial_rec) Then
                        Me.MeioRecebimentoPreferencial = 1
                    Else
                        Me.MeioRecebimentoPreferencial = dadosDaParcela.NumMdrPreferencial_rec
                    End If

                    ' A null billing standard becomes 0.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().NumPcb_rec) Then
                        Me.PadraoCobranca = 0
                    Else
                        Me.PadraoCobranca = dadosDaParcela.NumPcb_rec
                    End If

                    ' A null insurance type becomes Nothing.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().TipoSeguro_rec) Then
                        Me.TipoSeguro = Nothing
                    Else
                        Me.TipoSeguro = dadosDaParcela.TipoSeguro_rec
                    End If

                    ' A null cost type becomes 0.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().NumCtp_Rec) Then
                        Me.TipoDaCusta = 0
                    Else
                        Me.TipoDaCusta = dadosDaParcela.NumCtp_Rec
                    End If

                    ' A null observation becomes Nothing. The loaders that follow read the
                    ' identification properties assigned at the top of this method.
                    If dadosDaParcela.IsColumnNull(dadosDaParcela.ColumnNames().Obs_rec) Then
                        Me.ObservacaoCusta = Nothing
                    Else
                        Me.ObservacaoCusta = dadosDaParcela.Obs_rec
                    End If

                    'Descontos de Custas
                    Me.CarregarDescontosDeCustasDaParcela(Empresa, Obra, NumeroDaVenda, dadosDaParcela.Tipo_Rec, dadosDaParcela.NumParc_Rec, dadosDaParcela.NumParcGer_Rec)

                    'Descontos de Imposto PIS, COFINS, ISS e RECEITAS FINANCEIRAS
                    Me.CarregarDescontoDeImposto(Empresa, Obra, NumeroDaVenda, Me.TipoParcela, Me.NumeroParcela, Me.NumeroParcelaGeral)

                    'Desconto Condicional 
                    Me.CarregarDescontoCondicionalDaParcela(Empresa, Obra, NumeroDaVenda, Me.NumeroParcela, Me.NumeroParcelaGeral, Me.TipoParcela)

                    ' This uses the same key format as the open overload, for example
                    ' "120-3-OB01-P-45", so the extension loader sees identical keys whichever
                    ' table supplied the row.
                    Dim ident As String = CStr(NumeroDaVenda) + "-" + CStr(Me.NumeroParcela) + "-" + Obra + "-" + Me.TipoParcela + "-" + CStr(Me.NumeroParcelaGeral)

                    'Prorrogações 
                    Me.CarregarProrrogacoesDaParcela(Empresa, ident)

                    'Dados do Recebimento 
                    Me.CarregarDadosRecebimento(Empresa, Obra, NumeroDaVenda)

                End If

            Catch ex As Exception
                ' Rethrows with the original stack trace. Any loader failure aborts the load after
                ' the column copies have already been applied.
                Throw
            End Try

        End Sub

    End Class
End Namespace
