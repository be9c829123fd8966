' Writes the database records for receiving an installment of a sale or proposal, and updates the
' matching automatic-receipt rows. The three Gravar methods each copy fields from a
' DTORecebimentoParcela into one repository Info object, set every confirmation ("Conf") amount to
' zero, and call Insert once. The two AtualizaHistorico methods build a WHERE clause for pending
' rows (status 0) of one installment. When both a bank and a boleto number are given, they first
' make a call with code 2 filtered to that boleto, then a call with code 1 using the base filter.
' AtualizarStatusPropostaRecebAuto applies the same narrow-then-broad order directly in SQL,
' sending both updates in one batch.
Imports Talledex.UAU.Vendas.ComVb
Imports Talledex.UAU.Vendas.Communication
Imports System.Text

Namespace Gerenciadores
Partial Public Class GerRecebimento
    ' _GerRecebimento is the interface that ComClass declared for the class in another version; a class can't inherit it.
#If False Then
    Inherits GerRecebimento._GerRecebimento
#End If

    ''' <summary>
    ''' Inserts one receivable (open) installment row, then optionally links a billing client to it.
    ''' The stored amount is the valor argument, not the installment's own principal.
    ''' </summary>
    Public Sub GravarParcelaContasReceber(empresa As Integer, parcela As Vendas.DTOs.Recebimento.DTORecebimentoParcela, valor As Double)
        Dim oContasReceber As New Repositorio.ContasReceber
        Dim oContasReceberInfo As New Repositorio.ContasReceberInfo
        Dim oParcelaClientesCobranca As New Repositorio.ParcelaClientesCobranca
        ' Used only to build the SQL text for the billing-client row. The receivable itself goes
        ' through oContasReceber.
        Dim oDALVenda As New GerVenda

        Try
            ' The skip test reads parcela.ValorPrincipal while the row stores the valor argument.
            ' With ValorPrincipal 0.005 the method returns and writes nothing, even if valor is
            ' 500. With ValorPrincipal 0.01 or more, valor is stored as given, including zero.
            If parcela.ValorPrincipal < 0.01 Then
                Return
            End If
            oContasReceberInfo.NumVend_prc = parcela.NumVenda
            oContasReceberInfo.NumParc_Prc = parcela.NumParc
            oContasReceberInfo.Obra_Prc = parcela.Obra
            oContasReceberInfo.Empresa_prc = empresa
            oContasReceberInfo.Tipo_Prc = parcela.TipoParc
            oContasReceberInfo.NumParcGer_Prc = parcela.NumParcGer
            oContasReceberInfo.Data_Prc = parcela.DataVencimento
            oContasReceberInfo.Valor_Prc = valor
            ' A new receivable is written with status 0. The other writers in this file also start
            ' their rows at status 0.
            oContasReceberInfo.Status_Prc = 0
            oContasReceberInfo.Origem_Prc = parcela.OrigemParc
            oContasReceberInfo.Cliente_Prc = parcela.CodCliente
            oContasReceberInfo.DataPror_Prc = parcela.DataProrrogacao
            oContasReceberInfo.JurosParc_Prc = parcela.PrimeiraTaxaJurosParc
            oContasReceberInfo.ComoParc_Prc = parcela.FrequenciaParc
            oContasReceberInfo.IdxReaj_Prc = parcela.IdxReaj
            oContasReceberInfo.AmortParc_Prc = parcela.TipoAmortizacao
            oContasReceberInfo.BegEndParc_Prc = parcela.BeginEnd
            oContasReceberInfo.DtIdxParc_Prc = parcela.DataIdxParc
            oContasReceberInfo.DtJurParc_Prc = parcela.DataPrimeiraJuros
            ' The CAP fields below all come from parcela.CAPsParcela. A Nothing CAPsParcela makes
            ' this line throw, and the exception reaches the caller through the rethrow at the
            ' end.
            oContasReceberInfo.Cap_Prc = parcela.CAPsParcela.CAPPrincipal
            oContasReceberInfo.TotParc_Prc = parcela.TotalParc
            oContasReceberInfo.DtParc_Prc = parcela.DataParc
            oContasReceberInfo.ValorResiduo_Prc = parcela.ValorResiduoGerado
            oContasReceberInfo.GrupoIdx_Prc = parcela.GrupoIdxParc
            oContasReceberInfo.GrupoParc_Prc = parcela.GrupoParc
            oContasReceberInfo.CapCorrecaoAtr_Prc = parcela.CAPsParcela.CAPCorrecaoAtraso
            oContasReceberInfo.CapJuros_Prc = parcela.CAPsParcela.CAPJuros
            oContasReceberInfo.CapCorrecao_Prc = parcela.CAPsParcela.CAPCorrecao
            oContasReceberInfo.CapMulta_Prc = parcela.CAPsParcela.CAPMulta
            oContasReceberInfo.CapJurosAtr_Prc = parcela.CAPsParcela.CAPJurosAtraso
            oContasReceberInfo.CapAcrescimo_Prc = parcela.CAPsParcela.CAPAcrescimo
            oContasReceberInfo.CapDesconto_Prc = parcela.CAPsParcela.CAPDesconto
            oContasReceberInfo.CapDescontoAntec_Prc = parcela.CAPsParcela.CAPDescontoAntecipacao
            oContasReceberInfo.CapTaxaBol_prc = parcela.CAPsParcela.CAPTaxaBoleto
            ' The boleto fee amount starts at zero in this table. The received-row writers store
            ' parcela.ValorTaxaBolLanc instead.
            oContasReceberInfo.ValorTaxaBol_prc = 0
            ' A non-positive cost-type number leaves NumCtp_prc at whatever value a new
            ' ContasReceberInfo holds. Zero is never written explicitly.
            If parcela.NumTipoCusta > 0 Then
                oContasReceberInfo.NumCtp_prc = parcela.NumTipoCusta
            End If
            oContasReceberInfo.OrigemCusta_prc = parcela.OrigemCusta
            ' Each boolean charge flag is stored as the integer 1 for True or 0 for False.
            oContasReceberInfo.CobrarMulta_prc = If(parcela.CobrarMulta, 1, 0)
            oContasReceberInfo.CobrarJurosAtr_prc = If(parcela.CobrarJurosAtraso, 1, 0)
            oContasReceberInfo.CobrarTxAdm_prc = If(parcela.CobrarTaxaAdmin, 1, 0)
            oContasReceberInfo.CobrarImposto_prc = If(parcela.CobrarImposto, 1, 0)
            oContasReceberInfo.CobrarCorrecao_prc = If(parcela.CobrarCorrecao, 1, 0)
            oContasReceberInfo.CobrarCPMF_prc = If(parcela.CobrarCPMF, 1, 0)
            oContasReceberInfo.RepassarLocador_prc = If(parcela.RepassarLocador, 1, 0)
            ' The cost and tax discount amounts are zero on the open receivable.
            ' GravarParcelaRecebidas stores the installment's actual discounts.
            oContasReceberInfo.ValDescontoCusta_prc = 0
            oContasReceberInfo.CapDescontoCusta_prc = parcela.CAPsParcela.CAPDescontoCusta
            oContasReceberInfo.ValDescontoImposto_prc = 0
            oContasReceberInfo.TotParcGrupo_prc = parcela.TotalParcGeral
            oContasReceberInfo.DataCad_Prc = parcela.DataCadastro
            oContasReceberInfo.DtJurosComJuros_Prc = parcela.DataJurosComJuros
            ' Observacao may be Nothing here, and then nothing is stored. A
            ' whitespace-only note is not stored in this table, although GravarParcelaRecebidas
            ' stores it.
            If Not String.IsNullOrWhiteSpace(parcela.Observacao) Then
                oContasReceberInfo.Obs_Prc = parcela.Observacao
            End If
            ' Comparing with Nothing tests for the type's default value; for a Date that is
            ' DateTime.MinValue. An unset rental-period start is therefore not copied.
            If Not parcela.DataIniPeriodoAluguel = Nothing Then
                oContasReceberInfo.DataIniPeriodoAluguel_prc = parcela.DataIniPeriodoAluguel
            End If
            oContasReceberInfo.CapRepasse_Prc = parcela.CAPsParcela.CAPRepasse
            If parcela.NumPadraoCob > 0 Then
                oContasReceberInfo.NumPcb_prc = parcela.NumPadraoCob
            End If
            ' The second interest percentage is copied only together with its date. A percentage
            ' without a date is dropped.
            If Not parcela.DataSegJuros = Nothing Then
                oContasReceberInfo.DataSegJuros_prc = parcela.DataSegJuros
                oContasReceberInfo.PorcSegJuros_prc = parcela.PorcSegJuros
            End If
            oContasReceberInfo.CarenciaAtraso_prc = parcela.CarenciaAtraso
            oContasReceberInfo.CarenciaAtrasoCorrecao_prc = parcela.CarenciaAtrasoCorrecao
            oContasReceberInfo.CobrarJurosProRata_prc = parcela.CobrarJurosProRata
            ' Only a positive insurance type is stored here. The received-row writers instead copy
            ' TipoSeguro whenever TipoParc is "0", whatever its value.
            If parcela.TipoSeguro > 0 Then
                oContasReceberInfo.TipoSeguro_prc = parcela.TipoSeguro
            End If
            oContasReceberInfo.CobrarJurosProRataPrimeiroMes_prc = parcela.CobrarJurosProRataPrimeiroMes
            oContasReceberInfo.CapDescontoCondicional_prc = parcela.CAPsParcela.CAPDescontoCondicional
            oContasReceberInfo.NumMdrPreferencial_prc = parcela.MeioPreferencial
            ' The receivable is inserted before the billing-client row. If Insert throws, no
            ' client link is attempted.
            oContasReceber.Insert(oContasReceberInfo)

            ' A billing-client number of 0 or less means no separate payer, so no extra row is
            ' written.
            If parcela.NumClienteCobranca >= 1 Then
                Dim msql As String = oDALVenda.RetornaSQLInsertClienteCobranca(empresa, parcela.Obra, parcela.NumVenda, parcela.NumParc, parcela.NumParcGer, parcela.TipoParc, parcela.NumClienteCobranca)
                oParcelaClientesCobranca.ExecuteSql(msql)
            End If

        Catch ex As Exception
            ' The exception is rethrown unchanged. These methods open no transaction, so a row
            ' already inserted stays unless the caller rolls it back.
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Inserts one received-installment row for a proposal. numRecebimento ties it to the receipt,
    ''' and valorResiduo (default 0) is stored as given rather than read from the installment.
    ''' </summary>
    Public Sub GravarPropostaParcelaRecebidas(ByVal recebimento As Vendas.DTOs.Recebimento.DTOAssistenteRecebimento, numRecebimento As Double, parcela As Vendas.DTOs.Recebimento.DTORecebimentoParcela, Optional valorResiduo As Double = 0)
        Dim oPropostaParcelaRecebidaInfo As New Repositorio.PropostaParcelaRecebidaInfo
        Dim oPropostaParcelaRecebida As New Repositorio.PropostaParcelaRecebida
        Try
            oPropostaParcelaRecebidaInfo.NumProp_ppr = parcela.NumVenda
            oPropostaParcelaRecebidaInfo.NumParc_ppr = parcela.NumParc
            oPropostaParcelaRecebidaInfo.Tipo_ppr = parcela.TipoParc
            oPropostaParcelaRecebidaInfo.NumParcGer_ppr = parcela.NumParcGer
            oPropostaParcelaRecebidaInfo.NumReceb_ppr = numRecebimento
            oPropostaParcelaRecebidaInfo.Data_ppr = recebimento.DataRecebimento
            oPropostaParcelaRecebidaInfo.PorcentVl_ppr = parcela.ValorPorcParc
            ' Example: ValorPrincLanc 100 and ValorDescontoCusta 5 store 105. The cost discount is
            ' added back so the recorded principal covers the discounted part.
            oPropostaParcelaRecebidaInfo.Valor_ppr = parcela.ValorPrincLanc + parcela.ValorDescontoCusta 'A principal pode estar negativo ou seja abatimento.
            oPropostaParcelaRecebidaInfo.ValorConf_ppr = 0
            ' IIf evaluates both branches and returns Object, which is converted on assignment.
            ' Example: on the contract anniversary, with accumulated correction 30 and current
            ' correction 10, 40 is stored; otherwise 10.
            oPropostaParcelaRecebidaInfo.VlCorrecao_ppr = IIf(parcela.AniversarioContrato, parcela.ValorCorrecaoAcumulada + parcela.ValorCorrecaoLanc, parcela.ValorCorrecaoLanc) 'se aniversario devemos adicionar a correção ja embutida nos juros parc.
            oPropostaParcelaRecebidaInfo.VlCorrecaoConf_ppr = 0
            oPropostaParcelaRecebidaInfo.VlMulta_ppr = parcela.ValorMultaLanc
            oPropostaParcelaRecebidaInfo.VlMultaConf_ppr = 0
            oPropostaParcelaRecebidaInfo.VlJurosParc_ppr = parcela.ValorJurosParcelaLanc
            oPropostaParcelaRecebidaInfo.VlJurosParcConf_ppr = 0
            oPropostaParcelaRecebidaInfo.VlJuros_ppr = parcela.ValorJurosAtrasoLanc
            oPropostaParcelaRecebidaInfo.VlJurosConf_ppr = 0
            oPropostaParcelaRecebidaInfo.VlDesconto_ppr = parcela.ValorDescontoLanc
            oPropostaParcelaRecebidaInfo.VlDescontoConf_ppr = 0
            oPropostaParcelaRecebidaInfo.VlAcresConf_ppr = 0
            oPropostaParcelaRecebidaInfo.VlAcres_ppr = parcela.ValorAcrescimoLanc
            oPropostaParcelaRecebidaInfo.Status_ppr = 0
            oPropostaParcelaRecebidaInfo.User_ppr = recebimento.UsuarioLogado
            oPropostaParcelaRecebidaInfo.UserDesc_ppr = recebimento.UsuarioLogado
            ' The boolean EParte is stored as the Sim/Nao enumeration value, not as 1/0 like the
            ' charge flags.
            oPropostaParcelaRecebidaInfo.EParte_ppr = IIf(parcela.EParte, Enumeradores.EnumeradoresVenda.SimNao.Sim, Enumeradores.EnumeradoresVenda.SimNao.Nao)
            oPropostaParcelaRecebidaInfo.Cap_ppr = parcela.CAPsParcela.CAPPrincipal
            ' The other writers take the residue from the installment: GravarParcelaRecebidas uses
            ' ValorResiduo and GravarParcelaContasReceber uses ValorResiduoGerado.
            oPropostaParcelaRecebidaInfo.ValorResiduo_ppr = valorResiduo
            oPropostaParcelaRecebidaInfo.DtCalReaj_ppr = parcela.DataCalcReaj
            oPropostaParcelaRecebidaInfo.VlrDescAdiant_ppr = parcela.ValorDescAdiantLanc
            oPropostaParcelaRecebidaInfo.VlCorrecaoAtr_ppr = parcela.ValorCorrAtrasoLanc
            oPropostaParcelaRecebidaInfo.VlCorrecaoAtrConf_ppr = 0
            oPropostaParcelaRecebidaInfo.CapCorrecaoAtr_ppr = parcela.CAPsParcela.CAPCorrecaoAtraso
            oPropostaParcelaRecebidaInfo.CapJuros_ppr = parcela.CAPsParcela.CAPJuros
            oPropostaParcelaRecebidaInfo.CapCorrecao_ppr = parcela.CAPsParcela.CAPCorrecao
            oPropostaParcelaRecebidaInfo.CapMulta_ppr = parcela.CAPsParcela.CAPMulta
            oPropostaParcelaRecebidaInfo.CapJurosAtr_ppr = parcela.CAPsParcela.CAPJurosAtraso
            oPropostaParcelaRecebidaInfo.CapAcrescimo_ppr = parcela.CAPsParcela.CAPAcrescimo
            oPropostaParcelaRecebidaInfo.CapDesconto_ppr = parcela.CAPsParcela.CAPDesconto
            oPropostaParcelaRecebidaInfo.CapDescontoAntec_ppr = parcela.CAPsParcela.CAPDescontoAntecipacao
            ' Embedded installment interest is recorded only on the contract anniversary;
            ' otherwise 0.
            oPropostaParcelaRecebidaInfo.VlJurosParcEmb_ppr = IIf(parcela.AniversarioContrato, parcela.ValorJurosParcelaLanc, 0)
            oPropostaParcelaRecebidaInfo.VlJurosParcEmbConf_ppr = 0
            ' The embedded correction is written on every call, whether or not it is the
            ' anniversary.
            oPropostaParcelaRecebidaInfo.VlCorrecaoEmb_ppr = parcela.ValorCorrecaoAcumulada
            oPropostaParcelaRecebidaInfo.VlCorrecaoEmbConf_ppr = 0
            oPropostaParcelaRecebidaInfo.CapTaxaBol_ppr = parcela.CAPsParcela.CAPTaxaBoleto
            oPropostaParcelaRecebidaInfo.VlTaxaBol_ppr = parcela.ValorTaxaBolLanc
            oPropostaParcelaRecebidaInfo.VlTaxaBolConf_ppr = 0
            oPropostaParcelaRecebidaInfo.ValDescontoCusta_ppr = parcela.ValorDescontoCusta
            oPropostaParcelaRecebidaInfo.ValDescontoCustaConf_ppr = 0
            oPropostaParcelaRecebidaInfo.CapDescontoCusta_ppr = parcela.CAPsParcela.CAPDescontoCusta
            oPropostaParcelaRecebidaInfo.ValDescontoImposto_ppr = parcela.ValorDescontoImposto
            oPropostaParcelaRecebidaInfo.ValDescontoImpostoConf_ppr = 0
            ' An Anexos value of -1 or below leaves the field at the Info object's initial value.
            ' Zero and above are stored.
            If parcela.Anexos > -1 Then
                oPropostaParcelaRecebidaInfo.Anexos_ppr = parcela.Anexos
            End If
            oPropostaParcelaRecebidaInfo.DataCad_ppr = parcela.DataCadastro
            oPropostaParcelaRecebidaInfo.CapRepasse_ppr = parcela.CAPsParcela.CAPRepasse
            ' TipoParc is compared as text, so only the exact string "0" copies the insurance
            ' type.
            If parcela.TipoParc = "0" Then
                oPropostaParcelaRecebidaInfo.TipoSeguro_ppr = parcela.TipoSeguro
            End If
            ' This must stay after Valor_ppr and ValorConf_ppr are set, because it reads them
            ' back. With TipoAmortizacao 1 the real received principal is used. Otherwise the
            ' value is Valor_ppr + 0, e.g. 100 + 5 + 0 = 105 from the example above.
            oPropostaParcelaRecebidaInfo.ValorPrincipalPrice_ppr = If(parcela.TipoAmortizacao = 1, parcela.ValorPrincRealReceb, oPropostaParcelaRecebidaInfo.Valor_ppr + oPropostaParcelaRecebidaInfo.ValorConf_ppr)
            ' Same rule for interest: type 1 uses the real received interest; other types reuse
            ' VlJurosParc_ppr, since its Conf counterpart is zero.
            oPropostaParcelaRecebidaInfo.ValorJurosPrice_ppr = If(parcela.TipoAmortizacao = 1, parcela.ValorJurosRealReceb, oPropostaParcelaRecebidaInfo.VlJurosParc_ppr + oPropostaParcelaRecebidaInfo.VlJurosParcConf_ppr)
            oPropostaParcelaRecebidaInfo.CobrarJurosProRataPrimeiroMes_ppr = parcela.CobrarJurosProRataPrimeiroMes
            oPropostaParcelaRecebidaInfo.CapDescontoCondicional_ppr = parcela.CAPsParcela.CAPDescontoCondicional
            oPropostaParcelaRecebidaInfo.ValDescontoCondicional_ppr = parcela.ValorDescontoCondicional
            oPropostaParcelaRecebidaInfo.ValDescontoCondicionalConf_ppr = 0
            oPropostaParcelaRecebidaInfo.NumMdrPreferencial_ppr = parcela.MeioPreferencial
            oPropostaParcelaRecebida.Insert(oPropostaParcelaRecebidaInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Inserts one received-installment row for a sale. formasPgto is stored as the payment-type
    ''' text. origemParc comes from the caller rather than from parcela.OrigemParc, which only
    ''' GravarParcelaContasReceber reads.
    ''' </summary>
    Public Sub GravarParcelaRecebidas(ByVal recebimento As Vendas.DTOs.Recebimento.DTOAssistenteRecebimento, numRecebimento As Double, formasPgto As String, parcela As Vendas.DTOs.Recebimento.DTORecebimentoParcela, origemParc As Integer)
        Dim oRecebidas As New Repositorio.Recebidas
        Dim oRecebidasInfo As New Repositorio.RecebidasInfo
        Try
            oRecebidasInfo.NumVend_Rec = parcela.NumVenda
            oRecebidasInfo.Obra_Rec = parcela.Obra
            oRecebidasInfo.Empresa_rec = recebimento.Empresa
            oRecebidasInfo.NumParc_Rec = parcela.NumParc
            oRecebidasInfo.ParcType_Rec = formasPgto
            oRecebidasInfo.Tipo_Rec = parcela.TipoParc
            oRecebidasInfo.NumParcGer_Rec = parcela.NumParcGer
            oRecebidasInfo.NumReceb_Rec = numRecebimento
            oRecebidasInfo.Data_Rec = recebimento.DataRecebimento
            oRecebidasInfo.PorcentVl_Rec = parcela.ValorPorcParc
            ' Same principal rule as the proposal row: e.g. ValorPrincLanc -20 with no cost
            ' discount stores -20.
            oRecebidasInfo.Valor_Rec = parcela.ValorPrincLanc + parcela.ValorDescontoCusta ' Original recebido dá para receber negativo ou seja abatimento.
            oRecebidasInfo.ValorConf_Rec = 0
            oRecebidasInfo.VlCorrecao_Rec = IIf(parcela.AniversarioContrato, parcela.ValorCorrecaoAcumulada + parcela.ValorCorrecaoLanc, parcela.ValorCorrecaoLanc) 'se aniversario devemos adicionar a correção ja embutida nos juros parc.
            oRecebidasInfo.VlCorrecaoConf_Rec = 0
            oRecebidasInfo.VlMulta_Rec = parcela.ValorMultaLanc
            oRecebidasInfo.VlMultaConf_Rec = 0
            oRecebidasInfo.VlJurosParc_Rec = parcela.ValorJurosParcelaLanc
            oRecebidasInfo.VlJurosParcConf_Rec = 0
            oRecebidasInfo.VlJuros_Rec = parcela.ValorJurosAtrasoLanc
            oRecebidasInfo.VlJurosConf_Rec = 0
            oRecebidasInfo.VlDesconto_Rec = parcela.ValorDescontoLanc
            oRecebidasInfo.VlDescontoConf_Rec = 0
            oRecebidasInfo.VlAcresConf_Rec = 0
            oRecebidasInfo.VlAcres_Rec = parcela.ValorAcrescimoLanc
            oRecebidasInfo.Status_Rec = 0
            oRecebidasInfo.User_Rec = recebimento.UsuarioLogado
            oRecebidasInfo.UserDesc_Rec = recebimento.UsuarioLogado
            oRecebidasInfo.OrigParc_Rec = origemParc
            oRecebidasInfo.DataVenci_Rec = parcela.DataVencimento
            oRecebidasInfo.Cliente_Rec = parcela.CodCliente
            oRecebidasInfo.EParte_Rec = IIf(parcela.EParte, Enumeradores.EnumeradoresVenda.SimNao.Sim, Enumeradores.EnumeradoresVenda.SimNao.Nao)
            oRecebidasInfo.JurosParc_Rec = parcela.PrimeiraTaxaJurosParc
            oRecebidasInfo.ComoParc_Rec = parcela.FrequenciaParc
            oRecebidasInfo.IdxReaj_Rec = parcela.IdxReaj
            oRecebidasInfo.AmortParc_Rec = parcela.TipoAmortizacao
            oRecebidasInfo.BegEndParc_Rec = parcela.BeginEnd
            oRecebidasInfo.DtIdxParc_Rec = parcela.DataIdxParc
            oRecebidasInfo.DtJurParc_Rec = parcela.DataPrimeiraJuros
            oRecebidasInfo.Cap_Rec = parcela.CAPsParcela.CAPPrincipal
            oRecebidasInfo.TotParc_Rec = parcela.TotalParc
            oRecebidasInfo.DtParc_Rec = parcela.DataParc
            ' This table takes ValorResiduo from the installment. The receivable writer uses
            ' ValorResiduoGerado instead.
            oRecebidasInfo.ValorResiduo_Rec = parcela.ValorResiduo
            oRecebidasInfo.GrupoIdx_Rec = parcela.GrupoIdxParc
            oRecebidasInfo.GrupoParc_Rec = parcela.GrupoParc
            oRecebidasInfo.DtCalReaj_Rec = parcela.DataCalcReaj
            oRecebidasInfo.VlrDescAdiant_Rec = parcela.ValorDescAdiantLanc
            oRecebidasInfo.VlCorrecaoAtr_Rec = parcela.ValorCorrAtrasoLanc
            oRecebidasInfo.VlCorrecaoAtrConf_Rec = 0
            oRecebidasInfo.CapCorrecaoAtr_Rec = parcela.CAPsParcela.CAPCorrecaoAtraso
            oRecebidasInfo.CapJuros_Rec = parcela.CAPsParcela.CAPJuros
            oRecebidasInfo.CapCorrecao_Rec = parcela.CAPsParcela.CAPCorrecao
            oRecebidasInfo.CapMulta_Rec = parcela.CAPsParcela.CAPMulta
            oRecebidasInfo.CapJurosAtr_Rec = parcela.CAPsParcela.CAPJurosAtraso
            oRecebidasInfo.CapAcrescimo_Rec = parcela.CAPsParcela.CAPAcrescimo
            oRecebidasInfo.CapDesconto_Rec = parcela.CAPsParcela.CAPDesconto
            oRecebidasInfo.CapDescontoAntec_Rec = parcela.CAPsParcela.CAPDescontoAntecipacao
            oRecebidasInfo.VlJurosParcEmb_Rec = IIf(parcela.AniversarioContrato, parcela.ValorJurosParcelaLanc, 0)
            oRecebidasInfo.VlJurosParcEmbConf_Rec = 0
            oRecebidasInfo.VlCorrecaoEmb_Rec = parcela.ValorCorrecaoAcumulada
            oRecebidasInfo.VlCorrecaoEmbConf_Rec = 0
            oRecebidasInfo.CapTaxaBol_Rec = parcela.CAPsParcela.CAPTaxaBoleto
            oRecebidasInfo.VlTaxaBol_Rec = parcela.ValorTaxaBolLanc
            oRecebidasInfo.VlTaxaBolConf_Rec = 0
            If parcela.NumTipoCusta > 0 Then
                oRecebidasInfo.NumCtp_Rec = parcela.NumTipoCusta
            End If
            oRecebidasInfo.OrigemCusta_Rec = parcela.OrigemCusta
            oRecebidasInfo.CobrarMulta_rec = If(parcela.CobrarMulta, 1, 0)
            oRecebidasInfo.CobrarJurosAtr_rec = If(parcela.CobrarJurosAtraso, 1, 0)
            oRecebidasInfo.CobrarTxAdm_rec = If(parcela.CobrarTaxaAdmin, 1, 0)
            oRecebidasInfo.CobrarImposto_rec = If(parcela.CobrarImposto, 1, 0)
            oRecebidasInfo.CobrarCorrecao_rec = If(parcela.CobrarCorrecao, 1, 0)
            oRecebidasInfo.CobrarCPMF_rec = If(parcela.CobrarCPMF, 1, 0)
            oRecebidasInfo.RepassarLocador_rec = If(parcela.RepassarLocador, 1, 0)
            oRecebidasInfo.ValDescontoCusta_rec = parcela.ValorDescontoCusta
            oRecebidasInfo.ValDescontoCustaConf_rec = 0
            oRecebidasInfo.CapDescontoCusta_rec = parcela.CAPsParcela.CAPDescontoCusta
            oRecebidasInfo.ValDescontoImposto_rec = parcela.ValorDescontoImposto
            oRecebidasInfo.ValDescontoImpostoConf_rec = 0
            If parcela.Anexos > -1 Then
                oRecebidasInfo.Anexos_Rec = parcela.Anexos
            End If
            oRecebidasInfo.TotParcGrupo_rec = parcela.TotalParcGeral
            ' For a partial receipt the registration date is the receipt date. Otherwise it keeps
            ' the installment's own registration date.
            If parcela.EParte Then
                oRecebidasInfo.DataCad_Rec = recebimento.DataRecebimento
            Else
                oRecebidasInfo.DataCad_Rec = parcela.DataCadastro
            End If
            oRecebidasInfo.DtJurosComJuros_Rec = parcela.DataJurosComJuros
            If Not String.IsNullOrEmpty(parcela.Observacao) Then
                oRecebidasInfo.Obs_rec = parcela.Observacao
            End If
            oRecebidasInfo.CapRepasse_Rec = parcela.CAPsParcela.CAPRepasse
            If parcela.NumPadraoCob > 0 Then
                oRecebidasInfo.NumPcb_rec = parcela.NumPadraoCob
            End If
            If Not parcela.DataSegJuros = Nothing Then
                oRecebidasInfo.DataSegJuros_rec = parcela.DataSegJuros
                oRecebidasInfo.PorcSegJuros_rec = parcela.PorcSegJuros
            End If
            oRecebidasInfo.CarenciaAtraso_rec = parcela.CarenciaAtraso
            oRecebidasInfo.CarenciaAtrasoCorrecao_rec = parcela.CarenciaAtrasoCorrecao
            oRecebidasInfo.CobrarJurosProRata_rec = parcela.CobrarJurosProRata
            If parcela.TipoParc = "0" Then
                oRecebidasInfo.TipoSeguro_rec = parcela.TipoSeguro
            End If
            ' This reads AmortParc_Rec, set earlier from TipoAmortizacao, and
            ' Valor_Rec/ValorConf_Rec. Those assignments must stay above this line. With type 1
            ' the real received principal is stored; otherwise the row's own principal plus zero.
            oRecebidasInfo.ValorPrincipalPrice_rec = If(oRecebidasInfo.AmortParc_Rec = 1, parcela.ValorPrincRealReceb, oRecebidasInfo.Valor_Rec + oRecebidasInfo.ValorConf_Rec)
            ' Interest follows the same choice: real received interest for type 1, otherwise
            ' VlJurosParc_Rec plus its zero Conf value.
            oRecebidasInfo.ValorJurosPrice_rec = If(oRecebidasInfo.AmortParc_Rec = 1, parcela.ValorJurosRealReceb, oRecebidasInfo.VlJurosParc_Rec + oRecebidasInfo.VlJurosParcConf_Rec)
            oRecebidasInfo.CobrarJurosProRataPrimeiroMes_rec = parcela.CobrarJurosProRataPrimeiroMes
            oRecebidasInfo.CapDescontoCondicional_rec = parcela.CAPsParcela.CAPDescontoCondicional
            oRecebidasInfo.ValDescontoCondicional_rec = parcela.ValorDescontoCondicional
            oRecebidasInfo.ValDescontoCondicionalConf_rec = 0
            If Not parcela.DataIniPeriodoAluguel = Nothing Then
                oRecebidasInfo.DataIniPeriodoAluguel_rec = parcela.DataIniPeriodoAluguel
            End If
            oRecebidasInfo.NumMdrPreferencial_rec = parcela.MeioPreferencial

            oRecebidas.Insert(oRecebidasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Passes two SQL filters over the pending automatic-receipt rows of one sale installment to
    ''' GerVenda, which applies the exclusion reason, the current time and the user. The
    ''' boleto-specific call goes first.
    ''' </summary>
    Private Sub AtualizaHistoricoRecebAutoConfirmado(empresa As Integer, obra As String, numVenda As Integer, numParc As Integer,
                                                     tipoParc As String, numParcGer As Integer, banco As Short, seuNumero As Long,
                                                     usuarioLogado As String, motivoExclusao As Comp.EnumeradoresBoleto.OcorrenciaExclusaoBoleto)
        Try
            Dim oDALVenda As New Comp.GerVenda
            Dim sqlWhere As New StringBuilder
            ' Status 0 restricts every call to pending rows.
            sqlWhere.Append(String.Format(" WHERE  Status_Rea        = {0} ", 0))
            sqlWhere.Append(String.Format("    AND Empresa_rea       = {0} ", empresa))
            ' Text values are quoted with embedded single quotes doubled, e.g. O'Brien becomes
            ' 'O''Brien'. Numeric values are formatted straight into the SQL.
            sqlWhere.Append(String.Format("    AND ObraPrc_Rea       ='{0}' ", Replace(obra, "'", "''")))
            sqlWhere.Append(String.Format("    AND NumVendPrc_Rea    = {0} ", numVenda))
            sqlWhere.Append(String.Format("    AND NumParcPrc_Rea    = {0} ", numParc))
            sqlWhere.Append(String.Format("    AND NumParcGerPrc_Rea = {0} ", numParcGer))
            sqlWhere.Append(String.Format("    AND TipoPrc_Rea       ='{0}' ", Replace(tipoParc, "'", "''")))
            ' The boleto filter is used only when both bank and boleto number are positive. If
            ' either is 0, only the broad call at the end runs.
            If banco > 0 AndAlso seuNumero > 0 Then
                Dim sqlWhere_a As New StringBuilder
                ' The base filter is copied so sqlWhere stays without the bank and boleto
                ' conditions for the call after this block.
                sqlWhere_a.Append(sqlWhere.ToString())
                sqlWhere_a.Append(String.Format("    AND Banco_Rea         = {0} ", banco))
                sqlWhere_a.Append(String.Format("    AND SeuNum_Rea        = {0} ", seuNumero))

                ' Code 2 goes with the rows of this exact boleto. These rows also match the broad
                ' filter below unless this call moves them out of status 0.
                oDALVenda.AtualizaHistoricoRecebAutoConfirmado(motivoExclusao, Date.Now, sqlWhere_a.ToString(), usuarioLogado, True, 2) 'Parcela auto confirmada
            End If
            ' Code 1 is passed with the base filter, covering every pending row of the
            ' installment, whether or not a boleto was given.
            oDALVenda.AtualizaHistoricoRecebAutoConfirmado(motivoExclusao, Date.Now, sqlWhere.ToString(), usuarioLogado, True, 1)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Proposal counterpart of the method above. Rows are keyed by proposal number, installment,
    ''' general installment number and type instead of company, project and sale.
    ''' </summary>
    Public Sub AtualizaHistoricoPropostaRecebAutoConfirmado(numProposta As Integer, numParc As Integer, tipoParc As String, numParcGer As Integer,
                                                     banco As Short, seuNumero As Long, usuarioLogado As String,
                                                     motivoExclusao As Comp.EnumeradoresBoleto.OcorrenciaExclusaoBoleto)
        Try
            Dim oDALVenda As New Comp.GerVenda
            Dim sqlWhere As New StringBuilder
            sqlWhere.Append(String.Format(" WHERE  Status_Rea         =  {0} ", 0))
            sqlWhere.Append(String.Format("    AND NumProp_rea        =  {0} ", numProposta))
            sqlWhere.Append(String.Format("    AND NumParcPpar_rea    =  {0} ", numParc))
            sqlWhere.Append(String.Format("    AND NumParcGerPpar_rea =  {0} ", numParcGer))
            sqlWhere.Append(String.Format("    AND TipoPpar_rea       = '{0}' ", Replace(tipoParc, "'", "''")))
            ' As in the sale version, both bank and boleto number must be positive for the
            ' boleto-specific call to run.
            If banco > 0 AndAlso seuNumero > 0 Then
                Dim sqlWhere_a As New StringBuilder
                sqlWhere_a.Append(sqlWhere.ToString())
                sqlWhere_a.Append(String.Format("    AND Banco_Rea     = {0} ", banco))
                sqlWhere_a.Append(String.Format("    AND SeuNum_Rea    = {0} ", seuNumero))
                oDALVenda.AtualizaHistoricoPropostaRecebAutoConfirmado(motivoExclusao, Date.Now, sqlWhere_a.ToString(), usuarioLogado, True, 2) 'Parcela auto confirmada
            End If
            ' The broad call with code 1 runs on every call, after any boleto-specific call.
            oDALVenda.AtualizaHistoricoPropostaRecebAutoConfirmado(motivoExclusao, Date.Now, sqlWhere.ToString(), usuarioLogado, True, 1)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Settles the pending automatic-receipt rows of one proposal installment in two UPDATE
    ''' statements. The boleto that was paid is set to status 2 with the received amount; the other
    ''' pending rows of the installment are set to status 1.
    ''' </summary>
    Public Sub AtualizarStatusPropostaRecebAuto(valorLiqRecebidas As Double, numProposta As Integer, numParc As Integer,
                                                tipoParc As String, numParcGer As Integer, banco As Short, seuNumeroBoleto As Long)
        Try
            Dim oPropostaRecebAuto As New Repositorio.PropostaRecebAuto
            Dim sql As New StringBuilder
            With sql
                .Append(" UPDATE PropostaRecebAuto SET ")
                .Append(String.Format("   Status_rea      = {0} ", 2))
                ' Str always writes a period as the decimal separator and a leading space for
                ' non-negative numbers, e.g. 1234.5 becomes " 1234.5". The SQL text therefore does
                ' not depend on the current culture.
                .Append(String.Format(" , ValRecebido_rea = {0} ", Str(valorLiqRecebidas)))
                .Append(String.Format(" WHERE  Status_Rea        =  {0}  ", 0))
                .Append(String.Format("    AND NumProp_rea        = {0} ", numProposta))
                .Append(String.Format("    AND NumParcPpar_rea    = {0} ", numParc))
                .Append(String.Format("    AND NumParcGerPpar_rea = {0} ", numParcGer))
                .Append(String.Format("    AND TipoPpar_rea       ='{0}' ", Replace(tipoParc, "'", "''")))
                ' Unlike the history methods, bank and boleto number are not checked here. If
                ' either is 0, the first update only matches rows stored with that value.
                .Append(String.Format("    AND Banco_Rea         =  {0} ", banco))
                .Append(String.Format("    AND SeuNum_Rea        =  {0} ; ", seuNumeroBoleto))
                ' Order matters: the boleto rows already moved to status 2, so this status-0
                ' filter skips them. Example: three pending rows, one for the paid boleto, end as
                ' one row at 2 with the amount and two rows at 1.
                .Append(" UPDATE PropostaRecebAuto SET ")
                .Append(String.Format("   Status_rea      = {0} ", 1))
                .Append(String.Format(" WHERE  Status_Rea        =  {0}  ", 0))
                .Append(String.Format("    AND NumProp_rea        = {0} ", numProposta))
                .Append(String.Format("    AND NumParcPpar_rea    = {0} ", numParc))
                .Append(String.Format("    AND NumParcGerPpar_rea = {0} ", numParcGer))
                .Append(String.Format("    AND TipoPpar_rea       ='{0}' ; ", Replace(tipoParc, "'", "''")))
            End With

            ' Both statements are sent as one batch in a single ExecuteSql call.
            oPropostaRecebAuto.ExecuteSql(sql.ToString())

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
End Namespace
