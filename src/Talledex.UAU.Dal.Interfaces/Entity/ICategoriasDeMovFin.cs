/*
 * Tagged with Table("CategoriasDeMovFin"), keyed by the caller-supplied text Codigo_cmf.
 * AtInat_cmf is a required byte and Anexos_cmf a nullable byte.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("CategoriasDeMovFin")]
    public interface ICategoriasDeMovFin : IDataBase
    {
        [ExplicitKey]
        string Codigo_cmf { get; set; }
        string Desc_cmf { get; set; }
        byte AtInat_cmf { get; set; }
        byte? Anexos_cmf { get; set; }
    }
}
