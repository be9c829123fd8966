/*
 * Holds one tax debt row and gives it value equality against any IDebitoMITDto, so two instances
 * with the same property values count as the same debt. Equals and GetHashCode read the same
 * fifteen properties, which keeps equal objects hashing alike when they are used as keys in sets
 * or dictionaries. Beyond these two methods the class only carries data.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Tax debt row with its company and payment identifiers.
    /// </summary>
    public class DebitoMITDto : IEquatable<IDebitoMITDto>, IDebitoMITDto
    {
        #region PROPRIEDADES
        public string CodPgto_tri { get; set; }
        public string CodPgtoVariacao_tri { get; set; }
        public string Periodicidade_tri { get; set; }
        public byte TipoImposto_tri { get; set; }
        public string Ident_tri { get; set; }
        /// <summary>
        /// Decimal == compares numeric value, so 1.0m and 1.00m are equal in Equals even though
        /// their scales differ.
        /// </summary>
        public decimal ValTributo_tri { get; set; }
        public byte DebitoScpInc_tri { get; set; }
        public DateTime DataComp_tri { get; set; }
        public short Empresa_tri { get; set; }
        public string Desc_emp { get; set; }
        public int Num_tri { get; set; }
        public DateTime DataVenc_tri { get; set; }
        public int Cod_pes { get; set; }
        public string Nominal_tri { get; set; }
        public string IdentificadorSCP_efisc { get; set; }
        #endregion

        #region MÉTODOS
        /// <summary>
        /// Every field must match, including the full DateTime values with their time part. The
        /// &amp; operator evaluates all fifteen comparisons.
        /// </summary>
        public bool Equals(IDebitoMITDto other)
        {
            // The && after the null check stops a null argument here, returning false before any
            // member of other is read.
            return other != null && (
            CodPgto_tri == other.CodPgto_tri &
            CodPgtoVariacao_tri == other.CodPgtoVariacao_tri &
            Periodicidade_tri == other.Periodicidade_tri &
            TipoImposto_tri == other.TipoImposto_tri &
            Ident_tri == other.Ident_tri &
            ValTributo_tri == other.ValTributo_tri &
            DebitoScpInc_tri == other.DebitoScpInc_tri &
            DataComp_tri == other.DataComp_tri &
            Empresa_tri == other.Empresa_tri &
            Desc_emp == other.Desc_emp &
            Num_tri == other.Num_tri &
            DataVenc_tri == other.DataVenc_tri &
            Cod_pes == other.Cod_pes &
            Nominal_tri == other.Nominal_tri &
            IdentificadorSCP_efisc == other.IdentificadorSCP_efisc
            );
        }

        /// <summary>
        /// XOR-combines all fifteen property hashes. Two equal objects produce the same value
        /// because each part hashes the same value.
        /// </summary>
        public override int GetHashCode()
        {
            // Null strings add 0, and because XOR ignores order, rearranging the terms leaves the
            // result unchanged. An int hashes to its own value, so Num_tri = 5 and Cod_pes = 5
            // give 5 ^ 5 = 0 and together add nothing.
            return
            (CodPgto_tri?.GetHashCode() ?? 0) ^
            (CodPgtoVariacao_tri?.GetHashCode() ?? 0) ^
            (Periodicidade_tri?.GetHashCode() ?? 0) ^
            TipoImposto_tri.GetHashCode() ^
            (Ident_tri?.GetHashCode() ?? 0) ^
            ValTributo_tri.GetHashCode() ^
            DebitoScpInc_tri.GetHashCode() ^
            DataComp_tri.GetHashCode() ^
            Empresa_tri.GetHashCode() ^
            (Desc_emp?.GetHashCode() ?? 0) ^
            Num_tri.GetHashCode() ^
            DataVenc_tri.GetHashCode() ^
            Cod_pes.GetHashCode() ^
            (Nominal_tri?.GetHashCode() ?? 0) ^
            (IdentificadorSCP_efisc?.GetHashCode() ?? 0)
            ;
        }
        #endregion
    }

}
