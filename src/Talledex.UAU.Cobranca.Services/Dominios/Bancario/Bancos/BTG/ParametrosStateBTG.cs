/*
 * Holds client, bank and billing-pattern codes as three integers grouped together.
 */
namespace Talledex.UAU.Cobranca.Services.Dominios.Bancario.Bancos.BTG
{
	public class ParametrosStateBTG
    {
		public int CodCliente { get; set; }

		public int CodBanco { get; set; }

		public int CodPadraoCobranca { get; set; }
	}
}
