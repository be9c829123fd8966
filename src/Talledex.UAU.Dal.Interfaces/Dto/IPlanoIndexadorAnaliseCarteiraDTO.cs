/*
 * Carries, on IDataBase, a ChaveVenda string with a group number, a date and the IdxReaj_pidx code
 * plus its Descr_idx description.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IPlanoIndexadorAnaliseCarteiraDTO : IDataBase
    {
        public string ChaveVenda { get; set; }

        public int GrupoIdx_pidx { get; set; }

        public DateTime Data_pidx { get; set; }

        public string IdxReaj_pidx { get; set; }
        public string Descr_idx { get; set; }
    }
}
