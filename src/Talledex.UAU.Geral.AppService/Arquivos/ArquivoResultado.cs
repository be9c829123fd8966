/*
 * Immutable result of a file operation: a success flag and a message, both fixed at construction
 * and exposed read-only through IArquivosResultado.
 */
using Talledex.UAU.Geral.AppService.Arquivos.Interfaces;

namespace Talledex.UAU.Geral.AppService.Arquivos
{
    public class ArquivoResultado : IArquivosResultado
    {
        /// <summary>
        /// The message comes first and the flag second, the reverse of the property order.
        /// </summary>
        public ArquivoResultado(string mensagem, bool sucesso)
        {
            Sucesso = sucesso;
            Mensagem = mensagem;
        }

        public bool Sucesso { get; }
        public string Mensagem { get; }
    }
}
