/*
 * Holds client credentials, the current access token with its time, the bank key and certificate
 * settings as static properties, so one set is shared by all code in the process. Until assigned,
 * strings are null, Autenticado is false and DataHoraAutenticacao is DateTime.MinValue.
 */
using Newtonsoft.Json;

using RestSharp;
using RestSharp.Authenticators;

using System;
using System.Security.Cryptography.X509Certificates;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX
{
    public static class InfoAutenticacao
    {
        public static string ClientId { get; set; }
        public static string ClientSecret { get; set; }
        public static string UrlAutenticacao { get; set; }
        public static string AccessToken { get; set; }
        public static DateTime DataHoraAutenticacao { get; set; }
        public static string ChaveBanco { get; set; }
        public static bool Autenticado { get; set; }
        public static string PastaCertificadoA1 { get; set; }
        public static string SenhaCertificadoA1 { get; set; }

    }
}
