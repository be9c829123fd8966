/*
 * Gives callers access to HCM pending financial items and their allocations by handing each call
 * to a data service. Every method opens its own SQL unit of work, gets the service from it and
 * makes one call, so no transaction spans two methods. Most reads catch any exception and return
 * an empty list, or null for allocations, while the rest let exceptions through. Writes run
 * between Begin and Commit and call Abort on failure. Excluir also removes each item's attachments
 * once the delete is committed.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.Dal.Interfaces.Contract;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Injector.Interfaces;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.WebserviceHCM;
using Talledex.UAU.TeldeLin.HCM.Helpers;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.HCM.Proxy;
using Talledex.UAU.TeldeLin.HCM.PunchesPayroll.WebServices;
using Talledex.UAU.TeldeLin.HCM.Webservice;

namespace Talledex.UAU.TeldeLin.HCM.PendenciaFinanceira
{
    public class PendenciaFinanceiraDomain : IPendenciaFinanceira
    {
        /// <summary>
        /// Stays null when the constructor finds no webservice configuration record.
        /// </summary>
        protected IWsIntegracaoHCM Webservice;
        protected StringBuilder sb;

        /// <summary>
        /// Only asks the factory for a new, empty instance; nothing is loaded or saved here.
        /// </summary>
        public IPendenciaFinanceiraHCM CreateNew()
        {
            return FabricaServicos.CriarInstanciaObjeto<IPendenciaFinanceiraHCM>();
        }

        public PendenciaFinanceiraDomain()
        {
            sb = new StringBuilder();

            // A webservice client is built only if this lookup returns a record, using its URL,
            // user, password and integration id.
            var webHCM = FabricaServicos.CriarInstanciaObjeto<ICotroleWebserviceHCM>().ObtenhaPrimeiro();

            if (webHCM != null)
                Webservice = FabricaServicos.CriarInstanciaObjeto<IWsIntegracaoHCM>(webHCM.UrlWebService_iwh, webHCM.UsuarioHCM_iwh, webHCM.SenhaHCM_iwh, webHCM.IDIntegracao_iwh);
        }

        /// <summary>
        /// Any exception becomes an empty list, so callers cannot tell a failed query from a period
        /// with no pending items.
        /// </summary>
        public IEnumerable<object> ObtemPendenciasPaiPendentes(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var pendenciaService = unitOfWork.NewService<IPendenciaFinanceiraHCMService>();

                try
                {
                    return pendenciaService.ObtemPendenciasPaiPendentes(empresaIefh, codPes, codCal, dataInicio, dataFim, tipoData);
                }
                catch (Exception)
                {
                    return new List<object>();
                }
            }
        }

        /// <summary>
        /// The single number is wrapped in a one-element list because the allocation service takes
        /// a batch of numbers.
        /// </summary>
        public IEnumerable<IPendenciaFinanceiraHCMRateio> ObtemRateiosPorPendencia(int numPendencia)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _serviceRateio = unitOfWork.NewService<IPendenciaFinanceiraHCMRateioService>();

                try
                {
                    return _serviceRateio.ObtenhaRateiosPorNumPendFinanceira(new List<int>() { numPendencia });
                }
                catch (Exception)
                {
                    // Unlike the other reads, a failure here returns null rather than an empty
                    // list, so callers must check for null.
                    return null;
                }
            }
        }

        /// <summary>
        /// As with the parent-item query, a failure gives an empty list, the same result as finding
        /// no pending allocations.
        /// </summary>
        public IEnumerable<object> ObtemRateiosPendentes(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var pendenciaService = unitOfWork.NewService<IPendenciaFinanceiraHCMService>();

                try
                {
                    return pendenciaService.ObtemRateiosPendentes(empresaIefh, codPes, codCal, dataInicio, dataFim, tipoData);
                }
                catch (Exception)
                {
                    return new List<object>();
                }
            }
        }

        /// <summary>
        /// Returns the service's result only when the delete commits and every attachment removal
        /// succeeds; any exception gives false.
        /// </summary>
        public bool Excluir(IEnumerable<int> itens)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _serviceProvider = unitOfWork.NewService<IPendenciaFinanceiraHCMService>();
                try
                {

                    unitOfWork.Begin();
                    var resultado = _serviceProvider.Excluir(itens);
                    unitOfWork.Commit();

                    // Attachments are removed only after the commit, so a failed delete leaves
                    // them in place. If a removal throws, the catch still runs and the method
                    // returns false even though the rows were already deleted.
                    foreach(var item in itens)
                    {
                        // The attachment key is the fixed prefix plus the item id, e.g. item 42
                        // gives "PENDENCIAFINANCEIRAHCM 42".
                        FabricaServicos.CriarInstanciaObjeto<IProcessoPagamentoProxy>().ExcluirAnexos($"PENDENCIAFINANCEIRAHCM {item.ToString()}");
                    }
                    return resultado;
                }
                catch (Exception)
                {
                    unitOfWork.Abort();
                }
            }

            // Reached only after an exception, once the unit of work has been aborted.
            return false;
        }

        /// <summary>
        /// No try block, so database errors reach the caller instead of becoming false.
        /// </summary>
        public bool PossuiProcGerado(IEnumerable<int> itens, bool apenasPendencia = false)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _serviceProvider = unitOfWork.NewService<IPendenciaFinanceiraHCMService>();
                return _serviceProvider.PossuiProcGerado(itens, apenasPendencia);
            }
        }

        /// <summary>
        /// Marks the given titles as confirmed in a single transaction. A failure is rolled back
        /// and the exception is rethrown to the caller.
        /// </summary>
        public void SetTituloConfirmado(IEnumerable<(string numTitulo, int empFil, DateTime numTituloDat, string numSeqTit, bool isBaixado)> itens)
        {
            // Splits the titles into batches of at most 100, e.g. 250 titles give batches of 100,
            // 100 and 50. All batches still share the single transaction below.
            var chunkItens = itens.Chunk(100);
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _serviceProvider = unitOfWork.NewService<IPendenciaFinanceiraHCMService>();
                try
                {

                    unitOfWork.Begin();
                    _serviceProvider.SetStatusTitulo(chunkItens);
                    unitOfWork.Commit();
                    return;
                }
                catch (Exception)
                {
                    unitOfWork.Abort();
                    throw;
                }
            }
            return;
        }

        /// <summary>
        /// Exceptions are not caught here, unlike the list reads that return empty results.
        /// </summary>
        public IEnumerable<IPendenciaFinanceiraHCM> ObtemPendenciasEmpHCMTitulo(string key)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _pendService = unitOfWork.NewService<IPendenciaFinanceiraHCMService>();
                return _pendService.ObtemPendenciasEmpHCMTitulo(key);
            }
        }
        public IEnumerable<IPendenciaFinanceiraHCM> ObtemPendenciasHCMTituloGeral()
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _pendService = unitOfWork.NewService<IPendenciaFinanceiraHCMService>();
                return _pendService.ObtemPendenciasHCMTituloGeral();
            }
        }
        /// <summary>
        /// Returns the service's count, or 0 after a rolled-back failure, so 0 can mean either
        /// nothing was removed or an error occurred.
        /// </summary>
        public int RemoverGrupoPagamento(HashSet<int> listaGrupos)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _pendService = unitOfWork.NewService<IPendenciaFinanceiraHCMService>();
                try
                {
					unitOfWork.Begin();
                    var retorno = _pendService.RemoverGrupoPagamento(listaGrupos);
                    unitOfWork.Commit();
                    return retorno;
                }
                catch (Exception)
                {
                    unitOfWork.Abort();
                }
                return 0;
            }
        }
        /// <summary>
        /// Same contract as group removal: 0 can mean nothing was removed or the transaction was
        /// aborted after an error.
        /// </summary>
        public int RemoverPendenciaGrupo(List<int> idsPendencia)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _pendService = unitOfWork.NewService<IPendenciaFinanceiraHCMService>();
                try
                {
                    unitOfWork.Begin();
                    var retorno = _pendService.RemoverPendenciaGrupo(idsPendencia);
                    unitOfWork.Commit();
                    return retorno;
                }
                catch (Exception)
                {
                    unitOfWork.Abort();
                }
                return 0;
            }
        }
        /// <summary>
        /// Same contract again: a failure is rolled back and reported as 0, like an empty removal.
        /// </summary>
        public int RemoverRateioGrupo(List<int> idsRateios)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _pendService = unitOfWork.NewService<IPendenciaFinanceiraHCMService>();
                try
                {
                    unitOfWork.Begin();
                    var retorno = _pendService.RemoverRateioGrupo(idsRateios);
                    unitOfWork.Commit();
                    return retorno;
                }
                catch (Exception)
                {
                    unitOfWork.Abort();
                }
                return 0;
            }
        }

        /// <summary>
        /// The check is delegated to the service's SQL query, and any exception reaches the caller.
        /// </summary>
        public bool verificarSeCriouGrupoPend(IEnumerable<int> itens)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _pendservice = unitOfWork.NewService<IPendenciaFinanceiraHCMService>();
                return _pendservice.verificarSeCriouGrupoPendSql(itens);
            }
        }

        /// <summary>
        /// numRat is passed through unchanged when it is null, so the service decides how a pending
        /// item with no allocation is judged.
        /// </summary>
        public bool PodeAlterarTipoForma(int numPend, int? numRat)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _pendservice = unitOfWork.NewService<IPendenciaFinanceiraHCMService>();
                return _pendservice.PodeAlterarTipoForma(numPend, numRat);
            }
        }

        /// <summary>
        /// A null group is passed to the service as is; on failure the caller gets an empty list.
        /// </summary>
        public IEnumerable<IPendenciaConfirmadaDto> ObterPendenciasConfirmadasGrupo(int? grupo)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _pendservice = unitOfWork.NewService<IPendenciaFinanceiraHCMService>();
                try
                {
                    return _pendservice.ObterPendenciasConfirmadasGrupo(grupo);
                }
                catch (Exception)
                {
                    return new List<IPendenciaConfirmadaDto>();
                }
            }
        }
        /// <summary>
        /// Failures give an empty list here too, so an error looks the same as no confirmed items
        /// in the period.
        /// </summary>
        public IEnumerable<IPendenciaConfirmadaDto> ObterPendenciasConfirmadas(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var pendenciaService = unitOfWork.NewService<IPendenciaFinanceiraHCMService>();
                try
                {
                    return pendenciaService.ObterPendenciasConfirmadas(empresaIefh, codPes, codCal, dataInicio, dataFim, tipoData);
                }
                catch (Exception)
                {
                    return new List<IPendenciaConfirmadaDto>();
                }
            }
        }
    }
}
