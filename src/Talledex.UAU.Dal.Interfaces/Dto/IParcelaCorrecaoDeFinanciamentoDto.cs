/*
 * Declares a flat property interface whose members fall into suffix groups: _Prc for the
 * installment's own columns, and _tv, _Ven, _Obr and _idx for related values. It keeps the source
 * DataRow alongside the typed copies and, unlike most interfaces in this namespace, does not
 * extend IDataBase. It has no methods.
 */
using System;
using System.Data;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// Esse DTO deve ser criado com base no DataRow da tabela Parcelas do banco de dados Sysfincon
    /// Nomes de propriedades iguais as colunas do banco de dados se fizer necessario
    /// </summary>
    public interface IParcelaCorrecaoDeFinanciamentoDto
    {
        /// <summary>
        /// RowInterna and the typed members below are separate properties; the interface does not
        /// link them, so a change to one reaches the other only if an implementation copies it.
        /// </summary>
        DataRow RowInterna { get; set; }
        /// <summary>
        /// Empresa_Prc and Empresa_Ven are short, while other interfaces here use int for company
        /// codes, so values above 32767 do not fit and assigning from an int needs an explicit
        /// cast.
        /// </summary>
        short Empresa_Prc { get; set; }
        string Obra_Prc { get; set; }
        int NumVend_Prc { get; set; }
        int NumParc_Prc { get; set; }
        int NumParcGer_Prc { get; set; }
        string Tipo_Prc { get; set; }
        double ValDescontoCusta_Prc { get; set; }
        double ValDescontoImposto_Prc { get; set; }
        double ValorResiduo_Prc { get; set; }
        double ValorTaxaBol_Prc { get; set; }
        int TotParc_Prc { get; set; }
        /// <summary>
        /// Valor_Prc is double? while JurosParc_Prc and PorcSegJuros_Prc are decimal?, so
        /// arithmetic combining them will not compile without an explicit conversion.
        /// </summary>
        double? Valor_Prc { get; set; }
        int GrupoIdx_Prc { get; set; }
        /// <summary>
        /// DtJurParc_Prc, DataSegJuros_Prc, Data_Prc, DtIdxParc_Prc, DataPror_Prc and
        /// DataIniPeriodoAluguel_prc are nullable, but DtParc_Prc, DataBaseResiduo_Ven and Data_Ven
        /// are not and cannot use null for a missing date.
        /// </summary>
        DateTime? DtJurParc_Prc { get; set; }
        DateTime? DataSegJuros_Prc { get; set; }
        DateTime? Data_Prc { get; set; }
        DateTime DtParc_Prc { get; set; }
        /// <summary>
        /// The settings in this block are byte, and those under _Ven mix byte and bool, so code
        /// testing them must use each member's own type: a byte is compared with a number, a bool
        /// is used directly.
        /// </summary>
        byte AmortParc_Prc { get; set; }
        byte BegEndParc_Prc { get; set; }
        byte CobrarCorrecao_Prc { get; set; }
        byte CobrarJurosAtr_Prc { get; set; }
        byte CobrarJurosProRata_Prc { get; set; }
        byte CobrarJurosProRataPrimeiroMes_Prc { get; set; }
        byte DtJurosComJuros_Prc { get; set; }
        byte CobrarMulta_Prc { get; set; }
        int CarenciaAtraso_Prc { get; set; }
        int CarenciaAtrasoCorrecao_Prc { get; set; }
        DateTime? DtIdxParc_Prc { get; set; }
        string IdxReaj_Prc { get; set; }
        decimal? JurosParc_Prc { get; set; }
        decimal? PorcSegJuros_Prc { get; set; }
        byte Tipo_idx { get; set; }
        byte ValidaFeriado_Obr { get; set; }
        byte AntProrr_tv { get; set; }
        /// <summary>
        /// Interv_tv is the only int in the _tv group; the other numeric _tv members are byte and
        /// limited to 0 to 255.
        /// </summary>
        string Cod_tv { get; set; }
        byte dia_tv { get; set; }
        byte freq_tv { get; set; }
        byte inicio_tv { get; set; }
        int Interv_tv { get; set; }
        string TipoCont_tv { get; set; }
        string TipoInt_tv { get; set; }
        byte util_tv { get; set; }
        byte AniversarioContr_Ven { get; set; }
        byte AntecipaCorrecao_Ven { get; set; }
        bool AntecipaJurosLinear_Ven { get; set; }
        bool AnteciparCorrecaoProxPer_Ven { get; set; }
        int CarenciaAtraso_Ven { get; set; }
        int CarenciaAtrasoCorrecao_Ven { get; set; }
        byte CobrarJurosRecPosChave_Ven { get; set; }
        byte CorrecaoAtr_Ven { get; set; }
        bool CorrecaoAtrasoPerson_Ven { get; set; }
        bool CorrecaoCrescente_Ven { get; set; }
        byte CorrecaoProRata_Ven { get; set; }
        DateTime DataBaseResiduo_Ven { get; set; }
        DateTime Data_Ven { get; set; }
        /// <summary>
        /// Empresa_Ven, Obra_Ven and Num_ven are separate members from Empresa_Prc, Obra_Prc and
        /// NumVend_Prc; nothing in the interface keeps the two sets equal.
        /// </summary>
        short Empresa_Ven { get; set; }
        string Obra_Ven { get; set; }
        int Num_ven { get; set; }
        byte GerarResiduo_Ven { get; set; }
        byte JurContrato_Ven { get; set; }
        bool JuroAtrasoMensal_Ven { get; set; }
        byte JurosAnual_Ven { get; set; }
        int PeriodoMesJuros_Ven { get; set; }
        int PeriodoMesReajuste_Ven { get; set; }
        byte ReajusteAnual_Ven { get; set; }
        int RetroagirIdx_Ven { get; set; }
        /// <summary>
        /// Juros_Ven and Multa_Ven are non-nullable decimals, unlike the nullable JurosParc_Prc.
        /// </summary>
        decimal Juros_Ven { get; set; }
        decimal Multa_Ven { get; set; }
        bool MultaFracionada_Ven { get; set; }
        bool ZerarCorrecaoNegativa_Ven { get; set; }
        int Origem_Prc { get; set; }
        int Cliente_Prc { get; set; }
        DateTime? DataPror_Prc { get; set; }
        string ComoParc_Prc { get; set; }
        string Cap_Prc { get; set; }
        int GrupoParc_Prc { get; set; }
        string StatusCbr_Prc { get; set; }
        string CapCorrecaoAtr_Prc { get; set; }
        string CapJuros_Prc { get; set; }
        string CapCorrecao_Prc { get; set; }
        string CapMulta_Prc { get; set; }
        string CapJurosAtr_Prc { get; set; }
        string CapAcrescimo_Prc { get; set; }
        string CapDesconto_Prc { get; set; }
        string CapDescontoAntec_Prc { get; set; }
        string CapTaxaBol_prc { get; set; }
        int? NumCtp_prc { get; set; }
        byte OrigemCusta_prc { get; set; }
        byte CobrarTxAdm_prc { get; set; }
        byte CobrarImposto_prc { get; set; }
        byte CobrarCPMF_prc { get; set; }
        byte RepassarLocador_prc { get; set; }
        string CapDescontoCusta_prc { get; set; }
        short TotParcGrupo_prc { get; set; }
        DateTime? DataIniPeriodoAluguel_prc { get; set; }
        string CapRepasse_Prc { get; set; }
        /// <summary>
        /// NumeroBanco_prc is short? and NumCtp_prc int?, while NumPcb_prc is a plain int here;
        /// copying NumPcb_prc from IParcelaCalculada, where it is int?, needs a null check or
        /// explicit cast.
        /// </summary>
        short? NumeroBanco_prc { get; set; }
        string ContaBanco_prc { get; set; }
        int NumPcb_prc { get; set; }
        byte? TipoSeguro_prc { get; set; }
        string CapDescontoCondicional_prc { get; set; }
        int NumMdrPreferencial_prc { get; set; }
    }
}
