/*
 * Proxy contract for the GissOnline flow: loading companies for a user, listing documents and
 * writing a file, with periods passed as strings.
 */
using Talledex.UAU.NotasFiscais.Interfaces.GissOnline;
using System.Collections.Generic;

namespace Talledex.UAU.NotasFiscais.Interfaces.Proxy
{
    public interface IGerGissOnlineProxy
    {
        IList<IDocFiscalGIssOnlineDTO> BuscarDocFiscais(int empresaObraSel, string periodoInicial, string periodoFinal);

        IList<IEmpresasGissOnlineDTO> CarregaEmpresas(string usuarioLogado);

        /// <summary>
        /// Success is reported by the bool, with any text placed in mensagem; notas defaults to an
        /// empty string.
        /// </summary>
        bool GerarArquivo(string empresa, string periodoInicial, string periodoFinal, string caminhoArquivo, out string mensagem, string notas = "");
    }
}
