/*
 * Supplies data to the automatic reajuste configuration screens. Each call opens a new SQL unit of
 * work and passes the request to the IGerAutomaticoAcrescimo service. Reads copy their results
 * into lists before the unit of work is disposed. Each write wraps one service call in Begin and
 * Commit. A configuration is saved in two steps: the header call returns a number, and the caller
 * then passes it to the obras call. The second step starts only after the first has committed.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using UAU.Pagamentos.Interfaces;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using System;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Helpers;
using Talledex.UAU.Helpers.Sistema;

namespace UAU.Pagamentos.ConfigGerAutomatico
{
    /// <summary>
    /// The class has no access modifier, so it is internal to this assembly and other code reaches
    /// it through IConfigGerAutomatico.
    /// </summary>
    class ConfigGerAutomatico : IConfigGerAutomatico
    {
        public List<ICAP> ConsultarCap()
        {
            List<ICAP> lista = new List<ICAP>();
            using (IUauSqlUnitOfWork context = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // ToList runs inside the using block, so the rows are copied before the unit of
                // work is disposed.
                lista = context.NewService<IGerAutomaticoAcrescimo>().ConsultarCap().ToList();
            }

            return lista;
        }

        public List<IEmpresaObraPopUpDto> BuscarEmpresaObra()
        {
            var lista = new List<IEmpresaObraPopUpDto>();
            using (IUauSqlUnitOfWork context = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // Passes the current UAU user from the security context, so the result can differ
                // by who is signed in.
                lista = context.NewService<IGerAutomaticoAcrescimo>().BuscaEmpresaObra(UAUInfra.ContextoSeguranca.UsuarioUAU).ToList();
            }
            return lista;
        }

        public List<IHistoricoPadrao> BuscaHistPadrao()
        {
            List<IHistoricoPadrao> lista = new List<IHistoricoPadrao>();
            using (IUauSqlUnitOfWork context = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                lista = context.NewService<IGerAutomaticoAcrescimo>().BuscaHistPadrao().ToList();
            }

            return lista;
        }

        /// <summary>
        /// The caller supplies dataCad and usrCad; unlike BuscarEmpresaObra, this method does not
        /// read the security context.
        /// </summary>
        public int GravarConfigGeracaoReajusteAutomaticoProc(string descricao, string cap, string histPadrao, DateTime dataCad,string usrCad, int periodoCorrecao)
        {
            using (IUauSqlUnitOfWork context = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var svc = context.NewService<IGerAutomaticoAcrescimo>();
                // If the service throws, Commit is never reached and the using block disposes the
                // context.
                context.Begin();
                
                    int numCgrap = svc.GravarConfigGeracaoReajusteAutomaticoProc(descricao, cap, histPadrao, dataCad, usrCad, periodoCorrecao);
                    context.Commit();
                    // The number is returned only after Commit. Pass it as numCgrap to
                    // GravarConfigGeracaoReajusteAutomaticoProcObras.
                    return numCgrap;
                
            }
        }
        /// <summary>
        /// Writes one company/obra row per call, and each row gets its own unit of work and Commit.
        /// For example, with three obras, a failure on the third call happens after the first two
        /// have already committed.
        /// </summary>
        public void GravarConfigGeracaoReajusteAutomaticoProcObras(int numCgrap, short empresa, string obra, DateTime dataCad, string usrCad)
        {
            using (IUauSqlUnitOfWork context = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var svc = context.NewService<IGerAutomaticoAcrescimo>();
                context.Begin();

                
                    svc.GravarConfigGeracaoReajusteAutomaticoProcObras(numCgrap, empresa, obra, dataCad, usrCad);
                    context.Commit();
                
            }
        }
        /// <summary>
        /// Takes no key and returns one configuration instead of a list, so the service decides
        /// which record comes back.
        /// </summary>
        public IConfigGeracaoReajusteAutomaticoProc BuscarConfigGeracaoReajusteAutomaticoProc()
        {
            {
                IConfigGeracaoReajusteAutomaticoProc lista;
                using (IUauSqlUnitOfWork context = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    lista = context.NewService<IGerAutomaticoAcrescimo>().BuscarConfigGeracaoReajusteAutomaticoProc();
                }

                return lista;
            }
        }

        /// <summary>
        /// Returns the saved rows as IEmpresaObraPopUpDto, the same type BuscarEmpresaObra returns
        /// for the selectable pairs.
        /// </summary>
        public List<IEmpresaObraPopUpDto> BuscarConfigGeracaoReajusteAutomaticoProcObras()
        {
            List<IEmpresaObraPopUpDto> lista = new List<IEmpresaObraPopUpDto>();
            using (IUauSqlUnitOfWork context = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                lista = context.NewService<IGerAutomaticoAcrescimo>().BuscarConfigGeracaoReajusteAutomaticoProcObras().ToList();
            }

            return lista;
        }

        /// <summary>
        /// Sends only descricao, cap, histPadrao and periodoCorrecao for the record Num_cgrap, with
        /// no date or user, unlike the create call.
        /// </summary>
        public  void AtualizarConfigGeracaoReajusteAutomaticoProc(int Num_cgrap, string descricao, string cap, string histPadrao, int periodoCorrecao )
        {
            using (IUauSqlUnitOfWork context = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var svc = context.NewService<IGerAutomaticoAcrescimo>();
                context.Begin();

                
                    svc.AtualizarConfigGeracaoReajusteAutomaticoProc(Num_cgrap,descricao,cap, histPadrao, periodoCorrecao);
                    context.Commit();
                
            }
        }

        /// <summary>
        /// Makes only the one service call for the header. Obra rows go through
        /// ExcluirConfigGeracaoReajusteAutomaticoProcObras in a separate unit of work, so the
        /// caller chooses the order of the two deletes.
        /// </summary>
        public void ExcluirConfigGeracaoReajusteAutomaticoProc(int Num_cgrap)
        {
            using (IUauSqlUnitOfWork context = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var svc = context.NewService<IGerAutomaticoAcrescimo>();
                context.Begin();

                
                    svc.ExcluirConfigGeracaoReajusteAutomaticoProc(Num_cgrap);
                    context.Commit();
                
            }
        }

        /// <summary>
        /// The only key passed is a configuration number, so this call cannot target one
        /// empresa/obra pair.
        /// </summary>
        public void ExcluirConfigGeracaoReajusteAutomaticoProcObras(int NumCgrap_cgrapo)
        {
            using (IUauSqlUnitOfWork context = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var svc = context.NewService<IGerAutomaticoAcrescimo>();
                context.Begin();

                
                    svc.ExcluirConfigGeracaoReajusteAutomaticoProcObras(NumCgrap_cgrapo);
                    context.Commit();
                
            }
        }
    }
}
