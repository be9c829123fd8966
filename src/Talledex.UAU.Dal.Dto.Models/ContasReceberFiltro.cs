/*
 * Holds one receivable instalment row as flat properties: six caller-supplied key columns marked
 * for the data-access layer, then amounts, dates, byte flags and text codes. Hashing and equality
 * cover the whole row, not just the key. GetHashCode folds each property through the HashCode
 * builder in declaration order. The typed Equals compares those same properties one by one when
 * the other object is this class, and otherwise falls back to comparing hash values, so both
 * methods must list the same properties to agree. Instances share no state, and no call order is
 * needed.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Receivable instalment record used as a filter. The six properties marked
    /// ExplicitKeyAttribute form its key. Every other field still takes part in the hash and in
    /// equality.
    /// </summary>
    public class ContasReceberFiltro : IContasReceberFiltro
    {
        #region Implementation of IContasReceberFiltro

        /// <summary>
        /// Key member, supplied by the caller rather than generated. The same applies to the other
        /// five ExplicitKeyAttribute properties that follow.
        /// </summary>
        [ExplicitKeyAttribute]
        [DataMember(Name = "NumParc_Prc")]
        public int NumParc_Prc { get; set; }

        /// <summary>
        /// String key part, compared with == in Equals, which is ordinal and case-sensitive, so "A"
        /// and "a" count as different rows; null matches only null, and null does not match an
        /// empty string.
        /// </summary>
        [ExplicitKeyAttribute]
        [DataMember(Name = "Tipo_Prc")]
        public string Tipo_Prc { get; set; }

        /// <summary>
        /// Integer key part; its default of 0 is a valid value, so an unset key still compares and
        /// hashes like a real 0.
        /// </summary>
        [ExplicitKeyAttribute]
        [DataMember(Name = "NumParcGer_Prc")]
        public int NumParcGer_Prc { get; set; }

        /// <summary>
        /// Key part declared as short, so it holds only -32768 to 32767, and it is compared and
        /// hashed as a short rather than widened to int.
        /// </summary>
        [ExplicitKeyAttribute]
        [DataMember(Name = "Empresa_prc")]
        public short Empresa_prc { get; set; }

        /// <summary>
        /// String key part with the same ordinal, case-sensitive comparison as Tipo_Prc, so values
        /// differing only in case or trailing spaces are distinct.
        /// </summary>
        [ExplicitKeyAttribute]
        [DataMember(Name = "Obra_Prc")]
        public string Obra_Prc { get; set; }

        /// <summary>
        /// Last of the six key parts; it is the sixth comparison Equals makes before moving on to
        /// the non-key fields.
        /// </summary>
        [ExplicitKeyAttribute]
        [DataMember(Name = "NumVend_prc")]
        public int NumVend_prc { get; set; }

        /// <summary>
        /// Non-nullable, so an instance built without setting it holds DateTime.MinValue, and that
        /// value is hashed.
        /// </summary>
        [DataMember(Name = "Data_Prc")]
        public DateTime Data_Prc { get; set; }

        /// <summary>
        /// Nullable double, compared in Equals with Nullable.Equals rather than ==, so null equals
        /// null, null never equals 0.0, and NaN equals NaN, where NaN == NaN would be false.
        /// </summary>
        [DataMember(Name = "Valor_Prc")]
        public double? Valor_Prc { get; set; }

        /// <summary>
        /// Nullable byte, so null and 0 are different values: a row with no status and a row with
        /// status 0 compare unequal and usually hash differently.
        /// </summary>
        [DataMember(Name = "Status_Prc")]
        public byte? Status_Prc { get; set; }

        [DataMember(Name = "EmBanco_Prc")]
        public byte? EmBanco_Prc { get; set; }

        [DataMember(Name = "Origem_Prc")]
        public int? Origem_Prc { get; set; }

        [DataMember(Name = "Cliente_Prc")]
        public int? Cliente_Prc { get; set; }

        /// <summary>
        /// Nullable DateTime compared with the lifted ==, which is true for two nulls and false
        /// when only one side is null; non-null values are compared by tick count alone.
        /// </summary>
        [DataMember(Name = "DataPror_Prc")]
        public DateTime? DataPror_Prc { get; set; }

        [DataMember(Name = "JurosParc_Prc")]
        public double? JurosParc_Prc { get; set; }

        [DataMember(Name = "ComoParc_Prc")]
        public string ComoParc_Prc { get; set; }

        [DataMember(Name = "IdxReaj_Prc")]
        public string IdxReaj_Prc { get; set; }

        [DataMember(Name = "AmortParc_Prc")]
        public byte? AmortParc_Prc { get; set; }

        [DataMember(Name = "BegEndParc_Prc")]
        public byte? BegEndParc_Prc { get; set; }

        [DataMember(Name = "DtIdxParc_Prc")]
        public DateTime? DtIdxParc_Prc { get; set; }

        /// <summary>
        /// Non-nullable, unlike the neighbouring DtIdxParc_Prc and DtParc_Prc, so an unset value is
        /// DateTime.MinValue rather than null and takes part in equality as that value.
        /// </summary>
        [DataMember(Name = "DtJurParc_Prc")]
        public DateTime DtJurParc_Prc { get; set; }

        [DataMember(Name = "Cap_Prc")]
        public string Cap_Prc { get; set; }

        [DataMember(Name = "TotParc_Prc")]
        public short? TotParc_Prc { get; set; }

        [DataMember(Name = "DtParc_Prc")]
        public DateTime? DtParc_Prc { get; set; }

        [DataMember(Name = "ValorResiduo_Prc")]
        public double? ValorResiduo_Prc { get; set; }

        [DataMember(Name = "GrupoIdx_Prc")]
        public short GrupoIdx_Prc { get; set; }

        [DataMember(Name = "GrupoParc_Prc")]
        public short GrupoParc_Prc { get; set; }

        [DataMember(Name = "StatusCbr_Prc")]
        public string StatusCbr_Prc { get; set; }

        [DataMember(Name = "CapCorrecaoAtr_Prc")]
        public string CapCorrecaoAtr_Prc { get; set; }

        [DataMember(Name = "CapJuros_Prc")]
        public string CapJuros_Prc { get; set; }

        [DataMember(Name = "CapCorrecao_Prc")]
        public string CapCorrecao_Prc { get; set; }

        [DataMember(Name = "CapMulta_Prc")]
        public string CapMulta_Prc { get; set; }

        [DataMember(Name = "CapJurosAtr_Prc")]
        public string CapJurosAtr_Prc { get; set; }

        [DataMember(Name = "CapAcrescimo_Prc")]
        public string CapAcrescimo_Prc { get; set; }

        [DataMember(Name = "CapDesconto_Prc")]
        public string CapDesconto_Prc { get; set; }

        [DataMember(Name = "Anexos_Prc")]
        public byte? Anexos_Prc { get; set; }

        [DataMember(Name = "CapDescontoAntec_Prc")]
        public string CapDescontoAntec_Prc { get; set; }

        [DataMember(Name = "CapTaxaBol_prc")]
        public string CapTaxaBol_prc { get; set; }

        /// <summary>
        /// Non-nullable double compared with Equals, so it defaults to 0.0, and 0.0 equals -0.0
        /// here just as it would under ==.
        /// </summary>
        [DataMember(Name = "ValorTaxaBol_prc")]
        public double ValorTaxaBol_prc { get; set; }

        [DataMember(Name = "NumCtp_prc")]
        public int? NumCtp_prc { get; set; }

        [DataMember(Name = "OrigemCusta_prc")]
        public byte? OrigemCusta_prc { get; set; }

        /// <summary>
        /// The Cobrar flags that follow are non-nullable bytes defaulting to 0, so an instance that
        /// never set them equals one that set them explicitly to 0.
        /// </summary>
        [DataMember(Name = "CobrarMulta_prc")]
        public byte CobrarMulta_prc { get; set; }

        [DataMember(Name = "CobrarJurosAtr_prc")]
        public byte CobrarJurosAtr_prc { get; set; }

        [DataMember(Name = "CobrarTxAdm_prc")]
        public byte CobrarTxAdm_prc { get; set; }

        [DataMember(Name = "CobrarImposto_prc")]
        public byte CobrarImposto_prc { get; set; }

        [DataMember(Name = "CobrarCorrecao_prc")]
        public byte CobrarCorrecao_prc { get; set; }

        [DataMember(Name = "CobrarCPMF_prc")]
        public byte CobrarCPMF_prc { get; set; }

        [DataMember(Name = "RepassarLocador_prc")]
        public byte RepassarLocador_prc { get; set; }

        [DataMember(Name = "ValDescontoCusta_prc")]
        public double ValDescontoCusta_prc { get; set; }

        [DataMember(Name = "CapDescontoCusta_prc")]
        public string CapDescontoCusta_prc { get; set; }

        [DataMember(Name = "ValDescontoImposto_prc")]
        public double ValDescontoImposto_prc { get; set; }

        [DataMember(Name = "TotParcGrupo_prc")]
        public short TotParcGrupo_prc { get; set; }

        /// <summary>
        /// Non-nullable DateTime; DateTime equality ignores Kind, so the same tick count marked Utc
        /// on one side and Local on the other still compares equal.
        /// </summary>
        [DataMember(Name = "DataCad_Prc")]
        public DateTime DataCad_Prc { get; set; }

        [DataMember(Name = "DtJurosComJuros_Prc")]
        public byte DtJurosComJuros_Prc { get; set; }

        [DataMember(Name = "Obs_Prc")]
        public string Obs_Prc { get; set; }

        [DataMember(Name = "DataIniPeriodoAluguel_prc")]
        public DateTime? DataIniPeriodoAluguel_prc { get; set; }

        [DataMember(Name = "CapRepasse_Prc")]
        public string CapRepasse_Prc { get; set; }

        /// <summary>
        /// Nullable short, so a missing value and 0 stay distinct in both equality and hashing.
        /// </summary>
        [DataMember(Name = "NumeroBanco_prc")]
        public short? NumeroBanco_prc { get; set; }

        [DataMember(Name = "ContaBanco_prc")]
        public string ContaBanco_prc { get; set; }

        [DataMember(Name = "NumPcb_prc")]
        public int? NumPcb_prc { get; set; }

        [DataMember(Name = "DataSegJuros_prc")]
        public DateTime? DataSegJuros_prc { get; set; }

        [DataMember(Name = "PorcSegJuros_prc")]
        public double? PorcSegJuros_prc { get; set; }

        [DataMember(Name = "CarenciaAtraso_prc")]
        public short CarenciaAtraso_prc { get; set; }

        [DataMember(Name = "CarenciaAtrasoCorrecao_prc")]
        public short CarenciaAtrasoCorrecao_prc { get; set; }

        [DataMember(Name = "CobrarJurosProRata_prc")]
        public short CobrarJurosProRata_prc { get; set; }

        [DataMember(Name = "TipoSeguro_prc")]
        public byte? TipoSeguro_prc { get; set; }

        /// <summary>
        /// Only bool among the properties; false is its default and is compared and hashed like any
        /// other value.
        /// </summary>
        [DataMember(Name = "CobrarJurosProRataPrimeiroMes_prc")]
        public bool CobrarJurosProRataPrimeiroMes_prc { get; set; }

        [DataMember(Name = "CapDescontoCondicional_prc")]
        public string CapDescontoCondicional_prc { get; set; }

        /// <summary>
        /// Last property carrying DataMember; the DataMember names throughout match the property
        /// names exactly.
        /// </summary>
        [DataMember(Name = "NumMdrPreferencial_prc")]
        public int NumMdrPreferencial_prc { get; set; }

        /// <summary>
        /// This property has no DataMember attribute, unlike every other field here, yet it is
        /// still included in the hash below.
        /// </summary>
        public string VcpfStatus { get; set; }

        #endregion

        #region Implementation Profile IDataBase
        /// <summary>
        /// Combines every property, key and non-key, into one value. Two rows with the same key but
        /// a different amount or status therefore hash differently and compare unequal. If a
        /// property is added to the class, add it here and in Equals too, or it will not affect
        /// equality.
        /// </summary>
        public override int GetHashCode()
        {
            // The Hash calls follow declaration order, the same order Equals uses, so the two
            // lists can be checked side by side. The hash is built from settable properties, so an
            // instance stored as a dictionary key or in a hash set must not be changed while
            // stored, or later lookups will use a different hash.
            return HashCode.Start
                .Hash(NumParc_Prc)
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
                .Hash(VcpfStatus)

                .GetHashCode();
        }

        /// <summary>
        /// Only objects implementing IContasReceber reach the typed overload. Anything else,
        /// including null, makes the cast yield null and the result false.
        /// </summary>
        public override bool Equals(object obj)
        {
            // The cast targets IContasReceber, so whether an object can compare equal depends on
            // that interface and not on the type this class declares it implements.
            return Equals(obj as IContasReceber);
        }

        /// <summary>
        /// An instance of this class is compared field by field over every property hashed in
        /// GetHashCode. Other implementations are compared through their hash values.
        /// </summary>
        public bool Equals(IContasReceber other)
        {
            // Checked first, so a null argument returns false before the pattern match and before
            // the hash fallback below, which would otherwise call GetHashCode on null.
            if (other is null)
                return false;
            // The pattern match exposes every property of the other row, which IContasReceber
            // alone may not; only this branch compares fields directly.
            if (other is ContasReceberFiltro o)
            {
                // The && chain stops at the first mismatch, and the six key fields come first, so
                // rows with different keys are rejected after a few comparisons. Doubles use
                // Equals instead of == so NaN values match, while strings, bytes, shorts, ints and
                // dates use ==. Example: two rows identical except Valor_Prc of 10.0 against null
                // return false at the Valor_Prc step.
                return NumParc_Prc == o.NumParc_Prc
                    && Tipo_Prc == o.Tipo_Prc
                    && NumParcGer_Prc == o.NumParcGer_Prc
                    && Empresa_prc == o.Empresa_prc
                    && Obra_Prc == o.Obra_Prc
                    && NumVend_prc == o.NumVend_prc
                    && Data_Prc == o.Data_Prc
                    && Valor_Prc.Equals(o.Valor_Prc)
                    && Status_Prc == o.Status_Prc
                    && EmBanco_Prc == o.EmBanco_Prc
                    && Origem_Prc == o.Origem_Prc
                    && Cliente_Prc == o.Cliente_Prc
                    && DataPror_Prc == o.DataPror_Prc
                    && JurosParc_Prc.Equals(o.JurosParc_Prc)
                    && ComoParc_Prc == o.ComoParc_Prc
                    && IdxReaj_Prc == o.IdxReaj_Prc
                    && AmortParc_Prc == o.AmortParc_Prc
                    && BegEndParc_Prc == o.BegEndParc_Prc
                    && DtIdxParc_Prc == o.DtIdxParc_Prc
                    && DtJurParc_Prc == o.DtJurParc_Prc
                    && Cap_Prc == o.Cap_Prc
                    && TotParc_Prc == o.TotParc_Prc
                    && DtParc_Prc == o.DtParc_Prc
                    && ValorResiduo_Prc.Equals(o.ValorResiduo_Prc)
                    && GrupoIdx_Prc == o.GrupoIdx_Prc
                    && GrupoParc_Prc == o.GrupoParc_Prc
                    && StatusCbr_Prc == o.StatusCbr_Prc
                    && CapCorrecaoAtr_Prc == o.CapCorrecaoAtr_Prc
                    && CapJuros_Prc == o.CapJuros_Prc
                    && CapCorrecao_Prc == o.CapCorrecao_Prc
                    && CapMulta_Prc == o.CapMulta_Prc
                    && CapJurosAtr_Prc == o.CapJurosAtr_Prc
                    && CapAcrescimo_Prc == o.CapAcrescimo_Prc
                    && CapDesconto_Prc == o.CapDesconto_Prc
                    && Anexos_Prc == o.Anexos_Prc
                    && CapDescontoAntec_Prc == o.CapDescontoAntec_Prc
                    && CapTaxaBol_prc == o.CapTaxaBol_prc
                    && ValorTaxaBol_prc.Equals(o.ValorTaxaBol_prc)
                    && NumCtp_prc == o.NumCtp_prc
                    && OrigemCusta_prc == o.OrigemCusta_prc
                    && CobrarMulta_prc == o.CobrarMulta_prc
                    && CobrarJurosAtr_prc == o.CobrarJurosAtr_prc
                    && CobrarTxAdm_prc == o.CobrarTxAdm_prc
                    && CobrarImposto_prc == o.CobrarImposto_prc
                    && CobrarCorrecao_prc == o.CobrarCorrecao_prc
                    && CobrarCPMF_prc == o.CobrarCPMF_prc
                    && RepassarLocador_prc == o.RepassarLocador_prc
                    && ValDescontoCusta_prc.Equals(o.ValDescontoCusta_prc)
                    && CapDescontoCusta_prc == o.CapDescontoCusta_prc
                    && ValDescontoImposto_prc.Equals(o.ValDescontoImposto_prc)
                    && TotParcGrupo_prc == o.TotParcGrupo_prc
                    && DataCad_Prc == o.DataCad_Prc
                    && DtJurosComJuros_Prc == o.DtJurosComJuros_Prc
                    && Obs_Prc == o.Obs_Prc
                    && DataIniPeriodoAluguel_prc == o.DataIniPeriodoAluguel_prc
                    && CapRepasse_Prc == o.CapRepasse_Prc
                    && NumeroBanco_prc == o.NumeroBanco_prc
                    && ContaBanco_prc == o.ContaBanco_prc
                    && NumPcb_prc == o.NumPcb_prc
                    && DataSegJuros_prc == o.DataSegJuros_prc
                    && PorcSegJuros_prc.Equals(o.PorcSegJuros_prc)
                    && CarenciaAtraso_prc == o.CarenciaAtraso_prc
                    && CarenciaAtrasoCorrecao_prc == o.CarenciaAtrasoCorrecao_prc
                    && CobrarJurosProRata_prc == o.CobrarJurosProRata_prc
                    && TipoSeguro_prc == o.TipoSeguro_prc
                    && CobrarJurosProRataPrimeiroMes_prc == o.CobrarJurosProRataPrimeiroMes_prc
                    && CapDescontoCondicional_prc == o.CapDescontoCondicional_prc
                    && NumMdrPreferencial_prc == o.NumMdrPreferencial_prc
                    && VcpfStatus == o.VcpfStatus;
            }
            // Reached only for non-null objects of another IContasReceber type; the result then
            // rests on the two hash values alone, so it depends on how the other type computes its
            // hash and on no field being compared directly.
            return GetHashCode() == other.GetHashCode();
        }
        /// <summary>
        /// Explicit IDataBase implementation that returns the runtime type of the instance.
        /// </summary>
        Type IDataBase.GetType() => GetType();
        #endregion
    }
}
