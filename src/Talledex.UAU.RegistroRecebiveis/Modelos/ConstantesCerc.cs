/*
 * Holds the base addresses of the remote registry's two environments, homologation and production,
 * and the token endpoint for each.
 */
namespace Talledex.UAU.RegistroRecebiveis.Modelos
{
    internal static class ConstantesCerc
    {
        public const string URL_Homologacao = "https://imobiliario-int.cerc.inf.br/";
        public const string URL_Producao = "https://imobiliario-prd.cerc.inf.br/";

        public const string URL_Autenticacao_Producao = "https://cad-prd.cerc.inf.br/oauth/token";
        public const string URL_Autenticacao_Homologacao = "https://cad-int.cerc.inf.br/oauth/token";
    }
}
