/*
 * Configures and checks the link between UAU and a separate UAU API web service. Configuracao
 * sends validation and login requests through its inherited request helpers: it sets the base
 * address, then executes the request. CreateRespostaResultado turns each ApiResponse into a
 * ConfiguracaoResultado. The full installation check also compares the SQL server and database
 * that the API reports with the local UAU connection string. The remaining methods read and write
 * the API URL, the API user and the integration's active flag through ConfiguracaoRepository.
 */
using Talledex.UAU.Api.Client.Core.Enumeradores;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.DAL;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Interfaces.Infra.Criptografia;
using Talledex.UAU.Repositorio;
using static Talledex.UAU.Repositorio.Integracao;
using Talledex.UAU.Seguranca.Interfaces.Gerenciadoras;
using Talledex.UAU.Seguranca.Interfaces.UauAPIs;
using Talledex.UAU.Seguranca.Permissoes;
using Talledex.UAU.Seguranca.Permissoes.Dados;
using Talledex.UAU.Seguranca.Permissoes.Dados.Descritores;
// using Talledex.UAU.Seguranca.Usuarios; (that namespace would hide the Usuarios table class from IGerUsuarios)
using System;
using System.Collections.Generic;
using UtilsConstantes = Dradevio.Utils.Classes.Constantes;

namespace Talledex.UAU.Seguranca.UauAPIs
{
	public class Configuracao : ApiBase, IConfiguracao
	{
		/// <summary>
		/// The base address passed here is not used by the request methods below, because each one
		/// calls SetEnderecoBase with the caller's URL before executing.
		/// </summary>
		public Configuracao() : base("")
		{
		}

		/// <summary>
		/// Posts the URL itself as the body to the light validation route, which carries only the
		/// Talledex header. Any HTTP outcome is mapped by CreateRespostaResultado rather than
		/// thrown.
		/// </summary>
		public ConfiguracaoResultado ValidarEnderecoApi(string enderecoUrl)
		{
			try
			{
				ApiMethodRoute apiRoute = CreateValidarEnderecoApi();

				this.SetEnderecoBase(enderecoUrl);

				ApiRequest request = new ApiRequest();
				request.AddValorDefault(GetBodyValidacao(enderecoUrl));

				var resposta = this.ExecutarRequest(apiRoute, request);
				return CreateRespostaResultado(resposta);
			}
			catch (Exception)
			{
				throw;
			}
		}

		/// <summary>
		/// Same request as ValidarEnderecoApi but sent to the full validation route with the
		/// caller's token. On success it also checks that the API and UAU point at the same
		/// database. tokenAutenticacao must not be null.
		/// </summary>
		public ConfiguracaoResultado ValidarInstalacaoApi(string enderecoUrl, string tokenAutenticacao)
		{
			try
			{
				// Drops one pair of surrounding double quotes, for example "\"abc\"" becomes
				// "abc": Remove(Length - 1) cuts the closing quote, then Remove(0, 1) cuts the
				// opening one.
				if (tokenAutenticacao.StartsWith("\"") && tokenAutenticacao.EndsWith("\""))
				{
					tokenAutenticacao = tokenAutenticacao.Remove((tokenAutenticacao.Length - 1)).Remove(0, 1);
				}
				ApiMethodRoute apiRoute = CreateValidarInstalacaoApi(tokenAutenticacao);

				this.SetEnderecoBase(enderecoUrl);

				ApiRequest request = new ApiRequest();
				request.AddValorDefault(GetBodyValidacao(enderecoUrl));

				var resposta = this.ExecutarRequest(apiRoute, request);
				ConfiguracaoResultado respostaConfig = CreateRespostaResultado(resposta);

				//validar se o banco de dados utilizado pela Uau utilizado pela UauApi é o mesmo
				if (respostaConfig.Sucesso)
				{
					// On success, Mensagem holds the raw response body, which is parsed as
					// ResponseEnderecoApi to read the server and database names the API is using.
					var strUau = UAUADODBUtil.CarregarStringConexao();
					var respostaUAU = this.JsonDeserializar<ResponseEnderecoApi>(respostaConfig.Mensagem);

					System.Text.StringBuilder msgErro = new System.Text.StringBuilder();
					// The server is compared by ValidarServidorSQL_Modulo_Api and the database
					// name case-insensitively. Either mismatch replaces the API body with the
					// explanatory text and turns the result into a failure.
					if (!ValidarServidorSQL_Modulo_Api(strUau.servidorBdUau, respostaUAU.NomeServidor) || strUau.nomeBdUau.ToUpper() != respostaUAU.NomeBanco.ToUpper())
					{
						msgErro
							.AppendLine("O banco de dados da UAU API informada não é o mesmo banco de dados que está sendo utilizado pelo UAU, ")
							.Append("isso pode gerar inconsistência de dados. É necessário que o banco de dados da API e o banco de dados do UAU seja o mesmo. ")
							.Append("Verifique se o endereço da UAU Api que foi fornecido está correto, ou se esse endereço não é ")
							.Append("de uma base de teste, ou se você está usando o UAU em uma base de teste. É necessário que a base de dados do UAU e da UAU Api ")
							.Append("sejam o mesmo.");

						respostaConfig.Mensagem = msgErro.ToString();
						respostaConfig.Sucesso = false;
					}
				}

				return respostaConfig;
			}
			catch (Exception)
			{
				throw;
			}
		}

