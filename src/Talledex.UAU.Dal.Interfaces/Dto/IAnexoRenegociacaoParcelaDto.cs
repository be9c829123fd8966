/*
 * Declares a read-write property contract that puts two record shapes in one object: a block of
 * _Prc-suffixed members that the existing summary ties to the ParcelasContasCTR table, then a
 * region of _pcr-suffixed members named after ParcelasContasCTRAnx. Through IDataBase it inherits
 * only the object methods, so it adds data and no behavior. Both blocks repeat the key-like names
 * Empresa, Obra, NumVend, Tipo, NumParc and NumParcGer, sometimes with different types, so values
 * copied from one block to the other may need a conversion.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IAnexoRenegociacaoParcelaDto : IDataBase
    {
        /// <summary>
        /// Tabela ParcelasContasCTR
        /// </summary>
        int NumParc_Prc { get; set; }

        string Tipo_Prc { get; set; }

        int NumParcGer_Prc { get; set; }

        /// <summary>
        /// Empresa_prc is short, while Empresa_pcr in the region below is int, so moving a value
        /// from the int member into this one needs a narrowing cast.
        /// </summary>
        short Empresa_prc { get; set; }

        string Obra_Prc { get; set; }

        int NumVend_prc { get; set; }

        /// <summary>
        /// Nullable here but a plain DateTime in IContasReceberFiltro, so a null must be resolved
        /// before the value moves into that contract.
        /// </summary>
        DateTime? Data_Prc { get; set; }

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

        /// <summary>
        /// One of the few non-nullable dates in this block, together with DataCad_Prc; if it is
        /// never set it reads as DateTime.MinValue, not null.
        /// </summary>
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
        /// The Cobrar* flags and RepassarLocador_prc are bytes, but CobrarJurosProRata_prc is short
        /// and CobrarJurosProRataPrimeiroMes_prc is bool, so these flags are not interchangeable.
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

        bool CobrarJurosProRataPrimeiroMes_prc { get; set; }

        string CapDescontoCondicional_prc { get; set; }

        int NumMdrPreferencial_prc { get; set; }

        #region ParcelasContasCTRAnx
        /// <summary>
        /// Num_pcr and NumVhist_pcr have no _Prc counterpart, and TipoOrigem_pcr, NumParcOrigem_pcr
        /// and NumParcGerOrigem_pcr mirror the Tipo, NumParc and NumParcGer triple.
        /// </summary>
        int Num_pcr { get; set; }

        int Empresa_pcr { get; set; }

        string Obra_pcr { get; set; }

        int NumVend_pcr { get; set; }

        string Tipo_pcr { get; set; }

        int NumParc_pcr { get; set; }

        int NumParcGer_pcr { get; set; }

        int NumVhist_pcr { get; set; }

        string TipoOrigem_pcr { get; set; }

        int NumParcOrigem_pcr { get; set; }

        int NumParcGerOrigem_pcr { get; set; }
        #endregion
    }
}
