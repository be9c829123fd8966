using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    /// <summary>
    /// Buyer list for sales, with the same shape as IVendaClientes but no key attributes and an int
    /// client column.
    /// </summary>
    [TableAttribute("VendaRecClientes")]
    public interface IVendaRecClientes : IDataBase
    {
        short Empresa_vrc { get; set; }
        int Num_Vrc { get; set; }
        string Obra_Vrc { get; set; }
        int Cliente_Vrc { get; set; }
        byte Tipo_Vrc { get; set; }
        /// <summary>
        /// Nullable buyer share; null differs from zero.
        /// </summary>
        decimal? PorcTitular_Vrc { get; set; }
        bool EmiteBoleto_Vrc { get; set; }
    }
}
