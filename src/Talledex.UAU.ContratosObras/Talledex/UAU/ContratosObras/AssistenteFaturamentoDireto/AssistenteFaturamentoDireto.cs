/*
 * Exposes the direct-billing assistant operations by delegating each one to
 * IAssistenteFaturamentoDiretoService. Every method takes the same path: it opens a fresh SQL unit
 * of work through UauUnitOfWorkEx.SqlNewUnitOfWork, asks it for the service, passes its arguments
 * through unchanged and returns the service's result. No state is kept between calls, so the
 * methods can be called in any order, and each call owns its own unit of work and disposes it.
 */
using System.Collections.Generic;
using Dal = Talledex.UAU.ContratosObras.Interfaces.AssistenteFaturamentoDireto;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.ContratosObras.AssistenteFaturamentoDireto
{
    /// <summary>
    /// The Dal alias resolves to the ContratosObras interface namespace, not to the data layer, so
    /// this class implements IAssistenteFaturamentoDireto declared below.
    /// </summary>
    public class AssistenteFaturamentoDireto : Dal::IAssistenteFaturamentoDireto
    {
        /// <summary>
        /// Both flags and the filtros string reach the service untouched, so the service decides
        /// how ConsiderarVlrAFaturar, blnFiltraSituacaoCtr and any filter syntax are read.
        /// </summary>
        public IEnumerable<IContratoObraDTO> ListarContratosEmpObr(short empresa, string obra, int contrato, bool ConsiderarVlrAFaturar, bool blnFiltraSituacaoCtr, string filtros)
        {
            // The using block disposes the unit of work as soon as the return value has been
            // produced, so whatever the caller later does with the returned sequence runs after
            // disposal.
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarContratosEmpObr(empresa, obra, contrato, ConsiderarVlrAFaturar, blnFiltraSituacaoCtr, filtros);
            }
        }

        /// <summary>
        /// Shares the empresa, obra, contrato and ConsiderarVlrAFaturar parameters with
        /// ListarContratosEmpObr but takes neither the situation flag nor filters.
        /// </summary>
        public IEnumerable<IDetalhesFaturamentoDiretoDto> ListarDetalhesFaturamentoDireto(short empresa, string obra, int contrato, bool ConsiderarVlrAFaturar)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarDetalhesFaturamentoDireto(empresa, obra, contrato, ConsiderarVlrAFaturar);
            }
        }

        /// <summary>
        /// Unlike most methods here, the companies arrive as a string (Empresas) rather than a
        /// short, together with a string of suppliers, and both are forwarded as given.
        /// </summary>
        public IEnumerable<IFornecedorDTO> ListarFornecedores(string Empresas, string fornecedores, string filtro)
		{
			using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarFornecedores(Empresas, fornecedores, filtro);
			}
		}

        /// <summary>
        /// UFObra is a separate argument that the caller must supply, because this method does not
        /// derive it from empresa and obra.
        /// </summary>
        public IEnumerable<IInsumoDTO> ListarInsumosFaturamentoDireto(short empresa, string obra, string UFObra, string filtros)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarInsumosFaturamentoDireto(empresa, obra, UFObra, filtros);
            }
        }

        /// <summary>
        /// Takes the same parameters as ListarInsumosFaturamentoDireto but returns IServicoDTO
        /// items.
        /// </summary>
        public IEnumerable<IServicoDTO> ListarServicosFaturamentoDireto(short empresa, string obra, string UFObra, string filtros)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarServicosFaturamentoDireto(empresa, obra, UFObra, filtros);
            }
        }

        /// <summary>
        /// Takes no arguments, so the result depends only on what the service reads through the new
        /// unit of work; ListarCategoriaMovFinanceira and ListarUnidades work the same way.
        /// </summary>
        public IEnumerable<ICAPItemDTO> ListarCAP()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarCAP();
            }
        }

        public IEnumerable<ICategoriaMovFinanceiraDTO> ListarCategoriaMovFinanceira()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarCategoriaMovFinanceira();
            }
        }

        /// <summary>
        /// Returns the same element type as ListarUnidades but takes a CodInsumo string that is
        /// forwarded to the service.
        /// </summary>
        public IEnumerable<IUnidadeItemDTO> ListarUnidadesPorInsumo(string CodInsumo)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarUnidadesPorInsumo(CodInsumo);
            }
        }

        public IEnumerable<IUnidadeItemDTO> ListarUnidades()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarUnidades();
            }
        }

        /// <summary>
        /// mesPL and itensContrato are plain strings, so their format is the service's concern, and
        /// this layer does no parsing or validation.
        /// </summary>
        public IEnumerable<IInsumoPlanejamentoDTO> ListarInsumosPlanejamento(short empresa, string obra, int contrato, string mesPL, string itensContrato)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarInsumosPlanejamento(empresa, obra, contrato, mesPL, itensContrato);
            }
        }

		/// <summary>
		/// Identifies the contract by empresa and contrato only, with no obra argument.
		/// </summary>
		public IEnumerable<IItemContratoFaturamentoDTO> ListarItensContrato(short empresa, int contrato)
		{
			using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarItensContrato(empresa, contrato);
			}
		}

        /// <summary>
        /// CodItens carries the item codes as a single string, which is forwarded together with
        /// empresa, obra and UFObra.
        /// </summary>
        public IEnumerable<IItemPrecosComparativosDTO> ListarPrecosComparativosPorItensFat(short empresa, string obra, string UFObra, string CodItens)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarPrecosComparativosPorItensFat(empresa, obra, UFObra, CodItens);
            }
        }

        /// <summary>
        /// This is the only method that returns a scalar, and the bool comes straight from the
        /// service with no default applied here.
        /// </summary>
        public bool ObrigarItemContratoSelecaoVincFaturamento(short empresa, int contrato)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ObrigarItemContratoSelecaoVincFaturamento(empresa, contrato);
            }
        }

        /// <summary>
        /// tipoVinculo is a byte passed through as is, so the service defines which values it
        /// accepts.
        /// </summary>
        public IEnumerable<IVinculoPLContrato> ConsultarVinculoPLContrato(short empresa, string obra, int contrato, byte tipoVinculo)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ConsultarVinculoPLContrato(empresa, obra, contrato, tipoVinculo);
            }
        }

        /// <summary>
        /// Takes a string numRequisicoes together with an int numReqGeral, whereas the two item
        /// methods below take a single int numRequisicao.
        /// </summary>
        public IEnumerable<IRequisicaoFaturamentoDto> ListarRequisicoes(short empresa, string obra, string numRequisicoes, int numReqGeral)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarRequisicoes(empresa, obra, numRequisicoes, numReqGeral);
            }
        }

        /// <summary>
        /// Has the same parameter list as ListarItemPedSiRequisicao; the two differ only in the
        /// service method they call and the element type they return.
        /// </summary>
        public IEnumerable<IItemRequisicaoFaturamentoDTO> ListarItensRequisicao(short empresa, string obra, int numRequisicao, int numReqGeral)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarItensRequisicao(empresa, obra, numRequisicao, numReqGeral);
            }
        }

        public IEnumerable<IItemPedSiReqFaturamentoDTO> ListarItemPedSiRequisicao(short empresa, string obra, int numRequisicao, int numReqGeral)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IAssistenteFaturamentoDiretoService>().ListarItemPedSiRequisicao(empresa, obra, numRequisicao, numReqGeral);
            }
        }
    }
}
