/*
 * Calculates boleto savings through a database service and sends savings data to an external leads
 * API, recording each successful send in the database. Before sending, it gets a
 * client-credentials token: the encrypted client id and secret are decrypted into SecureStrings,
 * joined as "id:secret", Base64-encoded into a Basic header and posted to the token endpoint, and
 * the response is kept in Auth. The stored token then forms the Authorization header of the data
 * post. isSandbox picks the endpoints and the credential pair at each step.
 */
using Talledex.UAU.Api.Client.Core.Enumeradores;
using Talledex.UAU.Api.Client.Core.Extensions;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.ContratosVendas.Interfaces.Economizador;
using Talledex.UAU.ContratosVendas.Models.Economizador;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Interfaces.Infra.Criptografia;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Linq;
using System.Runtime.InteropServices;
using System.Security;
using System.Text;

namespace Talledex.UAU.ContratosVendas
{
    internal class ResultadoCalcEconomizador : ApiBase, IResultadoCalcEconomizador
    {
        /// <summary>
        /// Set only by a token request that returns HTTP 200; ObterTokenFormatado reads it, so a
        /// route builder can only run after ObterTokenAcesso has succeeded.
        /// </summary>
        public ResponseTokenBTG Auth { get; private set; }

        private string UrlRota { get; set; }

        string Url_Autenticacao_Sandbox = "https://id.sandbox.btgpactual.com/oauth2/token";
        string Url_Sandbox = "https://api.sandbox.empresas.btgpactual.com/leads";

        string Url_Autenticacao = "https://id.btgpactual.com/oauth2/token";
        string Url = "https://api.empresas.btgpactual.com/leads";

        SecureString client_id;
        SecureString client_secret;

        SecureString client_id_sandbox;
        SecureString client_secret_sandbox;

        /// <summary>
        /// Each constant holds two encrypted values separated by '|': index 0 is decrypted as the
        /// client id and index 1 as the client secret.
        /// </summary>
        const string clientSecret = "ENCRYPTED_CLIENT_ID_PLACEHOLDER|ENCRYPTED_CLIENT_SECRET_PLACEHOLDER";
        const string clientSecretSandbox = "ENCRYPTED_SANDBOX_CLIENT_ID_PLACEHOLDER|ENCRYPTED_SANDBOX_CLIENT_SECRET_PLACEHOLDER";

        /// <summary>
        /// Wherever it is checked, it chooses between the sandbox and the production URLs and
        /// credential pair.
        /// </summary>
        private bool isSandbox = false;

        public ResultadoCalcEconomizador(): base("")
        { }

        /// <summary>
        /// Capitalizes the first letter of token_type and joins it to the access token with a
        /// space, so "bearer" and "abc" give "Bearer abc". It needs a non-empty token_type.
        /// </summary>
        private string ObterTokenFormatado()
        {
            return $"{char.ToUpper(Auth.token_type[0])}{Auth.token_type.Remove(0, 1)} {Auth.access_token}";
        }

        /// <summary>
        /// Every route built here gets the Authorization value from the current Auth plus JSON
        /// Content-Type and Accept headers.
        /// </summary>
        private ApiMethodRoute CreateApiMethodRoute(TipoMetodo pMetodo, TipoContent pFormato, string pRotaApi)
        {
            return new ApiMethodRoute(pMetodo, pFormato, pRotaApi)
            {
                HeaderParameter =
                {
                    { "Authorization", ObterTokenFormatado() },
                    { "Content-Type", "application/json" },
                    { "Accept","application/json"}
                }
            };
        }

        /// <summary>
        /// New SecureStrings are created on every call, so earlier values are replaced; only the
        /// pair for the current mode is filled and the other pair stays empty.
        /// </summary>
        private void DescriptografarDados()
        {
            this.client_id = new SecureString();
            this.client_secret = new SecureString();
            this.client_id_sandbox = new SecureString();
            this.client_secret_sandbox = new SecureString();

            var descriptografar = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();

            if (isSandbox)
            {
                var ClientIdDescriptografado = descriptografar.AlgorithmAes.Descriptografar(clientSecretSandbox.Split('|').ElementAt(0));
                // The decrypted text is copied character by character because a SecureString is
                // filled only through AppendChar.
                for (int i = 0; i < ClientIdDescriptografado.Length; i++)
                {
                    var item = ClientIdDescriptografado[i];
                    this.client_id_sandbox.AppendChar(item);
                }

                var ClientSecretDescriptografado = descriptografar.AlgorithmAes.Descriptografar(clientSecretSandbox.Split('|').ElementAt(1));
                for (int i = 0; i < ClientSecretDescriptografado.Length; i++)
                {
                    var item = ClientSecretDescriptografado[i];
                    this.client_secret_sandbox.AppendChar(item);
                }
            }
            else
            {
                var ClientIdDescriptografado = descriptografar.AlgorithmAes.Descriptografar(clientSecret.Split('|').ElementAt(0)); 
                for (int i = 0; i < ClientIdDescriptografado.Length; i++)
                {
                    var item = ClientIdDescriptografado[i];
                    this.client_id.AppendChar(item);
                }

                var ClientSecretDescriptografado = descriptografar.AlgorithmAes.Descriptografar(clientSecret.Split('|').ElementAt(1));
                for (int i = 0; i < ClientSecretDescriptografado.Length; i++)
                {
                    var item = ClientSecretDescriptografado[i];
                    this.client_secret.AppendChar(item);
                }
            }

            
           
        }

