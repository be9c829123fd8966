using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// One sale row of the portfolio analysis; several string fields are built by concatenating the
    /// raw fields listed after them.
    /// </summary>
    public interface IVendasAnaliseCarteiraDTO : IDataBase
    {
        string Status_Ven { get; set; }
        /// <summary>
        /// Number of the linked sale, when there is one.
        /// </summary>
        int Venda_Vinculada { get; set; }

        // Dados do SPE é uma caculada resultado do concat dos campos Empresa_Ven, Obra_Ven, cgc_emp, Desc_Emp, descr_obr 
        string Dados_SPE { get; set; }
        int    Empresa_Ven { get; set; }
        string Obra_Ven { get; set; }
        string cgc_emp { get; set; }
        string Desc_Emp { get; set; }
        string descr_obr { get; set; }

        // Dados do Mutuário é uma caculada resultado do concat dos campos Obra_Ven, nome_pes, nomefant_pes, Tipo_pes, cpf_pes
        string Dados_Mutuario { get; set; }
        string nome_pes { get; set; }
        string nomefant_pes { get; set; }
        string Tipo_pes { get; set; }
        string cpf_pes { get; set; }

        // Dados da Venda é uma caculada resultado do concat dos campos Empresa_Ven, Obra_Ven, Num_Ven 
        string Dados_venda { get; set; }
        /// <summary>
        /// Text here while other shapes hold the sale number as int.
        /// </summary>
        string Num_Ven { get; set; }
        /// <summary>
        /// Key joining this row to its units in IUnidadesAnaliseCarteiraDTO.
        /// </summary>
        string ChaveVenda { get; set; }
        string STATUS_CARTEIRA { get; set; }

        /// <summary>
        /// Non-nullable dates come back as DateTime.MinValue when the column is null.
        /// </summary>
        DateTime DataCad_Ven { get; set; }
        double Juros_Ven { get; set; }
        double Multa_Ven { get; set; }
        DateTime Data_Ven { get; set; }
        DateTime DataIniContrato_Ven { get; set; }
        DateTime DataFimContrato_Ven { get; set; }

        // Valores Gerais é uma caculada resultado do concat dos campos ValorTot_Ven, Acrescimo_Ven, Desconto_Ven
        string Valores_Gerais { get; set; }
        double ValorTot_Ven { get; set; }
        double Acrescimo_Ven { get; set; }
        double Desconto_Ven { get; set; }
        /// <summary>
        /// Total after adding Acrescimo_Ven and taking off Desconto_Ven, e.g. 100000 + 2000 - 5000
        /// = 97000.
        /// </summary>
        double TotalVendaAcresDesc { get; set; }

        /// <summary>
        /// Byte flags holding 0 or 1 rather than bool.
        /// </summary>
        byte JurContrato_Ven { get; set; }
        byte Adiantamento_Ven { get; set; }
        double VlrLiberarCorretor_Ven { get; set; }
        double VlrCorretagem_Ven { get; set; }

        // Provisão é uma caculada resultado do concat dos campos ValProvisaoCurto_Ven, ValProvisaoLongo_Ven, ValProvisaoCurtoBaixa_Ven, 
        //                                                        ValProvisaoLongoBaixa_Ven, ValProvisaoCurtoCessao_Ven, ValProvisaoLongoCessao_Ven
        string Provisao { get; set; }
        /// <summary>
        /// Short and long term provisions, each with write-off and assignment counterparts.
        /// </summary>
        double ValProvisaoCurto_Ven { get; set; }
        double ValProvisaoLongo_Ven { get; set; }
        double ValProvisaoCurtoBaixa_Ven { get; set; }
        double ValProvisaoLongoBaixa_Ven { get; set; }
        double ValProvisaoCurtoCessao_Ven { get; set; }
        double ValProvisaoLongoCessao_Ven { get; set; }

        double ValDescontoImposto_Ven { get; set; }

        // Parâmetros da venda – concatenar Planindex, ReajusteAnual, Gerarresíduo, Cobrartaxa, caraatraso, Retroagiridx, databaseaseresíduo, correçãoatrasada, correçãoproRata, carencia atraso correção, antecipa correção, statusescritura, Statuscobranca, cobrarjurosrecposchave, multafracionada, antecipajuroslinear
        string Parametros_Venda { get; set; }
        string PlanoIndexador_Ven { get; set; }
        string ReajusteAnual_Ven { get; set; }
        string GerarResiduo_Ven { get; set; }
        string CobrarTaxaBol_Ven { get; set; }
        int CarenciaAtraso_Ven { get; set; }
        int RetroagirIdx_Ven { get; set; }
        DateTime DataBaseResiduo_Ven { get; set; }
        string CorrecaoAtr_Ven { get; set; }
        string CorrecaoProRata_Ven { get; set; }
        int CarenciaAtrasoCorrecao_Ven { get; set; }
        string AntecipaCorrecao_Ven { get; set; }
        string StatusEscritura_Ven { get; set; }
        string StatusCobranca_Ven { get; set; }
        string CobrarJurosRecPosChave_Ven { get; set; }
        string MultaFracionada_Ven { get; set; }
        string AntecipaJurosLinear_Ven { get; set; }

        // Campos não mapeados
        int PeriodoMesReajuste_Ven { get; set; }
        string ZerarCorrecaoNegativa_Ven { get; set; }
        string JuroAtrasoMensal_Ven { get; set; }
        string CorrecaoCrescente_Ven { get; set; }
        string SPEDPisCofins_Ven { get; set; }
        string CorrecaoAtrasoPerson_Ven { get; set; }
        string JurosAnual_Ven { get; set; }
        int PeriodoMesJuros_Ven { get; set; }

        // Depósitos de Fiança
        string TipoFianca_Ven { get; set; }
        string Txt1Fianca_Ven { get; set; }
        string Txt2Fianca_Ven { get; set; }
        string Txt3Fianca_Ven { get; set; }
        DateTime DataFianca_Ven { get; set; }
        double ValFianca_Ven { get; set; }

        // Seguro de incêndio
        string NomeSegIncendio_Ven { get; set; }
        string ApoliceSegIncendio_Ven { get; set; }
        double ValSegIncendio_Ven { get; set; }
        DateTime DataVencSegIncendio_Ven { get; set; }

        // PrestServico_Ven
        double ValPrestServico_Ven { get; set; }
        string AnteciparCorrecaoProxPer_Ven { get; set; }       

        // Dados de Cessão de Direito é uma caculada resultado do concat dos campos NumVend_vhist, NumNovaVend_vhist, 
        //                                                                           DataAssinaturaCessao_vhist, DataCessao_Ven, DataCancel_Ven, Tipo_Cancelamento_Venda
        string Dados_Cessao_Direito { get; set; }
        /// <summary>
        /// Old and new sale numbers when rights were assigned to another buyer.
        /// </summary>
        int NumVend_vhist { get; set; }
        int NumNovaVend_vhist { get; set; }
        DateTime DataAssinaturaCessao_vhist { get; set; }
        /// <summary>
        /// Non-nullable even though most sales have neither assignment nor cancellation; a default
        /// value stands for none.
        /// </summary>
        DateTime DataCessao_Ven { get; set; }
        DateTime DataCancel_Ven { get; set; }
        string Tipo_Cancelamento_Venda { get; set; }

        //Dados de Financiamento Associativo
        string Dados_Financiamento_Associativo { get; set; }
        /// <summary>
        /// Contract and amounts of associative financing; read them only when ContratoCEF_Ven is
        /// set.
        /// </summary>
        string ContratoCEF_Ven { get; set; }
        DateTime DataAssinatura_vfi { get; set; }
        double ValorFinanciado_vfi { get; set; }
        double ValorPreFinanciamento_vfi { get; set; }
    }
}
