/*
 * Exchanges an OAuth2 authorization code for an access token by posting a form to the token
 * endpoint with HTTP Basic client credentials, then reading "access_token" from the JSON reply.
 */
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual.ObjetoDeValor;
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json;
using System.Net.Http.Headers;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual.ObjetoDeValor;

public class GerenciarAccessToken
{
    private const string TokenEndpoint = "https://id.btgpactual.com/oauth2/token";
    private const string RedirectUri = "";
    private const string ClientId = "YOUR_CLIENT_ID";
    private const string ClientSecret = "YOUR_CLIENT_SECRET";

    private HttpClient httpClient = new HttpClient();

    /// <summary>
    /// Executes the 'GetAccessTokenAsync' operation.
    /// </summary>
    /// <param name="authorizationCode">The authorizationCode.</param>
    /// <returns>The operation result.</returns>
    public async Task<string> GetAccessTokenAsync(string authorizationCode)
    {
        // Basic authentication needs "id:secret" in Base64; ASCII encoding turns any non-ASCII
        // character into '?'.
        var base64Credenciais = Convert.ToBase64String(Encoding.ASCII.GetBytes($"{ClientId}:{ClientSecret}"));

        var parametros = new List<KeyValuePair<string, string>>
        {
            new KeyValuePair<string, string>("code", authorizationCode),
            new KeyValuePair<string, string>("redirect_uri", RedirectUri),
            new KeyValuePair<string, string>("grant_type", "authorization_code"),
        };

        // This header sits on the instance's shared client, so it also applies to every later
        // request that client sends.
        httpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Basic", base64Credenciais);
        var response = await httpClient.PostAsync(TokenEndpoint, new FormUrlEncodedContent(parametros));
        // A non-success status throws here, before the body is read.
        response.EnsureSuccessStatusCode();
        var responseString = await response.Content.ReadAsStringAsync();
        // If the reply has no "access_token" key, this yields null and the method returns null.
        var accessToken = JsonConvert.DeserializeObject<dynamic>(responseString)["access_token"];
        return (string)accessToken;
    }
}
