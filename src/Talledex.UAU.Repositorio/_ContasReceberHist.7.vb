Partial Public MustInherit Class _ContasReceberHist
    Inherits Talledex.UAU.DAL.SqlClientEntity


    ''' <summary>
    ''' Each constant holds the exact column name as it is in the table, so callers can name a
    ''' column without typing a literal string. The suffix is sometimes "_prc" and sometimes "_Prc";
    ''' keep every string exactly as it stands rather than making them uniform. Because these are
    ''' Const values, Visual Basic copies them into every calling assembly at compile time, so
    ''' changing one means recompiling those callers as well. ComVisible(False) keeps this nested
    ''' class out of the COM type library.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

        Public Const NumVhist_prc As String = "NumVhist_prc"
        Public Const NumParc_Prc As String = "NumParc_Prc"
        ''' <summary>
        ''' Tipo_Prc is D for expenses and R for revenue.
        ''' </summary>
        Public Const Tipo_Prc As String = "Tipo_Prc"
        Public Const NumParcGer_Prc As String = "NumParcGer_Prc"
        Public Const Empresa_prc As String = "Empresa_prc"
        Public Const Obra_Prc As String = "Obra_Prc"
        Public Const NumVend_prc As String = "NumVend_prc"
        ''' <summary>
        ''' Data_Prc is the due date. A postponement is recorded in DataPror_Prc, and ComoParc_Prc
        ''' says how the instalment is re-split or extended.
        ''' </summary>
        Public Const Data_Prc As String = "Data_Prc"
        Public Const Valor_Prc As String = "Valor_Prc"
        ''' <summary>
        ''' The Status_Prc property notes mark this column as for the application's internal use
        ''' only. Two pairs of letters share a meaning: V and C both mean cancelled, and S and E
        ''' both mean confirmed. A filter that tests only one letter of a pair will miss rows.
        ''' </summary>
        Public Const Status_Prc As String = "Status_Prc"
        Public Const EmBanco_Prc As String = "EmBanco_Prc"
        ''' <summary>
        ''' Origem_Prc is for internal use only. Its letters are L, V, A, M, T, C and P. C here
        ''' means a security deposit, which is not the same as C in Status_Prc.
        ''' </summary>
        Public Const Origem_Prc As String = "Origem_Prc"
        Public Const Cliente_Prc As String = "Cliente_Prc"
        Public Const DataPror_Prc As String = "DataPror_Prc"
        Public Const JurosParc_Prc As String = "JurosParc_Prc"
        Public Const ComoParc_Prc As String = "ComoParc_Prc"
        Public Const IdxReaj_Prc As String = "IdxReaj_Prc"
        ''' <summary>
        ''' The codes are text of unequal length: PRICE has five characters, while SAC, DEX and PER
        ''' have three.
        ''' </summary>
        Public Const AmortParc_Prc As String = "AmortParc_Prc"
        ''' <summary>
        ''' N means interest is calculated at the start of the instalments and S means at the end.
        ''' The letters do not follow the Beg/End wording of the column name, so test for N and S,
        ''' not B or E.
        ''' </summary>
        Public Const BegEndParc_Prc As String = "BegEndParc_Prc"
        ''' <summary>
        ''' DtIdxParc_Prc is the base date for the index named in IdxReaj_Prc. GrupoIdx_Prc groups
        ''' instalments that share a readjustment.
        ''' </summary>
        Public Const DtIdxParc_Prc As String = "DtIdxParc_Prc"
        ''' <summary>
        ''' DtJurParc_Prc is the base date from which interest runs. DtParc_Prc holds the date the
        ''' last interest was applied, so the two are not interchangeable.
        ''' </summary>
        Public Const DtJurParc_Prc As String = "DtJurParc_Prc"
        ''' <summary>
        ''' Cap_Prc already has the increase and the discount folded in. Adding CapAcrescimo_Prc or
        ''' subtracting CapDesconto_Prc again would count them twice. For example, a capital of 970
        ''' with an increase of 50 and a discount of 20 is stored here as 1000.
        ''' </summary>
        Public Const Cap_Prc As String = "Cap_Prc"
        ''' <summary>
        ''' TotParc_Prc already includes increase, discount, interest, fine and monetary correction,
        ''' so adding the Cap* components on top of it counts them twice.
        ''' </summary>
        Public Const TotParc_Prc As String = "TotParc_Prc"
        Public Const DtParc_Prc As String = "DtParc_Prc"
        ''' <summary>
        ''' ValorResiduo_Prc is the residual amount paid or received after the instalments, separate
        ''' from each instalment's own value.
        ''' </summary>
        Public Const ValorResiduo_Prc As String = "ValorResiduo_Prc"
        Public Const GrupoIdx_Prc As String = "GrupoIdx_Prc"
        ''' <summary>
        ''' GrupoParc_Prc names the group the instalment belongs to, and TotParcGrupo_prc holds that
        ''' group's total.
        ''' </summary>
        Public Const GrupoParc_Prc As String = "GrupoParc_Prc"
        ''' <summary>
        ''' StatusCbr_Prc is for internal use only. D marks the original data, O the original charge
        ''' and P a charge already made.
        ''' </summary>
        Public Const StatusCbr_Prc As String = "StatusCbr_Prc"
        ''' <summary>
        ''' The Cap* amount columns hold original values of each component: interest, correction,
        ''' fine, increase and discount. CapCorrecaoAtr_Prc and CapJurosAtr_Prc hold the correction
        ''' and interest that come from late payment.
        ''' </summary>
        Public Const CapCorrecaoAtr_Prc As String = "CapCorrecaoAtr_Prc"
        Public Const CapJuros_Prc As String = "CapJuros_Prc"
        Public Const CapCorrecao_Prc As String = "CapCorrecao_Prc"
        Public Const CapMulta_Prc As String = "CapMulta_Prc"
        Public Const CapJurosAtr_Prc As String = "CapJurosAtr_Prc"
        Public Const CapAcrescimo_Prc As String = "CapAcrescimo_Prc"
        Public Const CapDesconto_Prc As String = "CapDesconto_Prc"
        Public Const Anexos_Prc As String = "Anexos_Prc"
        Public Const CapDescontoAntec_Prc As String = "CapDescontoAntec_Prc"
        ''' <summary>
        ''' A Cap prefix marks the original value and a Val or Valor prefix marks the updated one.
        ''' CapTaxaBol_prc pairs with ValorTaxaBol_prc, and CapDescontoCusta_prc pairs with
        ''' ValDescontoCusta_prc.
        ''' </summary>
        Public Const CapTaxaBol_prc As String = "CapTaxaBol_prc"
        Public Const ValorTaxaBol_prc As String = "ValorTaxaBol_prc"
        ''' <summary>
        ''' NumCtp_prc is the counterpart number for the bank cost held in CapTaxaBol_prc and
        ''' ValorTaxaBol_prc.
        ''' </summary>
        Public Const NumCtp_prc As String = "NumCtp_prc"
        Public Const OrigemCusta_prc As String = "OrigemCusta_prc"
        ''' <summary>
        ''' For this flag and the other Cobrar*_prc flags through RepassarLocador_prc, S is the only
        ''' code documented, and it means yes.
        ''' </summary>
        Public Const CobrarMulta_prc As String = "CobrarMulta_prc"
        Public Const CobrarJurosAtr_prc As String = "CobrarJurosAtr_prc"
        Public Const CobrarTxAdm_prc As String = "CobrarTxAdm_prc"
        Public Const CobrarImposto_prc As String = "CobrarImposto_prc"
        Public Const CobrarCorrecao_prc As String = "CobrarCorrecao_prc"
        Public Const CobrarCPMF_prc As String = "CobrarCPMF_prc"
        Public Const RepassarLocador_prc As String = "RepassarLocador_prc"
        Public Const ValDescontoCusta_prc As String = "ValDescontoCusta_prc"
        Public Const CapDescontoCusta_prc As String = "CapDescontoCusta_prc"
        ''' <summary>
        ''' ValDescontoImposto_prc holds the current value of the discount calculation, unlike the
        ''' Cap* columns, which keep originals.
        ''' </summary>
        Public Const ValDescontoImposto_prc As String = "ValDescontoImposto_prc"
        Public Const TotParcGrupo_prc As String = "TotParcGrupo_prc"
        Public Const DataCad_Prc As String = "DataCad_Prc"
        ''' <summary>
        ''' DtJurosComJuros_Prc is the base date for interest that was charged or that becomes
        ''' compounded. It is a separate date from DtJurParc_Prc.
        ''' </summary>
        Public Const DtJurosComJuros_Prc As String = "DtJurosComJuros_Prc"
        Public Const Obs_Prc As String = "Obs_Prc"
        Public Const DataIniPeriodoAluguel_prc As String = "DataIniPeriodoAluguel_prc"
        ''' <summary>
        ''' CapRepasse_Prc keeps the original amount passed on to the landlord. Whether it is passed
        ''' on at all is set by RepassarLocador_prc.
        ''' </summary>
        Public Const CapRepasse_Prc As String = "CapRepasse_Prc"
        ''' <summary>
        ''' NumeroBanco_prc and ContaBanco_prc are filled only when the bank is not registered as an
        ''' institution in the system. ContaBanco_prc packs agency, account and check digit into a
        ''' single column.
        ''' </summary>
        Public Const NumeroBanco_prc As String = "NumeroBanco_prc"
        Public Const ContaBanco_prc As String = "ContaBanco_prc"
        Public Const NumPcb_prc As String = "NumPcb_prc"
        Public Const DataSegJuros_prc As String = "DataSegJuros_prc"
        Public Const PorcSegJuros_prc As String = "PorcSegJuros_prc"
        Public Const CarenciaAtraso_prc As String = "CarenciaAtraso_prc"
        Public Const CarenciaAtrasoCorrecao_prc As String = "CarenciaAtrasoCorrecao_prc"
        Public Const CobrarJurosProRata_prc As String = "CobrarJurosProRata_prc"
        Public Const TipoSeguro_prc As String = "TipoSeguro_prc"
        Public Const CobrarJurosProRataPrimeiroMes_prc As String = "CobrarJurosProRataPrimeiroMes_prc"
        Public Const CapDescontoCondicional_prc As String = "CapDescontoCondicional_prc"
        Public Const Renegociada_prc As String = "Renegociada_prc"
        Public Const NumMdrPreferencial_prc As String = "NumMdrPreferencial_prc"
    End Class

    Partial Private Class MyFields

        ''' <summary>
        ''' Número âncora histórico - Prioridade de preenchimento (A).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumVhist_prc As UAUADODB.Field

        ''' <summary>
        ''' Número de parcelamento - Prioridade de preenchimento (A).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumParc_Prc As UAUADODB.Field

        ''' <summary>
        ''' Tipo do parcelamento - Stipulation: D -> Despesas, R -> Receitas - Prioridade de preenchimento (RI).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Tipo_Prc As UAUADODB.Field

        ''' <summary>
        ''' Número da parcela geral - Prioridade de preenchimento (A).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumParcGer_Prc As UAUADODB.Field

        ''' <summary>
        ''' Número da empresa - Prioridade de preenchimento (A).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Empresa_prc As UAUADODB.Field

        ''' <summary>
        ''' Número da obra - Prioridade de preenchimento (A).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Obra_Prc As UAUADODB.Field

        ''' <summary>
        ''' Número do vendedor - Prioridade de preenchimento (RI).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumVend_prc As UAUADODB.Field

        ''' <summary>
        ''' Data de vencimento - Prioridade de preenchimento (RI).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Data_Prc As UAUADODB.Field

        ''' <summary>
        ''' Valor da parcela - Prioridade de preenchimento (RI).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Valor_Prc As UAUADODB.Field

        ''' <summary>
        ''' Situação da parcela. 
        ''' Detalhe: Campo usado internamente pela aplicação. Não utilizar para consulta, inclusão ou alteração de dados
        ''' Stipulation: D -> À receber/pagar, P -> Prorrogada, V -> Cancelada, C -> Cancelada, R -> Realizada, S -> Confirmada, E -> Confirmada, B -> Baixada Automaticamente - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Status_Prc As UAUADODB.Field

        ''' <summary>
        ''' Número da conta bancária - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EmBanco_Prc As UAUADODB.Field

        ''' <summary>
        ''' Origem do lançamento. 
        ''' Detalhe: Campo usado internamente pela aplicação. Não utilizar para consulta, inclusão ou alteração de dados
        ''' Stipulation: L -> Locação, V -> Venda, A -> Ajuste, M -> Manutenção, T -> Despesas de obra, C -> Caução, P -> Propostas - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Origem_Prc As UAUADODB.Field

        ''' <summary>
        ''' Código do cliente - Prioridade de preenchimento (RI).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Cliente_Prc As UAUADODB.Field

        ''' <summary>
        ''' Data da prorrogação - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DataPror_Prc As UAUADODB.Field

        ''' <summary>
        ''' Valor dos juros da parcela - Prioridade de preenchimento (RI).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property JurosParc_Prc As UAUADODB.Field

        ''' <summary>
        ''' Como prorrogar. 
        ''' Detalhe: Campo usado para reparcelar, prolongar etc - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ComoParc_Prc As UAUADODB.Field

        ''' <summary>
        ''' Indexador de reajuste do parcelamento - Prioridade de preenchimento (RI).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IdxReaj_Prc As UAUADODB.Field

        ''' <summary>
        ''' Tipo da amortização. 
        ''' Detalhe: TABELA PRICE, SAC, PERSONALIZADO.
        ''' Stipulation: PRICE -> Price, SAC -> Sac, DEX -> Dex, PER -> Personalizado - Prioridade de preenchimento (RI).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AmortParc_Prc As UAUADODB.Field

        ''' <summary>
        ''' Tipo de cálculo dos juros. 
        ''' Detalhe: Utilizado para definir quando será calculado o valor dos juros da parcela.
        ''' Stipulation: N -> No início das parcelas, S -> No final das parcelas - Prioridade de preenchimento (RI).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BegEndParc_Prc As UAUADODB.Field

        ''' <summary>
        ''' Data de base do índice - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DtIdxParc_Prc As UAUADODB.Field

        ''' <summary>
        ''' Data base dos juros - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DtJurParc_Prc As UAUADODB.Field

        ''' <summary>
        ''' Valor do capital da parcela. 
        ''' Detalhe: Este valor já inclui o acréscimo e desconto, se houver - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Cap_Prc As UAUADODB.Field

        ''' <summary>
        ''' Valor total da parcela. 
        ''' Detalhe: Este valor já inclui o acréscimo, desconto, juros, multa e correção, se houver - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TotParc_Prc As UAUADODB.Field

        ''' <summary>
        ''' Data do último juros da parcela - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DtParc_Prc As UAUADODB.Field

        ''' <summary>
        ''' Valor resíduo que será pago ou recebido após as parcelas - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ValorResiduo_Prc As UAUADODB.Field

        ''' <summary>
        ''' Número do grupo de reajuste - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GrupoIdx_Prc As UAUADODB.Field

        ''' <summary>
        ''' Número do grupo a parcela pertence - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GrupoParc_Prc As UAUADODB.Field

        ''' <summary>
        ''' Situação do processamento da parcela. 
        ''' Detalhe: Campo usado internamente pela aplicação. Não utilizar para consulta, inclusão ou alteração de dados
        ''' Stipulation: D -> Dados originais, O -> Cobrança original, P -> Cobrança feita - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property StatusCbr_Prc As UAUADODB.Field

        ''' <summary>
        ''' Valor da correção monetária com atraso do capital da parcela - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CapCorrecaoAtr_Prc As UAUADODB.Field

        ''' <summary>
        ''' Valor original dos juros da parcela - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CapJuros_Prc As UAUADODB.Field

        ''' <summary>
        ''' Valor original da correção monetária do capital da parcela - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CapCorrecao_Prc As UAUADODB.Field

        ''' <summary>
        ''' Valor original da multa da parcela - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CapMulta_Prc As UAUADODB.Field

        ''' <summary>
        ''' Valor dos juros com atraso do capital da parcela - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CapJurosAtr_Prc As UAUADODB.Field

        ''' <summary>
        ''' Valor original do acréscimo da parcela - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CapAcrescimo_Prc As UAUADODB.Field

        ''' <summary>
        ''' Valor original do desconto da parcela - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CapDesconto_Prc As UAUADODB.Field

        ''' <summary>
        ''' Texto livre - Prioridade de preenchimento (RI).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Anexos_Prc As UAUADODB.Field

        ''' <summary>
        ''' Valor original do desconto antecipado controlado por multa - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CapDescontoAntec_Prc As UAUADODB.Field

        ''' <summary>
        ''' Valor original do custo bancário da parcela - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CapTaxaBol_prc As UAUADODB.Field

        ''' <summary>
        ''' Valor atualizado do custo bancário da parcela - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ValorTaxaBol_prc As UAUADODB.Field

        ''' <summary>
        ''' Número da contra partida do custo bancário - Prioridade de preenchimento (A).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumCtp_prc As UAUADODB.Field

        ''' <summary>
        ''' Sigla da origem do custo - Prioridade de preenchimento (A).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OrigemCusta_prc As UAUADODB.Field

        ''' <summary>
        ''' Informa se será cobrado multa - Stipulation: S -> Sim \String"
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CobrarMulta_prc As UAUADODB.Field

        ''' <summary>
        ''' Informa se será cobrado juros com atraso - Stipulation: S -> Sim \String"
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CobrarJurosAtr_prc As UAUADODB.Field

        ''' <summary>
        ''' Informa se será cobrada taxa adm - Stipulation: S -> Sim \String"
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CobrarTxAdm_prc As UAUADODB.Field

        ''' <summary>
        ''' Informa se será cobrado impostos - Stipulation: S -> Sim \String"
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CobrarImposto_prc As UAUADODB.Field

        ''' <summary>
        ''' Informa se será cobrado correção do mês - Stipulation: S -> Sim \String"
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CobrarCorrecao_prc As UAUADODB.Field

        ''' <summary>
        ''' Informa se será cobrado CPMF - Stipulation: S -> Sim \String"
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CobrarCPMF_prc As UAUADODB.Field

        ''' <summary>
        ''' Informa se será repassato ao locador - Stipulation: S -> Sim \String"
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RepassarLocador_prc As UAUADODB.Field

        ''' <summary>
        ''' Valor atual do desconto do custo - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ValDescontoCusta_prc As UAUADODB.Field

        ''' <summary>
        ''' Valor original do desconto do custo - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CapDescontoCusta_prc As UAUADODB.Field

        ''' <summary>
        ''' Valor atual do cálculo de desconto - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ValDescontoImposto_prc As UAUADODB.Field

        ''' <summary>
        ''' Valor total do grupo - Prioridade de preenchimento (RI).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TotParcGrupo_prc As UAUADODB.Field

        ''' <summary>
        ''' Data de cadastro - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DataCad_Prc As UAUADODB.Field

        ''' <summary>
        ''' Data base dos juros que foram cobrados ou ficarão juros compostos - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DtJurosComJuros_Prc As UAUADODB.Field

        ''' <summary>
        ''' Observações - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Obs_Prc As UAUADODB.Field

        ''' <summary>
        ''' - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DataIniPeriodoAluguel_prc As UAUADODB.Field

        ''' <summary>
        ''' Valor original do repasse ao locador - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CapRepasse_Prc As UAUADODB.Field

        ''' <summary>
        ''' Nome do banco. 
        ''' Detalhe: Campo usado para gravar o nome do banco desde que o mesmo não cadastrado na instituição bancária no UAU - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumeroBanco_prc As UAUADODB.Field

        ''' <summary>
        ''' Número da agência, conta e dígito verificador. 
        ''' Detalhe: Campo usado para gravar o número da agência, conta e dígito verificador desde que o mesmo não cadastrado na instituição bancária no UAU - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ContaBanco_prc As UAUADODB.Field

        ''' <summary>
        ''' Número do pedido de cheque - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumPcb_prc As UAUADODB.Field

        ''' <summary>
        ''' Valor original do seguro com juros - Prioridade de preenchimento (R).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DataSegJuros_prc As UAUADODB.Field


    End Class

End Class
