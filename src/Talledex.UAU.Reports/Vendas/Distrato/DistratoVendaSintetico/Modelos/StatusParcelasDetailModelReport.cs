/*
 * Holds eleven integer status values for the cancellation report, one per property; it has no
 * logic, and each value is 0 until set.
 */
namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVendaSintetico.Modelos
{
    public class StatusParcelasDetailModelReport
    {
        public int PrincipalStatus { get; set; }
        public int JurosParcelaStatus { get; set; }
        public int CorrecaoStatus { get; set; }
        public int AcrescimoStatus { get; set; }
        public int DescontoStatus { get; set; }
        public int MultaStatus { get; set; }
        public int JurosAtrasoStatus { get; set; }
        public int CorrecaoAtrasoStatus { get; set; }
        public int TaxaBoletoStatus { get; set; }
        public int DescontoCustaStatus { get; set; }
        public int DescontoImpostoStatus { get; set; }
    }
}
