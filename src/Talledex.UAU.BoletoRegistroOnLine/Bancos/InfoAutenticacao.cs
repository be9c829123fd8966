/*
 * Holds process-wide static credentials, URLs, cached tokens and certificate settings that
 * RegistroBoletoOnLineService writes. Every member is static, so the whole process shares one set
 * and the last writer wins.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos
{
    public static class InfoAutenticacao
    {
        public static string ClientId { get; set; }
        public static string ClientSecret { get; set; }
        public static string UrlAutenticacao { get; set; }

        #region Operação 1
        public static string Token { get; set; }
        public static string TokenV2 { get; set; }
        public static DateTime DataHoraAutenticacao { get; set; }
        public static DateTime DataHoraAutenticacaoV2 { get; set; }
        public static string ChaveBanco { get; set; }
        public static bool UtilizaCertificado { get; set; }
        public static string CertificadoAutenticacaoBase64 { get; set; }
        #endregion
    }
}
