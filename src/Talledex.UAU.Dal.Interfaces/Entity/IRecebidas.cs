/*
 * Maps a Recebidas row as an IDataBase contract through a seven-part key of Empresa_rec,
 * NumVend_Rec, Obra_Rec, NumParc_Rec, ParcType_Rec, Tipo_Rec and NumParcGer_Rec, so a row matches
 * only when all seven agree. The remaining properties are amount, date, string and flag columns.
 * Most monetary amounts come in pairs, one plain and one suffixed Conf, and many also have a
 * string Cap column on the same topic.
 */
using System;
using System.Data.SqlClient;
using Talledex.UAU.Dal.Dapper.Service;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("Recebidas")]
    public interface IRecebidas : IDataBase
    {
        /// <summary>
        /// Property suffixes mix _rec and _Rec, so each name must be used exactly as declared.
        /// </summary>
        [Key]
        Int16 Empresa_rec { get; set; }
        [Key]
        int NumVend_Rec { get; set; }
        [Key]
        string Obra_Rec { get; set; }
        [Key]
        int NumParc_Rec { get; set; }
        [Key]
        string ParcType_Rec { get; set; }
        [Key]
        string Tipo_Rec { get; set; }
        [Key]
        int NumParcGer_Rec { get; set; }
        /// <summary>
        /// The first block of amounts and dates is nullable, so null stays distinct from a zero
        /// amount.
        /// </summary>
        decimal? NumReceb_Rec { get; set; }
        DateTime? Data_Rec { get; set; }
        decimal? PorcentVl_Rec { get; set; }
        decimal? Valor_Rec { get; set; }
        decimal? ValorConf_Rec { get; set; }
        decimal? VlCorrecao_Rec { get; set; }
        decimal? VlCorrecaoConf_Rec { get; set; }
        decimal? VlMulta_Rec { get; set; }
        decimal? VlMultaConf_Rec { get; set; }
        decimal? VlJurosParc_Rec { get; set; }
        decimal? VlJurosParcConf_Rec { get; set; }
        decimal? VlJuros_Rec { get; set; }
        decimal? VlJurosConf_Rec { get; set; }
        decimal? VlDesconto_Rec { get; set; }
        decimal? VlDescontoConf_Rec { get; set; }
        decimal? VlAcresConf_Rec { get; set; }
        decimal? VlAcres_Rec { get; set; }
        byte? Status_Rec { get; set; }
        string User_Rec { get; set; }
        string UserDesc_Rec { get; set; }
        int? OrigParc_Rec { get; set; }
        DateTime? DataVenci_Rec { get; set; }
        int? Cliente_Rec { get; set; }
        /// <summary>
        /// From EParte_Rec on, nullable and non-nullable value types are mixed. EParte_Rec,
        /// JurosParc_Rec and GrupoIdx_Rec read as 0 when unset, while the nearby nullable bytes and
        /// dates read as null.
        /// </summary>
        byte EParte_Rec { get; set; }
        decimal JurosParc_Rec { get; set; }
        string ComoParc_Rec { get; set; }
        string IdxReaj_Rec { get; set; }
        byte? AmortParc_Rec { get; set; }
        byte? BegEndParc_Rec { get; set; }
        DateTime? DtIdxParc_Rec { get; set; }
        DateTime? DtJurParc_Rec { get; set; }
        string Cap_Rec { get; set; }
        Int16? TotParc_Rec { get; set; }
        DateTime? DtParc_Rec { get; set; }
        decimal? ValorResiduo_Rec { get; set; }
        Int16 GrupoIdx_Rec { get; set; }
        Int16? GrupoParc_Rec { get; set; }
        DateTime? DtCalReaj_Rec { get; set; }
        /// <summary>
        /// VlrDescAdiant_Rec and the other non-nullable decimals in this block default to 0m, so
        /// adding them together never meets a null.
        /// </summary>
        decimal VlrDescAdiant_Rec { get; set; }
        decimal VlCorrecaoAtrConf_Rec { get; set; }
        decimal VlCorrecaoAtr_Rec { get; set; }
        string CapCorrecaoAtr_Rec { get; set; }
        string CapJuros_Rec { get; set; }
        string CapCorrecao_Rec { get; set; }
        string CapMulta_Rec { get; set; }
        string CapJurosAtr_Rec { get; set; }
        string CapAcrescimo_Rec { get; set; }
        string CapDesconto_Rec { get; set; }
        byte? Anexos_Rec { get; set; }
        string CapDescontoAntec_Rec { get; set; }
        decimal VlJurosParcEmb_Rec { get; set; }
        decimal VlJurosParcEmbConf_Rec { get; set; }
        decimal VlCorrecaoEmb_Rec { get; set; }
        decimal VlCorrecaoEmbConf_Rec { get; set; }
        string CapTaxaBol_Rec { get; set; }
        decimal VlTaxaBol_Rec { get; set; }
        decimal VlTaxaBolConf_Rec { get; set; }
        int? NumCtp_Rec { get; set; }
        byte? OrigemCusta_Rec { get; set; }
        /// <summary>
        /// CobrarMulta_rec is a nullable byte, while the Cobrar flags after it are plain bytes that
        /// read as 0 when unset.
        /// </summary>
        byte? CobrarMulta_rec { get; set; }
        byte CobrarJurosAtr_rec { get; set; }
        byte CobrarTxAdm_rec { get; set; }
        byte CobrarImposto_rec { get; set; }
        byte CobrarCorrecao_rec { get; set; }
        byte CobrarCPMF_rec { get; set; }
        byte RepassarLocador_rec { get; set; }
        decimal ValDescontoCusta_rec { get; set; }
        decimal ValDescontoCustaConf_rec { get; set; }
        string CapDescontoCusta_rec { get; set; }
        decimal ValDescontoImposto_rec { get; set; }
        decimal ValDescontoImpostoConf_rec { get; set; }
        Int16 TotParcGrupo_rec { get; set; }
        /// <summary>
        /// DataCad_Rec is non-nullable, unlike Data_Rec and DataVenci_Rec, so an unset value is
        /// DateTime.MinValue.
        /// </summary>
        DateTime DataCad_Rec { get; set; }
        byte DtJurosComJuros_Rec { get; set; }
        string Obs_rec { get; set; }
        DateTime? DataIniPeriodoAluguel_rec { get; set; }
        string CapRepasse_Rec { get; set; }
        Int16? NumeroBanco_rec { get; set; }
        string ContaBanco_rec { get; set; }
        int? NumPcb_rec { get; set; }
        DateTime? DataSegJuros_rec { get; set; }
        decimal? PorcSegJuros_rec { get; set; }
        /// <summary>
        /// CarenciaAtraso_rec, CarenciaAtrasoCorrecao_rec and CobrarJurosProRata_rec are Int16,
        /// whereas CobrarJurosProRataPrimeiroMes_rec below is a bool.
        /// </summary>
        Int16 CarenciaAtraso_rec { get; set; }
        Int16 CarenciaAtrasoCorrecao_rec { get; set; }
        Int16 CobrarJurosProRata_rec { get; set; }
        byte? TipoSeguro_rec { get; set; }
        decimal ValorPrincipalPrice_rec { get; set; }
        decimal ValorJurosPrice_rec { get; set; }
        bool CobrarJurosProRataPrimeiroMes_rec { get; set; }
        string CapDescontoCondicional_rec { get; set; }
        decimal ValDescontoCondicional_rec { get; set; }
        decimal ValDescontoCondicionalConf_rec { get; set; }
        /// <summary>
        /// NumMdrPreferencial_rec is nullable, whereas NumMdr_Pmr in IParcelasMeioRecebimento is a
        /// required int.
        /// </summary>
        int? NumMdrPreferencial_rec { get; set; }
    }

}
