/*
 * Declares create, read, update and delete operations for tax classifications keyed by an integer
 * number. Creating one returns an int, and a separate query returns strings for a given
 * classification number.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IClassificacaoTributariaService
    {
        IEnumerable<IClassificacaoTributaria> BuscarClassificacoesTributarias(int numClassTrib);
        int CadastrarClassificacaoTributaria(IClassificacaoTributaria classificacao);
        void ExcluirClassificacaoTributaria(IClassificacaoTributaria classificacaoTributaria);
        void AlterarClassificacaoTributaria(IClassificacaoTributaria classificacaoTributaria);
        IEnumerable<string> ClassificacaoTributariaEmUso(int numClassTrib);
    }
}
