/*
 * Declares VendaCarteiraParcela rows, keyed by Id_vcp, each holding a Parcela_vcp string under an
 * idvc_vcp value, with the registering user and date.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("VendaCarteiraParcela")]
    public interface IVendaCarteiraParcela : IDataBase
    {
        [KeyAttribute]
        int Id_vcp { get; set; }
        /// <summary>
        /// idvc_vcp starts lowercase, unlike Idvc_vco and Idvc_vcr, and must be spelled exactly
        /// this way.
        /// </summary>
        int idvc_vcp { get; set; }
        string Parcela_vcp { get; set; }
        string UsrCad_vcp { get; set; }
        DateTime DataCad_vcp { get; set; }
    }
}
