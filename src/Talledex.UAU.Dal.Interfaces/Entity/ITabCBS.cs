/*
 * Describes a TabCBS row over IDataBase, keyed by Num_tcbs, pairing a decimal rate with the start
 * date it applies from, plus registration data.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

/* Interface ITabCBS para a tabela TabCBS*/
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("TabCBS")]
    public interface ITabCBS : IDataBase
    {
        [Key]
        int Num_tcbs { get; set; }
        DateTime DataInicio_tcbs { get; set; }
        decimal Aliquota_tcbs { get; set; }
        DateTime DataCad_tcbs { get; set; }
        string UsrCad_tcbs { get; set; }
    }
}
