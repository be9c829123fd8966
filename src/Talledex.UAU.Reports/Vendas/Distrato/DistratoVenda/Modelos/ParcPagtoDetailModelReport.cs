/*
 * Holds one payment installment of the distrato as plain settable values: its number, due date,
 * amount and day frequency.
 */
using System;

namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda.Modelos
{
    public class ParcPagtoDetailModelReport
    {
        public int numero { get; set; }

        public DateTime dataPagto { get; set; }

        public double valorParcela { get; set; }
        
        public int frequenciaDia { get; set; }
        
    }
}
