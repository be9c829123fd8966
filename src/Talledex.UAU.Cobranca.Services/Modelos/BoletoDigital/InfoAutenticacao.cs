/*
 * Process-wide authentication settings and session values kept in static properties, so every
 * caller reads whatever the last writer stored; nothing here resets them or links one to another.
 */
using System;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital
{
    public class InfoAutenticacao
    {
        public static string ClientId { get; set; }
        public static string ClientSecret { get; set; }
        public static string UrlAutenticacao { get; set; }
        public static string AccessToken { get; set; }
        /// <summary>
        /// Reads as DateTime.MinValue, and Autenticado as false, until some caller assigns them.
        /// </summary>
        public static DateTime DataHoraAutenticacao { get; set; }
        public static string ChaveBanco { get; set; }
        public static bool Autenticado { get; set; }
        public static string PastaCertificadoA1 { get; set; }
        public static string SenhaCertificadoA1 { get; set; }
        public static string RefreshToken { get; set; }
        public static string AccountID { get; set; }
        public static string Agencia { get; set; }
    }
}