		/// <summary>
		/// For names in host\instance form, resolves both hosts through DNS, compares only the
		/// first address of each, then compares the instance names case-insensitively. For example,
		/// "SRV01\SQL" and "srv01\sql" match when both hosts resolve to the same first address.
		/// </summary>
		private bool ValidarServidorSQL_Modulo_Api(string urlUau, string urlApi)
		{
			try
			{
				// A name without a backslash throws on purpose. The catch below then handles it
				// like any DNS failure, falling back to a plain case-insensitive comparison of the
				// whole strings.
				if (urlApi.IndexOf("\\") == -1 || urlUau.IndexOf("\\") == -1) { throw new Exception("validar da forma antiga"); }
				string[] uau = urlUau.Split('\\');
				string[] api = urlApi.Split('\\');

				var enderecosUAU = System.Net.Dns.GetHostAddresses(uau[0]);
				var enderecosAPI = System.Net.Dns.GetHostAddresses(api[0]);

				//valida o Endereço de IP
				if (enderecosUAU.Length == 0 || enderecosAPI.Length == 0 || enderecosUAU[0].ToString() != enderecosAPI[0].ToString()) { return false; }

				return uau[1].ToUpper() == api[1].ToUpper();
			}
			catch
			{
				return urlUau.ToUpper() == urlApi.ToUpper();
			}
		}

		/// <summary>
		/// Picks the login route from MetodoLogin and builds the body from a local user lookup.
		/// When the lookup finds nothing, it returns a failure without sending any request.
		/// </summary>
		public ConfiguracaoResultado AutenticarUsuarioUau(string enderecoUrl, int MetodoLogin, string usuarioAtual, string senhaAtual)
		{
			try
			{
				// Only CorporativoAD selects the corporate route, while only CorporativoBanco
				// selects the key lookup below. Any other method value therefore uses the standard
				// route with the login-based body.
				var rotaAutenticacao = MetodoLogin == (int)DadosSeguranca.eMetodoLogin.CorporativoAD
					? "api/v1.0/Autenticador/AutenticarUsuarioCorporativo"
					: "api/v1.0/Autenticador/AutenticarUsuario";

				//Pegar a chave do login do Usuario
				Talledex.UAU.Repositorio.Usuarios uauUsuario = null;
				object Objbody = null;

				ApiMethodRoute apiRoute = CreateAutenticador(rotaAutenticacao);

				ApiRequest request = new ApiRequest();

				var gerUsuario = FabricaServicos.CriarInstanciaObjeto<IGerUsuarios>();

				var retorno = new ConfiguracaoResultado();

				if (MetodoLogin == (int)DadosSeguranca.eMetodoLogin.CorporativoBanco)
				{
					// The key is truncated to 8 characters before lookup, so "ABCDEFGHIJ" is
					// looked up as "ABCDEFGH".
					if (usuarioAtual.Length > 8)
					{
						usuarioAtual = usuarioAtual.Substring(0, 8);
					}
					uauUsuario = gerUsuario.ConsultarUsuarioPorChave(usuarioAtual);

					if (uauUsuario.RowCount > 0)
					{
						// The stored Login_usr is sent as both the user name and the base user,
						// together with the password as given.
						Objbody = GetBodyLogin(uauUsuario.Login_usr, senhaAtual, uauUsuario.Login_usr);
						request.AddValorDefault(Objbody);
					}
					else
					{
						retorno.Mensagem = "Não foi possível localizar o usuário UAU";
						retorno.Sucesso = false;
						return retorno;
					}
				}
				else
				{
					// Here the typed name is sent as the user name, and the Login_usr column of
					// the matched record is sent as the base user.
					var envext = gerUsuario.ConsultarUsuarioPorLogin(usuarioAtual, true);
					if (envext.RecordCount > 0)
					{
						string usuarioUauSite = envext.Fields["Login_usr"].Value.ToString();
						Objbody = GetBodyLoginAD(usuarioAtual, senhaAtual, usuarioUauSite);
						request.AddValorDefault(Objbody);
					}
					else
					{
						retorno.Mensagem = "Não foi possível localizar o usuário AD";
						retorno.Sucesso = false;
						return retorno;
					}
				}

				// The base address is set only after a user was found, because both early returns
				// above skip the request.
				this.SetEnderecoBase(enderecoUrl);
				var resposta = this.ExecutarRequest(apiRoute, request);
				return CreateRespostaResultado(resposta);
			}
			catch (Exception)
			{
				throw;
			}
		}

