/*
 * Maps the ContasReceberHist table, carrying the columns of IContasReceber plus NumVhist_prc and
 * Renegociada_prc. Seven ExplicitKey members form its composite key: the six of IContasReceber and
 * NumVhist_prc, so several rows can share the same six values as long as NumVhist_prc differs.
 * Money and rate columns are decimal, and several flags and dates that are nullable in
 * IContasReceber are non-nullable here.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ContasReceberHist")]
    public interface IContasReceberHist : IDataBase
    {
        /// <summary>
        /// The extra key member; under the Dapper.Contrib convention the caller supplies it, so the
        /// inserting code must choose a value not yet used with the other six key values.
        /// </summary>
        [ExplicitKey]
        int NumVhist_prc { get; set; }

        [ExplicitKey]
        int NumParc_Prc { get; set; }

        [ExplicitKey]
        string Tipo_Prc { get; set; }

        [ExplicitKey]
        int NumParcGer_Prc { get; set; }

        [ExplicitKey]
        short Empresa_prc { get; set; }

        [ExplicitKey]
        string Obra_Prc { get; set; }

        [ExplicitKey]
        int NumVend_prc { get; set; }

        DateTime Data_Prc { get; set; }
        decimal? Valor_Prc { get; set; }
        /// <summary>
        /// Non-nullable short here while the same-named IContasReceber column is byte?, so copying
        /// a null from there needs a chosen value; the same holds for Origem_Prc, Cliente_Prc,
        /// DataPror_Prc, AmortParc_Prc, BegEndParc_Prc, DtIdxParc_Prc, TotParc_Prc and DtParc_Prc.
        /// </summary>
        short Status_Prc { get; set; }
        short? EmBanco_Prc { get; set; }
        int Origem_Prc { get; set; }
        int Cliente_Prc { get; set; }
        DateTime DataPror_Prc { get; set; }
        decimal? JurosParc_Prc { get; set; }
        string ComoParc_Prc { get; set; }
        string IdxReaj_Prc { get; set; }
        short AmortParc_Prc { get; set; }
        short BegEndParc_Prc { get; set; }
        DateTime DtIdxParc_Prc { get; set; }
        DateTime DtJurParc_Prc { get; set; }
        string Cap_Prc { get; set; }
        short TotParc_Prc { get; set; }
        DateTime DtParc_Prc { get; set; }
        decimal? ValorResiduo_Prc { get; set; }
        short GrupoIdx_Prc { get; set; }
        short GrupoParc_Prc { get; set; }
        string StatusCbr_Prc { get; set; }
        string CapCorrecaoAtr_Prc { get; set; }
        string CapJuros_Prc { get; set; }
        string CapCorrecao_Prc { get; set; }
        string CapMulta_Prc { get; set; }
        string CapJurosAtr_Prc { get; set; }
        string CapAcrescimo_Prc { get; set; }
        string CapDesconto_Prc { get; set; }
        short? Anexos_Prc { get; set; }
        string CapDescontoAntec_Prc { get; set; }
        string CapTaxaBol_prc { get; set; }
        decimal ValorTaxaBol_prc { get; set; }
        int? NumCtp_prc { get; set; }
        short? OrigemCusta_prc { get; set; }
        /// <summary>
        /// Held as short, while IContasReceber uses byte; byte widens to short implicitly, but a
        /// value above 255 stored here would not fit back into the byte column.
        /// </summary>
        short CobrarMulta_prc { get; set; }
        short CobrarJurosAtr_prc { get; set; }
        short CobrarTxAdm_prc { get; set; }
        short CobrarImposto_prc { get; set; }
        short CobrarCorrecao_prc { get; set; }
        short CobrarCPMF_prc { get; set; }
        short RepassarLocador_prc { get; set; }
        decimal ValDescontoCusta_prc { get; set; }
        string CapDescontoCusta_prc { get; set; }
        decimal ValDescontoImposto_prc { get; set; }
        short TotParcGrupo_prc { get; set; }
        DateTime DataCad_Prc { get; set; }
        short DtJurosComJuros_Prc { get; set; }
        string Obs_Prc { get; set; }
        DateTime? DataIniPeriodoAluguel_prc { get; set; }
        string CapRepasse_Prc { get; set; }
        short? NumeroBanco_prc { get; set; }
        string ContaBanco_prc { get; set; }
        int? NumPcb_prc { get; set; }
        DateTime? DataSegJuros_prc { get; set; }
        decimal? PorcSegJuros_prc { get; set; }
        short CarenciaAtraso_prc { get; set; }
        short CarenciaAtrasoCorrecao_prc { get; set; }
        short CobrarJurosProRata_prc { get; set; }
        short? TipoSeguro_prc { get; set; }
        bool CobrarJurosProRataPrimeiroMes_prc { get; set; }
        string CapDescontoCondicional_prc { get; set; }
        /// <summary>
        /// Nullable bool with no counterpart in IContasReceber, so a copy built from that contract
        /// leaves it null unless set separately.
        /// </summary>
        bool? Renegociada_prc { get; set; }
        int? NumMdrPreferencial_prc { get; set; }
    }
}
