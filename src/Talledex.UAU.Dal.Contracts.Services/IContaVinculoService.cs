/*
 * Declares operations on links between bank accounts keyed by empresa, banco and conta: creating
 * and removing a link, checking whether a proposed link would form a loop, and reading linked
 * accounts and lookup data.
 */
namespace Talledex.UAU.Dal.Contracts.Services
{
    using Talledex.UAU.Dal.Interfaces.Dto;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using System.Collections.Generic;

    public interface IContaVinculoService
    {
        void VincularNovaConta(IContaVinculo dados);
        bool PodeGerarLoopRelacionamento(IContaVinculo dados);
        void Desvincular(IContaVinculo dados);
        IContaVinculoDTO ConsultarDadosEmpresa(int empresa, int banco, string conta);
        IEnumerable<IContaVinculo> ConsultarContasVinculadas(int empresa, int banco, string conta);
        IEnumerable<IContaVinculoLookUpDTO> ConsultarContasSelect(int empresa, int banco);
    }
}
