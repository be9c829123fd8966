/*
 * Factory whose CreateInstance returns a new ServicoItau as the IServiceFactory.
 */
using Talledex.UAU.Cobranca.Services.Servicos.Itau;

namespace Talledex.UAU.Cobranca.Services.Fabricas
{
    public class ItauCreator : ICreator
    {
        public IServiceFactory CreateInstance()
        {
            return new ServicoItau();
        }
    }
}
