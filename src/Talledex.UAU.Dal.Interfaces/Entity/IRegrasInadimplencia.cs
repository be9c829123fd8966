/*
 * Describes a RegrasInadimplencia row over IDataBase, keyed by a long Id_rin, with a description,
 * an int value, registration and change audit data, and byte fields for active state and rule
 * type.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

/*
 * Interface para a tabela RegrasInadimplencia
 */
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("RegrasInadimplencia")]
    public interface IRegrasInadimplencia : IDataBase
    {
        [Key]
        long Id_rin { get; set; }
        string DescRegraInad_rin { get; set; }
        int NumInt_rin { get; set; }
        string UsrCad_rin { get; set; }
        DateTime DtCad_rin { get; set; }
        string UsrAlt_rin { get; set; }
        /// <summary>
        /// Only the change date is nullable, so a rule that was never altered keeps DtAlt_rin empty
        /// while DtCad_rin is always set.
        /// </summary>
        DateTime? DtAlt_rin { get; set; }
        byte Ativo_rin { get; set; }
        byte TipoRegra_rin { get; set; }
    }
}
