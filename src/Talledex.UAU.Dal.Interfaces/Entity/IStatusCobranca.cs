/*
 * Describes a StatusCobranca row over IDataBase, keyed by the int Codigo_stc, with a description,
 * byte attachment and status fields, and registration data.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("StatusCobranca")]
    public interface IStatusCobranca : IDataBase
    {
        [Key]
        int Codigo_stc { get; set; }
        string Desc_stc { get; set; }
        byte Anexos_stc { get; set; }
        byte Status_stc { get; set; }
        DateTime DataCad_stc { get; set; }
        string UsrCad_stc { get; set; }
    }
}
