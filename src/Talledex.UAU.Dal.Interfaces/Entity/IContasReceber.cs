/*
 * Maps the ContasReceber table as one settable property per column on an IDataBase-derived
 * contract. Six properties marked ExplicitKey form a composite key, so under the Dapper.Contrib
 * convention the caller must fill all six before an insert, update or delete can find the row. The
 * nullable value types admit a database NULL, while the non-nullable byte, short, double and
 * DateTime columns cannot carry one.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ContasReceber")]
    public interface IContasReceber : IDataBase
    {
        /// <summary>
        /// First of six ExplicitKey members; a row is identified only by NumParc_Prc, Tipo_Prc,
        /// NumParcGer_Prc, Empresa_prc, Obra_Prc and NumVend_prc taken together, never by one
        /// alone.
        /// </summary>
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
        /// <summary>
        /// Money and rate columns here are double, while IContasReceberHist holds the same names as
        /// decimal; C# has no implicit conversion between the two, so copying between the contracts
        /// needs an explicit cast.
        /// </summary>
        double? Valor_Prc { get; set; }
        byte? Status_Prc { get; set; }
        byte? EmBanco_Prc { get; set; }
        int? Origem_Prc { get; set; }
        int? Cliente_Prc { get; set; }
        DateTime? DataPror_Prc { get; set; }
        double? JurosParc_Prc { get; set; }
        string ComoParc_Prc { get; set; }
        string IdxReaj_Prc { get; set; }
        byte? AmortParc_Prc { get; set; }
        byte? BegEndParc_Prc { get; set; }
        DateTime? DtIdxParc_Prc { get; set; }
        DateTime DtJurParc_Prc { get; set; }
        string Cap_Prc { get; set; }
        short? TotParc_Prc { get; set; }
        DateTime? DtParc_Prc { get; set; }
        double? ValorResiduo_Prc { get; set; }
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
        byte? Anexos_Prc { get; set; }
        string CapDescontoAntec_Prc { get; set; }
        string CapTaxaBol_prc { get; set; }
        double ValorTaxaBol_prc { get; set; }
        int? NumCtp_prc { get; set; }
        byte? OrigemCusta_prc { get; set; }
        /// <summary>
        /// These Cobrar and RepassarLocador columns are non-nullable byte, so each row must carry a
        /// value from 0 to 255 for every one of them.
        /// </summary>
        byte CobrarMulta_prc { get; set; }
        byte CobrarJurosAtr_prc { get; set; }
        byte CobrarTxAdm_prc { get; set; }
        byte CobrarImposto_prc { get; set; }
        byte CobrarCorrecao_prc { get; set; }
        byte CobrarCPMF_prc { get; set; }
        byte RepassarLocador_prc { get; set; }
        double ValDescontoCusta_prc { get; set; }
        string CapDescontoCusta_prc { get; set; }
        double ValDescontoImposto_prc { get; set; }
        short TotParcGrupo_prc { get; set; }
        DateTime DataCad_Prc { get; set; }
        byte DtJurosComJuros_Prc { get; set; }
        string Obs_Prc { get; set; }
        DateTime? DataIniPeriodoAluguel_prc { get; set; }
        string CapRepasse_Prc { get; set; }
        short? NumeroBanco_prc { get; set; }
        string ContaBanco_prc { get; set; }
        int? NumPcb_prc { get; set; }
        DateTime? DataSegJuros_prc { get; set; }
        double? PorcSegJuros_prc { get; set; }
        short CarenciaAtraso_prc { get; set; }
        short CarenciaAtrasoCorrecao_prc { get; set; }
        short CobrarJurosProRata_prc { get; set; }
        byte? TipoSeguro_prc { get; set; }
        /// <summary>
        /// The only bool column in this contract, so it reads as true or false and never as null.
        /// </summary>
        bool CobrarJurosProRataPrimeiroMes_prc { get; set; }
        string CapDescontoCondicional_prc { get; set; }
        int? NumMdrPreferencial_prc { get; set; }
    }
}
