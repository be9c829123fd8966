/*
 * Describes a TabIBSEstadual row over IDataBase, keyed by Num_tibse, giving a decimal rate per
 * state code and description from a start date onward, with registration data.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

/*
 * Interface para a tabela TabIBSEstadual
*/
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("TabIBSEstadual")]
    public interface ITabIBSEstadual : IDataBase
    {
        [Key]
        int Num_tibse { get; set; }
        DateTime DataInicio_tibse { get; set; }
        decimal Aliquota_tibse { get; set; }
        string CodNacaoUF_tibse { get; set; }
        string DescUF_tibse { get; set; }
        DateTime DataCad_tibse { get; set; }
        string UsrCad_tibse { get; set; }
    }
}
