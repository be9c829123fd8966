/*
 * Holds the outcome of a token request, with token fields named as in an OAuth 2.0 response, plus
 * the authentication time, a status and two message logs. The constructor sets every string to
 * empty, expires_in to zero and DataHoraAutenticacao to DateTime.MinValue, so a fresh instance
 * carries no token and no authentication time.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using System;
using System.Text;

namespace Talledex.UAU.Cobrancas.Services.Modelos
{
    public class ResultadoAutenticacaoItau : IResultadoAutenticacaoItau, IDisposable
    {
        public bool Sucesso { get; set; }

        public int Status { get; set; }

        public StringBuilder Mensagens { get; set; }

        public StringBuilder NotificacaoDeErros { get; set; }

        public string StatusRetBanco { get; set; }

        public string access_token { get; set; }

        /// <summary>
        /// In OAuth 2.0 responses this value counts seconds.
        /// </summary>
        public int expires_in { get; set; }

        public string token_type { get; set; }

        public string refresh_token { get; set; }

        public string scope { get; set; }

        public string active { get; set; }

        public DateTime DataHoraAutenticacao { get; set; }

        public ResultadoAutenticacaoItau()
        {
            access_token = string.Empty;
            expires_in = 0;
            token_type = string.Empty;
            refresh_token = string.Empty;
            scope = string.Empty;
            active = string.Empty;
            DataHoraAutenticacao = DateTime.MinValue;
            Mensagens = new StringBuilder();
            NotificacaoDeErros = new StringBuilder();
        }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
