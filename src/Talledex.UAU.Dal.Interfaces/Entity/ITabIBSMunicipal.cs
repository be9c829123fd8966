/*
 * Describes a TabIBSMunicipal row over IDataBase, keyed by Num_tibsm, giving a decimal rate per
 * city number from a start date onward, with registration data.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

/*
 * Interface para a tabela TabIBSMunicipal
*/
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("TabIBSMunicipal")]
    public interface ITabIBSMunicipal : IDataBase
    {
        [Key]
        int Num_tibsm { get; set; }
        DateTime DataInicio_tibsm { get; set; }
        decimal Aliquota_tibsm { get; set; }
        int NumCid_tibsm { get; set; }
        DateTime DataCad_tibsm { get; set; }
        string UsrCad_tibsm { get; set; }
    }
}
