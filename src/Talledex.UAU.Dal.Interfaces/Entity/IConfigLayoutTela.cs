/*
 * Maps the ConfigLayoutTela table: a long Num_CfgLt marked Key, which the database generates under
 * the Dapper.Contrib convention, and three string columns.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ConfigLayoutTela")]
    public interface IConfigLayoutTela : IDataBase
    {
        [Key]
        long Num_CfgLt { get; set; }
        string CodTela_CfgLt { get; set; }
        string Modelo_CfgLt { get; set; }
        string UsrConfig_CfgLt { get; set; }

    }
}
