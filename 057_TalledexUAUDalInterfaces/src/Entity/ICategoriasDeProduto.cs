using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    /// <summary>
    /// Key marks a text code as generated, unlike the ExplicitKey used for other text codes.
    /// </summary>
    [Table("CategoriasDeProduto")]
    public interface ICategoriasDeProduto : IDataBase
    {
        [Key]
        string Codigo_cger { get; set; }
        string Desc_cger { get; set; }
    }
}
