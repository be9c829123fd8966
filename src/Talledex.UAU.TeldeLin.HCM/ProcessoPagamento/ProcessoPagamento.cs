namespace Talledex.UAU.TeldeLin.HCM.ProcessoPagamento
{
    using System.Collections.Generic;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.IntegracaoHCMConfig.Interfaces.ProcessoPagamento;
    using Talledex.UAU.Dal.Contracts;
    using Talledex.UAU.Dal.Contracts.Services;
    using Talledex.UAU.Dal.Entity.Models;

    /// <summary>
    /// Classe responsável pela integração .
    /// </summary>
    public class ProcessoPagamento : IProcessoPagamento
    {
        /// <summary>
        /// Buscar processos de pagamentos.
        /// </summary>
        /// <returns>Enumeravel com processos de pagamentos.</returns>
        public IEnumerable<IIntegracaoProcessoPagtoHCM> BuscarProcessosPagamento()
        {
            // Each method opens its own unit of work, so no two calls share a transaction.
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var processoPagamentoService = unitOfWork.NewService<IProcessoPagamentoService>();
                // The result is returned from inside the using block; if the service yields items
                // lazily, enumerating them after disposal may fail.
                return processoPagamentoService.BuscarProcessosPagamento();
            }
        }

        /// <summary>
        /// Creates the new.
        /// </summary>
        /// <returns>An IIntegracaoProcessoPagtoHCM.</returns>
        public IIntegracaoProcessoPagtoHCM CreateNew()
        {
            // Creates an empty record without touching the database; it is saved only through
            // GravarProcessosPagamento.
            return new IntegracaoProcessoPagtoHCM();
        }

        /// <summary>
        /// Gravas the processos pagamento.
        /// </summary>
        /// <typeparam name="T">.</typeparam>
        /// <param name="value">The value.</param>
        /// <returns>An int.</returns>
        public int GravarProcessosPagamento<T>(T value) where T : class, IIntegracaoProcessoPagtoHCM
        {
            // The save runs in its own transaction: it commits on success and aborts on any
            // exception.
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IProcessoPagamentoService processoPagamentoService = unitOfWork.NewService<IProcessoPagamentoService>();
                try
                {
                    unitOfWork.Begin();
                    var retorno = processoPagamentoService.GravarProcessosPagamento<T>(value);
                    unitOfWork.Commit();

                    return retorno;
                }
                catch (System.Exception)
                {
                    unitOfWork.Abort();
                    // On failure the exception is swallowed and 0 is returned, so callers must
                    // treat 0 as "nothing saved"; the cause is not passed on.
                    return 0;
                }
            }
        }

        /// <summary>
        /// Atualizars the processo pagamento.
        /// </summary>
        /// <typeparam name="T">.</typeparam>
        /// <param name="value">The value.</param>
        /// <returns>An int.</returns>
        public int AtualizarProcessoPagamento<T>(T value) where T : class, IIntegracaoProcessoPagtoHCM
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IProcessoPagamentoService processoPagamentoService = unitOfWork.NewService<IProcessoPagamentoService>();
                try
                {
                    unitOfWork.Begin();
                    var retorno = processoPagamentoService.AtualizarProcessoPagamento<T>(value);
                    unitOfWork.Commit();

                    return retorno;
                }
                catch (System.Exception)
                {
                    unitOfWork.Abort();
                    // As with saving, any failure rolls back and returns 0 with no error details.
                    return 0;
                }
            }
        }

        /// <summary>
        /// Faz o retorno dos fornecedores cadastrados no UAU.
        /// </summary>
        /// <returns>IEnumerable<Pessoas> IPessoas.</returns>
        IEnumerable<IPessoas> IProcessoPagamento.BuscarFornecedores()
        {
            // Explicit interface member, so it can only be called through an IProcessoPagamento
            // reference.
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var processoPagamentoService = unitOfWork.NewService<IPessoaService>();
                return processoPagamentoService.ListarAtivos();
            }
        }

        /// <summary>
        /// Retorna true se já existe CIF do processo para o cod do campo de Integração.
        /// </summary>
        /// <param name="numProc">numProc Processo.</param>
        /// <param name="codCIF">codigo do campo Integração.</param>
        /// <returns>true ou false.</returns>
        public bool ExisteCIF(int numProc, short codCIF)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var processoPagamentoService = unitOfWork.NewService<IProcessoPagamentoService>();
                // No try block here, unlike the other lookups, so database errors reach the
                // caller.
                return processoPagamentoService.ExisteCIF(numProc, codCIF);
            }
        }

        /// <summary>
        /// Deletes the processo integracao.
        /// </summary>
        /// <param name="idProcessoIntegracao">The id processo integracao.</param>
        /// <returns>An int.</returns>
        public int DeleteProcessoIntegracao(int idProcessoIntegracao)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IProcessoPagamentoService processoPagamentoService = unitOfWork.NewService<IProcessoPagamentoService>();
                try
                {
                    unitOfWork.Begin();
                    var retorno = processoPagamentoService.DeleteProcessoIntegracao(idProcessoIntegracao);
                    // The delete commits only when the service returns normally; any exception
                    // rolls it back and yields 0.
                    unitOfWork.Commit();

                    return retorno;
                }
                catch (System.Exception)
                {
                    unitOfWork.Abort();

                    return 0;
                }
            }
        }

        /// <summary>
        /// Busca as composições ativas.
        /// </summary>
        /// <returns>IEnumerable<IComposicoes>.</returns>
        public IEnumerable<IComposicoes> BuscarComposicoesAtivas()
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var processoPagamentoService = unitOfWork.NewService<IProcessoPagamentoService>();
                try
                {
                    // Returns null on error, so callers must tell null (failure) apart from an
                    // empty list (no active compositions).
                    return processoPagamentoService.BuscarComposicoesAtivas();
                }
                catch (System.Exception)
                {
                    return null;
                }
            }
        }

        /// <summary>
        /// Busca o Código Imposto por Tipo Imposto.
        /// </summary>
        /// <param name="tipoImposto">tipoImposto.</param>
        /// <returns>IEnumerable<ICodigoImposto>.</returns>
        public IEnumerable<ICodigoImposto> BuscarCodigoImpostoPorTipo(int tipoImposto)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var codigoImpostoService = unitOfWork.NewService<ICodigoImpostoService>();

                try
                {
                    // Null again signals failure, not "no codes for this type".
                    return codigoImpostoService.ObtemPorTipoImposto(tipoImposto);
                }
                catch (System.Exception)
                {
                    return null;
                }
            }
        }

        /// <summary>
        /// Busca os Insumos Gerais Principal.
        /// </summary>
        /// <returns>IEnumerable<IInsumosGeral>.</returns>
        public IEnumerable<IInsumosGeral> BuscarInsumosGeral(string usuario)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var iphService = unitOfWork.NewService<IInsumosGeraisService>();

                try
                {
                    return iphService.BuscarInsumosGeral(usuario);
                }
                catch
                {
                    return null;
                }
            }
        }

        /// <summary>
        /// Busca Insumo Geral.
        /// </summary>
        /// <param name="codIns_iph">Insumo.</param>
        /// <returns>IInsumosGeral.</returns>
        public IInsumosGeral BuscarInsumoGeral(string codIns_iph)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var iphService = unitOfWork.NewService<IInsumosGeraisService>();

                try
                {
                    return iphService.BuscarInsumoGeral(codIns_iph);
                }
                catch
                {
                    return null;
                }
            }
        }

        /// <summary>
        /// Busca o tipo do Insumo.
        /// </summary>
        /// <param name="codIns_iph">Insumo.</param>
        /// <param name="obra">Código Obra.</param>
        /// <param name="numEmp">Empresa.</param>
        /// <returns>Tipo do Insumo.</returns>
        public int BuscarTipoInsumo(string codIns_iph, string obra, int numEmp)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var iphService = unitOfWork.NewService<IInsumosGeraisService>();

                try
                {
                    return iphService.BuscarTipoInsumo(codIns_iph, obra, numEmp);
                }
                catch
                {
                    // Errors are passed on to the caller, so a genuine type of 0 is never confused
                    // with a failure.
                    throw;
                }
            }
        }

        /// <summary>
        /// Busca o Insumo que está na obra/empresa e tenha sido lançado até o mês do Insumo.
        /// </summary>
        /// <param name="codInsumo">Código do Insumo.</param>
        /// <param name="empresa">Empresa.</param>
        /// <param name="obra">Obra.</param>
        /// <param name="mesInsumo">Primeiro dia do mês do Insumo.</param>
        /// <returns>IInsumosGeral.</returns>
        public IInsumosGeral BuscarInsumoNaObra(string codInsumo, int empresa, string obra, System.DateTime mesInsumo)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var iphService = unitOfWork.NewService<IInsumosGeraisService>();

                try
                {
                    // mesInsumo is expected to be the first day of the month, according to the
                    // parameter documentation; null covers both "not found" and a failed query.
                    return iphService.BuscarInsumoNaObra(codInsumo, empresa, obra, mesInsumo);
                }
                catch
                {
                    return null;
                }
            }
        }
    }
}
