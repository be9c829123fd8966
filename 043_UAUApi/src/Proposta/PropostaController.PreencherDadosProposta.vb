Imports Talledex.UAU.Repositorio

Namespace Proposta
    Partial Public Class PropostaController

        ''' <summary>
        ''' Maps the current proposal record onto the API proposal, the reverse of
        ''' PreencherDadosPropostaVenda: each column fills its model field, and a null column leaves
        ''' the field at its default. With no record, a model with all defaults is returned.
        ''' </summary>
        Private Function PreencherDadosProposta(propostaVenda As PropostaVenda) As Models.Proposta.Proposta
            Dim proposta As New Models.Proposta.Proposta
            If Not propostaVenda.DefaultView.EOF Then
                Dim campos = propostaVenda.DefaultView.Fields
                If Not IsDBNull(campos("Acrescimo_pven").Value) Then proposta.acrescimo = CDbl(campos("Acrescimo_pven").Value)
                If Not IsDBNull(campos("AntecipaCorrecao_pven").Value) Then proposta.antecipaCorrecao = CByte(campos("AntecipaCorrecao_pven").Value)
                If Not IsDBNull(campos("AntecipaJurosLinear_pven").Value) Then proposta.antecipaJurosLinear = CBool(campos("AntecipaJurosLinear_pven").Value)
                If Not IsDBNull(campos("AnteciparCorrecaoProxPer_pven").Value) Then proposta.anteciparCorrecaoAniverCont = CBool(campos("AnteciparCorrecaoProxPer_pven").Value)
                If Not IsDBNull(campos("AplicacaoJuros_pven").Value) Then proposta.AplicacaoJurosRec = CByte(campos("AplicacaoJuros_pven").Value)
                If Not IsDBNull(campos("ApoliceSegIncendio_pven").Value) Then proposta.numApoliceSeguroIncendio = CStr(campos("ApoliceSegIncendio_pven").Value)
                If Not IsDBNull(campos("AteHabiteSe_pven").Value) Then proposta.AteHabiteSe = CBool(campos("AteHabiteSe_pven").Value)
                If Not IsDBNull(campos("Atividade_pven").Value) Then proposta.atividade = CByte(campos("Atividade_pven").Value)
                If Not IsDBNull(campos("CarenciaAtrasoCorrecao_pven").Value) Then proposta.carenciaAtrasoCorrecao = CShort(campos("CarenciaAtrasoCorrecao_pven").Value)
                If Not IsDBNull(campos("CarenciaAtraso_pven").Value) Then proposta.qtdeDiasCarenciaAtraso = CShort(campos("CarenciaAtraso_pven").Value)
                If Not IsDBNull(campos("CobrarImposto_pven").Value) Then proposta.cobrarImposto = CByte(campos("CobrarImposto_pven").Value)
                If Not IsDBNull(campos("CobrarJurosRecPosChave_pven").Value) Then proposta.cobrarJurosRecPosChave = CByte(campos("CobrarJurosRecPosChave_pven").Value)
                If Not IsDBNull(campos("CobrarTaxaAdm_pven").Value) Then proposta.cobrarTaxaAdmin = CByte(campos("CobrarTaxaAdm_pven").Value)
                If Not IsDBNull(campos("CobrarTaxaBol_pven").Value) Then proposta.cobrarTaxaBoleto = CByte(campos("CobrarTaxaBol_pven").Value)
                If Not IsDBNull(campos("CodDvg_pven").Value) Then proposta.codVeiculoDivulgacao = CShort(campos("CodDvg_pven").Value)
                If Not IsDBNull(campos("CodHrq_pven").Value) Then proposta.codigoHierarquia = CInt(campos("CodHrq_pven").Value)
                If Not IsDBNull(campos("CodPesVendedor_pven").Value) Then proposta.codigoVendedor = CInt(campos("CodPesVendedor_pven").Value)
                If Not IsDBNull(campos("ContratoCEF_pven").Value) Then proposta.numContratoCEF = CStr(campos("ContratoCEF_pven").Value)
                If Not IsDBNull(campos("CorrecaoAtr_pven").Value) Then proposta.correcaoAtraso = CByte(campos("CorrecaoAtr_pven").Value)
                If Not IsDBNull(campos("CorrecaoAtrasoPerson_pven").Value) Then proposta.correcaoAtrasoPerson = CBool(campos("CorrecaoAtrasoPerson_pven").Value)
                If Not IsDBNull(campos("CorrecaoCrescente_pven").Value) Then proposta.correcaoCrescente = CBool(campos("CorrecaoCrescente_pven").Value)
                If Not IsDBNull(campos("CorrecaoProRata_pven").Value) Then proposta.correcaoProRata = CByte(campos("CorrecaoProRata_pven").Value)
                If Not IsDBNull(campos("DataAprov_pven").Value) Then proposta.dataAprovouProposta = CDate(campos("DataAprov_pven").Value)
                If Not IsDBNull(campos("DataBaseResiduo_pven").Value) Then proposta.dataBaseResiduo = CDate(campos("DataBaseResiduo_pven").Value)
                If Not IsDBNull(campos("DataCancel_pven").Value) Then proposta.datacancelamentoProposta = CDate(campos("DataCancel_pven").Value)
                If Not IsDBNull(campos("DataConf_pven").Value) Then proposta.dataConfirmacaoProposta = CDate(campos("DataConf_pven").Value)
                If Not IsDBNull(campos("DataFianca_pven").Value) Then proposta.dataFianca = CDate(campos("DataFianca_pven").Value)
                If Not IsDBNull(campos("DataFimContrato_pven").Value) Then proposta.dataFimContrato = CDate(campos("DataFimContrato_pven").Value)
                If Not IsDBNull(campos("DataIniContrato_pven").Value) Then proposta.dataIniContrato = CDate(campos("DataIniContrato_pven").Value)
                If Not IsDBNull(campos("DataProposta_pven").Value) Then proposta.dataProposta = CDate(campos("DataProposta_pven").Value)
                If Not IsDBNull(campos("DataVencSegIncendio_pven").Value) Then proposta.dataSeguroIncendio = CDate(campos("DataVencSegIncendio_pven").Value)
                If Not IsDBNull(campos("Desconto_pven").Value) Then proposta.desconto = CDbl(campos("Desconto_pven").Value)
                If Not IsDBNull(campos("DiaRepasse_pven").Value) Then proposta.diaRepasseAluguel = CByte(campos("DiaRepasse_pven").Value)
                If Not IsDBNull(campos("Empresa_pven").Value) Then proposta.codigoEmpresa = CShort(campos("Empresa_pven").Value)
                If Not IsDBNull(campos("GerarResiduo_pven").Value) Then proposta.gerarResiduo = CByte(campos("GerarResiduo_pven").Value)
                If Not IsDBNull(campos("HistLancJurosCorrecao_pven").Value) Then proposta.historicoLancJurosCorrecao = CStr(campos("HistLancJurosCorrecao_pven").Value)
                If Not IsDBNull(campos("HistLancRec_pven").Value) Then proposta.historicoParcRecebidas = CStr(campos("HistLancRec_pven").Value)
                If Not IsDBNull(campos("HistLanc_pven").Value) Then proposta.hitoricoLancamento = CStr(campos("HistLanc_pven").Value)
                If Not IsDBNull(campos("IndicPrecoPreObra_pven").Value) Then proposta.IndicePrecoPreObraRec = CByte(campos("IndicPrecoPreObra_pven").Value)
                If Not IsDBNull(campos("IndicePrecoPosObra_pven").Value) Then proposta.IndicePrecoPosObraRec = CByte(campos("IndicePrecoPosObra_pven").Value)
                If Not IsDBNull(campos("JurContrato_pven").Value) Then proposta.jurosContrato = CByte(campos("JurContrato_pven").Value)
                If Not IsDBNull(campos("JuroAtrasoMensal_pven").Value) Then proposta.juroAtrasoMensal = CBool(campos("JuroAtrasoMensal_pven").Value)
                If Not IsDBNull(campos("JurosAnualPercent_pven").Value) Then proposta.JurosAnualPercentualRec = CDbl(campos("JurosAnualPercent_pven").Value)
                If Not IsDBNull(campos("JurosAnual_pven").Value) Then proposta.jurosAnual = CByte(campos("JurosAnual_pven").Value)
                If Not IsDBNull(campos("Juros_pven").Value) Then proposta.juros = CDbl(campos("Juros_pven").Value)
                If Not IsDBNull(campos("MetodoAmortizacao_pven").Value) Then proposta.MetodoAmortizacaoRec = CByte(campos("MetodoAmortizacao_pven").Value)
                If Not IsDBNull(campos("MultaFracionada_pven").Value) Then proposta.multaFracionada = CBool(campos("MultaFracionada_pven").Value)
                If Not IsDBNull(campos("Multa_pven").Value) Then proposta.multa = CDbl(campos("Multa_pven").Value)
                If Not IsDBNull(campos("NomeSegIncendio_pven").Value) Then proposta.nomeSeguradora = CStr(campos("NomeSegIncendio_pven").Value)
                If Not IsDBNull(campos("NumComissao_pven").Value) Then proposta.numComissao = CShort(campos("NumComissao_pven").Value)
                If Not IsDBNull(campos("NumCsf_pven").Value) Then proposta.numServicoFiscal = CInt(campos("NumCsf_pven").Value)
                If Not IsDBNull(campos("NumFin_pven").Value) Then proposta.numFinalidade = CShort(campos("NumFin_pven").Value)
                If Not IsDBNull(campos("NumPcb_pven").Value) Then proposta.numPadraoCobranca = CInt(campos("NumPcb_pven").Value)
                If Not IsDBNull(campos("NumPptCliente_pven").Value) Then proposta.codigoCliente = CInt(campos("NumPptCliente_pven").Value)
                If Not IsDBNull(campos("NumProp_pven").Value) Then proposta.numProposta = CInt(campos("NumProp_pven").Value)
                If Not IsDBNull(campos("NumRet_pven").Value) Then proposta.numTributacaoRET = CShort(campos("NumRet_pven").Value)
                If Not IsDBNull(campos("Obra_pven").Value) Then proposta.codigoObra = CStr(campos("Obra_pven").Value)
                If Not IsDBNull(campos("Obs_pven").Value) Then proposta.observacao = CStr(campos("Obs_pven").Value)
                If Not IsDBNull(campos("PeriodoMesJuros_pven").Value) Then proposta.periodoMesJuros = CShort(campos("PeriodoMesJuros_pven").Value)
                If Not IsDBNull(campos("PeriodoMesReajuste_pven").Value) Then proposta.periodoMesReajuste = CShort(campos("PeriodoMesReajuste_pven").Value)
                If Not IsDBNull(campos("Periodo_pven").Value) Then proposta.periodoValidade = CInt(campos("Periodo_pven").Value)
                If Not IsDBNull(campos("PlanoIndexador_pven").Value) Then proposta.planoIndexador = CByte(campos("PlanoIndexador_pven").Value)
                If Not IsDBNull(campos("PorcOportunidade_pven").Value) Then proposta.procOportunidade = CDbl(campos("PorcOportunidade_pven").Value)
                If Not IsDBNull(campos("RET_pven").Value) Then proposta.tributadoRET = CBool(campos("RET_pven").Value)
                If Not IsDBNull(campos("ReajusteAnual_pven").Value) Then proposta.reajusteAnual = CByte(campos("ReajusteAnual_pven").Value)
                If Not IsDBNull(campos("RetroagirIdx_pven").Value) Then proposta.numMesRetroagirIdx = CShort(campos("RetroagirIdx_pven").Value)
                If Not IsDBNull(campos("SPEDPisCofins_pven").Value) Then proposta.spedPisCofins = CBool(campos("SPEDPisCofins_pven").Value)
                If Not IsDBNull(campos("StatusAprov_pven").Value) Then proposta.statusAprovacaoProposta = CByte(campos("StatusAprov_pven").Value)
                If Not IsDBNull(campos("Status_pven").Value) Then proposta.statusProposta = CByte(campos("Status_pven").Value)
                If Not IsDBNull(campos("TermoReserva_pven").Value) Then proposta.TermoReserva = CByte(campos("TermoReserva_pven").Value)
                If Not IsDBNull(campos("TipoContrato_pven").Value) Then proposta.TipoContratoRec = CByte(campos("TipoContrato_pven").Value)
                If Not IsDBNull(campos("TipoFianca_pven").Value) Then proposta.tipoFianca = CByte(campos("TipoFianca_pven").Value)
                If Not IsDBNull(campos("TipoVenda_pven").Value) Then proposta.tipoContrato = CByte(campos("TipoVenda_pven").Value)
                If Not IsDBNull(campos("UsrAprov_pven").Value) Then proposta.usurAprovouProposta = CStr(campos("UsrAprov_pven").Value)
                If Not IsDBNull(campos("UsrCad_pven").Value) Then proposta.usuarioCadastro = CStr(campos("UsrCad_pven").Value)
                If Not IsDBNull(campos("UsrCancel_pven").Value) Then proposta.usrCancelouProposta = CStr(campos("UsrCancel_pven").Value)
                If Not IsDBNull(campos("UsrConf_pven").Value) Then proposta.usrConfirmouProposta = CStr(campos("UsrConf_pven").Value)
                If Not IsDBNull(campos("UtilizarDescUltimaParc_pven").Value) Then proposta.UtilizarDescontoUltimaParc = CBool(campos("UtilizarDescUltimaParc_pven").Value)
                If Not IsDBNull(campos("ValFianca_pven").Value) Then proposta.valorFianca = CDbl(campos("ValFianca_pven").Value)
                If Not IsDBNull(campos("ValSegIncendio_pven").Value) Then proposta.valorSeguroIncendio = CDbl(campos("ValSegIncendio_pven").Value)
                If Not IsDBNull(campos("ValorTot_pven").Value) Then proposta.valorTotalProposta = CDbl(campos("ValorTot_pven").Value)
                If Not IsDBNull(campos("ZerarCorrecaoNegativa_pven").Value) Then proposta.zerarCorrecaoNegativa = CBool(campos("ZerarCorrecaoNegativa_pven").Value)
            End If
            Return proposta
        End Function

    End Class
End Namespace
