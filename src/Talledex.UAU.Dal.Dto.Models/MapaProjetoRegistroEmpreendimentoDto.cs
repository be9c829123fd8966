using Talledex.UAU.Dal.Interfaces.Dto;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Pairs a registry number with a project map number and description.
    /// </summary>
    public class MapaProjetoRegistroEmpreendimentoDto : IMapaProjetoRegistroEmpreendimentoDto
    {
        [DataMember(Name = "Num_mce")]
        public Int64 Num_mce { get; set; }

        [DataMember(Name = "Descr_mpprj")]
        public String Descr_mpprj { get; set; }

        [DataMember(Name = "Num_mpprj")]
        public Int64 Num_mpprj { get; set; }

        /// <summary>
        /// Instances count as equal when every field folded into GetHashCode matches.
        /// </summary>
        public bool Equals(IMapaProjetoRegistroEmpreendimentoDto other)
        {
            if (other == null)
            {
                return false;
            }

            return this.Num_mce == other.Num_mce
                && String.Equals(this.Descr_mpprj, other.Descr_mpprj)
                && this.Num_mpprj == other.Num_mpprj;
        }

        /// <summary>
        /// Routes through the interface overload; a non-matching type becomes null and yields
        /// false.
        /// </summary>
        public override bool Equals(object obj)
        {
            return this.Equals(obj as IMapaProjetoRegistroEmpreendimentoDto);
        }

        /// <summary>
        /// A new property should be hashed here and compared in Equals as well.
        /// </summary>
        public override int GetHashCode()
        {
            var hash = Helpers.Estruturas.HashCode.Start;
            hash = hash.Hash(Num_mce);
            hash = hash.Hash(Descr_mpprj);
            hash = hash.Hash(Num_mpprj);

            return (Int32)hash;
        }
    }
}