		/// <summary>
		/// Checks the credentials locally, without calling the API. It encrypts the given password
		/// with the UAU DES helper and compares the result with the stored Senha_usr. It returns
		/// false when no user matches the key.
		/// </summary>
		public bool ValidarUsuarioSenhaUau(string usuario, string senha)
		{
			var gerUsuarios = FabricaServicos.CriarInstanciaObjeto<IGerUsuarios>();
			var envext = gerUsuarios.ConsultarUsuarioPorChave(usuario);

			if (envext.RowCount < 1) { return false; }

			string senhaCriptografada = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>().AlgorithmDes.CriptografaSenhaUAUDeprecated(senha);

			return envext.Senha_usr == senhaCriptografada;
		}

		/// <summary>
		/// Loads or creates the integration record and upserts the URL and user entries. It saves
		/// them together in one GravarConfiguracao call and returns true whenever no exception is
		/// raised.
		/// </summary>
		public bool GravarConfiguracao(string enderecoUrl, string usuario)
		{
			var rep = new ConfiguracaoRepository();

			var intInfo = rep.ConsultarIntegracao();
			if (intInfo == null)
			{
				intInfo = rep.IntegracaoCreateNew();
			}
			// The change date and user are stamped only when Num_int is greater than 0.
			if (intInfo.Num_int > 0)
			{
				intInfo.DataAlt_int = DateTime.Now;
				intInfo.UsrAlt_int = UAUInfra.ContextoSeguranca.UsuarioUAU;
			}

			var listaConfigsInfo = new List<IntegracaoConfigInfo>();

			var configUrl = rep.ConsultarConfiguracaoApiUrl();
			if (configUrl == null)
			{
				configUrl = rep.IntegracaoConfigApiUrlCreateNew(enderecoUrl);
			}
			else
			{
				configUrl.Valor_intc = enderecoUrl;
			}
			listaConfigsInfo.Add(configUrl);

			var configUsuario = rep.ConsultarConfiguracaoApiUsuario();
			if (configUsuario == null)
			{
				// The user is stored upper-cased on both paths, so usuario must not be null.
				configUsuario = rep.IntegracaoConfigApiUsuarioCreateNew(usuario.ToUpper());
			}
			else
			{
				configUsuario.Valor_intc = usuario.ToUpper();
			}
			listaConfigsInfo.Add(configUsuario);

			rep.GravarConfiguracao(intInfo, listaConfigsInfo.ToArray());

			return true;
		}

		/// <summary>
		/// Returns an empty string when the URL entry is missing or inactive, so callers can test
		/// for emptiness instead of null.
		/// </summary>
		public string ConsultarEnderecoUrlApi()
		{
			var rep = new ConfiguracaoRepository();
			var config = rep.ConsultarConfiguracaoApiUrl();
			if (config == null || !config.Ativo_intc)
			{
				return String.Empty;
			}
			return config.Valor_intc;
		}

