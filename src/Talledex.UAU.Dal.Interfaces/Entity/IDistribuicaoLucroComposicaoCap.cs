/*
 * Maps DistribuicaoLucroComposicaoCap as a two-column table whose pair Iddlc_dlccp plus Cap_dlccp
 * is its caller-supplied composite ExplicitKey.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroComposicaoCap")]
    public interface IDistribuicaoLucroComposicaoCap : IDataBase
    {
        [ExplicitKey]
        int Iddlc_dlccp { get; set; }

        [ExplicitKey]
        string Cap_dlccp { get; set; }

    }
}
