/*
 * Declares VendaClientes rows linking a client to a sale, with a type byte, an optional holder
 * percentage and a boleto flag. Empresa_cven, Num_CVen, Obra_CVen and Cliente_CVen are each marked
 * with KeyAttribute.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("VendaClientes")]
    public interface IVendaClientes : IDataBase
    {
        [KeyAttribute]
        short Empresa_cven { get; set; }
        [KeyAttribute]
        int Num_CVen { get; set; }
        [KeyAttribute]
        string Obra_CVen { get; set; }
        /// <summary>
        /// Cliente_CVen is a string, while Cliente_Vrc in IVendaRecClientes is int, so copying
        /// between them needs a conversion.
        /// </summary>
        [KeyAttribute]
        string Cliente_CVen { get; set; }
        byte Tipo_Cven { get; set; }
        decimal? PorcTitular_Cven { get; set; }
        bool EmiteBoleto_CVen { get; set; }
    }
}
