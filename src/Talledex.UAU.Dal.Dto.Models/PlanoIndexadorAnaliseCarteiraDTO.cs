/*
 * Holds a row keyed by ChaveVenda, GrupoIdx_pidx and Data_pidx, with IdxReaj_pidx and Descr_idx.
 * Equals(object) forwards through an as cast to the typed Equals. GetHashCode hashes the same five
 * properties that method compares, in the same order.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class PlanoIndexadorAnaliseCarteiraDTO : IEquatable<IPlanoIndexadorAnaliseCarteiraDTO>, IPlanoIndexadorAnaliseCarteiraDTO
    {
        public string ChaveVenda { get; set; }
        public int GrupoIdx_pidx { get; set; }
        /// <summary>
        /// DateTime == compares ticks and ignores Kind, so a date with a time part differs from the
        /// same day at midnight.
        /// </summary>
        public DateTime Data_pidx { get; set; }
        public string IdxReaj_pidx { get; set; }
        public string Descr_idx { get; set; }

        public override bool Equals(object obj)
        {
            return Equals(obj as IPlanoIndexadorAnaliseCarteiraDTO);
        }

        /// <summary>
        /// After the null check, every field hashed below is compared.
        /// </summary>
        public bool Equals(IPlanoIndexadorAnaliseCarteiraDTO other)
        {
            if (other == null)
            {
                return false;
            }
            return ChaveVenda == other.ChaveVenda
                && GrupoIdx_pidx == other.GrupoIdx_pidx
                && Data_pidx == other.Data_pidx
                && IdxReaj_pidx == other.IdxReaj_pidx
                && Descr_idx == other.Descr_idx;
        }

        public override int GetHashCode()
        {
            return HashCode.Start
                        .Hash(ChaveVenda)
                        .Hash(GrupoIdx_pidx)
                        .Hash(Data_pidx)
                        .Hash(IdxReaj_pidx)
                        .Hash(Descr_idx);
        }
    }
}
