/*
 * Query filters kept as strings with a paging object; the constructor builds Paginacao, so it
 * starts with all counters at zero.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX
{
    internal class PixConsulta
    {
        public string Inicio { get; set; }
        public string Fim { get; set; }
        public string Revisao { get; set; }
        public string TxId { get; set; }
        public string Status { get; set; }
        public Paginacao Paginacao { get; set; }

        public PixConsulta()
        {
            this.Paginacao = new Paginacao();
        }
    }
}
