/*
 * Declares a two-string IDataBase interface marked with a Table attribute naming Parcelas.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    [Table("Parcelas")]
    public interface IParcelasDto : IDataBase
    {
        string Tipo_par { get; set; }

        string Descricao_par { get; set; }
    }
}
