/*
 * Outcome of a PIX operation returned through IResultado, carrying a success flag with status and
 * code, the transaction and group identifiers, the link, EMV and image payloads, the bank's status
 * text and the JSON that was sent. Both StringBuilder logs start empty, so callers can append
 * messages and errors directly.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using System;
using System.Text;

namespace Talledex.UAU.Cobrancas.Services.Modelos
{
    public class Resultado : IResultado, IDisposable
    {
        public bool Sucesso { get; set; }

        public int Status { get; set; }

        public int Codigo { get; set; }

        public string TxId { get; set; }

        public int GrupoParcela { get; set; }

        public StringBuilder Mensagens { get; set; }

        public string pixLink { get; set; }

        public string emv { get; set; }

        public string imagemBase64 { get; set; }

        public StringBuilder NotificacaoDeErros { get; set; }

        public string StatusRetBanco { get; set; }

        public string jsonDadosEnvio { get; set; }

        public Resultado()
        {
            Mensagens = new StringBuilder();
            NotificacaoDeErros = new StringBuilder();
        }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
