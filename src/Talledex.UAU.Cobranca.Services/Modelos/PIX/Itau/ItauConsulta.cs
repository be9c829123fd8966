/*
 * Carries query filters as strings plus paging state; Paginacao is created in the constructor, so
 * its counters can be set without a null check.
 */
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau
{
    internal class ItauConsulta
    {
        public string Inicio { get; set; }
        public string Fim { get; set; }
        public string Revisao { get; set; }
        public string TxId { get; set; }
        public string Status { get; set; }
        public Paginacao Paginacao { get; set; }

        public ItauConsulta()
        {
            this.Paginacao = new Paginacao();
        }
    }
}
