/*
 * Declares linking, unlinking and lookup of bank accounts tied to a company and bank, including a
 * check for relationship loops before a new link is made.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using IContaVinculoEntidade = Talledex.UAU.Dal.Interfaces.Entity.IContaVinculo;

namespace Talledex.UAU.ContratosVendas.Interfaces.ContaVinculo
{
    /// <summary>
    /// The alias IContaVinculoEntidade names the Dal entity interface, which shares this
    /// interface's simple name, so the generic constraints refer to the entity.
    /// </summary>
    public interface IContaVinculo
    {
        void VincularNovaConta<T>(T dadosNovaConta) where T : class, IContaVinculoEntidade;

        bool PodeGerarLoopRelacionamento<T>(T dadosNovaConta) where T : class, IContaVinculoEntidade;

        void Desvincular<T>(T dadosContaVinculo) where T : class, IContaVinculoEntidade;

        IContaVinculoDTO ConsultarDadosEmpresa(int empresa, int banco, string conta);

        IEnumerable<IContaVinculoEntidade> ConsultarContasVinculadas(int empresa, int banco, string conta);

        IEnumerable<IContaVinculoLookUpDTO> ConsultarContasSelect(int empresa, int banco);

        string FormatarConta(string conta);
    }
}
