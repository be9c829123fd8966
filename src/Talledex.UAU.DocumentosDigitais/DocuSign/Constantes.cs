/*
 * Holds the fixed values the DocuSign integration uses: setting key names, OAuth token request
 * fields, webhook options, relative URL templates, the supported document types and a file size
 * limit. They are exposed as static getters or plain static fields and have no shared state. The
 * one method, UrlDocuSign, picks the account host from an environment flag, and an application
 * setting can override that choice.
 */
namespace Talledex.UAU.DocumentosDigitais.DocuSign
{
    using static Talledex.UAU.Repositorio.Integracao;
    using System.Linq;

    internal static class Constantes
    {
        #region Campos

        /// <summary>
        /// Account hosts for the production and demo environments; only UrlDocuSign reads them.
        /// </summary>
        private const string URL_Producao = "https://account.docusign.com";
        private const string URL_Teste = "https://account-d.docusign.com";

        #endregion Campos

        #region Propriedades

        /// <summary>
        /// Each KEY_ getter returns a fixed literal, so keys match only if callers use this exact
        /// spelling, case and spacing.
        /// </summary>
        public static string KEY_AccountId { get { return "accountId"; } }
        public static string KEY_IntegrationKey { get { return "Integration Key"; } }
        public static string KEY_UserName { get { return "UserName"; } }
        public static string KEY_Remetente { get { return "DisplayRemetente"; } }
        public static string KEY_PublicKey { get { return "Public Key"; } }
        public static string KEY_PrivateKey { get { return "Private key"; } }
        public static string KEY_Code { get { return "Code Gererate"; } }
        public static string KEY_TokenAcesso { get { return "Oauth Access"; } }
        public static string KEY_Ambiente { get { return "Ambiente Atual"; } }
        /// <summary>
        /// Form field names and the grant value for an OAuth 2.0 JWT bearer token request:
        /// grant_type carries the URN below and assertion carries the signed JWT.
        /// </summary>
        public static string BODY_caption_assertion { get { return "assertion"; } }
        public static string BODY_caption_grandType { get { return "grant_type"; } }
        public static string BODY_value_grandType { get { return "urn:ietf:params:oauth:grant-type:jwt-bearer"; } }

        public static string TAG_DescricaoDocuSign { get { return "Integração de documentos digitais DOCUSIGN do UAU"; } }
        /// <summary>
        /// This value is not fixed in this class; it comes from ChavesIntegracao.DocuSign through
        /// the static import of Integracao.
        /// </summary>
        public static string TAG_NomeDocuSign { get { return ChavesIntegracao.DocuSign; } }

        public static string WEBHOOK_Formato { get { return "json"; } }
        public static string WEBHOOK_Versao { get { return "restv2.1"; } }
        public static string WEBHOOK_UrlAtualizacaoEnvelope { get { return "api/v1.0/DocumentosDigitais/DocuSignEnvelopeStatus"; } }

        /// <summary>
        /// A new array is built on every read, so a caller that changes its copy does not affect
        /// other callers.
        /// </summary>
        public static string[] WEBHOOK_IncluirItensRetorno { get { return new string[] { "recipients" }; } }

        /// <summary>
        /// URL_Consentimento is a composite format string: {0} takes the client id and {1} takes
        /// the redirect URI. These URL members are plain static fields, not getters.
        /// </summary>
        public static string URL_Consentimento = "/oauth/auth?response_type=code&scope=signature impersonation&client_id={0}&redirect_uri={1}";
        public static string URL_Consentimento_APIUAU = "api/v1.0/DocumentosDigitais/DocuSignConsentimento";
        public static string URL_Token = "oauth/token";
        public static string URL_UserInfo = "/oauth/userinfo";
        /// <summary>
        /// The static initializer concatenates KEY_AccountId to give
        /// "/v2.1/accounts/{accountId}/envelopes". {accountId} is a named token, not a numeric
        /// format index.
        /// </summary>
        public static string URL_Envelopes = "/v2.1/accounts/{" + KEY_AccountId + "}/envelopes";

        public static string Ativo { get { return "ativo"; } }

        /// <summary>
        /// Each entry has the form "description|*.ext". Every read builds and sorts a new array
        /// with the default string comparer, so entries are ordered by description text and not by
        /// extension.
        /// </summary>
        public static string[] VALUES_ExtensaoDocumentosSuportados
        {
            get =>
                new string[]
                {
                    "Documento do Microsoft Word antes do Word 2007|*.doc" ,
                    "Documento habilitado para macros do Microsoft Word|*.docm" ,
                    "Documento do Microsoft Word|*.docx" ,
                    "Modelo do Microsoft Word|*.dotm" ,
                    "Modelo do Microsoft Word antes do Word 2007|*.dotx" ,
                    "Página de linguagem de marcação de hipertexto (HTM)|*.htm" ,
                    "Página de linguagem de marcação de hipertexto (HTML)|*.html" ,
                    "Documento do Microsoft Outlook|*.msg" ,
                    "Arquivo de formato de documento portátil (PDF)|*.pdf" ,
                    "Arquivo de formato de Rich Text|*.rtf" ,
                    "Arquivo de texto não formatado|*.txt" ,
                    "Documento baseado em XML|*.xps" ,
                    "Arquivo de bitmap|*.bmp" ,
                    "Arquivo de formato de intercâmbio gráfico (GIF)|*.gif" ,
                    "Arquivos de foto Joint Photographic Experts Group (JPG)|*.jpg" ,
                    "Arquivos de foto Joint Photographic Experts Group (JPEG)|*.jpeg" ,
                    "Arquivo de gráfico de rede portátil|*.png" ,
                    "Arquivo de formato de imagem marcada (TIF)|*.tif" ,
                    "Arquivo de formato de imagem marcada (TIFF)|*.tiff" ,
                    "Modelo do Microsoft PowerPoint antes do PowerPoint 2007|*.pot" ,
                    "Modelo do Microsoft PowerPoint|*.potx" ,
                    "Apresentação de slides do Microsoft PowerPoint antes do PowerPoint 2007|*.pps" ,
                    "Formato do Microsoft PowerPoint antes do PowerPoint 2007|*.ppt" ,
                    "Apresentação habilitada para macros do Microsoft PowerPoint|*.pptm" ,
                    "Apresentação do Microsoft PowerPoint|*.pptx" ,
                    "Arquivo de valores separados por vírgula|*.csv" ,
                    "Pasta de trabalho do Microsoft Excel antes do Excel 2007|*.xls" ,
                    "Pasta de trabalho habilitada para macros do Microsoft Excel após o Excel 2007|*.xlsm" ,
                    "Pasta de trabalho do Microsoft Excel após o Excel 2007|*.xlsx"
                }.OrderBy(x => x).ToArray();
        }
        /// <summary>
        /// Returned as a long with the decimal value 15,000,000, which is not 15 × 1024 × 1024
        /// (15,728,640).
        /// </summary>
        public static long VALUES_MaxFileSize { get { return 15000000; } }
        #endregion Propriedades

        #region Métodos

        public static string UrlDocuSign(byte ambienteProducao)
        {
            var rUrl = URL_Teste;
            if (ambienteProducao != 0)
            {
                rUrl = URL_Producao;
            }

            return System.Configuration.ConfigurationManager.AppSettings["DocuSignUrl"] ?? rUrl;
        }

        #endregion Métodos
    }
}
