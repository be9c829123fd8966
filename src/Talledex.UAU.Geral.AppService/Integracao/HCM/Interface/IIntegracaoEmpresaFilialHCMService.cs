using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Integracao.HCM.Interface
{
    /// <summary>
    /// Maps ERP companies to HR company/branch codes and starts the HCM synchronisations.
    /// </summary>
    public interface IIntegracaoEmpresaFilialHCMService
    {
        List<T> BuscarIntegracaoEmpresaFilialHCM<T>(string usuarioLogado) where T : class, IIntegracaoEmpresaFilialHCMModel;
        void AlterarIntegracaoEmpresaFilialHCM(IIntegracaoEmpresaFilialHCMModel value, string usuarioLogado);
        void SalvarIntegracaoEmpresaFilialHCM(IIntegracaoEmpresaFilialHCMModel value, string usuarioLogado);
        bool ExcluirConfiguracao(IIntegracaoEmpresaFilialHCMModel item);
        bool VerificaSeExisteIntegracaoEmpresaFilialHCM(int idEmpresa, int filial, int? itemId = null);
        int GetIntegracaoEmpresaEmpresaFilialHCM(int idEmpresa, int filial);
        bool VerificaSeExistePlanejamentoObra(int idEmpresa);
        bool VerificaExistePendenciasDoItem(int num_iefh);
        List<T> BuscarEmpresas<T>(string usuarioLogado, bool buscarEmpresaAtiva = false) where T : class, IEmpresasFilialModel;
        void SincronizePessoas(IEnumerable<short> enumerable, string usuario);
        void SincronizeContabil(IEnumerable<short> enumerable, string usuario);
        void SincronizeFinanceiro(IEnumerable<short> enumerable, string usuario);
    }
}
