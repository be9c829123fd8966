/*
 * Describes a payment terminal row as plain properties without IDataBase or [Table], keyed by the
 * int Num_ter, with a bool active flag and registration data.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface ITerminaisPgto
    {
        [Key]
        int Num_ter { get; set; }
        short NumEst_ter { get; set; }
        string CodTerminal_ter { get; set; }
        string Descr_ter { get; set; }
        bool AtInat_ter { get; set; }
        DateTime DataCad_ter { get; set; }
        string UsrCad_ter { get; set; }
        short EmpLocacaoFisica_ter { get; set; }
    }
}
