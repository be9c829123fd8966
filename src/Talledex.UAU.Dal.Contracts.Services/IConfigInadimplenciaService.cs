/*
 * Declares persistence for default-collection integration settings. It has factory methods for new
 * config instances and arrays, inserts returning long keys, and single and array config inserts.
 * It also has update, delete, searches filtered by a status byte or integration name, and lookups
 * of companies, occurrences, users and site descriptions.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IConfigInadimplenciaService
    {
        IIntegracaoConfig IntegracaoConfigCreateNew();
        IIntegracaoConfig[] IntegracaoConfigCreateNewArray();
        long InserirIntegracao(IIntegracao obj);
        long InserirIntegracaoConfig(IIntegracaoConfig obj);
        /// <summary>
        /// This array overload returns nothing, while the single-object overload above returns a
        /// long.
        /// </summary>
        void InserirIntegracaoConfig(IIntegracaoConfig[] obj);
        void AlterarIntegracaoConfig(IIntegracaoConfig obj);
        bool ExcluirIntegracaoConfig(IIntegracaoConfig obj);
        IEnumerable<IIntegracao> BuscarIntegracoesInadimplencia();
        IIntegracaoConfig BuscarIntegracaoConfig(int id);
        IEnumerable<IIntegracaoConfigDTO> BuscarIntegracaoConfiguracao(byte statusFiltro);
        IEnumerable<IIntegracaoConfigDTO> BuscarIntegracaoInadimplencia(string integracao);
        IEmpresas BuscarEmpresa(int empresa, string usuario);
        IEnumerable<IEmpresas> BuscarEmpresas(string usuario);
        IEnumerable<IOcorrencia> BuscarOcorrencias();
        IEnumerable<IUsuarios> BuscarUsuarios();
        IEnumerable<IIntegracaoConfig> BuscarIntegracaoConfigOperador(byte statusFiltro);
        /// <summary>
        /// Deletes by an array of integer ids, the same id type BuscarIntegracaoConfig takes.
        /// </summary>
        void ExcluirRegistrosAntigos(int[] ids);
        IEnumerable<IEmpresaDto> BuscarEmpreendimentos(int empresa, string usuario);
        string BuscarDescricaoObra(string obra);
        IEnumerable<IIntegracaoConfig> BuscarOperadorFormatoAntigo();
    }
}