		public string ConsultarUsuarioApi()
		{
			var rep = new ConfiguracaoRepository();
			var config = rep.ConsultarConfiguracaoApiUsuario();
			if (config == null || !config.Ativo_intc)
			{
				return String.Empty;
			}
			return config.Valor_intc;
		}

		/// <summary>
		/// Writes only when the flag actually changes. When there is no integration record, nothing
		/// is created.
		/// </summary>
		public void AtivarIntegracao()
		{
			var rep = new ConfiguracaoRepository();
			var integracaoAtual = rep.ConsultarIntegracao();
			if (integracaoAtual != null && !integracaoAtual.Ativo_int)
			{
				integracaoAtual.Ativo_int = true;
				rep.GravarIntegracao(integracaoAtual);
			}
		}

		/// <summary>
		/// Mirrors AtivarIntegracao: it does nothing when the record is missing or already
		/// inactive.
		/// </summary>
		public void DesativarIntegracao()
		{
			var rep = new ConfiguracaoRepository();
			var integracaoAtual = rep.ConsultarIntegracao();
			if (integracaoAtual != null && integracaoAtual.Ativo_int)
			{
				integracaoAtual.Ativo_int = false;
				rep.GravarIntegracao(integracaoAtual);
			}
		}

		public bool ExisteUauApiAtiva()
		{
			var rep = new ConfiguracaoRepository();
			var integracao = rep.ConsultarIntegracao();
			if (integracao != null && integracao.Ativo_int)
			{
				return true;
			}
			return false;
		}

		/// <summary>
		/// Maps the response in order: 400 first, then 401 or 500, then any other non-200 status
		/// with an exception, then a failed execution. Everything else is a success, with the raw
		/// body as Mensagem. A status outside 400, 401 and 500 that has no exception is judged only
		/// by ExecucaoSucesso.
		/// </summary>
		private ConfiguracaoResultado CreateRespostaResultado(ApiResponse response)
		{
			var resultado = new ConfiguracaoResultado();

			if ((int)response.StatusCode == 400)
			{
				ResponseHandler[] erroResposta = null;
				resultado.Sucesso = false;
				try
				{
					// A 400 body may be an array or a single error object. Parse failures are
					// swallowed so that the single-object attempt and then the generic message can
					// follow.
					erroResposta = this.JsonDeserializar<ResponseHandler[]>(response.Resposta);
				}
				catch
				{
				}

				if (erroResposta == null)
				{
					ResponseHandler erroRespostaObj = null;
					try
					{
						erroRespostaObj = this.JsonDeserializar<ResponseHandler>(response.Resposta);
					}
					catch
					{
					}

					if (erroRespostaObj != null)
					{
						erroResposta = new ResponseHandler[] { erroRespostaObj };
					}
				}

				if (erroResposta == null || erroResposta.Length == 0)
				{
					resultado.Mensagem = "Não foi possível realizar a conexão com a api, o resultado da conexão não retornou uma resposta valida.\n" + response.MensagemException;
				}
				else
				{
					// Only the first error is shown, as Descricao and Mensagem on separate lines.
					resultado.Mensagem = erroResposta[0].Descricao + Environment.NewLine + erroResposta[0].Mensagem;
				}
			}
			else if ((int)response.StatusCode == 401 || (int)response.StatusCode == 500)
			{
				resultado.Sucesso = false;
				ResponseHandler erroResposta = null;
				try
				{
					// For 401 and 500, only a single error object is tried, and the generic text
					// is used when it cannot be parsed.
					erroResposta = this.JsonDeserializar<ResponseHandler>(response.Resposta);
				}
				catch
				{
				}
				if (erroResposta != null)
				{
					resultado.Mensagem = erroResposta.Descricao + Environment.NewLine + erroResposta.Mensagem;
				}
				else
				{
					resultado.Mensagem = "Não foi possível realizar a conexão com a api, o resultado da conexão não retornou uma resposta valida.";
				}
			}
			else if ((int)response.StatusCode != 200 && response.ErroException != null)
			{
				resultado.Sucesso = false;
				resultado.Mensagem = "STATUS: " + response.StatusCode + " - " + response.MensagemException;
			}
			else if (!response.ExecucaoSucesso)
			{
				resultado.Sucesso = false;
				resultado.Mensagem = "Não foi possível realizar uma conexão com a api, o resultado da conexão não retornou uma resposta valida.";
				if (!String.IsNullOrEmpty(response.MensagemException))
				{
					resultado.Mensagem += "\n" + response.MensagemException;
				}
			}
			else
			{
				resultado.Sucesso = true;
				resultado.Mensagem = response.Resposta;
			}

			return resultado;
		}

