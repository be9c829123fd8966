' Declares the nested enumerations of one class and holds no logic: its single method has an empty
' body, and the types are reached through the class name without making an instance. One group
' lists what the names call Excel sheets and, for each sheet, its fields in column order. Those
' column enumerations start at 1 and count up by one, and each ends with a TotalColunas alias
' equal to its last real member. The other group gives stored codes for commission, sale, unit,
' contract and installment options. Many of these carry XmlEnum attributes whose text matches the
' numeric value, which fixes how XmlSerializer writes them.
Namespace UAUApi.Models.Venda
    ''' <summary>
    ''' Classe criada para manter organizado todos os enumeradores relacionado ao modulo de venda()
    ''' Ajuda a melhorar o fonte
    ''' </summary>
    ''' <remarks>
    ''' 1/dez/2024
    ''' </remarks>
    Public Class EnumeradoresVenda
        Public Sub Inicializacao()
        End Sub
#Region "Enumeradores"
#Region "PlanilhaExcel"
        ''' <summary>
        ''' No member sets a value, so VB numbers them from Vendas = 0 up to VendasVinculo = 14 in
        ''' the order written. Any code that stores or indexes by the integer depends on that order,
        ''' so a new sheet belongs at the end; putting one in the middle would renumber every sheet
        ''' after it.
        ''' </summary>
        Public Enum PlanilhasExcel
            Vendas
            ContasReceber
            ItensVenda
            PlanoIndexador
            VendaClientes
            Recebidas
            Recebimentos
            Comentarios
            ControleComissao
            VendasSeguro
            VendaImposto
            DescontoCondicionalVinculado
            DescontoCustas
            VendaDescontoImposto
            VendasVinculo
        End Enum

        Public Enum CamposAbaVendasExcel
            ''' <summary>
            ''' Numbering starts at 1 rather than the VB default of 0, and each member that follows
            ''' is one more than the one above it. Blank lines and changes of suffix do not restart
            ''' the count. Inserting a member anywhere shifts every later value by one, so code that
            ''' reads a column by these numbers would then get its neighbour.
            ''' </summary>
            Empresa_Ven = 1
            Obra_Ven
            Num_Ven
            TipoVenda_Ven
            Vendedor_Ven
            Cliente_Ven
            Data_Ven
            Acrescimo_Ven
            Desconto_Ven
            ValProvisaoCurto_Ven
            ValProvisaoLongo_Ven
            Status_Ven
            DiaRepasse_Ven
            JurContrato_Ven
            AntecipaJurosLinear_Ven
            PlanoIndexador_Ven
            CorrecaoProRata_Ven
            CorrecaoCrescente_Ven
            ReajusteAnual_Ven
            GerarResiduo_Ven
            DataBaseResiduo_Ven
            AntecipaCorrecao_Ven
            RetroagirIdx_Ven
            ZerarCorrecaoNegativa_Ven
            PeriodoMesReajuste_Ven
            CarenciaAtraso_Ven
            CarenciaAtrasoCorrecao_Ven
            CorrecaoAtr_Ven
            CobrarJurosRecPosChave_Ven
            CobrarTaxaBol_Ven
            MultaFracionada_Ven
            JuroAtrasoMensal_Ven
            Juros_Ven
            Multa_Ven
            DataIniContrato_Ven
            DataFimContrato_Ven
            SPEDPisCofins_Ven
            CorrecaoAtrasoPerson_Ven
            ContratoCEF_Ven
            DataCancel_Ven
            CpfCnpjVendedor_Ven
            TipoPesVendedor_Ven
            JurosAnual_Ven
            PeriodoMesJuros_Ven
            User_Ven
            ValPrestServico_Ven
            AnteciparCorrecaoProxPer_Ven

            ''' <summary>
            ''' Still part of the same sequence: CodAtividade_Vsh is 48, right after
            ''' AnteciparCorrecaoProxPer_Ven at 47, and ValBaseFPP_vsh ends this block at 57.
            ''' </summary>
            CodAtividade_Vsh
            ContratoCto_Vsh
            BaseAluguelPercentual_Vsh
            Area_Vsh
            Frente_Vsh
            Profundidade_Vsh
            NumLocal_Vsh
            AluguelPercent_Vsh
            TipoReceitaInformada_Vsh
            ValBaseFPP_vsh

            ''' <summary>
            ''' ValorTot_Ven takes 58, right after ValBaseFPP_vsh, and the block runs to
            ''' CodigoUltimaManutencao at 90.
            ''' </summary>
            ValorTot_Ven
            IntExt_Ven
            StatusEscritura_Ven
            StatusCobranca_Ven
            DataCessao_Ven
            CodDvg_Ven
            NumFin_Ven
            DataCad_Ven
            TipoFianca_Ven
            Txt1Fianca_Ven
            Txt2Fianca_Ven
            Txt3Fianca_Ven
            DataFianca_Ven
            ValFianca_Ven
            NomeSegIncendio_Ven
            ApoliceSegIncendio_Ven
            ValSegIncendio_Ven
            DataVencSegIncendio_Ven
            HistLanc_Ven
            HistLancRec_Ven
            HistLancJurosCorrecao_Ven
            Atividade_Ven
            ValProvisaoCurtoBaixa_Ven
            ValProvisaoLongoBaixa_Ven
            ValProvisaoCurtoCessao_Ven
            HistLancBaixaProvisao_Ven
            ValDescontoImposto_Ven
            ValProvisaoLongoCessao_Ven
            CapProvisaoCurtoBaixa_Ven
            CapProvisaoLongoBaixa_Ven
            CapProvisaoCurto_Ven
            CapProvisaoLongo_Ven
            CodigoUltimaManutencao

            ''' <summary>
            ''' Ret_ven is 91, NumRet_ven 92 and NumCsf_ven 93, the last real column of this sheet.
            ''' </summary>
            Ret_ven
            NumRet_ven
            NumCsf_ven

            ''' <summary>
            ''' Alias with the same value as NumCsf_ven, 93, which is also the column count because
            ''' numbering starts at 1. A member added after NumCsf_ven needs this line changed as
            ''' well, or the count stays at 93 and the new column is left out. Because two names
            ''' share 93, Enum.ToString or GetName on that value may return either name.
            ''' </summary>
            TotalColunas = NumCsf_ven
        End Enum

        Public Enum CamposAbaContasReceberExcel
            ''' <summary>
            ''' Same 1-based scheme: Empresa_Prc is 1, CapTaxaBol_Prc is 56, and
            ''' DataIniPeriodoAluguel_prc, set apart by a blank line, is 57.
            ''' </summary>
            Empresa_Prc = 1
            Obra_Prc
            NumVend_Prc
            NumParc_Prc
            NumParcGer_Prc
            Tipo_Prc
            Data_Prc
            Valor_Prc
            ComoParc_Prc
            JurosParc_Prc
            AmortParc_Prc
            BegEndParc_Prc
            DtIdxParc_Prc
            DtJurParc_Prc
            DtParc_Prc
            TotParcGrupo_Prc
            TotParc_Prc
            GrupoIdx_Prc
            DtJurosComJuros_Prc
            IdxReaj_Prc
            NumPcb_Prc
            ValorResiduo_Prc
            DataSegJuros_Prc
            PorcSegJuros_Prc
            CobrarCorrecao_Prc
            CobrarImposto_Prc
            CobrarJurosAtr_Prc
            CobrarMulta_Prc
            Obs_Prc
            OrigemCusta_Prc
            NumCtp_Prc
            CobrarTxAdm_Prc
            RepassarLocador_Prc
            CarenciaAtraso_Prc
            CarenciaAtrasoCorrecao_Prc
            CobrarJurosProRata_Prc
            TipoSeguro_Prc
            CobrarJurosProRataPrimeiroMes_Prc
            Origem_Prc
            ValorTaxaBol_Prc
            DataPror_Prc
            ValDescontoImposto_Prc
            ValDescontoCusta_Prc
            Cap_Prc
            CapAcrescimo_Prc
            CapCorrecao_Prc
            CapCorrecaoAtr_Prc
            CapDesconto_Prc
            CapDescontoAntec_Prc
            CapDescontoCondicional_Prc
            CapDescontoCusta_Prc
            CapJuros_Prc
            CapJurosAtr_Prc
            CapMulta_Prc
            CapRepasse_Prc
            CapTaxaBol_Prc

            DataIniPeriodoAluguel_prc

            ''' <summary>
            ''' Equals 57, the number of columns in this sheet. It must move if a column is added
            ''' after DataIniPeriodoAluguel_prc.
            ''' </summary>
            TotalColunas = DataIniPeriodoAluguel_prc
        End Enum

        Public Enum CamposAbaItensVendaExcel
            Empresa_Itv = 1
            Obra_Itv
            NumVend_Itv
            Produto_Itv
            CodPerson_Itv
            PrecoProc_Itv
            Qtde_Itv
            ValComissaoDir_Itv
            PorcentComissao_Itv
            ''' <summary>
            ''' Nine columns, from Empresa_Itv = 1 to PorcentComissao_Itv = 9, so TotalColunas is 9.
            ''' </summary>
            TotalColunas = PorcentComissao_Itv
        End Enum

        Public Enum CamposAbaPlanoIndexadorExcel
            Empresa_Pidx = 1
            ObraVen_Pidx
            NumVen_Pidx
            Data_Pidx
            IdxReaj_Pidx
            GrupoIdx_Pidx
            ''' <summary>
            ''' Six columns, from Empresa_Pidx = 1 to GrupoIdx_Pidx = 6.
            ''' </summary>
            TotalColunas = GrupoIdx_Pidx
        End Enum

        Public Enum CamposAbaVendaClientesExcel
            Empresa_CVen = 1
            Obra_CVen
            Num_CVen
            Cliente_CVen
            Tipo_CVen
            PorcTitular_CVen
            EmiteBoleto_CVen
            CpfCnpjCliente_CVen
            TipoPesCliente_CVen
            ''' <summary>
            ''' Nine columns, ending with TipoPesCliente_CVen = 9.
            ''' </summary>
            TotalColunas = TipoPesCliente_CVen
        End Enum

        Public Enum CamposAbaRecebidasExcel
            ''' <summary>
            ''' The blocks set apart by blank lines keep counting from this 1. UserDesc_Rec is 51,
            ''' Cap_Rec 52, CapTaxaBol_Rec 64, ValDescontoCustaConf_Rec 65, VlAcresConf_Rec 69,
            ''' VlMultaConf_Rec 80 and OrigParc_Rec 81.
            ''' </summary>
            Empresa_Rec = 1
            Obra_Rec
            NumVend_Rec
            NumParc_Rec
            NumParcGer_Rec
            Tipo_Rec
            Data_Rec
            Valor_Rec
            VlJurosParc_Rec
            VlCorrecao_Rec
            VlMulta_Rec
            VlCorrecaoAtr_Rec
            VlJuros_Rec
            VlDesconto_Rec
            VlAcres_Rec
            DataVenci_Rec
            JurosParc_Rec
            ComoParc_Rec
            IdxReaj_Rec
            AmortParc_Rec
            BegEndParc_Rec
            DtIdxParc_Rec
            DtJurParc_Rec
            TotParcGrupo_Rec
            TotParc_Rec
            DtParc_Rec
            GrupoIdx_Rec
            DtJurosComJuros_Rec
            DtCalReaj_Rec
            NumPcb_Rec
            ValorResiduo_Rec
            DataSegJuros_Rec
            PorcSegJuros_Rec
            CobrarCorrecao_Rec
            CobrarImposto_Rec
            CobrarJurosAtr_Rec
            CobrarMulta_Rec
            CobrarTxAdm_Rec
            NumCtp_Rec
            Obs_Rec
            OrigemCusta_Rec
            RepassarLocador_Rec
            CarenciaAtraso_Rec
            CarenciaAtrasoCorrecao_Rec
            CobrarJurosProRata_Rec
            TipoSeguro_Rec
            CobrarJurosProRataPrimeiroMes_Rec
            ValDescontoCondicional_Rec
            ValDescontoCondicionalConf_Rec
            User_Rec
            UserDesc_Rec

            Cap_Rec
            CapAcrescimo_Rec
            CapCorrecao_Rec
            CapCorrecaoAtr_Rec
            CapDesconto_Rec
            CapDescontoAntec_Rec
            CapDescontoCondicional_Rec
            CapDescontoCusta_Rec
            CapJuros_Rec
            CapJurosAtr_Rec
            CapMulta_Rec
            CapRepasse_Rec
            CapTaxaBol_Rec

            ValDescontoCustaConf_Rec
            ValDescontoCusta_Rec
            ValDescontoImpostoConf_Rec
            ValDescontoImposto_Rec

            VlAcresConf_Rec
            VlCorrecaoAtrConf_Rec
            VlCorrecaoConf_Rec
            ValorConf_Rec
            VlCorrecaoEmbConf_Rec
            VlCorrecaoEmb_Rec
            VlDescontoConf_Rec
            VlJurosConf_Rec
            VlJurosParcConf_Rec
            VlJurosParcEmbConf_Rec
            VlJurosParcEmb_Rec
            VlMultaConf_Rec

            OrigParc_Rec

            DataIniPeriodoAluguel_rec

            ''' <summary>
            ''' Equals DataIniPeriodoAluguel_rec, 82, the largest column count among these sheets
            ''' after the sales sheet's 93.
            ''' </summary>
            TotalColunas = DataIniPeriodoAluguel_rec
        End Enum

        Public Enum CamposAbaRecebimentosExcel
            Empresa_Rpd = 1
            Obra_Rpd
            NumVend_Rpd
            NumParc_Rpd
            NumParcGer_Rpd
            Tipo_Rpd
            TipoRpg_Rpd
            PercentValor_Rpd
            ProrrogaChq_Rpd
            DescTit_Rpd
            BancoDep_Rpd
            AgenciaDep_Rpd
            ContaDep_Rpd
            DataDep_Rpd
            Conciliado_Rpd
            DataConciliacao_Rpd
            Cheque_Rpd
            BancoChq_Rpd
            AgenciaChq_Rpd
            ContaChq_Rpd
            DataCad_Rpd
            UserResp_Rpd
            User_Rpd
            DataDev_Rpd
            PercentPrinc_Rpd
            PercentCorr_Rpd
            PercentCorrEmb_Rpd
            PercentCorrAtr_Rpd
            PercentJurComp_Rpd
            PercentJurCompEmb_Rpd
            PercentJurAtr_Rpd
            PercentMultaAtr_Rpd
            PercentAcres_Rpd
            PercentDesc_Rpd
            PercentDescAntec_Rpd
            PercentDescontoCusta_Rpd
            PercentDescontoImposto_Rpd
            PercentDescontoCondicional_rpd
            PercentTaxaBol_Rpd
            HistLancRec_Rpd
            ''' <summary>
            ''' Forty columns, from Empresa_Rpd = 1 to HistLancRec_Rpd = 40.
            ''' </summary>
            TotalColunas = HistLancRec_Rpd
        End Enum

        Public Enum CamposAbaComentariosExcel
            ''' <summary>
            ''' These members carry no suffix, unlike the other column enumerations, so code naming
            ''' them cannot use the suffix pattern of the other sheets.
            ''' </summary>
            Empresa = 1
            Obra
            NumeroVenda
            Comentario
            Usuario
            DataHoraCadastro
            ''' <summary>
            ''' Six columns, ending at DataHoraCadastro = 6.
            ''' </summary>
            TotalColunas = DataHoraCadastro
        End Enum

        Public Enum CamposAbaControleComissaoExcel
            Empresa_Ctrc = 1
            Obra_Ctrc
            NumVend_Ctrc
            CodPes_Ctrc
            CodCargo_Ctrc
            ValComissao_Ctrc
            DataPgto_Ctrc
            PorcentVenda_Ctrc
            Status_Ctrc
            GerarProcesso_Ctrc
            DataLiberacao_Ctrc
            UsrPagou_Ctrc
            UsrCancelou_Ctrc
            DataCancelou_Ctrc
            Obs_Ctrc
            DataAcrescimo_Ctrc
            UsrAcrescimo_Ctrc
            ValAcrescimo_Ctrc
            DataDesconto_Ctrc
            UsrDesconto_Ctrc
            ValDesconto_Ctrc
            PgtoDireto_Ctrc
            TipoLanc_Ctrc
            CpfCnpjVendedor_Ctrc
            TipoPesVendedor_Ctrc
            UsrLiberacao_Ctrc
            EmpresaBanco_Ctrc
            NumeroBanco_Ctrc
            ContaBanco_Ctrc
            DataPrevPgto_Ctrc
            ''' <summary>
            ''' Thirty columns, ending at DataPrevPgto_Ctrc = 30.
            ''' </summary>
            TotalColunas = DataPrevPgto_Ctrc
        End Enum

        Public Enum CamposAbaVendasSeguroExcel
            Empresa_Vseg = 1
            Obra_Vseg
            NumVend_Vseg
            Tipo_Vseg
            PorTaxa_Vseg
            Valor_Vseg
            Cap_Vseg
            UsrCad_Vseg
            DataCad_Vseg
            ''' <summary>
            ''' Nine columns, ending at DataCad_Vseg = 9.
            ''' </summary>
            TotalColunas = DataCad_Vseg
        End Enum

        Public Enum CamposAbaVendaImpostoExcel
            Empresa_Vimp = 1
            Obra_Vimp
            NumVend_Vimp
            CodDescCon_Vimp
            CAP_Vimp
            ValBase_Vimp
            PorcImposto_Vimp
            HistLanc_Vimp
            ''' <summary>
            ''' Eight columns, ending at HistLanc_Vimp = 8.
            ''' </summary>
            TotalColunas = HistLanc_Vimp
        End Enum

        Public Enum CamposAbaDescontoCondicionalVinculadoExcel
            Empresa_Dcv = 1
            Obra_Dcv
            NumVend_Dcv
            NumParc_Dcv
            NumParcGer_Dcv
            Tipo_Dcv
            TipoValor_Dcv
            Valor_Dcv
            ReferenciaDataLimite_Dcv
            Dia_Dcv
            UsrCad_Dcv
            DataCad_Dcv
            ''' <summary>
            ''' Twelve columns, ending at DataCad_Dcv = 12.
            ''' </summary>
            TotalColunas = DataCad_Dcv
        End Enum

        Public Enum CamposAbaDescontoCustasExcel
            Empresa_Dct = 1
            Obra_Dct
            NumVend_Dct
            NumParc_Dct
            NumParcGer_Dct
            Tipo_Dct
            Num_Dct
            ValCustas_Dct
            UsrCad_Dct
            DataCad_Dct
            NumCtp_Dct
            CobrarTxAdm_Dct
            RepassarLocador_Dct
            CobrarCPMF_Dct
            Obs_Dct
            CapRepasse_Dct
            ''' <summary>
            ''' Sixteen columns, ending at CapRepasse_Dct = 16.
            ''' </summary>
            TotalColunas = CapRepasse_Dct
        End Enum

        Public Enum CamposAbaVendaDescontoImpostoExcel
            Empresa_Vdi = 1
            Obra_Vdi
            NumVend_Vdi
            NumParc_Vdi
            NumParcGer_Vdi
            TipoParc_Vdi
            CodDescCon_Vdi
            CAP_Vdi
            ValBase_Vdi
            PorcImposto_Vdi
            HistLanc_Vdi
            ''' <summary>
            ''' Eleven columns, ending at HistLanc_Vdi = 11.
            ''' </summary>
            TotalColunas = HistLanc_Vdi
        End Enum

        Public Enum CamposAbaVendasVinculoExcel
            ''' <summary>
            ''' Positions 1 to 3 hold the Link fields and positions 4 to 6 hold the same three
            ''' fields without Link. Swapping the two groups would swap which value is read for
            ''' each.
            ''' </summary>
            EmpresaLink_Vvc = 1
            ObraLink_Vvc
            NumVendLink_Vvc
            Empresa_Vvc
            Obra_Vvc
            NumVend_Vvc
            UsrCad_Vvc
            DataCad_Vvc
            ''' <summary>
            ''' Eight columns, ending at DataCad_Vvc = 8.
            ''' </summary>
            TotalColunas = DataCad_Vvc
        End Enum

        Public Enum CamposAbaProrrogacoesExcel
            Empresa_ProR = 1
            Obra_ProR
            NumVend_ProR
            NumParc_ProR
            NumParcGer_ProR
            Tipo_ProR

            ''' <summary>
            ''' Continues after Tipo_ProR at 6, so Chave_ProR is 7 and Usuario_ProR is 11.
            ''' </summary>
            Chave_ProR
            TipoPror_ProR
            NumProrrog_ProR
            Data_ProR
            Usuario_ProR

            ''' <summary>
            ''' Eleven columns, equal to Usuario_ProR.
            ''' </summary>
            TotalColunas = Usuario_ProR
        End Enum

