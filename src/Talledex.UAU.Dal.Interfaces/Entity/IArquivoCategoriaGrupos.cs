/*
 * Tagged with Table("ArquivoCategoriaGrupos"), with [Key] on the int Num_acg and a single name
 * column.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ArquivoCategoriaGrupos")]
    public interface IArquivoCategoriaGrupos : IDataBase
    {
        [Key]
        int Num_acg { get; set; }
        string Nome_acg { get; set; }
    }
}
