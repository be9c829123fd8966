using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual.ObjetoDeValor;
using System;
using System.Diagnostics;
using System.Threading.Tasks;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual.ObjetoDeValor;

/// <summary>
/// Builds the BTG authorization URL and opens it in the default browser of the machine running this
/// code.
/// </summary>
public class AutenticacaoOauth2
{
    /// <summary>
    /// The clientId and redirectUri values are URL encoded before being appended to this endpoint;
    /// the scope value is appended as is.
    /// </summary>
    private const string AuthorizationEndpoint = "https://id.btgpactual.com/oauth2/authorize";

    private string clientId;
    private string redirectUri;

    /// <summary>
    /// Each instance creates its own token manager, and with it a separate HttpClient.
    /// </summary>
    private GerenciarAccessToken gerenciarAccessToken = new GerenciarAccessToken();

    /// <summary>
    /// Initializes a new instance of the AutenticacaoOauth2 class.
    /// </summary>
    public AutenticacaoOauth2(string clientId, string redirectUri)
    {
        this.clientId = clientId;
        this.redirectUri = redirectUri;
    }

    /// <summary>
    /// Executes the 'GetAuthorizationCodeAsync' operation.
    /// </summary>
    /// <returns>The operation result.</returns>
    public async Task<string> GetAuthorizationCodeAsync()
    {
        // The "+" signs in the scope are decoded as spaces, giving the list apps, email, openid,
        // profile and webhooks.
        var authRequest = $"{AuthorizationEndpoint}?client_id={Uri.EscapeDataString(clientId)}&response_type=code&redirect_uri={Uri.EscapeDataString(redirectUri)}&scope=apps+email+openid+profile+webhooks";
        // UseShellExecute lets the OS open the URL with its registered handler. Without it,
        // Process.Start would try to run the URL as an executable.
        Process.Start(new ProcessStartInfo(authRequest) { UseShellExecute = true });

        // The method returns this literal string no matter what happens in the browser.
        return "seu_codigo_de_autorizacao";
    }

    /// <summary>
    /// Executes the 'ExemploFluxoAutenticacao' operation.
    /// </summary>
    /// <returns>The operation result.</returns>
    public async Task ExemploFluxoAutenticacao()
    {
        try
        {
            var authorizationCode = await GetAuthorizationCodeAsync();
            await gerenciarAccessToken.GetAccessTokenAsync(authorizationCode);
        }
        catch (Exception ex)
        {
            Console.WriteLine("Erro: " + ex.Message);
        }
    }
}