        /// <summary>
        /// Returns true only on HTTP 200, after deserializing the body into Auth; any other status
        /// returns false and leaves Auth as it was.
        /// </summary>
        private bool ObterTokenAcesso()
        {
            System.Text.Encoding enc = System.Text.Encoding.UTF8;
            string authInfo = ""; 

            DescriptografarDados();
            ApiMethodRoute apiMetodoRota = new ApiMethodRoute(TipoMetodo.POST, TipoContent.JSON, "");

            if (isSandbox)
            {
                // SecureStringToBSTR copies each secret into unmanaged memory so that
                // PtrToStringUni can read it back as a managed string.
                IntPtr valuePtrClientSand = Marshal.SecureStringToBSTR(client_id_sandbox);
                IntPtr valuePtrClientSecretSand = Marshal.SecureStringToBSTR(client_secret_sandbox);

                // For example, id "a" and secret "b" give "a:b", whose UTF-8 bytes Base64-encode
                // to "YTpi".
                authInfo = Convert.ToBase64String(enc.GetBytes(Marshal.PtrToStringUni(valuePtrClientSand) + ":" + Marshal.PtrToStringUni(valuePtrClientSecretSand)));

                apiMetodoRota = new ApiMethodRoute(TipoMetodo.POST, TipoContent.JSON, this.Url_Autenticacao_Sandbox); 
            }
            else
            {
                IntPtr valuePtrClient = Marshal.SecureStringToBSTR(client_id);
                IntPtr valuePtrClientSecret = Marshal.SecureStringToBSTR(client_secret);

                authInfo = Convert.ToBase64String(enc.GetBytes(Marshal.PtrToStringUni(valuePtrClient) + ":" + Marshal.PtrToStringUni(valuePtrClientSecret)));
                // ZeroFreeBSTR overwrites the unmanaged copies with zeros and then frees them.
                Marshal.ZeroFreeBSTR(valuePtrClient);
                Marshal.ZeroFreeBSTR(valuePtrClientSecret);

                apiMetodoRota = new ApiMethodRoute(TipoMetodo.POST, TipoContent.JSON, this.Url_Autenticacao); 
            }          
            apiMetodoRota.HeaderParameter.Add("Authorization", "Basic " + authInfo);

            apiMetodoRota.HeaderParameter.Add("client_id", this.client_id);

            apiMetodoRota.HeaderParameter.Add("client_secret", this.client_secret);

            // The client_credentials grant asks the token endpoint for a token issued to the
            // client itself, not to a user.
            apiMetodoRota.BodyParameter.Add("grant_type", "client_credentials");

            var ret = base.ExecutarRequest(apiMetodoRota);

            if (ret.StatusCode == System.Net.HttpStatusCode.OK)
            {
                Auth = ret.DeserializarResposta<ResponseTokenBTG>();
                return true;
            }
            return false;
        }
        /// <summary>
        /// Opens its own unit of work and passes the period, company list and bank id to the
        /// economizer service unchanged.
        /// </summary>
        public IResultadoCalcEconomizadorDto CalculaEconomiaBoleto(string dtInicio, string dtFim, string empresas, int idBanco)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return unitOfWork.NewService<IEconomizadorService>().CalculaEconomiaBoleto(dtInicio, dtFim, empresas, idBanco);
            }
        }

        public bool EnviarDadosEconomizadorBTG(IEnvioDadosBTG dados)
        {
            // A failed token request returns false before the post below is attempted.
            if (!ObterTokenAcesso())
            {
                return false;
            }

            if (isSandbox)
            {
                UrlRota = this.Url_Sandbox;
            }
            else
            {
                UrlRota = this.Url;

            }

                     
            // Built after the token call, so the Authorization header carries the token just
            // received.
            ApiMethodRoute apiMetodoRota = CreateApiMethodRoute(TipoMetodo.POST, TipoContent.FORMDATA, this.UrlRota);
            ApiRequest request = new ApiRequest();

            // The explicit cast throws InvalidCastException unless dados is an EnvioDadosBTG
            // instance.
            EnvioDadosBTG dadosBTG = (EnvioDadosBTG)dados;
            request.AddObjectJson(dadosBTG);
           
            var ret = base.ExecutarRequest(apiMetodoRota, request);
            
            // Data is recorded only when the request reports success, and that same flag is the
            // method's result.
            if (ret.ExecucaoSucesso == true)
            {
                GravarDadosEconomizador(dados);
            }

            return ret.ExecucaoSucesso;
        }

        /// <summary>
        /// Builds a record with the local time, the JSON of the sent data and the current user.
        /// This unit of work only creates the entity; the insert runs in a separate unit of work
        /// opened by InserirDadosEconomizador.
        /// </summary>
        private void GravarDadosEconomizador(IEnvioDadosBTG dados)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDadosEconomizador obj = unitOfWork.NewService<IEconomizadorService>().CreateNewDadosEconomizador();
                obj.DataAcao_de = DateTime.Now;
                obj.JsonEnvio_de = base.JsonSerializar(dados);
                obj.UsuarioAcao_de = ContextoSeguranca.UsuarioUAU;
                InserirDadosEconomizador(obj);
            }

        }

        public void InserirDadosEconomizador(IDadosEconomizador obj)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IEconomizadorService service = unitOfWork.NewService<IEconomizadorService>();
                

                // Begin comes before the insert and Commit after it, so the insert runs inside the
                // transaction; if the insert throws, Commit is skipped and the unit of work is
                // disposed.
                unitOfWork.Begin();

                service.InserirDadosEconomizador(obj);

                unitOfWork.Commit();
            }
        }

        public T DesserializaJsonGrupoEconomicoEmpresa<T>(string json)
        {
            
            // Delegates directly to the base class's JSON deserializer for the requested type.
            return base.JsonDeserializar<T>(json);
        }

    } //Fim 
}
