using System;

using Talledex.UAU.Interfaces.Infra.Criptografia;
using Talledex.UAU.Injector.Clientes;
using Newtonsoft.Json;
using Talledex.UAU.Cobranca.Services.Interfaces.Bancario;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Cobranca.Services.Dominios.Bancario.Bancos.BTG
{
	public class BTGPactualConfig : IBancosConsentimentoConfig
	{
		private IIntegracaoConfig valuePadraoCobranca;
		[JsonProperty("Expiracao")]
		private long valueExpiracao;

		/// <summary>
		/// Reads the stored default billing setting for this bank account; 208 is passed as the
		/// bank code for this provider.
		/// </summary>
		public static BTGPactualConfig GetConfiguracaoPadraoCobranca(bool ambienteProducao, string contaBanco_pcb)
		{
			var gerenciamentoConsentimento = FabricaServicos.CriarInstanciaObjeto<IGerenciamentoConsentimento>();
			return gerenciamentoConsentimento.ObterConfiguracaoPadraoCobranca<BTGPactualConfig>(ambienteProducao, 208, contaBanco_pcb);
		}

		/// <summary>
		/// Builds the settings object from a stored record. An empty Valor_intc gives a blank
		/// object; otherwise the value is AES-decrypted and then JSON-deserialized, so it must hold
		/// text that GetIntegracaoConfig wrote.
		/// </summary>
		public static BTGPactualConfig CreateNew(IIntegracaoConfig value, string pContaBanco_pcb)
		{
			BTGPactualConfig itemSalvar = null;
			var criptografia = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();

			if (string.IsNullOrEmpty(value.Valor_intc))
			{
				itemSalvar = new BTGPactualConfig();
			}
			else
			{
				itemSalvar = JsonConvert.DeserializeObject<BTGPactualConfig>(criptografia.AlgorithmAes.Descriptografar(value.Valor_intc));
			}
			// The account number passed in always overwrites Configuracao_intc on the record, so
			// ContaBanco_pcb reflects the caller's account, not the stored one.
			value.Configuracao_intc = pContaBanco_pcb;
			// Both fields are private, so Json.NET neither writes nor reads them; they must be set
			// again after each deserialization.
			itemSalvar.valuePadraoCobranca = value;
			itemSalvar.Criptografia = criptografia;

			return itemSalvar;
		}

		/// <summary>
		/// Private so instances come only from CreateNew; Json.NET can still use it when
		/// deserializing.
		/// </summary>
		private BTGPactualConfig()
		{
		}

		private IUAUCriptografia Criptografia { get; set; }

		/// <summary>
		/// The get and set members below pass straight through to the wrapped record. The setters
		/// do nothing while no record is attached.
		/// </summary>
		public bool Ativo
		{
			get
			{
				return valuePadraoCobranca.Ativo_intc;
			}

			set
			{
				if (valuePadraoCobranca != null)
					valuePadraoCobranca.Ativo_intc = value;
			}
		}

		public int Num_intc
		{
			get { return valuePadraoCobranca.Num_intc; }
		}

		public string ContaBanco_pcb
		{
			get { return valuePadraoCobranca.Configuracao_intc; }
		}

		public int NumInt_intc
		{
			get { return valuePadraoCobranca.NumInt_intc; }
			set
			{
				if (valuePadraoCobranca != null)
					valuePadraoCobranca.NumInt_intc = value;
			}
		}

		/// <summary>
		/// Escopo solicitado para autorizacao. Disponível apenas para clientes com permissão
		/// </summary>
		public string Scope { get; set; }

		/// <summary>
		/// Token recebido no redirecionamento pós accept na soluicao de uso
		/// </summary>
		public string AuthorizationCode { get; set; }


		/// <summary>
		/// Associado à autenticação de um usuário, e está vinculado a autorizações concedidas (escopos) para um recurso específico.
		/// </summary>
		public string AccessToken { get; set; }

		/// <summary>
		/// Associado à autenticação de um usuário, e está vinculado a autorizações concedidas (escopos) para um recurso específico
		/// </summary>
		public string RefreshToken { get; set; }

		/// <summary>
		/// CPF/CNPJ do credenciado
		/// </summary>
		public string Credentials { get; set; }

		public string SecretID { get; set; }

		/// <summary>
		/// helper: para testes, utilizar https://hookbin.com
		/// </summary>
		public string RedirectURI { get; set; }

		/// <summary>
		/// Data da geração do Access Token
		/// </summary>
		public DateTime DataConsentimento { get; set; }

		/// <summary>
		/// Data da geração do Refresh Token.
		/// </summary>
		public DateTime DataRefreshToken { get; set; }

		/// <summary>
		/// Values below one day in ticks (864,000,000,000) are taken as seconds and turned into
		/// ticks at 10,000,000 per second. For example, 3600 is stored as 36,000,000,000. Larger
		/// values are kept as ticks.
		/// </summary>
		[JsonIgnore]
		public long Expiracao
		{
			get => valueExpiracao;
			set
			{
				if (value < TicksDay)
				{
					valueExpiracao = Convert.ToInt64(value) * Convert.ToInt64(10000000);
				}
				else
				{
					valueExpiracao = value;
				}
			}
		}

		public string UsuarioCadastro { get; set; }

		/// <summary>
		/// One day in ticks: 24 × 3600 × 10,000,000.
		/// </summary>
		private const long TicksDay = 864000000000;

		/// <summary>
		/// A non-positive Expiracao means no expiry, so the token always counts as valid.
		/// </summary>
		public bool RefreshTokenValido()
		{
			if (Expiracao <= 0)
			{
				return true;
			}

			// Fixed window of ten days counted from DataRefreshToken; the Expiracao value is not
			// used here.
			var tsExpirar = new TimeSpan(864000000000 * 10);
			var dataValida = new DateTime(new TimeSpan(DataRefreshToken.Ticks + tsExpirar.Ticks).Ticks);

			// The one-minute allowance keeps a token valid until a minute after its computed end.
			return dataValida > DateTime.Now.AddMinutes(-1);
		}

		/// <summary>
		/// Same rule as RefreshTokenValido, but with a one-day window counted from
		/// DataRefreshToken.
		/// </summary>
		public bool AccessTokenValido()
		{
			if (Expiracao <= 0)
			{
				return true;
			}

			var tsExpirar = new TimeSpan(TicksDay);
			var dataValida = new DateTime(new TimeSpan(DataRefreshToken.Ticks + tsExpirar.Ticks).Ticks);

			return dataValida > DateTime.Now.AddMinutes(-1);
		}

		/// <summary>
		/// Serializes the public properties, including the pass-through ones, encrypts the result
		/// into Valor_intc and returns the same record it changed. A record must be attached first.
		/// </summary>
		public IIntegracaoConfig GetIntegracaoConfig()
		{
			var jsonResult = JsonConvert.SerializeObject(this);

			valuePadraoCobranca.Valor_intc = Criptografia.AlgorithmAes.Encriptografar(jsonResult);
			return valuePadraoCobranca;
		}

		public void SetIntegracaoConfig(IIntegracaoConfig integracaoConfig)
		{
			valuePadraoCobranca = integracaoConfig;
		}

		/// <summary>
		/// Método que grava a configuração atualizada
		/// </summary>
		public void GravarConfiguracao()
		{
			var resultado = GetIntegracaoConfig();

			using (var uow = Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				var consentimentoService = uow.NewService<Dal.Contracts.Services.IBancosConsentimentoService>();

				uow.Begin();
				consentimentoService.GravarIntegracaoConfig(resultado.NumInt_intc, new[] { resultado });
				uow.Commit();
			}
		}
	}
}
