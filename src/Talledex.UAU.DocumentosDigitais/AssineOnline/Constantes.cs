/*
 * Holds the endpoint paths, header names, OAuth password-grant field values and upload limits for
 * the online-signature integration. Base addresses for the API and the web site are picked by
 * SistemaHelpers.IsDebug(): debug builds get the test hosts and other builds the production ones.
 * The AssineOnlineUrl app setting overrides the API base whenever it is present.
 */
using static Talledex.UAU.Repositorio.Integracao;
using Talledex.UAU.DocumentosDigitais.Helpers;
using System.Linq;

namespace Talledex.UAU.DocumentosDigitais.AssineOnline
{
    internal static class Constantes
    {
        /// <summary>
        /// Unlike the other paths, this one is an absolute address, and its filter value is the
        /// literal $USER_ID token, which nothing here replaces.
        /// </summary>
        public const string URL_BuscarInfoUser = "https://api-v1.assine.online/v1/user?filter[0][field]=id&filter[0][type]=eq&filter[0][value]=$USER_ID";
        public static string URL_BusinessUnit { get { return "webhook-business-unit"; } }
        public static string API_HEADER_Accept { get { return "Accept"; } }
        public static string API_HEADER_ContentType { get { return "Content-Type"; } }
        public static string URL_Token { get { return "oauth"; } }
        public static string URL_UAUApi_CallBackTemplate { get { return "api/v1.0/DocumentosDigitais/AssineOnLineConfigTemplate"; } }
        public static string URL_Arquivos { get { return "v1/file"; } }
        public static string URL_TemplateAssinatura { get { return "v1/workflow-template"; } }
        public static string URL_WorkFlowAssinatura { get { return "v1/workflow"; } }
        public static string URL_Redirecionamento { get { return "integration/workflow"; } }
        public static string KEY_grant_type { get { return "password"; } }
        public static string KEY_client_id { get { return "YOUR_CLIENT_ID"; } }
        public static string KEY_client_secret { get { return "YOUR_CLIENT_SECRET"; } }
        public static string KEY_username { get { return "username"; } }
        public static string KEY_password { get { return "password"; } }
        public static string TAG_DescricaoAssineOnLine { get { return "Integração de documentos digitais ASSINE ONLINE do UAU"; } }
        /// <summary>
        /// Reuses ChavesIntegracao.AssineOnLine so this name always matches the repository's
        /// integration key.
        /// </summary>
        public static string TAG_NomeAssineOnLine { get { return ChavesIntegracao.AssineOnLine; } }
        /// <summary>
        /// Every read builds and sorts a fresh array, so a caller that changes the result affects
        /// no other caller. Entries use the description|pattern filter format.
        /// </summary>
        public static string[] VALUES_ExtensaoDocumentosSuportados =>
            new[] { "Arquivo de formato de documento portátil (PDF)|*.pdf" }
                .OrderBy(x => x)
                .ToArray();
        /// <summary>
        /// 20,000,000 is decimal 20 MB if read as bytes, which is less than 20 MiB (20,971,520).
        /// </summary>
        public static long VALUES_MaxFileSize { get { return 20000000; } }
        public static bool ambienteDeHomologacao => SistemaHelpers.IsDebug();
        /// <summary>
        /// Read from configuration on every access. The ?? only falls back when the key is absent,
        /// so an empty setting is returned as is.
        /// </summary>
        public static string UrlAssineOnline { get { return System.Configuration.ConfigurationManager.AppSettings["AssineOnlineUrl"] ?? (SistemaHelpers.IsDebug() ? URL_Teste : URL_Producao); } }
        public static string SiteAssineOnline { get { return SistemaHelpers.IsDebug() ? SITE_Teste : SITE_Producao; } }
        public static string KEY_API_TypeFile = "application/pdf";
        /// <summary>
        /// Only the first fragment starts with ?, so these must be joined in the order id, token,
        /// callbackUrl.
        /// </summary>
        public static string KEY_redirect_ID = "?id=";
        public static string KEY_redirect_TOKEN = "&token=";
        public static string KEY_redirect_CALLBACK = "&callbackUrl=";
        public static string URL_APIUAU = "api/v1.0/DocumentosDigitais/AssineOnlineUpdateStatus";

        private const string URL_Producao = "https://api.assine.online";
        private const string URL_Teste = "https://api-hom.assine.online";

        private const string SITE_Producao = "https://app.assine.online";
        private const string SITE_Teste = "https://hom.assine.online";
    }
}
