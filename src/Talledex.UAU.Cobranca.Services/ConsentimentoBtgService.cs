/*
 * Sends a company's banking consent as a JSON POST to a fixed remote endpoint and turns the HTTP
 * status and response body into an IResultado.
 */
namespace Talledex.UAU.Cobranca.Services
{
	using RestSharp;
	using System.Net;
	using Talledex.UAU.Cobranca.Services.Interfaces;
	using Talledex.UAU.Cobrancas.Services.Modelos;

	public class ConsentimentoBtgService : IConsentimentoBtgService
	{
		public IResultado EnvioBancoConsentimento(
					string companyDocument,
					string companyName,
					string userSystem,
					string userName,
					string userEmail,
					string customerCode,
					string consentTerm,
					string tenantPlatform,
					string origin
			)
		{
			IResultado resultado = new Resultado();

			// These ServicePointManager settings apply to the whole process, so every later HTTP
			// call in the application uses them, not just this one.
			ServicePointManager.Expect100Continue = true;
			//para .NET 4.5 e versões anteriores
			ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

			var client = new RestClient("https://platform.example/t/tenant.example/bridge/1.0/anonymous/rest/erpx_bnk/wizard/actions/registerBankingConsent");

			var request = new RestRequest(Method.POST);
			request.AddHeader("Content-Type", "application/json");

			var dto = new
			{
				companyDocument,
				companyName,
				userSystem,
				userName,
				userEmail,
				customerCode,
				consentTerm,
				origin 
			};

			request.AddJsonBody(dto);
			IRestResponse response = client.Execute(request);

			// A status of 0 or anything above 299 counts as a failure, e.g. 201 succeeds and 404
			// fails. The response body is appended to Mensagens in both cases.
			resultado.Status = (int) response.StatusCode;
			resultado.Sucesso = true;

			if (resultado.Status == 0 || resultado.Status > 299)
			{
				resultado.Sucesso = false;
			}

			resultado.Mensagens.Append(response.Content);
			
			return resultado;

		}
	}
}
