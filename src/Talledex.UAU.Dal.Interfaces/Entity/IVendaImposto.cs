using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    /// <summary>
    /// Per-sale tax row keyed by sale plus CodDescCon_vimp.
    /// </summary>
    [TableAttribute("VendaImposto")]
    public interface IVendaImposto : IDataBase
    {
        [KeyAttribute]
        short Empresa_vimp { get; set; }
        [KeyAttribute]
        string Obra_vimp { get; set; }
        [KeyAttribute]
        int NumVend_vimp { get; set; }
        [KeyAttribute]
        string CodDescCon_vimp { get; set; }
        string CAP_vimp { get; set; }
        /// <summary>
        /// ValImposto_vimp is stored, not computed. For example, base 1000 at 5 percent gives 50,
        /// and the three values must be kept consistent by the caller.
        /// </summary>
        decimal ValBase_vimp { get; set; }
        decimal PorcImposto_vimp { get; set; }
        decimal ValImposto_vimp { get; set; }
        string HistLanc_vimp { get; set; }
    }
}
