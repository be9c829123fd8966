/*
 * Tagged with Table("ArquivoCategoria"). Num_arc is marked [Key], with an int NumGru_arc beside
 * the name.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ArquivoCategoria")]
    public interface IArquivoCategoria : IDataBase
    {
        [Key]
        int Num_arc { get; set; }
        string Nome_arc { get; set; }
        int NumGru_arc { get; set; }
    }
}
