/*
 * Holds the sale header data for the distrato report and derives two display labels by joining
 * codes with names. The derived properties accept writes but discard them.
 */
using System;

namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda.Modelos
{
    public class DadosVendaDetailModelReport
    {
        public int tipoMnt { get; set; }

        public string codObra { get; set; }

        public string descricaoObra { get; set; }

        /// <summary>
        /// Obra code "10" with description "Torre" reads as "10 - Torre".
        /// </summary>
        public string empreendimento
        {
            get { return codObra + " - " + descricaoObra; }
            set { }
        }

        public int codCliente { get; set; }

        public string nomeCliente { get; set; }

        /// <summary>
        /// Interpolation formats the int code, so code 5 with a null name reads as "5 - ".
        /// </summary>
        public string pessoa
        {
            get { return $"{codCliente} - {nomeCliente}"; }
            set { }
        }

        public int numVenda { get; set; }

        public int distratoAditivo { get; set; }

        public DateTime dataCalculo { get; set; }

        public double valorDistrato { get; set; }

        /// <summary>
        /// Unlike the other dates this one is nullable, so an absent cession date stays null
        /// instead of defaulting to DateTime.MinValue.
        /// </summary>
        public DateTime? dataCessao { get; set; }

        public double valorCessao { get; set; }

        public DateTime dataVenda { get; set; }
        public int statusAprovacao { get; set; }

        public int statusVenda { get; set; }
        
        public int tipoDistrato { get; set; }

        public double valorDistratoAnterior { get; set; }
        
    }
}
