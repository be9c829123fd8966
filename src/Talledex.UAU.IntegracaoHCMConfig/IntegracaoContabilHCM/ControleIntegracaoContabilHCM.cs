/*
 * Exposes the accounting-integration operations of IIntegracaoContabilHCMService, opening a new
 * SQL unit of work for each call and disposing it when the method returns, so no state is shared
 * between calls. Atualize, Exclua and Salvar are the only methods that call Begin and Commit, and
 * they call Abort on failure; the other methods call the service with no transaction begun.
 * Atualize and Exclua rethrow a failure after aborting. Salvar swallows it and returns 0 instead.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.IntegracaoContabilHCM;

namespace Talledex.UAU.IntegracaoHCMConfig.IntegracaoContabilHCM
{
    public class ControleIntegracaoContabilHCM : IControleIntegracaoContabilHCM
    {
        /// <summary>
        /// Company id and launch date go to the service unchanged, and its result is returned as
        /// given.
        /// </summary>
        public IEnumerable<string> ListarAgrupamentosVigentes(int IdEmpresa, DateTime dataLanc)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoContabilHCMService>();
                return provider.ListarAgrupamentosVigentes(IdEmpresa, dataLanc);
            }
        }

        public void Atualize(IIntegracaoContabilHCM value, IEnumerable<IIntegracaoContabilHCMGrupo> agrupamentosSelecionados)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoContabilHCMService>();
                try
                {
                    // Begin comes before the service call, so whatever Atualizar writes for the
                    // configuration and for its selected groupings is committed or aborted as one
                    // transaction.
                    uow.Begin();
                    provider.Atualizar(value, agrupamentosSelecionados);
                    uow.Commit();
                }
                catch (Exception)
                {
                    // Failures are aborted and rethrown to the caller.
                    uow.Abort();
                    // A bare throw keeps the original exception and its stack trace for the
                    // caller.
                    throw;
                }
            }
        }

        public void Exclua(int codItem)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoContabilHCMService>();
                try
                {
                    uow.Begin();
                    // As in Atualize, any error rolls back and is rethrown to the caller.
                    provider.Excluir(codItem);
                    uow.Commit();
                }
                catch (Exception)
                {
                    uow.Abort();
                    throw;
                }
            }
        }
        
        /// <summary>
        /// Gets an instance of the entity from the service for the caller to fill in before Salvar
        /// or Atualize.
        /// </summary>
        public IIntegracaoContabilHCM ObtenhaInstancia()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var Instancia = uow.NewService<IIntegracaoContabilHCMService>().ObtenhaInstancia();
                return Instancia;
            }
        }

        /// <summary>
        /// The count defaults to 1 and is passed straight to the service, which builds that many
        /// group instances.
        /// </summary>
        public IEnumerable<IIntegracaoContabilHCMGrupo> ObtenhaInstanciasGrupo(int quantidadeInstancias = 1)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var Instancias = uow.NewService<IIntegracaoContabilHCMService>().ObtenhaInstanciasGrupo(quantidadeInstancias);
                return Instancias;
            }
        }

        public IEnumerable<IIntegracaoContabilHCM> Listar(string usuario)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoContabilHCMService>();
                return provider.Listar(usuario);
            }
        }

        /// <summary>
        /// Delegates to the service's ListarGruposDoItem, which returns the groupings linked to the
        /// item codItem.
        /// </summary>
        public IEnumerable<IIntegracaoContabilHCMGrupo> ObtenhaAgrupadores(int codItem)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoContabilHCMService>();
                return provider.ListarGruposDoItem(codItem);
            }
        }

        /// <summary>
        /// Returns the code the service assigns. On any exception the transaction is aborted and
        /// the method returns normally instead of rethrowing, so a caller can only detect a failure
        /// by a returned 0.
        /// </summary>
        public int Salvar(IIntegracaoContabilHCM value, IEnumerable<IIntegracaoContabilHCMGrupo> agrupamentosSelecionados)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoContabilHCMService>();
                // Starts at 0 so that the catch path, which never assigns it, returns 0.
                var novoCodigo = 0;
                try
                {
                    uow.Begin();
                    novoCodigo = provider.Salvar(value, agrupamentosSelecionados);
                    uow.Commit();                    
                }
                catch (Exception)
                {
                    // The exception is discarded here, so unlike Atualize and Exclua nothing
                    // reaches the caller.
                    uow.Abort();
                }

                return novoCodigo;
            }
        }

        /// <summary>
        /// itemAtual and the nullable end date are passed to the service unchanged, along with the
        /// company and start date.
        /// </summary>
        public bool VigenciaExistenteNaEmpresa(short empresa_ich, DateTime dtInicio_ich, DateTime? dtFim_ich, int itemAtual)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IIntegracaoContabilHCMService>().ExisteConfigVigenteParaEmpresa(empresa_ich, dtInicio_ich, dtFim_ich, itemAtual);
            }
        }

        public string ListarHistoricoPadrao(int Tipo, string Codigo)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IIntegracaoContabilHCMService>().ListarHistoricoPadraoSql(Tipo, Codigo);
            }
        }

        /// <summary>
        /// Passes the company id and launch date to the service and returns its answer as given.
        /// </summary>
        public bool PossuiConfiguracaoContaReduzida(int idEmpresa, DateTime dataLancamento)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IIntegracaoContabilHCMService>().PossuiConfiguracaoContaReduzidaSql(idEmpresa, dataLancamento);            
            }
        }

        /// <summary>
        /// Each tuple pairs a year with a CodCta_Sap value, exactly as the service returns them for
        /// this company, year and reduced account.
        /// </summary>
        public IEnumerable<(int anoLanc, string CodCta_Sap)> BuscaContaCompletaPorContaReduzida(int idEmpresa, int anoLanc, int contaReduzida)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IIntegracaoContabilHCMService>().BuscaContaCompletaPorContaReduzidaSql(idEmpresa, anoLanc, contaReduzida);                
            }
        }
    }
}
