using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    /// <summary>
    /// ExplicitKey marks the text code as supplied by the caller, like other text codes.
    /// </summary>
    [Table("CategoriasDeProduto")]
    public interface ICategoriasDeProduto : IDataBase
    {
        [ExplicitKey]
        string Codigo_cger { get; set; }
        string Desc_cger { get; set; }
    }
}
