/*
 * Declares storing and reading a string-to-string dictionary, plus a bool query that takes no
 * arguments.
 */
using System.Collections.Generic;

namespace UAU.Recebimentos.Proxy
{
    public interface IPropostaVendaProxy
    {
        void InserirDatasAtualizadas(Dictionary<string, string> dicionario);

        Dictionary<string, string> BuscarDicionarioDatasAtualizadas();

        bool NaoAtualizarDataProposta();
    }
}
