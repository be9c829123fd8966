/*
 * Declares the ParcelasContasCTR columns named in its summary as read-write properties and marks
 * six of them with ExplicitKey, which together form the composite key the comments describe. The
 * other members repeat the _Prc block of IAnexoRenegociacaoParcelaDto with the same names and
 * types, except that Data_Prc is a non-nullable DateTime here. VcpfStatus comes after that block.
 * IDataBase contributes only the object methods.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IContasReceberFiltro : IDataBase
    {
        #region ParcelasContasCTR
        /// <summary>
        /// Tabela ParcelasContasCTR
        /// Campos: Chave primária (PK) - Composto
        /// </summary>
        [ExplicitKey]
        int NumParc_Prc { get; set; }
        /// <summary>
        /// Campos: Chave primária (PK) - Composto
        /// </summary>
        [ExplicitKey]
        string Tipo_Prc { get; set; }
        /// <summary>
        /// Campos: Chave primária (PK) - Composto
        /// </summary>
        [ExplicitKey]
        int NumParcGer_Prc { get; set; }
        /// <summary>
        /// Campos: Chave primária (PK) - Composto
        /// </summary>
        [ExplicitKey]
        short Empresa_prc { get; set; }
        /// <summary>
        /// Campos: Chave primária (PK) - Composto
        /// </summary>
        [ExplicitKey]
        string Obra_Prc { get; set; }
        /// <summary>
        /// Campos: Chave primária (PK) - Composto
        /// </summary>
        [ExplicitKey]
        int NumVend_prc { get; set; }
        /// <summary>
        /// Non-nullable here but DateTime? in IAnexoRenegociacaoParcelaDto, so a null from that
        /// contract must be resolved first; if never set, it reads as DateTime.MinValue.
        /// </summary>
        DateTime Data_Prc { get; set; }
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
        /// DtJurParc_Prc and DataCad_Prc are also plain DateTime, unlike most other dates in this
        /// block, which are nullable.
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
        /// These six Cobrar* flags and RepassarLocador_prc are bytes, while CobrarJurosProRata_prc
        /// is short and CobrarJurosProRataPrimeiroMes_prc is bool, so flag values do not share one
        /// type.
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
        #endregion

        #region Acresentado
        /// <summary>
        /// Declared after the ParcelasContasCTR region and has no ExplicitKey mark, so it is not
        /// part of the composite key.
        /// </summary>
        string VcpfStatus { get; set; }
        #endregion
    }
}
