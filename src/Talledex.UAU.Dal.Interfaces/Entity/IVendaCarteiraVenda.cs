/*
 * Declares VendaCarteiraVenda rows, keyed by Id_vcv, each naming one sale by company, site and
 * sale number under an IdVc_vcv value.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("VendaCarteiraVenda")]
    public interface IVendaCarteiraVenda : IDataBase
    {
        [KeyAttribute]
        int Id_vcv { get; set; }
        /// <summary>
        /// IdVc_vcv capitalizes the V, unlike Idvc_vco, so it must be written exactly.
        /// </summary>
        int IdVc_vcv { get; set; }
        short Empresa_vcv { get; set; }
        string Obra_vcv { get; set; }
        int NumVend_vcv { get; set; }
    }
}
