/*
 * Maps an OAuth token reply; lowercase snake_case property names match the JSON field names, so
 * the code-analysis naming warning is suppressed.
 */
using System.Diagnostics.CodeAnalysis;

namespace Talledex.UAU.Cobranca.Services.Dominios.Bancario.Bancos.BTG
{
  /// <summary>
  /// Class TokenResponse.
  /// </summary>
  [SuppressMessage("ReSharper", "InconsistentNaming")]
  public class TokenResponse
  {
    public string refresh_token { get; set; }

    public string access_token { get; set; }

    public long expires_in { get; set; }

    public string scope { get; set; }
  }
}
