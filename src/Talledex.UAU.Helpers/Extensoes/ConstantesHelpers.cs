/*
 * Shared constants: module names, configuration key names and a numeric error base.
 */
namespace Talledex.UAU.Helpers.Extensoes
{
    public static class ConstantesHelpers
    {
        /// <summary>
        /// Module names are separate strings, so pairs such as FINANCEIRO and FINANC, or SEGURANCA
        /// and SECURITY, never compare equal.
        /// </summary>
        public const string MODULO_NAME_UAUAPI = "UAUAPI";
        public const string MODULO_NAME_SUPRIMENTOS = "SUPRIMENTOS";
        public const string MODULO_NAME_ALMOX = "ALMOX";
        public const string MODULO_NAME_FINANCEIRO = "FINANCEIRO";
        public const string MODULO_NAME_FINANC = "FINANC";
        public const string MODULO_NAME_FISCAL = "FISCAL";
        public const string MODULO_NAME_OBRAS = "OBRAS";
        public const string MODULO_NAME_SEGURANCA = "SEGURANCA";
        public const string MODULO_NAME_SECURITY = "SECURITY";
        public const string MODULO_NAME_UTIL = "UTIL";
        public const string MODULO_NAME_PROUAU = "PROUAU";
        public const string MODULO_NAME_SGQ = "SGQ";
        public const string MODULO_NAME_CRM = "CRM";
        public const string MODULO_NAME_NEWORCA = "NEWORCA";
        public const string MODULO_NAME_ORCAMENTO = "ORCAMENTO";
        public const string MODULO_NAME_PATRIMONIO = "PATRIMONIO";
        public const string MODULO_NAME_FOLHA = "FOLHA";
        public const string MODULO_NAME_VIABILIDADE = "VIABILIDADE";
        public const string MODULO_NAME_CONTROLEACESSO = "CONTROLEACESSO";
        public const string MODULO_NAME_VENDAS = "VENDAS";
        public const string MODULO_NAME_CUSTOMIZACAO = "CUSTOMIZACAO";
        public const string MODULO_NAME_SHOPPING = "SHOPPING";

        /// <summary>
        /// These are const, so their values are compiled into every assembly that uses them;
        /// changing one means rebuilding those callers as well.
        /// </summary>
        public const string WEBCONFIG_PATH_logomarcas = "CaminhoPastaLogotipos";
        public const string WEBCONFIG_PATH_LocalBD = "UauBDPath";
        public const string WEBCONFIG_PATH_CaminhoArquivos = "CaminhoArmArqSite";
        public const string WEBCONFIG_SQL_StringConexao = "UAUConnection";
        public const string WEBCONFIG_CONFIG_CarregarStringConexao = "connStringUtilizar";

        /// <summary>
        /// -2147221504 is 0x80040000; each ErrosUAUException value is this number plus 1 to 5. For
        /// example, ValidacaoUAU is 0x80040001.
        /// </summary>
        public const int VISUALBASIC_EXCEPTION_vbObjectError = -2147221504;
    }
}
