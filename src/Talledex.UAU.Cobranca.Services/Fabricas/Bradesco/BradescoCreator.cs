/*
 * Factory whose CreateInstance returns a new ServicoBradesco as the IServiceFactory.
 */
using Talledex.UAU.Cobranca.Services.Servicos.Bradesco;

namespace Talledex.UAU.Cobranca.Services.Fabricas.Bradesco
{
    public class BradescoCreator : ICreator
    {
        public IServiceFactory CreateInstance()
        {
            return new ServicoBradesco();
        }
    }
}
