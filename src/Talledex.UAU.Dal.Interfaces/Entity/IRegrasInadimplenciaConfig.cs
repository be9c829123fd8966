/*
 * Describes a RegrasInadimplenciaConfig row over IDataBase, keyed by the int Id_ric, storing a
 * text column beside the rule number IdRin_ric plus creation and change audit fields.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

/* 
 * Interface para a tabela RegrasInadimplenciaConfig
*/
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("RegrasInadimplenciaConfig")]
    public interface IRegrasInadimplenciaConfig : IDataBase
    {
        [Key]
        int Id_ric { get; set; }
        /// <summary>
        /// An int, while the Id_rin key of IRegrasInadimplencia is a long, so values above int
        /// range cannot be stored here.
        /// </summary>
        int IdRin_ric { get; set; }
        string JSON_ric { get; set; }
        string UsrCad_ric { get; set; }
        DateTime DtCad_ric { get; set; }
        string UsrAlt_ric { get; set; }
        DateTime? DtAlt_ric { get; set; }
    }
}
