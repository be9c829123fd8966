/*
 * Client credentials, a Base64 certificate, a token, an auth URL and a flag choosing version 2
 * authentication.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros.Interface
{
  public interface IDadosAuth : IDisposable
  {
    string Certificado64 { get; set; }
    string ClientId { get; set; }
    string ClientSecret { get; set; }
    bool UtilizaV2 { get; set; }
    string Token { get; set; }
    string UrlAuth { get; set; }
  }
}
