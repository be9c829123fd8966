using System;
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Integracao.HCM.Interface
{
    /// <summary>
    /// Lists, saves, changes and removes the accounting grouping configurations of the HCM
    /// integration.
    /// </summary>
    public interface IIntegracaoContabilHCMService
    {
        void Alterar(IIntegracaoContabilHCMModel value, List<TypeSafeAgrupdoresContabeis> agrupamentosSelecionados, string usuarioLogado);
        bool Excluir(IIntegracaoContabilHCMModel item);
        int Salvar(IIntegracaoContabilHCMModel value, List<TypeSafeAgrupdoresContabeis> agrupamentosSelecionados, string usuarioLogado);
        List<T> Listar<T>(string usuario) where T : class, IIntegracaoContabilHCMModel;
        List<T> ListarAgrupadores<T>(int codItem) where T : class, IIntegracaoContabilHcmGrupoModel;
        List<(int codigo, string descricao)> ListarEmpresas(string usuario);
        bool VigenciaExistenteNaEmpresa(short empresa_ich, DateTime dtInicio_ich, DateTime? dtFim_ich, int itemAtual);
    }
}
