/*
 * Contract for HCM webservice configuration: create, save, update, delete by num_iwh, and read the
 * first record.
 */
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.IntegracaoHCMConfig.Interfaces.WebserviceHCM
{
    public interface ICotroleWebserviceHCM
    {
        bool Excluir(int num_iwh);

        IIntegracaoWebserviceHCM ObtenhaInstancia();

        void Salvar(IIntegracaoWebserviceHCM instancia);

        void Atualizar(IIntegracaoWebserviceHCM instancia);

        IIntegracaoWebserviceHCM ObtenhaPrimeiro();
    }
}
