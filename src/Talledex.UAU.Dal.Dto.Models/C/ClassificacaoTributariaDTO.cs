/*
 * Holds one tax classification row of two ints, three strings, a byte and a timestamp. Equals
 * compares all seven properties field by field, and GetHashCode XORs the same seven, so rows that
 * compare equal hash alike. GetType is redeclared and passes through to the runtime type.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Dto.C;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Dto.Models.C
{
    public class ClassificacaoTributariaDTO : System.IEquatable<IClassificacaoTributariaDTO>, IClassificacaoTributariaDTO, IDataBase
    {
        /// <summary>
        /// Equals returns false when other is null.
        /// </summary>
        public bool Equals(IClassificacaoTributariaDTO other)
            => other != null && Num_ct == other.Num_ct && NumST_ct == other.NumST_ct && Codigo_ct == other.Codigo_ct && Descricao_ct == other.Descricao_ct && Atinat_ct == other.Atinat_ct && UsrCad_ct == other.UsrCad_ct && DataCad_ct == other.DataCad_ct;

        /// <summary>
        /// The hash treats a null string field as zero. XOR lets identical field hashes cancel each
        /// other.
        /// </summary>
        public override int GetHashCode()
            => Num_ct.GetHashCode() ^ NumST_ct.GetHashCode() ^ (Codigo_ct?.GetHashCode() ?? 0) ^ (Descricao_ct?.GetHashCode() ?? 0) ^ Atinat_ct.GetHashCode() ^ (UsrCad_ct?.GetHashCode() ?? 0) ^ DataCad_ct.GetHashCode();

        public int Num_ct { get; set; }
        public int NumST_ct { get; set; }
        /// <summary>
        /// Compared with the string == operator, so the check is ordinal and case-sensitive, and
        /// two nulls match.
        /// </summary>
        public string Codigo_ct { get; set; }
        public string Descricao_ct { get; set; }
        public byte Atinat_ct { get; set; }
        public string UsrCad_ct { get; set; }
        /// <summary>
        /// DateTime equality looks only at ticks, so the same clock value stored with different
        /// Kind settings still counts as equal in Equals.
        /// </summary>
        public System.DateTime DataCad_ct { get; set; }

        /// <summary>
        /// Has the same signature as object.GetType, so it hides the inherited method;
        /// base.GetType() still returns the runtime type of the instance.
        /// </summary>
        public System.Type GetType()
        {
            return base.GetType();
        }
    }
}