		/// <summary>
		/// Shape of the API's error body. Detalhe is not read in this class.
		/// </summary>
		public class ResponseHandler
		{
			public string Mensagem { get; set; }
			public string Detalhe { get; set; }
			public string Descricao { get; set; }
		}

		public class RequestEnderecoApi
		{
			public string EnderecoApi { get; set; }
		}

		/// <summary>
		/// Shape of the validation success body. Only NomeBanco and NomeServidor are read here.
		/// </summary>
		public class ResponseEnderecoApi
		{
			public string EnderecoApi { get; set; }

			public string NomeBanco { get; set; }

			public string NomeServidor { get; set; }

			public bool Sucesso { get; set; }
		}

		/// <summary>
		/// Every route builder adds the Talledex header. The full-validation route alone also adds
		/// the caller's authorization token.
		/// </summary>
		private ApiMethodRoute CreateValidarEnderecoApi()
		{
			ApiMethodRoute apiRoute = new ApiMethodRoute(TipoMetodo.Post, TipoContent.Json, "api/v1.0/Webhook/ExecutarValidacaoChamadaWebApi");
			apiRoute.HeaderParameter.Add(UtilsConstantes.TAG_HEADER_AUTORIZATION_TALLEDEX, UtilsConstantes.TokenTalledex);
			return apiRoute;
		}

		private ApiMethodRoute CreateValidarInstalacaoApi(string tokenAutenticacao)
		{
			ApiMethodRoute apiRoute = new ApiMethodRoute(TipoMetodo.Post, TipoContent.Json, "api/v1.0/Webhook/ExecutarValidacaoCompletaWebApi");
			apiRoute.HeaderParameter.Add(UtilsConstantes.TAG_HEADER_AUTORIZATION_TALLEDEX, UtilsConstantes.TokenTalledex);
			apiRoute.HeaderParameter.Add(UtilsConstantes.TAG_HEADER_AUTORIZATION, tokenAutenticacao);
			return apiRoute;
		}

		private ApiMethodRoute CreateAutenticador(string rotaAutenticacao)
		{
			ApiMethodRoute apiRoute = new ApiMethodRoute(TipoMetodo.Post, TipoContent.Json, rotaAutenticacao);
			apiRoute.HeaderParameter.Add(UtilsConstantes.TAG_HEADER_AUTORIZATION_TALLEDEX, UtilsConstantes.TokenTalledex);
			return apiRoute;
		}

		private object GetBodyValidacao(string urlApi)
		{
			object body = new RequestEnderecoApi
			{
				EnderecoApi = urlApi
			};

			return body;
		}

		/// <summary>
		/// GetBodyLogin and GetBodyLoginAD produce anonymous objects of the same shape. The two
		/// callers differ only in which names they pass in.
		/// </summary>
		private object GetBodyLogin(string nomeUsuario, string senha, string usuarioUauSite)
			=> new
			{
				UsuarioNome = nomeUsuario,
				UsuarioSenha = senha,
				UsuarioBase = usuarioUauSite
			};

		private object GetBodyLoginAD(string nomeUsuario, string senha, string usuarioUauSite)
			=> new
			{
				UsuarioNome = nomeUsuario,
				UsuarioSenha = senha,
				UsuarioBase = usuarioUauSite
			};
	}

	/// <summary>
	/// The internal constructor limits creation to this assembly, while callers elsewhere read
	/// Sucesso and Mensagem.
	/// </summary>
	public class ConfiguracaoResultado
	{
		internal ConfiguracaoResultado()
		{
		}
		public string Mensagem { get; set; }
		public bool Sucesso { get; set; }
	}
}
