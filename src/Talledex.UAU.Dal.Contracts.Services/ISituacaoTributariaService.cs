/*
 * Declares the data-access contract for ISituacaoTributaria, where writes take the whole entity
 * and creation returns an int, while lookups go by an int numSitTrib or by a string code paired
 * with a byte type.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface ISituacaoTributariaService
    {
        int CadastrarSituacaoTributaria(ISituacaoTributaria situacaoTributaria);
        void ExcluirSituacaoTributaria(ISituacaoTributaria situacaoTributaria);
        void AlterarSituacaoTributaria(ISituacaoTributaria situcacaoTributaria);
        IEnumerable<string> SituacaoTributariaEmUso(int numSitTrib);
        ISituacaoTributaria BuscarSituacaoTributariaPorCodigoETipo(string codigo_st, byte tipoSitTrib);
    }
}
