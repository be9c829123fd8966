/*
 * Exposes only validation of a reducer record, returning false with a message on failure.
 */
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Fiscal.Impostos.RedutoresBaseCalculo
{
    public interface IGerenciadorRedutoresBaseCalculo
    {
        bool ValidarDados(IRedutoresBaseCalculo dados, out string mensagem);
    }
}
