/*
 * Declares 22 fiscal and contractual layouts as static LayoutFiscal fields numbered 1 to 22, each
 * with a display name. The ContextoLog constructor that takes a LayoutFiscal copies the layout's
 * number into the context ID, which becomes the Cod_clgpd key and CodColgpd_clgpd, and copies its
 * name into the summary. A number here must therefore stay unique and clear of the fixed context
 * IDs from 200 to 502.
 */
namespace Talledex.UAU.Seguranca.LGPD.MapaLayouts.Interfaces
{
    public abstract class LayoutBase
    {
        /// <summary>
        /// Protected, so only derived types can call it; the layouts themselves are static and need
        /// no instance.
        /// </summary>
        protected LayoutBase()
        { }

        public static LayoutFiscal eSocial = new LayoutFiscal(1, "eSocial");
        public static LayoutFiscal RAIS = new LayoutFiscal(2, "RAIS");
        public static LayoutFiscal DIMOB = new LayoutFiscal(3, "DIMOB");
        public static LayoutFiscal DIRF = new LayoutFiscal(4, "DIRF");
        public static LayoutFiscal CAGED = new LayoutFiscal(5, "CAGED");
        public static LayoutFiscal SEFIP = new LayoutFiscal(6, "SEFIP");
        public static LayoutFiscal REINF = new LayoutFiscal(7, "REINF");
        public static LayoutFiscal ECF = new LayoutFiscal(8, "ECF");
        public static LayoutFiscal ECD = new LayoutFiscal(9, "ECD");
        public static LayoutFiscal EFDContribuicoes = new LayoutFiscal(10, "EFD Contribuições");
        public static LayoutFiscal EfdICmsIpi = new LayoutFiscal(11, "EFD ICMS IPI");
        public static LayoutFiscal NFe = new LayoutFiscal(12, "NF-E");
        public static LayoutFiscal Boleto = new LayoutFiscal(13, "BOLETO");
        public static LayoutFiscal SPC = new LayoutFiscal(14, "SPC");
        public static LayoutFiscal Cobranca = new LayoutFiscal(15, "COBRANÇA");
        public static LayoutFiscal Contrato = new LayoutFiscal(16, "CONTRATO");
        public static LayoutFiscal Pagamento = new LayoutFiscal(17, "PAGAMENTO");
        public static LayoutFiscal SeguroDesemprego = new LayoutFiscal(18, "Seguro Desemprego");
        public static LayoutFiscal NIS = new LayoutFiscal(19, "NIS");
        public static LayoutFiscal Beneficio = new LayoutFiscal(20, "Benefícios");
        public static LayoutFiscal GRRF = new LayoutFiscal(21, "GRRF");
        public static LayoutFiscal Qualificacao = new LayoutFiscal(22, "Qualificação de Cadastro");

    }
}
