/*
 * Holds the fixed values of the ClickSign integration: service base addresses, relative API paths
 * ending in an access_token query parameter, the key names of the stored configuration rows, the
 * integration's name and description, and the document types and size limit accepted for upload.
 * Everything is static and read-only except the two base addresses and the UAU API path, which are
 * static fields.
 */
using System.Linq;

namespace Talledex.UAU.DocumentosDigitais.ClickSign
{
    internal static class Constantes
    {
        #region URLs
        /// <summary>
        /// Both addresses read the same ClickSign URL app setting once, at type initialization;
        /// when the setting exists, production and test resolve to the same value, and only without
        /// it do the two defaults differ.
        /// </summary>
        public static string URL_Producao = System.Configuration.ConfigurationManager.AppSettings["ClickSignUrl"] ?? "https://app.clicksign.com";
        public static string URL_Teste = System.Configuration.ConfigurationManager.AppSettings["ClickSignUrl"] ?? "https://sandbox.clicksign.com";
        /// <summary>
        /// Each path ends with "access_token=", so the token is appended directly after the value.
        /// </summary>
        public static string URL_DOCUMENTOS
        {
            get
            {
                return "api/v1/documents?access_token=";
            }
        }

        public static string URL_SIGNATARIOS
        {
            get
            {
                return "api/v1/signers?access_token=";
            }
        }

        public static string URL_VINCULARSIGNATARIOS
        {
            get
            {
                return "api/v1/lists?access_token=";
            }
        }

        public static string URL_ENVIARENVELOPE
        {
            get
            {
                return "api/v1/notifications?access_token=";
            }
        }

        /// <summary>
        /// Its leading "/" means that, if it were resolved against a base Uri, it would replace the
        /// whole base path rather than extend it.
        /// </summary>
        public static string URL_CANCELARENVELOPETOKEN
        {
            get
            {
                return "/cancel?access_token=";
            }
        }
        public static string URL_CANCELAROUBAIXAR
        {
            get
            {
                return "api/v1/documents/";
            }
        }
        /// <summary>
        /// This is a path on the UAU API, not on ClickSign; BuscarUrlRedirecionamento resolves it
        /// against the configured UAU API address.
        /// </summary>
        public static string URL_APIUAU = "api/v1.0/DocumentosDigitais/ClicksignEnvelopeStatus";
        #endregion
        public static string API_HEADER_ContentType
        {
            get
            {
                return "Content-Type";
            }
        }
        // A parte final da URL do método HTTP.
        public static string URL_Token
        {
            get
            {
                return "?access_token=";
            }
        }

        /// <summary>
        /// These key names identify the configuration rows by Configuracao_intc; changing one
        /// orphans the rows already stored under the old name.
        /// </summary>
        public static string KEY_token
        {
            get
            {
                return "access_token";
            }
        }

        public static string KEY_hmac
        {
            get
            {
                return "HMAC";
            }
        }
        public static string KEY_urlProducao
        {
            get
            {
                return "UrlProducao";
            }
        }
        public static string TAG_DescricaoClickSign
        {
            get
            {
                return "Integração de documentos digitais CLICKSIGN do UAU";
            }
        }

        /// <summary>
        /// Comes from the repository's integration keys, so it always matches the name used
        /// elsewhere for ClickSign.
        /// </summary>
        public static string TAG_NomeClickSign
        {
            get
            {
                return Repositorio.Integracao.ChavesIntegracao.ClickSign;
            }
        }
        /// <summary>
        /// Each entry is a "description|pattern" file-dialog filter, sorted by the description text
        /// on every call, so the PDF entry comes before the two Word entries; each call returns a
        /// new array.
        /// </summary>
        public static string[] VALUES_ExtensaoDocumentosSuportados
        {
            get
            {
                return new[] {
                    "Documento do Microsoft Word antes do Word 2007|*.doc",
                    "Documento do Microsoft Word|*.docx",
                    "Arquivo de formato de documento portátil (PDF)|*.pdf"
                          }
                          .OrderBy(x => x)
                          .ToArray();
            }
        }

        /// <summary>
        /// The limit is a fixed value returned by each call, not read from configuration.
        /// </summary>
        public static long VALUES_MaxFileSize
        {
            get
            {
                return 20000000;
            }
        }
    }
}
