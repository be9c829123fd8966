/*
 * Gathers the Senior Sign route suffixes, configuration key names and file limits, together with
 * the process-wide production/test switch. Route suffixes are relative and are combined with
 * URL_Platform, whose base follows the switch. The switch is a static property set by either
 * SetAmbiente overload, from a stored configuration row or from a bool.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using static Talledex.UAU.Repositorio.Integracao;
using System.Linq;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign
{
    internal static class Constantes
    {
        #region Chaves

        /// <summary>
        /// Both bases end with "/" so that relative routes resolve beneath them instead of
        /// replacing their last segment.
        /// </summary>
        private static string URL_Prod { get { return "https://platform.senior.com.br/t/senior.com.br/bridge/1.0/rest/platform/"; } }
        private static string URL_Test { get { return "https://cloud-leaf.senior.com.br/t/senior.com.br/bridge/1.0/rest/platform/"; } }

        /// <summary>
        /// Routes carry no leading slash; with one, Uri combination would resolve from the host
        /// root and drop the base path.
        /// </summary>
        public static string URL_Login { get { return "authentication/actions/login"; } }
        public static string URL_RequestUpload { get { return "ecm_ged/queries/requestUpload"; } }
        public static string URL_NewDocument { get { return "ecm_ged/actions/newDocument"; } }
        public static string URL_NewDocumentStatus { get { return "ecm_ged/queries/newDocumentStatus"; } }
        public static string URL_DocumentViewUrl { get { return "ecm_ged/queries/getDocumentViewUrl"; } }
        public static string URL_DocumentVersions { get { return "ecm_ged/queries/getDocumentVersions"; } }

        public static string URL_SaveEnvelope { get { return "ecm_ged/actions/saveEnvelope"; } }
        public static string URL_SendDraftToSign { get { return "ecm_ged/actions/sendDraftToSign"; } }
        public static string URL_EnvelopeStatus { get { return "ecm_ged/queries/getEnvelopeSignStatus"; } }
        public static string URL_CancelSign { get { return "ecm_ged/actions/cancelSign"; } }
        public static string URL_DownloadDocument { get { return "ecm_ged/queries/requestDocumentDownload"; } }
        public static string URL_GenerateUrlToSign { get { return "ecm_ged/actions/generateUrlToSign"; } }
        
        public static string TAG_DescricaoSeniorXSign { get { return "Integração de documentos digitais SENIORX SIGN do UAU"; } }
        public static string TAG_NomeSeniorXSign { get { return ChavesIntegracao.SeniorSign; } }

        /// <summary>
        /// These strings are compared with the stored Configuracao_intc values, so renaming one
        /// stops existing rows from matching.
        /// </summary>
        public static string KEY_Username { get { return "usuario"; } }
        public static string KEY_Password { get { return "senha"; } }
        public static string KEY_DaysToNotify { get { return "diasParaNotificar"; } }
        public static string KEY_DaysToExpire { get { return "diasParaExpirar"; } }
        public static string KEY_AmbienteProducao { get { return "producao"; } }
        public static string KEY_Cancel { get { return "CancelarEnvelopeVinculo"; } }
        public static string KEY_Viewer { get { return "visualizacao"; } }
        public static string KEY_AskGeolocation { get { return "geolocalizacao"; } }
        public static string KEY_Instructions { get { return "instrucoes"; } }
        public static string KEY_Conectors { get { return "conectores"; } }
        public static string KEY_FolderPath { get { return "caminhoGED"; } }
        public static string KEY_Fluxo { get { return "fluxoObrigatorio"; } }
        public static string KEY_Habilitado { get { return "habilitado"; } }
        public static string KEY_Processo { get { return "processo"; } }
        public static string KEY_CertificadoDigital { get { return "certificadoDigital"; } }
        public static string KEY_API_TypeFile { get { return "application/pdf"; } }
        public static string KEY_Ativo { get { return "ativo"; } }

        /// <summary>
        /// Holds a single filter entry in "description|pattern" form, so the sort leaves it
        /// unchanged.
        /// </summary>
        public static string[] VALUES_ExtensaoDocumentosSuportados { get { return new[] { "Arquivo de formato de documento portátil (PDF)|*.pdf" }.OrderBy(x => x).ToArray(); } }
        public static long VALUES_MaxFileSize { get { return 15000000; } }

        #endregion

        /// <summary>
        /// Defaults to false, so URL_Platform points at the test base until SetAmbiente runs.
        /// </summary>
        static bool AmbienteProducao { get; set; }
        public static void SetAmbiente(IIntegracaoConfig value)
        {
            // A null row selects test. Otherwise only a value equal to "false" ignoring case
            // selects test: "False" gives test, while "True", "1" or an empty string give
            // production.
            AmbienteProducao = value != null && !value.Valor_intc.ToLower().Equals("false");
        }
        public static void SetAmbiente(bool value)
        {
            AmbienteProducao = value;
        }
        public static string URL_Platform
        {
            get
            {
                return AmbienteProducao ? URL_Prod : URL_Test;
            }
        }
    }
}
