/*
 * Declares the data-access contract for integration settings. Integration records are found by one
 * name, by an array of names or as the last one registered. Each has key-value configuration rows
 * and advanced options grouped by service. Factory members return new entities and lists, so
 * callers get instances without naming the implementing types, and the Gravar, Alterar and Inserir
 * members store them.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IDocumentosDigitaisService
    {
        IEnumerable<IIntegracaoConfig> ConsultarConfiguracao(string nome_int);
        IEnumerable<IIntegracaoOpcoesAvancadas> ConsultarOpcoesAvancadas(string servico);
        /// <summary>
        /// Returns a bool, unlike the other write members, which return void or, for
        /// InserirIntegracao, a long.
        /// </summary>
        bool RecriarOpcoesAvancadas(string servico, IEnumerable<IIntegracaoOpcoesAvancadas> opcoes);
        IEnumerable<IIntegracaoOpcoesAvancadas> CreateNewListIntegracaoOpcoesAvancadas();
        IIntegracaoOpcoesAvancadas CreateNewIntegracaoOpcoesAvancadas();
        /// <summary>
        /// Takes the integrations as one string, while DesativarIntegracao takes a single name.
        /// </summary>
        void DesativarIntegracoesAtivas(string integracoes);
        void DesativarIntegracao(string nome_int);
        void GravarIntegracaoConfiguracao(IIntegracao integracao, IIntegracaoConfig[] configuracao);
        void GravarConfiguracao(IIntegracaoConfig[] configuracao);
        IEnumerable<IIntegracaoConfig> ConsultarConfiguracao(int numInt_intc);
        void IntegracaoOpcoesAvancadas(IIntegracaoOpcoesAvancadas[] configs);
        IIntegracaoConfig IntegracaoConfigCreateNew(int numInt_intc, string configuracao_intc, string valor_intc);
        IEnumerable<IIntegracao> ConsultarDocumentosDigitalAtivo();
        IEnumerable<IIntegracao> ConsultarIntegracao(string[] nome_int);
        IIntegracao ConsultarIntegracao(string nome_int);
        IIntegracao ConsultarUltimaIntegracaoCadastrada(string nome_int);
        IIntegracao IntegracaoCreateNew(string nome_int, string descr_int);
        long InserirIntegracao(IIntegracao value);
        void AlterarIntegracao(IIntegracao value);
        void AlterarIntegracaoConfig(IIntegracaoConfig value);
    }
}
