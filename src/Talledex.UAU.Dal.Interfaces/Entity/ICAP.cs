/*
 * Tagged with Table("CAP"), keyed by the text Codigo_cger as ExplicitKey. TipoCap_Cger and
 * AtInat_cger are required bytes, while Anexos_Cger is nullable.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("CAP")]
    public interface ICAP : IDataBase
    {
        [ExplicitKey]
        string Codigo_cger { get; set; }
        string Desc_cger { get; set; }
        byte TipoCap_Cger { get; set; }
        byte AtInat_cger { get; set; }
        byte? Anexos_Cger { get; set; }
    }
}
