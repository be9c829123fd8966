/*
 * Declares the data-access contract for the HCM web service settings record, plus running a sync
 * script with string parameters and a generic select.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IIntegracaoWebserviceHCMService
    {
        IIntegracaoWebserviceHCM ObtenhaInstancia();

        IIntegracaoWebserviceHCM ObtenhaPrimeiro();

        int Exclua(int num_iwh);
        void ExecuteScriptSincronismo(string query, IEnumerable<KeyValuePair<string, string>> parametros);
        void SalvarNovo(IIntegracaoWebserviceHCM instancia);
        void Salvar(IIntegracaoWebserviceHCM instancia);
        /// <summary>
        /// Generic over T, so the caller chooses the type each result row is returned as.
        /// </summary>
        IList<T> ExecuteSelectObj<T>(string query);
    }
}
