using System;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto.S;

namespace Talledex.UAU.Dal.Dto.Models.S
{
    /// <summary>
    /// Tax status row. Equality compares fields directly, unlike the hash-only equality used in the
    /// sales DTOs.
    /// </summary>
    public class SituacaoTributariaDTO : IEquatable<ISituacaoTributariaDTO>, ISituacaoTributariaDTO, IDataBase
    {
        public int Num_st { get; set; }
        public string Codigo_st { get; set; }
        public string Descricao_st { get; set; }
        public byte Tipo_st { get; set; }
        public byte Atinat_st { get; set; }
        public string UsrCad_st { get; set; }
        public DateTime DataCad_st { get; set; }

        /// <summary>
        /// A null other returns false. Strings are compared by value with the == operator.
        /// </summary>
        public bool Equals(ISituacaoTributariaDTO other)
            => other != null && Num_st == other.Num_st && Codigo_st == other.Codigo_st && Descricao_st == other.Descricao_st && Tipo_st == other.Tipo_st && Atinat_st == other.Atinat_st && UsrCad_st == other.UsrCad_st && DataCad_st == other.DataCad_st;

        /// <summary>
        /// XOR of the field hashes; a null Codigo_st, Descricao_st or UsrCad_st hashes as 0. Because
        /// XOR is order-independent, swapped equal values cancel out.
        /// </summary>
        public override int GetHashCode()
            => Num_st.GetHashCode() ^ (Codigo_st?.GetHashCode() ?? 0) ^ (Descricao_st?.GetHashCode() ?? 0) ^ Tipo_st.GetHashCode() ^ Atinat_st.GetHashCode() ^ (UsrCad_st?.GetHashCode() ?? 0) ^ DataCad_st.GetHashCode();

        public Type GetType()
        {
            return base.GetType();
        }
    }
}
