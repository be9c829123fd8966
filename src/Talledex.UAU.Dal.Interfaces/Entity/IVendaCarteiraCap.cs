/*
 * Describes a VendaCarteiraCap row over IDataBase, keyed by Id_vcc, with a string value,
 * registration data and an int Idvc_vcc.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("VendaCarteiraCap")]
    public interface IVendaCarteiraCap : IDataBase
    {
        [Key]
        int Id_vcc { get; set; }
        /// <summary>
        /// An int, the same type as the Id_vc key of IVendaCarteira.
        /// </summary>
        int Idvc_vcc { get; set; }
        string Cap_vcc { get; set; }
        string UsrCad_vcc { get; set; }
        DateTime DataCad_vcc { get; set; }
    }
}
