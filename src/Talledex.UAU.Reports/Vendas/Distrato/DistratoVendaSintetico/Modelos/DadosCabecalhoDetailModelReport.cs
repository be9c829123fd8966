/*
 * Holds the header of a sale cancellation report and derives display text from it: client and
 * development labels join a code and a name with " - ", and the cancellation type number becomes a
 * labelled string.
 */
using System;

namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVendaSintetico.Modelos
{
    public class DadosCabecalhoDetailModelReport
    {
        public int tipoMnt { get; set; }
        public DateTime dataVenda { get; set; }
        public int numeroVenda { get; set; }
        public int codCliente { get; set; }
        public string nomeCliente { get; set; }
        /// <summary>
        /// The empty setter ignores assignments, so the label always follows codCliente and
        /// nomeCliente; 15 with "Lote" gives "15 - Lote".
        /// </summary>
        public string cliente { get { return codCliente.ToString() + " - " + nomeCliente; } set { } }
        public string codObra { get; set; }
        public string descricaoObra { get; set; }
        public string empreendimento { get { return codObra + " - " + descricaoObra; } set { } }
        public DateTime dataCalcDistrato { get; set; }
        public int tipoDistrato { get; set; }
        public string tipoDistratoDescricao
        {
            get
            {
                // Only 0 reads as Normal; any other value, not just 1, shows as "1 -
                // Administrativo".
                return tipoDistrato == 0 ? "0 - Normal" : "1 - Administrativo";
            }
        }
    }
}
