using Talledex.UAU.Dal.Interfaces.Dto;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    /// <summary>
    /// Employee lookups: people, emails and income listings.
    /// </summary>
    public interface IFuncionariosService
    {
        /// <summary>
        /// Busca as pessoas Funcionarios.
        /// </summary>
        /// <param name="empObra">string Empresa + Obra.</param>
        /// <returns>Dtos das pessoas Funcionarios.</returns>
        IEnumerable<IPessoasFuncionarioDto> BuscarPessoaFuncionario(string empObra);
        /// <summary>
        /// Returns emails keyed by person code, for the people in codPessoas.
        /// </summary>
        IDictionary<int, string> BuscarEmailsPessoaFuncionario(List<int> codPessoas);

        /// <summary>
        /// Lista as pessoas Funcionarios com Role na empresa e Role nas empresas do grupo.
        /// </summary>
        /// <param name="empresas">Empresas do role.</param>
        /// <param name="ano">Ano base da listagem.</param>
        /// <param name="empresasGrupo">Empresas do grupo que o funcionário tem permissão.</param>
        IEnumerable<IPessoaRendimentoDto> ListaPessoaRendimento(IEnumerable<int> empresas, int ano, IEnumerable<int> empresasGrupo = null);
    }
}
