/*
 * Collects query filters as strings (Inicio, Fim, Revisao, TxId, Status) plus paging state; the
 * constructor creates Paginacao, so a new instance never starts with it null.
 */
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco
{
    internal class BradescoConsulta
    {
        public string Inicio { get; set; }
        public string Fim { get; set; }
        public string Revisao { get; set; }
        public string TxId { get; set; }
        public string Status { get; set; }
        public Paginacao Paginacao { get; set; }

        public BradescoConsulta()
        {
            this.Paginacao = new Paginacao();
        }
    }
}
