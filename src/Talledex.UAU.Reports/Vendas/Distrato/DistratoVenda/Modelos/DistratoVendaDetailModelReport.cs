/*
 * Internal holder for an address line and a postal code as plain strings.
 */
namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda.Modelos
{
    internal class DistratoVendaDetailModelReport
    {
        public string Logradouro { get; set; }

        public string Cep { get; set; }
    }
}
