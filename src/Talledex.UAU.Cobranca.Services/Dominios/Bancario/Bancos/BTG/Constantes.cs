/*
 * Builds the BTG identity and API base URLs for the environment chosen by a byte flag, plus the
 * OAuth paths appended to the identity host.
 */
namespace Talledex.UAU.Cobranca.Services.Dominios.Bancario.Bancos.BTG
{
	internal static class Constantes
	{
		private const string URL_Producao = "https://id.btgpactual.com";
		private const string URL_Teste = "https://id.sandbox.btgpactual.com";

		public static string UrlBancoIntegracao(byte ambienteProducao)
		{
			// A flag of 1 selects the sandbox host; any other value, 0 included, selects
			// production.
			return ambienteProducao == 1 ? Constantes.URL_Teste : Constantes.URL_Producao;
		}

		public static string URL_Authorization = "/oauth2/authorize";
		public static string URL_Access_Token = "/oauth2/token";

		private const string URLBankSlip_Producao = "https://api.empresas.btgpactual.com";
		private const string URLBankSlip_Homologacao = "https://api.sandbox.empresas.btgpactual.com";

		public static string UrlBankSlips(byte ambienteProducao)
		{
			return ambienteProducao == 1 ? Constantes.URLBankSlip_Homologacao : Constantes.URLBankSlip_Producao;
		}

		/// <summary>
		/// {accountId} is a placeholder still to be substituted.
		/// </summary>
		public const string URL_ConsultaContaAtiva_Producao = URLBankSlip_Producao + "/v1/accounts/{accountId}";

		}
}
