/*
 * Extends IEstabelecimentos with a single related IEstabelecimentosObras under
 * EstabelecimentosObras.
 */
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IEstabelecimentoDto : IEstabelecimentos
    {
        IEstabelecimentosObras EstabelecimentosObras { get; set; }
    }
}
