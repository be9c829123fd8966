/*
 * Describes a unit-per-input row as plain properties without IDataBase or [Table], keyed by the
 * string CodIns_UnIns, with byte default and active flags.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface IUnidInsumoGeral
    {
        [Key]
        string CodIns_UnIns { get; set; }
        string CodUn_UnIns { get; set; }
        byte Padrao_UnIns { get; set; }
        string UsrCad_UnIns { get; set; }
        DateTime DataCad_UnIns { get; set; }
        byte AtInat_UnIns { get; set; }
    } 
}
