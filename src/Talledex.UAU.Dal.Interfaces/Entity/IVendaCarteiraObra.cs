/*
 * Declares VendaCarteiraObra rows, keyed by Id_vco, each holding a company and site pair under an
 * Idvc_vco value, an optional PadraoCobranca_vco, and the user and date of registration.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("VendaCarteiraObra")]
    public interface IVendaCarteiraObra : IDataBase
    {
        [KeyAttribute]
        int Id_vco { get; set; }
        int Idvc_vco { get; set; }
        short Empresa_vco { get; set; }
        string Obra_vco { get; set; }
        /// <summary>
        /// PadraoCobranca_vco is int?, so readers must handle null before using it.
        /// </summary>
        int? PadraoCobranca_vco { get; set; }
        string UsrCad_vco { get; set; }
        DateTime DataCad_vco { get; set; }
    }
}
