/*
 * Reads and saves CBS/IBS rate tables through ITabCBSIBSService, opening a new unit of work for
 * each call. The three read methods fetch cities, states and registered rates, copying each result
 * into a list before the unit of work is disposed. The three save methods follow one pattern
 * inside a single unit of work. They delete the rows in excluir, update rows whose key is negative
 * after making it positive, insert rows whose key is zero, then commit. Rows with a positive key
 * are skipped, so callers mark edits and additions through the sign of the key.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Fiscal.Impostos.Aliquotas
{
    public class GerenciadorAliquotasCBSIBS : IGerenciadorAliquotasCBSIBS
    {
        public List<ICidades> BuscarCidades()
        {
            var cidades = new List<ICidades>();

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var tabCBSIBSService = uow.NewService<ITabCBSIBSService>();

                // ToList runs inside the using block so the rows are read while the unit of work
                // is still open; the empty list created above is simply replaced.
                cidades = tabCBSIBSService.BuscarCidades().ToList();
            }

            return cidades;
        }

        public List<ICadastroUF> BuscarUfs()
        {
            var ufs = new List<ICadastroUF>();

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var tabCBSIBSService = uow.NewService<ITabCBSIBSService>();

                ufs = tabCBSIBSService.BuscarUfs().ToList();
            }

            return ufs;
        }

        public List<ITabCBSIBSDto> ConsultarAliquotasCadastradas()
        {
            var result = new List<ITabCBSIBSDto>();

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var tabCBSIBSService = uow.NewService<ITabCBSIBSService>();

                result = tabCBSIBSService.ConsultarAliquotasCadastradas().ToList();
            }

            return result;
        }

        /// <summary>
        /// Key convention, by example: Num_tcbs -5 means row 5 was edited and is updated as 5, 0
        /// means a new row to insert, and 3 means unchanged and skipped. Deletions, updates and the
        /// insert all happen before the one Commit.
        /// </summary>
        public void GravarTabCBS<T>(List<T> aliquotas, List<T> excluir) where T : class, ITabCBS
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork(true))
            {
                var esfProService = uow.NewService<ITabCBSIBSService>();
                uow.Begin();

                foreach (var item in excluir)
                {
                    esfProService.Excluir(item);
                }

                // The filter is copied to a list before any key is rewritten. After this loop
                // these items carry positive keys, so the zero filter below cannot pick them up.
                // The caller's objects are changed in place.
                foreach (var item in aliquotas.Where(x => x.Num_tcbs < 0).ToList())
                {
                    item.Num_tcbs = Math.Abs(item.Num_tcbs);
                    esfProService.Atualizar(item);
                }

                // ToList<ITabCBS> produces the interface-typed list that Inserir accepts; an empty
                // list is still passed when nothing is new.
                esfProService.Inserir(aliquotas.Where(x => x.Num_tcbs == 0).ToList<ITabCBS>());

                uow.Commit();
            }
        }

        public void GravarTabIBSEstadual<T>(List<T> aliquotas, List<T> excluir) where T : class, ITabIBSEstadual
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork(true))
            {
                var esfProService = uow.NewService<ITabCBSIBSService>();
                uow.Begin();

                foreach (var item in excluir)
                {
                    esfProService.Excluir(item);
                }

                foreach (var item in aliquotas.Where(x => x.Num_tibse < 0).ToList())
                {
                    item.Num_tibse = Math.Abs(item.Num_tibse);
                    esfProService.Atualizar(item);
                }

                esfProService.Inserir(aliquotas.Where(x => x.Num_tibse == 0).ToList<ITabIBSEstadual>());

                uow.Commit();
            }
        }

        public void GravarTabIBSMunicipal<T>(List<T> aliquotas, List<T> excluir) where T : class, ITabIBSMunicipal
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork(true))
            {
                var esfProService = uow.NewService<ITabCBSIBSService>();
                uow.Begin();

                foreach (var item in excluir)
                {
                    esfProService.Excluir(item);
                }

                foreach (var item in aliquotas.Where(x => x.Num_tibsm < 0).ToList())
                {
                    item.Num_tibsm = Math.Abs(item.Num_tibsm);
                    esfProService.Atualizar(item);
                }

                esfProService.Inserir(aliquotas.Where(x => x.Num_tibsm == 0).ToList<ITabIBSMunicipal>());

                uow.Commit();
            }
        }
    }
}
