/*
 * Maps DistribuicaoLucroComposicaoObra; all three columns form a caller-supplied ExplicitKey, so
 * each row is just one int, short and string triple.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroComposicaoObra")]
    public interface IDistribuicaoLucroComposicaoObra : IDataBase
    {
        [ExplicitKey]
        int Iddlc_dlco { get; set; }

        [ExplicitKey]
        short Empresa_dlco { get; set; }

        [ExplicitKey]
        string Obra_dlco { get; set; }

    }
}
