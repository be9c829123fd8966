/*
 * Holds one installment row and the renegotiation link to its origin installment as a single flat
 * object, and gives it value equality so that instances can be matched, deduplicated or used as
 * hash keys. Equals(object) casts to the interface and hands off to the typed Equals, which
 * compares every property in turn. GetHashCode folds the same properties, in the same order,
 * through the HashCode helper chain, so equal objects hash alike. No state is shared beyond the
 * instance's own properties, and no call order is required.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Carries one installment row together with the renegotiation link that ties it to its origin
    /// installment. The _Prc/_prc members and the _pcr members are kept side by side in one flat
    /// object.
    /// </summary>
    public class AnexoRenegociacaoParcelaDto : IAnexoRenegociacaoParcelaDto
    {
        /// <summary>
        /// NumParc_Prc is the first value compared in Equals and the first fed into the hash. Like
        /// every member here it has a public setter, so changing any property of an instance
        /// already held in a HashSet or used as a Dictionary key changes its hash, and the entry
        /// can then no longer be found.
        /// </summary>
        public int NumParc_Prc { get; set; }

        /// <summary>
        /// String members such as this one are compared with ==, which is ordinal and
        /// case-sensitive. Two nulls match, but null and an empty string do not.
        /// </summary>
        public string Tipo_Prc { get; set; }

        public int NumParcGer_Prc { get; set; }

        /// <summary>
        /// Empresa_prc is a short while Empresa_pcr further down is an int. The two are compared
        /// separately, and nothing in this class requires them to hold the same value.
        /// </summary>
        public short Empresa_prc { get; set; }

        public string Obra_Prc { get; set; }

        public int NumVend_prc { get; set; }

        /// <summary>
        /// Nullable dates use the lifted == operator: both null is equal, null against a value is
        /// not, and two values match when their ticks match, since DateTime equality ignores Kind.
        /// </summary>
        public DateTime? Data_Prc { get; set; }

        /// <summary>
        /// Nullable doubles are compared with Equals rather than ==, so two NaN values count as
        /// equal where == would call them unequal. Both null is also equal.
        /// </summary>
        public double? Valor_Prc { get; set; }

        public byte? Status_Prc { get; set; }

        public byte? EmBanco_Prc { get; set; }

        public int? Origem_Prc { get; set; }

        public int? Cliente_Prc { get; set; }

        public DateTime? DataPror_Prc { get; set; }

        public double? JurosParc_Prc { get; set; }

        public string ComoParc_Prc { get; set; }

        public string IdxReaj_Prc { get; set; }

        public byte? AmortParc_Prc { get; set; }

        public byte? BegEndParc_Prc { get; set; }

        public DateTime? DtIdxParc_Prc { get; set; }

        /// <summary>
        /// Unlike most dates here this one is non-nullable, so an unset value is DateTime.MinValue
        /// rather than null, and that value takes part in the hash.
        /// </summary>
        public DateTime DtJurParc_Prc { get; set; }

        public string Cap_Prc { get; set; }

        public short? TotParc_Prc { get; set; }

        public DateTime? DtParc_Prc { get; set; }

        public double? ValorResiduo_Prc { get; set; }

        public short GrupoIdx_Prc { get; set; }

        public short GrupoParc_Prc { get; set; }

        public string StatusCbr_Prc { get; set; }

        public string CapCorrecaoAtr_Prc { get; set; }

        public string CapJuros_Prc { get; set; }

        public string CapCorrecao_Prc { get; set; }

        public string CapMulta_Prc { get; set; }

        public string CapJurosAtr_Prc { get; set; }

        public string CapAcrescimo_Prc { get; set; }

        public string CapDesconto_Prc { get; set; }

        public byte? Anexos_Prc { get; set; }

        public string CapDescontoAntec_Prc { get; set; }

        public string CapTaxaBol_prc { get; set; }

        /// <summary>
        /// A non-nullable double defaults to 0, so an unset fee and an explicit zero fee cannot be
        /// told apart by Equals or the hash.
        /// </summary>
        public double ValorTaxaBol_prc { get; set; }

        public int? NumCtp_prc { get; set; }

        public byte? OrigemCusta_prc { get; set; }

        /// <summary>
        /// The Cobrar flags are plain bytes rather than bool. Any byte value is stored and compared
        /// as it is, so 1 and 2 are different even if callers treat both as set.
        /// </summary>
        public byte CobrarMulta_prc { get; set; }

        public byte CobrarJurosAtr_prc { get; set; }

        public byte CobrarTxAdm_prc { get; set; }

        public byte CobrarImposto_prc { get; set; }

        public byte CobrarCorrecao_prc { get; set; }

        public byte CobrarCPMF_prc { get; set; }

        public byte RepassarLocador_prc { get; set; }

        public double ValDescontoCusta_prc { get; set; }

        public string CapDescontoCusta_prc { get; set; }

        public double ValDescontoImposto_prc { get; set; }

        public short TotParcGrupo_prc { get; set; }

        /// <summary>
        /// DataCad_Prc is also a non-nullable date, so a row built without setting it carries
        /// DateTime.MinValue into both Equals and the hash.
        /// </summary>
        public DateTime DataCad_Prc { get; set; }

        public byte DtJurosComJuros_Prc { get; set; }

        public string Obs_Prc { get; set; }

        public DateTime? DataIniPeriodoAluguel_prc { get; set; }

        public string CapRepasse_Prc { get; set; }

        public short? NumeroBanco_prc { get; set; }

        public string ContaBanco_prc { get; set; }

        public int? NumPcb_prc { get; set; }

        public DateTime? DataSegJuros_prc { get; set; }

        public double? PorcSegJuros_prc { get; set; }

        /// <summary>
        /// Non-nullable shorts such as this one default to 0 when the row is built without them,
        /// and that 0 is compared and hashed like any real value.
        /// </summary>
        public short CarenciaAtraso_prc { get; set; }

        public short CarenciaAtrasoCorrecao_prc { get; set; }

        public short CobrarJurosProRata_prc { get; set; }

        public byte? TipoSeguro_prc { get; set; }

        /// <summary>
        /// This is the only bool member. It is compared with == like the byte flags and also takes
        /// part in the hash.
        /// </summary>
        public bool CobrarJurosProRataPrimeiroMes_prc { get; set; }

        public string CapDescontoCondicional_prc { get; set; }

        /// <summary>
        /// The _pcr members below also feed GetHashCode, so two rows with identical installment
        /// data but different renegotiation links are not equal.
        /// </summary>
        public int NumMdrPreferencial_prc { get; set; }

        public int Num_pcr { get; set; }

        public int Empresa_pcr { get; set; }

        public string Obra_pcr { get; set; }

        public int NumVend_pcr { get; set; }

        public string Tipo_pcr { get; set; }

        /// <summary>
        /// NumParc_pcr and NumParcGer_pcr sit beside NumParcOrigem_pcr and NumParcGerOrigem_pcr.
        /// The class stores and compares all four independently and never checks them against
        /// NumParc_Prc or NumParcGer_Prc.
        /// </summary>
        public int NumParc_pcr { get; set; }

        public int NumParcGer_pcr { get; set; }

        public int NumVhist_pcr { get; set; }

        public string TipoOrigem_pcr { get; set; }

        public int NumParcOrigem_pcr { get; set; }

        public int NumParcGerOrigem_pcr { get; set; }


        #region IEquatable

        /// <summary>
        /// Any object that is not an IAnexoRenegociacaoParcelaDto, including null, becomes null
        /// through the cast and so compares as not equal.
        /// </summary>
        public override bool Equals(object obj)
        {
            // There is no ReferenceEquals shortcut, so comparing an instance with itself still
            // walks every property through the typed overload.
            return Equals(obj as IAnexoRenegociacaoParcelaDto);
        }

        /// <summary>
        /// Equality compares, field by field, every property that GetHashCode combines. Objects of
        /// different classes implementing the interface are compared through the same properties.
        /// </summary>
        public bool Equals(IAnexoRenegociacaoParcelaDto other)
        {
            // On an interface-typed value, == is a reference check. Without this guard, the first
            // property read below would throw NullReferenceException for a null argument.
            if (other == null)
                return false;

            // The chain uses &&, so it stops at the first mismatch. Member order changes only how
            // soon an unequal pair is rejected, never the result. For example, two rows that
            // differ only in NumParcGerOrigem_pcr pass every earlier comparison and fail only on
            // the last one.
            return NumParc_Prc == other.NumParc_Prc
                && Tipo_Prc == other.Tipo_Prc
                && NumParcGer_Prc == other.NumParcGer_Prc
                && Empresa_prc == other.Empresa_prc
                && Obra_Prc == other.Obra_Prc
                && NumVend_prc == other.NumVend_prc
                && Data_Prc == other.Data_Prc
                && Valor_Prc.Equals(other.Valor_Prc)
                && Status_Prc == other.Status_Prc
                && EmBanco_Prc == other.EmBanco_Prc
                && Origem_Prc == other.Origem_Prc
                && Cliente_Prc == other.Cliente_Prc
                && DataPror_Prc == other.DataPror_Prc
                && JurosParc_Prc.Equals(other.JurosParc_Prc)
                && ComoParc_Prc == other.ComoParc_Prc
                && IdxReaj_Prc == other.IdxReaj_Prc
                && AmortParc_Prc == other.AmortParc_Prc
                && BegEndParc_Prc == other.BegEndParc_Prc
                && DtIdxParc_Prc == other.DtIdxParc_Prc
                && DtJurParc_Prc == other.DtJurParc_Prc
                && Cap_Prc == other.Cap_Prc
                && TotParc_Prc == other.TotParc_Prc
                && DtParc_Prc == other.DtParc_Prc
                && ValorResiduo_Prc.Equals(other.ValorResiduo_Prc)
                && GrupoIdx_Prc == other.GrupoIdx_Prc
                && GrupoParc_Prc == other.GrupoParc_Prc
                && StatusCbr_Prc == other.StatusCbr_Prc
                && CapCorrecaoAtr_Prc == other.CapCorrecaoAtr_Prc
                && CapJuros_Prc == other.CapJuros_Prc
                && CapCorrecao_Prc == other.CapCorrecao_Prc
                && CapMulta_Prc == other.CapMulta_Prc
                && CapJurosAtr_Prc == other.CapJurosAtr_Prc
                && CapAcrescimo_Prc == other.CapAcrescimo_Prc
                && CapDesconto_Prc == other.CapDesconto_Prc
                && Anexos_Prc == other.Anexos_Prc
                && CapDescontoAntec_Prc == other.CapDescontoAntec_Prc
                && CapTaxaBol_prc == other.CapTaxaBol_prc
                && ValorTaxaBol_prc.Equals(other.ValorTaxaBol_prc)
                && NumCtp_prc == other.NumCtp_prc
                && OrigemCusta_prc == other.OrigemCusta_prc
                && CobrarMulta_prc == other.CobrarMulta_prc
                && CobrarJurosAtr_prc == other.CobrarJurosAtr_prc
                && CobrarTxAdm_prc == other.CobrarTxAdm_prc
                && CobrarImposto_prc == other.CobrarImposto_prc
                && CobrarCorrecao_prc == other.CobrarCorrecao_prc
                && CobrarCPMF_prc == other.CobrarCPMF_prc
                && RepassarLocador_prc == other.RepassarLocador_prc
                && ValDescontoCusta_prc.Equals(other.ValDescontoCusta_prc)
                && CapDescontoCusta_prc == other.CapDescontoCusta_prc
                && ValDescontoImposto_prc.Equals(other.ValDescontoImposto_prc)
                && TotParcGrupo_prc == other.TotParcGrupo_prc
                && DataCad_Prc == other.DataCad_Prc
                && DtJurosComJuros_Prc == other.DtJurosComJuros_Prc
                && Obs_Prc == other.Obs_Prc
                && DataIniPeriodoAluguel_prc == other.DataIniPeriodoAluguel_prc
                && CapRepasse_Prc == other.CapRepasse_Prc
                && NumeroBanco_prc == other.NumeroBanco_prc
                && ContaBanco_prc == other.ContaBanco_prc
                && NumPcb_prc == other.NumPcb_prc
                && DataSegJuros_prc == other.DataSegJuros_prc
                && PorcSegJuros_prc.Equals(other.PorcSegJuros_prc)
                && CarenciaAtraso_prc == other.CarenciaAtraso_prc
                && CarenciaAtrasoCorrecao_prc == other.CarenciaAtrasoCorrecao_prc
                && CobrarJurosProRata_prc == other.CobrarJurosProRata_prc
                && TipoSeguro_prc == other.TipoSeguro_prc
                && CobrarJurosProRataPrimeiroMes_prc == other.CobrarJurosProRataPrimeiroMes_prc
                && CapDescontoCondicional_prc == other.CapDescontoCondicional_prc
                && NumMdrPreferencial_prc == other.NumMdrPreferencial_prc
                && Num_pcr == other.Num_pcr
                && Empresa_pcr == other.Empresa_pcr
                && Obra_pcr == other.Obra_pcr
                && NumVend_pcr == other.NumVend_pcr
                && Tipo_pcr == other.Tipo_pcr
                && NumParc_pcr == other.NumParc_pcr
                && NumParcGer_pcr == other.NumParcGer_pcr
                && NumVhist_pcr == other.NumVhist_pcr
                && TipoOrigem_pcr == other.TipoOrigem_pcr
                && NumParcOrigem_pcr == other.NumParcOrigem_pcr
                && NumParcGerOrigem_pcr == other.NumParcGerOrigem_pcr;
        }

        /// <summary>
        /// Every property is chained into the hash, in declaration order. Equals compares the same
        /// properties, so a new property must be added both here and there to count toward
        /// equality.
        /// </summary>
        public override int GetHashCode()
        {
            // Each Hash call returns the value the next call extends, so every member listed
            // contributes to the final number. Nullable members are passed as they are, with no
            // conversion. The list must stay limited to members that Equals also compares: if a
            // member is hashed but not compared, two equal objects can produce different hashes.
            return HashCode.Start.Hash(NumParc_Prc)
                  .Hash(Tipo_Prc)
                  .Hash(NumParcGer_Prc)
                  .Hash(Empresa_prc)
                  .Hash(Obra_Prc)
                  .Hash(NumVend_prc)
                  .Hash(Data_Prc)
                  .Hash(Valor_Prc)
                  .Hash(Status_Prc)
                  .Hash(EmBanco_Prc)
                  .Hash(Origem_Prc)
                  .Hash(Cliente_Prc)
                  .Hash(DataPror_Prc)
                  .Hash(JurosParc_Prc)
                  .Hash(ComoParc_Prc)
                  .Hash(IdxReaj_Prc)
                  .Hash(AmortParc_Prc)
                  .Hash(BegEndParc_Prc)
                  .Hash(DtIdxParc_Prc)
                  .Hash(DtJurParc_Prc)
                  .Hash(Cap_Prc)
                  .Hash(TotParc_Prc)
                  .Hash(DtParc_Prc)
                  .Hash(ValorResiduo_Prc)
                  .Hash(GrupoIdx_Prc)
                  .Hash(GrupoParc_Prc)
                  .Hash(StatusCbr_Prc)
                  .Hash(CapCorrecaoAtr_Prc)
                  .Hash(CapJuros_Prc)
                  .Hash(CapCorrecao_Prc)
                  .Hash(CapMulta_Prc)
                  .Hash(CapJurosAtr_Prc)
                  .Hash(CapAcrescimo_Prc)
                  .Hash(CapDesconto_Prc)
                  .Hash(Anexos_Prc)
                  .Hash(CapDescontoAntec_Prc)
                  .Hash(CapTaxaBol_prc)
                  .Hash(ValorTaxaBol_prc)
                  .Hash(NumCtp_prc)
                  .Hash(OrigemCusta_prc)
                  .Hash(CobrarMulta_prc)
                  .Hash(CobrarJurosAtr_prc)
                  .Hash(CobrarTxAdm_prc)
                  .Hash(CobrarImposto_prc)
                  .Hash(CobrarCorrecao_prc)
                  .Hash(CobrarCPMF_prc)
                  .Hash(RepassarLocador_prc)
                  .Hash(ValDescontoCusta_prc)
                  .Hash(CapDescontoCusta_prc)
                  .Hash(ValDescontoImposto_prc)
                  .Hash(TotParcGrupo_prc)
                  .Hash(DataCad_Prc)
                  .Hash(DtJurosComJuros_Prc)
                  .Hash(Obs_Prc)
                  .Hash(DataIniPeriodoAluguel_prc)
                  .Hash(CapRepasse_Prc)
                  .Hash(NumeroBanco_prc)
                  .Hash(ContaBanco_prc)
                  .Hash(NumPcb_prc)
                  .Hash(DataSegJuros_prc)
                  .Hash(PorcSegJuros_prc)
                  .Hash(CarenciaAtraso_prc)
                  .Hash(CarenciaAtrasoCorrecao_prc)
                  .Hash(CobrarJurosProRata_prc)
                  .Hash(TipoSeguro_prc)
                  .Hash(CobrarJurosProRataPrimeiroMes_prc)
                  .Hash(CapDescontoCondicional_prc)
                  .Hash(NumMdrPreferencial_prc)
                  .Hash(Num_pcr)
                  .Hash(Empresa_pcr)
                  .Hash(Obra_pcr)
                  .Hash(NumVend_pcr)
                  .Hash(Tipo_pcr)
                  .Hash(NumParc_pcr)
                  .Hash(NumParcGer_pcr)
                  .Hash(NumVhist_pcr)
                  .Hash(TipoOrigem_pcr)
                  .Hash(NumParcOrigem_pcr)
                  .Hash(NumParcGerOrigem_pcr);
        }

        #endregion
    }
}
