/*
 * Route paths for the UAU API's validation and authentication endpoints, plus the keys that
 * identify its URL and user configuration entries.
 */
namespace Talledex.UAU.Seguranca.UauAPIs
{
	class Constantes
	{
		public const string RotaValidarEnderecoApi = "api/v1.0/Webhook/ExecutarValidacaoChamadaWebApi";

		public const string RotaValidarInstalacaoApi = "api/v1.0/Webhook/ExecutarValidacaoCompletaWebApi";

		public const string RotaAutenticador = "api/v1.0/Autenticador/AutenticarUsuario";

		public const string RotaAutenticadorCorporativo = "api/v1.0/Autenticador/AutenticarUsuarioCorporativo";

		public const string IntegracaoConfig_UauApi_URL = "EnderecoUrl";

		public const string IntegracaoConfig_UauApi_Usuario = "UsuarioUau";
	}
}