#End Region

#End Region



#Region "Codigos"
        ''' <summary>
        ''' Ele pode ser utilizado tanto para pagar por fora ou cheque devolvido:
        ''' Caso existam cheques devolvidos, o sistema não pagará comissão dessa parcela quitada com cheque devolvido.
        ''' O ideal é que essas parcelas sejam adicionadas a esse status as despesas geradas referente ao cheque devolvido. (Res-0321/19)
        ''' 
        ''' Na hora do calculo do cdc, o calculo tem que ser excecao AFETAATRASOVENDA
        ''' </summary>
        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum StatusComissao
            ''' <summary>
            ''' Each XmlEnum text matches the member's value, so XmlSerializer writes and reads "0"
            ''' to "4" instead of the member names. Renaming a member leaves the XML unchanged, but
            ''' changing a number needs the matching text changed too. A field of this type left
            ''' unset holds 0, which is NaoLiberado.
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> NaoLiberado = 0
            <System.Xml.Serialization.XmlEnum("1")> Liberado = 1
            <System.Xml.Serialization.XmlEnum("2")> Pago = 2
            <System.Xml.Serialization.XmlEnum("3")> Cancelado = 3
            <System.Xml.Serialization.XmlEnum("4")> Bloqueado = 4
        End Enum

        ''' <summary>
        ''' Only 0 and 1 are defined, written as the same digits in XML. Any other integer cast to
        ''' this type is accepted by VB but has no name, and Enum.IsDefined returns False for it.
        ''' </summary>
        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum TipoLancamentoDoControleDeComissao
            <System.Xml.Serialization.XmlEnum("0")> Comissao = 0
            <System.Xml.Serialization.XmlEnum("1")> Bonificacao = 1
        End Enum

        ''' <summary>
        ''' Direto is 0, the default value of any field of this type. A value that was never
        ''' assigned therefore reads as Direto rather than as missing.
        ''' </summary>
        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum TipoDePagamentoDaComissao
            <System.Xml.Serialization.XmlEnum("0")> Direto = 0
            <System.Xml.Serialization.XmlEnum("1")> Indireto = 1
        End Enum

        ''' <summary>
        ''' Utilizado no relatorio de vendas e em funcoes internas
        ''' Do staus da venda, nao pode confundir com o status da intencao de venda
        ''' </summary>
        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum StatusDaVenda
            ''' <summary>
            ''' Member names repeat in StatusDaPersonalizacao with other numbers: Quitada is 3 here
            ''' and 4 there, and EmAcerto is 4 here and 9 there. Converting between the two types by
            ''' integer cast would turn Quitada (3) into EmProposta (3), so match such values by
            ''' name.
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> Normal = 0
            <System.Xml.Serialization.XmlEnum("1")> Cancelada = 1
            <System.Xml.Serialization.XmlEnum("2")> Alterada = 2
            <System.Xml.Serialization.XmlEnum("3")> Quitada = 3
            <System.Xml.Serialization.XmlEnum("4")> EmAcerto = 4
        End Enum

        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum StatusDaPersonalizacao
            ''' <summary>
            ''' Eleven members, 0 to 10, each written in XML as its number. The default 0 is
            ''' Disponivel.
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> Disponivel = 0
            <System.Xml.Serialization.XmlEnum("1")> Vendida = 1
            <System.Xml.Serialization.XmlEnum("2")> Reservado = 2
            <System.Xml.Serialization.XmlEnum("3")> EmProposta = 3
            <System.Xml.Serialization.XmlEnum("4")> Quitada = 4
            <System.Xml.Serialization.XmlEnum("5")> Escriturada = 5
            <System.Xml.Serialization.XmlEnum("6")> EmVenda = 6
            <System.Xml.Serialization.XmlEnum("7")> Suspensa = 7
            <System.Xml.Serialization.XmlEnum("8")> ForaDeVenda = 8
            <System.Xml.Serialization.XmlEnum("9")> EmAcerto = 9
            <System.Xml.Serialization.XmlEnum("10")> Dacao = 10
        End Enum

        Public Enum IntencoesDeVenda
            ''' <summary>
            ''' Values are set by hand and skip numbers, for example 7 to 9 and 11 to 14, and no
            ''' member is 0. An unset field of this type holds 0, which matches no name. There are
            ''' no XmlEnum attributes, so XmlSerializer would write the member names rather than
            ''' these numbers.
            ''' </summary>
            Pendente = 5
            EmPagamento = 6
            Creditado = 10
            Expirado = 15
            CancelamentoIniciado = 18
            EmCancelamento = 19
            Cancelado = 20
            PagamentoRecusado = 25
        End Enum

        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum OrigemCusta
            ''' <summary>
            ''' Two values, 0 and 1, written as digits in XML. The default for an unset field is
            ''' Obra.
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> Obra = 0
            <System.Xml.Serialization.XmlEnum("1")> Administracao = 1
        End Enum

        ''' <summary>
        ''' Six kinds, 0 to 5, each with an XmlEnum text equal to its number. New kinds added at the
        ''' end keep existing stored values valid.
        ''' </summary>
        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum TipoDeVenda
            <System.Xml.Serialization.XmlEnum("0")> Venda = 0
            <System.Xml.Serialization.XmlEnum("1")> Aluguel = 1
            <System.Xml.Serialization.XmlEnum("2")> AluguelGarantido = 2
            <System.Xml.Serialization.XmlEnum("3")> TransacaoFinanceira = 3
            <System.Xml.Serialization.XmlEnum("4")> Revenda = 4
            <System.Xml.Serialization.XmlEnum("5")> AluguelShopping = 5
        End Enum

        Public Enum CapsModeloVenda
            ''' <summary>
            ''' Fifteen values set by hand, 0 to 14, in line order. There is neither Serializable
            ''' nor XmlEnum here, so XmlSerializer would write the names, while code casting
            ''' integers relies on these exact numbers.
            ''' </summary>
            Principal = 0
            Juros = 1
            Correcao = 2
            Multa = 3
            CorrecaoAtraso = 4
            JurosAtraso = 5
            Acrescimo = 6
            Desconto = 7
            DescontoAntecipacao = 8
            TaxaBoleto = 9
            DescontoCusta = 10
            ProvisaoCurto = 11
            ProvisaoLongo = 12
            Repasse = 13
            DescontoCondicional = 14
        End Enum

        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum TipoDeSeguro
            ''' <summary>
            ''' Two values, 0 and 1, written as digits in XML.
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> MIP = 0
            <System.Xml.Serialization.XmlEnum("1")> DFI = 1
        End Enum

        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum ReferenciaDoDiaLimite
            ''' <summary>
            ''' Two values, 0 and 1. The default for an unset field of this type is
            ''' QuantidadeDeDias.
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> QuantidadeDeDias = 0
            <System.Xml.Serialization.XmlEnum("1")> DiaDoMes = 1
        End Enum

        ''' <summary>
        ''' O tipo de amortização pode ser Begin ou End
        ''' Sistema implementará posteriormente
        ''' </summary>
        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum ReferenciaDeAmortizacao
            ''' <summary>
            ''' Two values written as "0" and "1". The default 0 is TipoBegin.
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> TipoBegin = 0
            <System.Xml.Serialization.XmlEnum("1")> TipoEnd = 1
        End Enum

        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum TipoDeAmortizacao
            ''' <summary>
            ''' Four values, 0 to 3, written as their digits in XML. The default 0 is Gradiente.
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> Gradiente = 0
            <System.Xml.Serialization.XmlEnum("1")> Price = 1
            <System.Xml.Serialization.XmlEnum("2")> SAC = 2
            <System.Xml.Serialization.XmlEnum("3")> Simples = 3
        End Enum

        Public Enum PeriodoReajuste
            ''' <summary>
            ''' The numbers are 6 and 12, not positions, and no member is 0. An unset field reads as
            ''' 0 and has no name, and code comparing the underlying integer sees 6 or 12.
            ''' </summary>
            Semestral = 6
            Anual = 12
        End Enum

        ''' <summary>
        ''' Utilizado em todo os sistem (e no banco). Existe 3 tipo de comentarios:
        ''' </summary>
        Public Enum TipoDeComentario
            ''' <summary>
            ''' Carries XmlEnum texts without the Serializable attribute. XmlSerializer still
            ''' honours XmlEnum, so these are written as "0", "1" and "2".
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> ExternoPublico = 0
            <System.Xml.Serialization.XmlEnum("1")> ExternoPrivado = 1
            <System.Xml.Serialization.XmlEnum("2")> Interno = 2
        End Enum

        Public Enum SimNao
            ''' <summary>
            ''' Nao is 0, so an unset field of this type means Nao. In XML the values travel as "0"
            ''' and "1".
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> Nao = 0
            <System.Xml.Serialization.XmlEnum("1")> Sim = 1
        End Enum

        Public Enum TipoRecebimento
            ''' <summary>
            ''' Four values, 0 to 3, with no XML attributes.
            ''' </summary>
            TotalParcelas = 0
            ParteParcelas = 1
            TotalParcParteRes = 2
            TotalResiduo = 3
        End Enum

        Public Enum LocalRecebimento
            ''' <summary>
            ''' Six values, 0 to 5, set by hand in line order.
            ''' </summary>
            AssistRecebimento = 0
            Recebimento = 1
            RecebimentoAuto = 2
            RecebimentoAssociativo = 3
            RecebimentoAssociativoAuto = 4
            Webservice = 5
        End Enum

        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum TipoDoValor
            ''' <summary>
            ''' Two values written as "0" and "1". The default 0 is Percentual.
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> Percentual = 0
            <System.Xml.Serialization.XmlEnum("1")> Fixo = 1
        End Enum
        'CASO HAJA A CRIAÇÃO DE DESCONTOS DE CUSTAS, MULTAS, IMPOSTOS, ETC, SERA NECESSÁRIO ADICIONAR NAS ROTINAS QUE CALCULAM A PARCELA.

        Public Enum TipoDeCliente
            ''' <summary>
            ''' Uses 0 to 2 like TipoDeClienteAluguel, so a stored integer alone does not show which
            ''' of the two enumerations it belongs to.
            ''' </summary>
            Titular = 0
            NaoTitular = 1
            Avalista = 2
        End Enum

        Public Enum TipoDeClienteAluguel
            ''' <summary>
            ''' Same numbers 0 to 2 as TipoDeCliente but different names, so read the value through
            ''' the enumeration that matches the record.
            ''' </summary>
            Locatario = 0
            LocatarioSolidario = 1
            FiadorParaCliente = 2
        End Enum

        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum TipoDeFianca
            <System.Xml.Serialization.XmlEnum("0")> SemFianca = 0
            <System.Xml.Serialization.XmlEnum("1")> Fiadores = 1
            <System.Xml.Serialization.XmlEnum("2")> FiancaBancaria = 2
            <System.Xml.Serialization.XmlEnum("3")> Caucao = 3
            <System.Xml.Serialization.XmlEnum("4")> SegurofiancaLocaticia = 4
            <System.Xml.Serialization.XmlEnum("5")> CartaFianca = 5
            <System.Xml.Serialization.XmlEnum("6")> TituloDeCaptalizacao = 6
            <System.Xml.Serialization.XmlEnum("7")> ImovelEmGarantia = 7
        End Enum

        ''' <summary>
        ''' Tipo de receita que uma contrato de venda pode ter para aluguel.
        ''' </summary>
        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum TipoDeReceitaAluguelShopping
            ''' <summary>
            ''' Two values written as "0" and "1". The default 0 is ReceitaBruta.
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> ReceitaBruta = 0
            <System.Xml.Serialization.XmlEnum("1")> ReceitaLiquida = 1
        End Enum

        ''' <summary>
        ''' Tipo de contrato de uma venda de aluguel shopping.
        ''' </summary>
        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum TipoDeContratoDeAluguelShopping
            ''' <summary>
            ''' Three values, 0 to 2, written as their digits in XML.
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> Normal = 0
            <System.Xml.Serialization.XmlEnum("1")> Excecao = 1
            <System.Xml.Serialization.XmlEnum("2")> CTO = 2
        End Enum

        Public Enum TipoFiltroInadimplencia
            ''' <summary>
            ''' Five values, 0 to 4, without XML attributes. The default 0 is SemFiltro.
            ''' </summary>
            SemFiltro = 0
            AtrasoNouMaisDias = 1
            AtrasoNaNdias = 2
            MaiorParcelaAtrasadaDeNaNdias = 3
            NParcelasAtrasadas = 4
        End Enum

        ''' <summary>
        ''' Responsável por fazer a leitura do banco de dados e definir como o financeiro deve agir para a recepção de um valor de juros predatado.
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum TipoValorJurosPredatado
            ''' <summary>
            ''' Three values, 0 to 2. An unset field reads as DescontarValorJurCalc.
            ''' </summary>
            DescontarValorJurCalc = 0
            InserirAcrescimo = 1
            GerarNovaParcela = 2
        End Enum

        Public Enum TipoDePlanejamento
            ''' <summary>
            ''' Three values, 0 to 2. The default is SemPlanejamento.
            ''' </summary>
            SemPlanejamento = 0
            Fisico = 1
            Financeiro = 2
        End Enum

        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum BaseAluguelPercentual
            ''' <summary>
            ''' Two values written as "0" and "1".
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> AluguelMensalMinimo = 0
            <System.Xml.Serialization.XmlEnum("1")> AluguelApurado = 1
        End Enum

        <System.Serializable()>
        <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1067.0")>
        Public Enum Atividade
            ''' <summary>
            ''' Four values, 0 to 3, written as their digits in XML. The default is
            ''' AtividadeImobiliaria.
            ''' </summary>
            <System.Xml.Serialization.XmlEnum("0")> AtividadeImobiliaria = 0
            <System.Xml.Serialization.XmlEnum("1")> PrestacaoDeServico = 1
            <System.Xml.Serialization.XmlEnum("2")> AtivoImobilizado = 2
            <System.Xml.Serialization.XmlEnum("3")> LocacaoDeEquipamentos = 3
        End Enum

        Public Enum DadosCalculaValorParcela
            ''' <summary>
            ''' No member sets a value, so the 69 names are numbered 0 to 68 in line order.
            ''' AmortParc_Prc is 0 and ZerarCorrecaoNegativa_ven is 59. Inserting a name shifts
            ''' every later number, so new entries belong at the end.
            ''' </summary>
            AmortParc_Prc
            AniversarioContr_Ven
            AntecipaCorrecao_Ven
            AntecipaJurosLinear_ven
            AntProrr_tv
            BegEndParc_Prc
            CarenciaAtraso_prc
            CarenciaAtraso_Ven
            CarenciaAtrasoCorrecao_prc
            CarenciaAtrasoCorrecao_Ven
            CobrarCorrecao_prc
            CobrarJurosAtr_prc
            CobrarJurosProRata_prc
            CobrarJurosRecPosChave_Ven
            CobrarMulta_prc
            Cod_tv
            CorrecaoAtr_Ven
            CorrecaoAtrasoPerson_ven
            CorrecaoCrescente_ven
            CorrecaoProRata_Ven
            Data_Prc
            DataBaseResiduo_Ven
            DataSegJuros_prc
            dia_tv
            DtIdxParc_Prc
            DtJurosComJuros_prc
            DtJurParc_Prc
            DtParc_Prc
            Empresa_Ven
            freq_tv
            GerarResiduo_Ven
            GrupoIdx_Prc
            IdxReaj_Prc
            inicio_tv
            Interv_tv
            JurContrato_Ven
            Juros_Ven
            JurosAnual_ven
            JurosParc_Prc
            Multa_Ven
            MultaFracionada_Ven
            Obra_Ven
            PeriodoMesJuros_ven
            PeriodoMesReajuste_ven
            PorcSegJuros_prc
            ReajusteAnual_Ven
            RetroagirIdx_Ven
            Tipo_idx
            Tipo_Prc
            TipoCont_tv
            TipoInt_tv
            TotParc_Prc
            util_tv
            ValDescontoCusta_Prc
            ValDescontoImposto_Prc
            ValidaFeriado_Obr
            Valor_Prc
            ValorResiduo_Prc
            ValorTaxaBol_Prc
            ZerarCorrecaoNegativa_ven
            ''' <summary>
            ''' Entries from here on follow the first block. Num_ven is 60 and NumHistorico_ven ends
            ''' the list at 68.
            ''' </summary>
            Num_ven
            Data_Rec
            NumParc_Rec
            NumParcGer_Rec
            Tipo_Rec
            JuroAtrasoMensal_ven
            CobrarJurosProRataPrimeiroMes_prc
            AnteciparCorrecaoProxPer_Ven
            NumHistorico_ven
        End Enum

#End Region
    End Class
End Namespace
