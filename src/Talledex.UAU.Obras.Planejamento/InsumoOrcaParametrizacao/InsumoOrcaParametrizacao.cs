/*
 * Wraps IInsumoOrcaParametrizacaoService so that each method creates its own SQL unit of work,
 * gets the service from it and delegates to it; no connection or state survives between methods.
 * Queries and the two New factory methods just return the service's value.
 * GravarParametrosDoInsumo, ExcluirDescontos and IncluirDescontos put their work between uow.Begin
 * and uow.Commit. IncluirDescontos is the only method that chains two service calls, deleting and
 * then inserting within one Begin/Commit pair.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Obras.Planejamento.Interfaces.InsumoOrcaParametrizacao;
using System.Collections.Generic;
using Dto = Talledex.UAU.Dal.Interfaces.Dto;
using Entity = Talledex.UAU.Dal.Interfaces.Entity;


namespace Talledex.UAU.Obras.Planejamento.InsumoOrcaParametrizacao
{
    public class InsumoOrcaParametrizacao : IInsumoOrcaParametrizacao
    {
        public void GravarParametrosDoInsumo(IInsumoOrcaParametrizacaoDTO insumo)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IInsumoOrcaParametrizacaoService ipParametrizacaoService = uow.NewService<IInsumoOrcaParametrizacaoService>();

                // Begin runs after the service is obtained, and Commit runs only after
                // GravarParametrosDoInsumo returns; if the service throws, Commit is skipped and
                // the using block disposes the unit of work.
                uow.Begin();
                ipParametrizacaoService.GravarParametrosDoInsumo(insumo);
                uow.Commit();
            }
        }

        /// <summary>
        /// The new DTO comes from the service rather than being constructed here, so no Begin or
        /// Commit is needed.
        /// </summary>
        public IInsumoOrcaParametrizacaoDTO NewInsOrcaParamDTO()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IInsumoOrcaParametrizacaoService ipParametrizacaoService = uow.NewService<IInsumoOrcaParametrizacaoService>();
                return ipParametrizacaoService.NewInsOrcaParamDTO();
            }
        }

        public IEnumerable<ITipoVencimentoDTO> ListarTiposDeVencimento()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IInsumoOrcaParametrizacaoService ipParametrizacaoService = uow.NewService<IInsumoOrcaParametrizacaoService>();
                return ipParametrizacaoService.ListarTiposDeVencimento();
            }
        }

        /// <summary>
        /// All four keys are passed through unchanged; the service decides what comes back when
        /// nothing matches.
        /// </summary>
        public IInsumoOrcaParametrizacaoDTO ConsultarParametrosInsumoOrca(short empresa, string obra, int numOrcamento, int idCinsOrca)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IInsumoOrcaParametrizacaoService ipParametrizacaoService = uow.NewService<IInsumoOrcaParametrizacaoService>();
                return ipParametrizacaoService.ConsultarParametrosInsumoOrca(empresa, obra, numOrcamento, idCinsOrca);
            }
        }

        public IEnumerable<Dto.IInsumosGeralPopUpDTO> ListarInsumos()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IInsumoOrcaParametrizacaoService ipParametrizacaoService = uow.NewService<IInsumoOrcaParametrizacaoService>();
                return ipParametrizacaoService.ListarInsumos();
            }
        }

        public IEnumerable<IInsumoDescontoOrcaDTO> ListarDescontosPorIDInsOrca(int idInsumoOrca)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IInsumoOrcaParametrizacaoService ipParametrizacaoService = uow.NewService<IInsumoOrcaParametrizacaoService>();
                return ipParametrizacaoService.ListarDescontosPorIDInsOrca(idInsumoOrca);
            }
        }

        public void ExcluirDescontos(int IdInsumoOrca)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IInsumoOrcaParametrizacaoService ipParametrizacaoService = uow.NewService<IInsumoOrcaParametrizacaoService>();

                // Same pattern as GravarParametrosDoInsumo: Commit runs only if ExcluirDescontos
                // returns without throwing.
                uow.Begin();
                ipParametrizacaoService.ExcluirDescontos(IdInsumoOrca);
                uow.Commit();
            }
        }

        /// <summary>
        /// Returns an entity-typed discount object rather than a DTO; IncluirDescontos takes an
        /// array of these.
        /// </summary>
        public IInsumoOrcaDesconto NewInsOrcaDesconto()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IInsumoOrcaParametrizacaoService ipParametrizacaoService = uow.NewService<IInsumoOrcaParametrizacaoService>();
                return ipParametrizacaoService.NewInsOrcaDesconto();
            }
        }

        public IEnumerable<IServicoOrcDTO> ListarServicosDoInsumo(short empresa, string obra, int numOrcamento, string codInsumo)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IInsumoOrcaParametrizacaoService ipParametrizacaoService = uow.NewService<IInsumoOrcaParametrizacaoService>();
                return ipParametrizacaoService.ListarServicosDoInsumo(empresa, obra, numOrcamento, codInsumo);
            }
        }

        /// <summary>
        /// Replaces rather than appends: the discounts stored for descontos[0].NumInsO_ciod are
        /// deleted, then the whole array is inserted. Only the first element's id drives the
        /// delete, so elements carrying other ids get inserted without their old rows being
        /// removed.
        /// </summary>
        public void IncluirDescontos(IInsumoOrcaDesconto[] descontos)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                uow.Begin();
                    // Runs after Begin: a null array throws NullReferenceException and an empty
                    // one throws IndexOutOfRangeException here, so Commit is never reached.
                    int IdInsumoOrca = descontos[0].NumInsO_ciod;

                    IInsumoOrcaParametrizacaoService ipParametrizacaoService = uow.NewService<IInsumoOrcaParametrizacaoService>();
                    // Both calls fall between the same Begin and Commit, so Commit follows only
                    // when both return.
                    ipParametrizacaoService.ExcluirDescontos(IdInsumoOrca);
                    ipParametrizacaoService.IncluirDescontos(descontos);
                uow.Commit();
            }
        }

        public IEnumerable<IPlanilhaCronograma> ConsultarCronogramaOrcServico(int numPla)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IInsumoOrcaParametrizacaoService ipParametrizacaoService = uow.NewService<IInsumoOrcaParametrizacaoService>();
                return ipParametrizacaoService.ConsultarCronogramaOrcServico(numPla);
            }
        }
    }
}
