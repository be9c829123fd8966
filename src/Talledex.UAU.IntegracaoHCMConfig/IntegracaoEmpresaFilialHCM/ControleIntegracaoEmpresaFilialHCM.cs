/*
 * Wraps IIntegracaoEmpresaFilialHCMService, opening a new SQL unit of work for each call and
 * disposing it on return. Error handling differs from method to method. Excluir aborts and returns
 * false. The check methods return a fixed value on any exception: ExisteItem and
 * VerificaExistePendenciasDoItem return true, VerificaSeExistePlanejamentoObra returns false, and
 * GetIntegracaoEmpresaFilialHCM returns -1. Gravar and Atualizar have no catch, so their
 * exceptions reach the caller without Abort being called here.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.IntegracaoEmpresaFilialHCM;

namespace Talledex.UAU.IntegracaoHCMConfig.IntegracaoEmpresaFilialHCM
{
    public class ControleIntegracaoEmpresaFilialHCM : IControleIntegracaoEmpresaFilialHCM
    {
        /// <summary>
        /// usuarioLogado defaults to null and is passed to the service unchanged.
        /// </summary>
        public IEnumerable<IIntegracaoEmpresaFilialHCM> Listar(string usuarioLogado = null)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoEmpresaFilialHCMService>();

                return provider.Listar(usuarioLogado);
            }
        }

        public bool Excluir(int codigo)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoEmpresaFilialHCMService>();
                try
                {
                    uow.Begin();
                    // The result is true only when the service returns exactly 1. Any other value
                    // is still committed but reported as false.
                    bool retorno = (provider.DeleteIntegracaoEmpresaFilialHCM(codigo) == 1);
                    uow.Commit();
                    return retorno;
                }
                catch (Exception)
                {
                    uow.Abort();
                    // A failure is aborted and reported as false, the same answer as a delete that
                    // did not return 1.
                    return false;
                }
            }
        }

        /// <summary>
        /// itemId is passed so the service can exclude the record being edited from the duplicate
        /// check. Errors are reported as true, so a save does not go ahead unchecked.
        /// </summary>
        public bool ExisteItem(int empresa, int filial, int? itemId = null)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoEmpresaFilialHCMService>();
                try
                {
                    return provider.ExisteItem(empresa, filial, itemId);
                }
                catch (Exception)
                {
                    // A failed query reads as "duplicate exists", so a save does not go ahead when
                    // the check itself did not run.
                    return true;
                }
            }
        }

        /// <summary>
        /// Passes the company to the service and returns its answer.
        /// </summary>
        public bool VerificaSeExistePlanejamentoObra(int empresa)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoEmpresaFilialHCMService>();
                try
                {
                    return provider.VerificaSeExistePlanejamentoObra(empresa);
                }
                catch (Exception)
                {
                    // The fallback here is false, the opposite of the other checks, so a failing
                    // query reads as "no planning exists".
                    return false;
                }
            }
        }

        public bool VerificaExistePendenciasDoItem(int num_iefh)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoEmpresaFilialHCMService>();
                try
                {
                    // Errors are reported as true, so a failing query is treated as having pending
                    // items.
                    return provider.VerificaExistePendenciasDoItem(num_iefh);
                }
                catch (Exception)
                {
                    return true;
                }
            }
        }

        /// <summary>
        /// Begin, Gravar and Commit run with no catch, so any exception propagates to the caller
        /// and only disposal of the unit of work follows.
        /// </summary>
        public void Gravar(IIntegracaoEmpresaFilialHCM objeto)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoEmpresaFilialHCMService>();
                uow.Begin();
                provider.Gravar(objeto);
                uow.Commit();
            }
        }

        /// <summary>
        /// Same structure as Gravar, but calls the service's AtualizarItem, and an exception
        /// likewise propagates without Abort.
        /// </summary>
        public void Atualizar(IIntegracaoEmpresaFilialHCM objeto)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoEmpresaFilialHCMService>();
                uow.Begin();
                provider.AtualizarItem(objeto);
                uow.Commit();
            }
        }

        public int GetIntegracaoEmpresaFilialHCM(int empresa, int filial)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoEmpresaFilialHCMService>();
                try
                {
                    return provider.GetIntegracaoEmpresaFilialHCM(empresa, filial);
                }
                catch (Exception)
                {
                    // -1 stands for a failed lookup, so callers must not read it as a valid record
                    // number.
                    return -1;
                }
            }
        }

        public IIntegracaoEmpresaFilialHCM ObtenhaInstancia()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var Instancia = uow.NewService<IIntegracaoEmpresaFilialHCMService>().ObtenhaInstancia();
                return Instancia;
            }
        }

        /// <summary>
        /// buscarEmpresaAtiva defaults to false and is forwarded with the user to the service
        /// unchanged.
        /// </summary>
        public IEnumerable<IEmpresas> BuscarEmpresas(string usuario, bool buscarEmpresaAtiva = false)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var provider = uow.NewService<IIntegracaoEmpresaFilialHCMService>();
                return provider.BuscarEmpresas(usuario, buscarEmpresaAtiva);
            }
        }
    }
}
