/*
 * Maps DistribuicaoLucroComposicaoCategoria as a two-column table whose pair Iddlc_dlcc plus
 * CategMovFin_dlcc is its caller-supplied composite ExplicitKey.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroComposicaoCategoria")]
    public interface IDistribuicaoLucroComposicaoCategoria : IDataBase
    {
        [ExplicitKey]
        int Iddlc_dlcc { get; set; }

        [ExplicitKey]
        string CategMovFin_dlcc { get; set; }

    }
}
