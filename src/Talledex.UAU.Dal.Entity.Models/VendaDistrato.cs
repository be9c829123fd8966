/*
 * Holds one record of forty-one public, settable properties and gives it value equality.
 * Equals(IVendaDistrato) compares each property against another instance through the interface,
 * Equals(object) routes any object into that method through an as-cast, and GetHashCode folds the
 * same forty-one values in the same order into one hash, so equal instances produce equal hashes.
 * No state is shared beyond the instance's own properties. Because every setter is public, setting
 * any property changes the hash, so an instance kept in a hash set or used as a dictionary key
 * must not be modified while it is stored there.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Unlike its siblings this type has no Table or DataContract attributes, so column mapping and
    /// serialization rely on property names alone. Equality still covers every property.
    /// </summary>
    public class VendaDistrato : IEquatable<IVendaDistrato>, IVendaDistrato
    {
        public int Empresa_vdd { get; set; }

        public string Obra_vdd { get; set; }

        public int NumVend_vdd { get; set; }

        public int NumVhist_vdd { get; set; }

        /// <summary>
        /// DataCalculo_vdd and DataCad_vdd are non-nullable, so an unset value is DateTime.MinValue
        /// and takes part in equality like any other value. DateTime == compares ticks and ignores
        /// Kind, so a local and a UTC value with the same ticks count as equal.
        /// </summary>
        public DateTime DataCalculo_vdd { get; set; }

        public DateTime DataCad_vdd { get; set; }

        public string UsrCad_vdd { get; set; }

        public DateTime? DataAprov_vdd { get; set; }

        public string UsrAprov_vdd { get; set; }

        /// <summary>
        /// StatusAprov_vdd is a plain byte, so a status that was never set is 0 and compares equal
        /// to an explicit 0.
        /// </summary>
        public byte StatusAprov_vdd { get; set; }

        /// <summary>
        /// EmpresaProc_vdd, ObraProc_vdd and NumProc_vdd can each be null on their own, and
        /// equality checks them separately, with no rule tying the three together.
        /// </summary>
        public int? EmpresaProc_vdd { get; set; }

        public string ObraProc_vdd { get; set; }

        public int? NumProc_vdd { get; set; }

        public byte CorrigirProd_vdd { get; set; }

        public byte ComPlanoIdxProd_vdd { get; set; }

        public string CodIdxProd_vdd { get; set; }

        public byte GrupoIdxProd_vdd { get; set; }

        public byte CorrigirParc_vdd { get; set; }

        public byte ComPlanoIdxParc_vdd { get; set; }

        public string CodIdxParc_vdd { get; set; }

        public byte CorrigirCustaSeg_vdd { get; set; }

        public byte DevPorcMin_vdd { get; set; }

        /// <summary>
        /// PorcMinRec_vdd is compared with double.Equals, where NaN equals NaN, unlike ==. Two
        /// records that both hold NaN therefore still match.
        /// </summary>
        public double PorcMinRec_vdd { get; set; }

        public byte AbaterCustaSeg_vdd { get; set; }

        public byte AbaterDesc_vdd { get; set; }

        public byte NumParcDev_vdd { get; set; }

        public double ValTotDistrato_vdd { get; set; }

        public double ValCessao_vdd { get; set; }

        public byte? Anexos_vdd { get; set; }

        public DateTime? DataVenc_vdd { get; set; }

        public int? FrequenciaDia_vdd { get; set; }

        /// <summary>
        /// GerarProcPgto_vdd and PermitirGerarProcDistNaoAprov_vdd are bool?, so null, true and
        /// false are three distinct states for equality.
        /// </summary>
        public bool? GerarProcPgto_vdd { get; set; }

        public byte? TipoDistrato_vdd { get; set; }

        public DateTime? DataAssinatura_vdd { get; set; }

        public string CategDistrato_vdd { get; set; }

        public bool? PermitirGerarProcDistNaoAprov_vdd { get; set; }

        public int? EmpresaBanco_vdd { get; set; }

        public int? NumeroBanco_vdd { get; set; }

        public string ContaBanco_vdd { get; set; }

        /// <summary>
        /// Num_vdd is a plain int and not a key attribute. Here it is just one of the forty-one
        /// values compared and hashed.
        /// </summary>
        public int Num_vdd { get; set; }

        public byte TipoAditivo_vdd { get; set; }

        /// <summary>
        /// Null returns false rather than throwing. Otherwise every property hashed in GetHashCode
        /// is compared; the doubles use Equals, matching how they are hashed.
        /// </summary>
        public bool Equals(IVendaDistrato other)
        {
            // The null check has to come first, because the comparison below reads members of
            // other.
            if (object.ReferenceEquals(other, null))
            {
                return false;
            }

            // The && chain stops at the first mismatch, so the order of the comparisons affects
            // only speed. Strings use ==, which is ordinal and case-sensitive: "A" and "a" differ,
            // while two null strings are equal, and a null string never equals an empty one.
            return Empresa_vdd == other.Empresa_vdd
                && Obra_vdd == other.Obra_vdd
                && NumVend_vdd == other.NumVend_vdd
                && NumVhist_vdd == other.NumVhist_vdd
                && DataCalculo_vdd == other.DataCalculo_vdd
                && DataCad_vdd == other.DataCad_vdd
                && UsrCad_vdd == other.UsrCad_vdd
                && DataAprov_vdd == other.DataAprov_vdd
                && UsrAprov_vdd == other.UsrAprov_vdd
                && StatusAprov_vdd == other.StatusAprov_vdd
                && EmpresaProc_vdd == other.EmpresaProc_vdd
                && ObraProc_vdd == other.ObraProc_vdd
                && NumProc_vdd == other.NumProc_vdd
                && CorrigirProd_vdd == other.CorrigirProd_vdd
                && ComPlanoIdxProd_vdd == other.ComPlanoIdxProd_vdd
                && CodIdxProd_vdd == other.CodIdxProd_vdd
                && GrupoIdxProd_vdd == other.GrupoIdxProd_vdd
                && CorrigirParc_vdd == other.CorrigirParc_vdd
                && ComPlanoIdxParc_vdd == other.ComPlanoIdxParc_vdd
                && CodIdxParc_vdd == other.CodIdxParc_vdd
                && CorrigirCustaSeg_vdd == other.CorrigirCustaSeg_vdd
                && DevPorcMin_vdd == other.DevPorcMin_vdd
                && PorcMinRec_vdd.Equals(other.PorcMinRec_vdd)
                && AbaterCustaSeg_vdd == other.AbaterCustaSeg_vdd
                && AbaterDesc_vdd == other.AbaterDesc_vdd
                && NumParcDev_vdd == other.NumParcDev_vdd
                && ValTotDistrato_vdd.Equals(other.ValTotDistrato_vdd)
                && ValCessao_vdd.Equals(other.ValCessao_vdd)
                && Anexos_vdd == other.Anexos_vdd
                && DataVenc_vdd == other.DataVenc_vdd
                && FrequenciaDia_vdd == other.FrequenciaDia_vdd
                && GerarProcPgto_vdd == other.GerarProcPgto_vdd
                && TipoDistrato_vdd == other.TipoDistrato_vdd
                && DataAssinatura_vdd == other.DataAssinatura_vdd
                && CategDistrato_vdd == other.CategDistrato_vdd
                && PermitirGerarProcDistNaoAprov_vdd == other.PermitirGerarProcDistNaoAprov_vdd
                && EmpresaBanco_vdd == other.EmpresaBanco_vdd
                && NumeroBanco_vdd == other.NumeroBanco_vdd
                && ContaBanco_vdd == other.ContaBanco_vdd
                && Num_vdd == other.Num_vdd
                && TipoAditivo_vdd == other.TipoAditivo_vdd;
        }

        /// <summary>
        /// Objects of other types are turned into null by the as-cast and compare unequal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IVendaDistrato);

        /// <summary>
        /// All forty-one properties take part, here and in Equals, including dates and doubles. Two
        /// records that differ only in a timestamp tick, or in a double's last bit, are not equal.
        /// </summary>
        public override int GetHashCode()
        {
            // Start is the seed. Each step assigns the result of Hash back to hashCode, so the
            // value returned is the fold of all forty-one calls in exactly this sequence.
            var hashCode = Helpers.Estruturas.HashCode.Start;
            hashCode = hashCode.Hash(Empresa_vdd);
            hashCode = hashCode.Hash(Obra_vdd);
            hashCode = hashCode.Hash(NumVend_vdd);
            hashCode = hashCode.Hash(NumVhist_vdd);
            // Both non-nullable dates are hashed even when they hold DateTime.MinValue, so records
            // loaded without these columns still hash consistently with each other.
            hashCode = hashCode.Hash(DataCalculo_vdd);
            hashCode = hashCode.Hash(DataCad_vdd);
            hashCode = hashCode.Hash(UsrCad_vdd);
            hashCode = hashCode.Hash(DataAprov_vdd);
            hashCode = hashCode.Hash(UsrAprov_vdd);
            hashCode = hashCode.Hash(StatusAprov_vdd);
            hashCode = hashCode.Hash(EmpresaProc_vdd);
            hashCode = hashCode.Hash(ObraProc_vdd);
            hashCode = hashCode.Hash(NumProc_vdd);
            hashCode = hashCode.Hash(CorrigirProd_vdd);
            hashCode = hashCode.Hash(ComPlanoIdxProd_vdd);
            hashCode = hashCode.Hash(CodIdxProd_vdd);
            hashCode = hashCode.Hash(GrupoIdxProd_vdd);
            hashCode = hashCode.Hash(CorrigirParc_vdd);
            hashCode = hashCode.Hash(ComPlanoIdxParc_vdd);
            hashCode = hashCode.Hash(CodIdxParc_vdd);
            hashCode = hashCode.Hash(CorrigirCustaSeg_vdd);
            hashCode = hashCode.Hash(DevPorcMin_vdd);
            // Doubles are hashed as stored, so rounding differences in percentages make otherwise
            // identical records unequal.
            hashCode = hashCode.Hash(PorcMinRec_vdd);
            hashCode = hashCode.Hash(AbaterCustaSeg_vdd);
            hashCode = hashCode.Hash(AbaterDesc_vdd);
            hashCode = hashCode.Hash(NumParcDev_vdd);
            // ValTotDistrato_vdd and ValCessao_vdd follow the same rule as PorcMinRec_vdd: they
            // are hashed and compared as raw doubles.
            hashCode = hashCode.Hash(ValTotDistrato_vdd);
            hashCode = hashCode.Hash(ValCessao_vdd);
            // Nullable members are hashed directly. Equals compares them with ==, so a null never
            // equals a set value.
            hashCode = hashCode.Hash(Anexos_vdd);
            hashCode = hashCode.Hash(DataVenc_vdd);
            hashCode = hashCode.Hash(FrequenciaDia_vdd);
            hashCode = hashCode.Hash(GerarProcPgto_vdd);
            hashCode = hashCode.Hash(TipoDistrato_vdd);
            hashCode = hashCode.Hash(DataAssinatura_vdd);
            // CategDistrato_vdd is a string, so a null and an empty value are different inputs
            // both here and in Equals.
            hashCode = hashCode.Hash(CategDistrato_vdd);
            hashCode = hashCode.Hash(PermitirGerarProcDistNaoAprov_vdd);
            hashCode = hashCode.Hash(EmpresaBanco_vdd);
            hashCode = hashCode.Hash(NumeroBanco_vdd);
            hashCode = hashCode.Hash(ContaBanco_vdd);
            // Moving Hash calls to other positions changes every hash value but not Equals, so
            // reordering is harmless only when nothing stores these hashes outside the running
            // process.
            hashCode = hashCode.Hash(Num_vdd);
            // Add new properties before this return and to Equals, or they will be left out of
            // equality.
            hashCode = hashCode.Hash(TipoAditivo_vdd);

            // Because Equals and this method cover the same properties, two instances that are
            // equal always return the same value here.
            return hashCode;
        }
    }
}
