/*
 * Reads and writes tax situations and their tax classifications through ISituacaoTributariaService
 * and IClassificacaoTributariaService. Each method opens its own unit of work, and write methods
 * call Begin, run one service operation and then Commit. Inserting a situation takes its control
 * number from ISituacaoTributariaProxy before the unit of work opens. Inserting a classification
 * uses the number the service returns. Deleting a situation takes the list of classifications to
 * remove along with it.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;

namespace Talledex.UAU.Fiscal.Impostos.SituacaoTributaria.CSTIBSCBS
{
    public class GerenciadorDadosIBSCBS
    {
        public ISituacaoTributaria BuscarSituacaoTributariaPorCodigoETipo(string codigo, byte tipoSitTrib)
        {
            // The factory-created instance is replaced by the service result, so the method
            // returns whatever the service gives for the code and type.
            var situacaoTributaria = FabricaServicos.CriarInstanciaObjeto<ISituacaoTributaria>();
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                situacaoTributaria = unitOfWork.NewService<ISituacaoTributariaService>()
                    .BuscarSituacaoTributariaPorCodigoETipo(codigo, tipoSitTrib);
            }

            return situacaoTributaria;
        }

        /// <summary>
        /// Saves the situation with one service call between Begin and Commit.
        /// </summary>
        public void AlterarSituacaoTributaria(ISituacaoTributaria situacaoTrib)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var situacaoTributariaService = unitOfWork.NewService<ISituacaoTributariaService>();

                unitOfWork.Begin();

                situacaoTributariaService.AlterarSituacaoTributaria(situacaoTrib);

                unitOfWork.Commit();
            }
        }

        public int IncluirSituacaoTributaria(ISituacaoTributaria situacaoTrib)
        {
            // The number comes from GerarNumControl with key "SituacaoTributaria" and is cast to
            // int; it is generated before, and outside, the unit of work opened below.
            var numControl =
                (int) FabricaServicos
                    .CriarInstanciaObjeto<ISituacaoTributariaProxy>()
                    .GerarNumControl("SituacaoTributaria", 0);

            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var sitTriservice = unitOfWork.NewService<ISituacaoTributariaService>();
                unitOfWork.Begin();

                // The generated number becomes the key Num_st before CadastrarSituacaoTributaria
                // and is also the return value; for example, 42 generated gives
                // situacaoTrib.Num_st = 42 and a return of 42.
                situacaoTrib.Num_st = numControl;
                sitTriservice.CadastrarSituacaoTributaria(situacaoTrib);

                unitOfWork.Commit();
            }

            return numControl;
        }

        /// <summary>
        /// Classifications are deleted first and the situation last, all before one Commit; an
        /// empty classificacoes list deletes only the situation.
        /// </summary>
        public void ExcluirSituacaoTributaria<C>(ISituacaoTributaria situacaoTrib, List<C> classificacoes)
            where C : class, IClassificacaoTributaria
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var situacaoTributariaService = unitOfWork.NewService<ISituacaoTributariaService>();
                var classTributariaService = unitOfWork.NewService<IClassificacaoTributariaService>();

                unitOfWork.Begin();

                // Each classification is deleted in the same unit of work as the situation, so
                // these deletions only commit together with it.
                foreach (var classificacao in classificacoes)
                {
                    classTributariaService.ExcluirClassificacaoTributaria(classificacao);
                }

                situacaoTributariaService.ExcluirSituacaoTributaria(situacaoTrib);

                unitOfWork.Commit();
            }
        }

        /// <summary>
        /// Returns the strings the service reports for numSitTrib; the call is wrapped in Begin and
        /// Commit like the writes.
        /// </summary>
        public IEnumerable<string> SituacaoTributariaEmUso(int numSitTrib)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var situaoTributariaService = unitOfWork.NewService<ISituacaoTributariaService>();
                unitOfWork.Begin();

                var programas = situaoTributariaService.SituacaoTributariaEmUso(numSitTrib);

                unitOfWork.Commit();

                return programas;
            }
        }

        /// <summary>
        /// Returns the service result directly from inside the using block, without Begin.
        /// </summary>
        public IEnumerable<IClassificacaoTributaria> BuscarClassificacoesTributarias(int numClassTrib)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var classificacaoTributariaService = unitOfWork.NewService<IClassificacaoTributariaService>();
                return classificacaoTributariaService.BuscarClassificacoesTributarias(numClassTrib);
            }
        }

        public void AlterarClassificacaoTributaria(IClassificacaoTributaria classificacaoTrib)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var classTributariaService = unitOfWork.NewService<IClassificacaoTributariaService>();

                unitOfWork.Begin();

                classTributariaService.AlterarClassificacaoTributaria(classificacaoTrib);

                unitOfWork.Commit();
            }
        }

        /// <summary>
        /// Unlike IncluirSituacaoTributaria, the number here is produced by the service during the
        /// insert rather than generated beforehand.
        /// </summary>
        public int IncluirClassificacaoTributaria(IClassificacaoTributaria classificacao)
        {
            int numControl = 0;
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var classTributariaService = unitOfWork.NewService<IClassificacaoTributariaService>();
                unitOfWork.Begin();

                numControl = classTributariaService.CadastrarClassificacaoTributaria(classificacao);

                unitOfWork.Commit();
            }

            return numControl;
        }

        /// <summary>
        /// Deletes a single classification in its own unit of work; ExcluirSituacaoTributaria
        /// deletes classifications together with their situation.
        /// </summary>
        public void ExcluirClassificacaoTributaria(IClassificacaoTributaria classificacaoTrib)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var classTributariaService = unitOfWork.NewService<IClassificacaoTributariaService>();

                unitOfWork.Begin();

                classTributariaService.ExcluirClassificacaoTributaria(classificacaoTrib);

                unitOfWork.Commit();
            }
        }

        /// <summary>
        /// Mirrors SituacaoTributariaEmUso for a classification number, returning the service's
        /// strings after Commit.
        /// </summary>
        public IEnumerable<string> ClassificacaoTributariaEmUso(int numClassTrib)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var classTribService = unitOfWork.NewService<IClassificacaoTributariaService>();
                unitOfWork.Begin();

                var programas = classTribService.ClassificacaoTributariaEmUso(numClassTrib);

                unitOfWork.Commit();

                return programas;
            }
        }
    }
}
