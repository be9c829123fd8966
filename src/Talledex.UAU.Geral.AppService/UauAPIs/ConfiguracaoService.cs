/*
 * Checks, saves, toggles and reads the URL of the UAU API integration through an IConfiguracao
 * domain component resolved in the constructor. ValidarApi runs its checks in a fixed order:
 * address, login, installation, then user and password. It reports progress through the
 * AndamentoOperacao event and stops at the first failure. The login method configured in
 * GerSeguranca decides which user name is sent and whether the final password check runs.
 */
namespace Talledex.UAU.Geral.AppService.UauAPIs
{
    using Talledex.UAU.AppService.Core.Helpers;
    using System;
    using Seguranca.Interfaces.UauAPIs;
    using Injector.Clientes;
    using Seguranca.UauAPIs;
    using UAU.Geral.AppService.UauAPIs.Interfaces;
    using Comp;
    using Comp.AtualizacaoAutomatica;

    public class ConfiguracaoService
    {
        #region eventos

        /// <summary>
        /// Subscribers receive the progress updates and the final result of ValidarApi. With no
        /// subscribers the validation still runs, just without reporting.
        /// </summary>
        public event StatusOperacaoEventHandler AndamentoOperacao;

        public IConfiguracao dominio { get; set; }

        #endregion eventos

        public ConfiguracaoService()
        {
            dominio = FabricaServicos.CriarInstanciaObjeto<IConfiguracao>();
        }

        #region métodos eventos

        /// <summary>
        /// Evento disparado durante a validação do endereço da API
        /// </summary>
        /// <param name="posicao"> Porcentagem que a barra de progresso deve estar no momento do disparo</param>
        /// <param name="mensagem"> Mensagem que deve ser mostrada no momento do disparo</param>
        /// <param name="action"> acao do controle de progresso que deve ser executado no momento do disparo</param>
        private void OnAndamentoOperacao(int posicao, byte etapa, string mensagem, StatusOperacaoAction action = StatusOperacaoAction.UpdateProgress)
        {
            if (AndamentoOperacao != null)
                AndamentoOperacao(this, new StatusOperacaoEventArgs(posicao, etapa, mensagem, action));
        }

        private void OnFinalizarOperacao(string mensagem)
        {
            if (AndamentoOperacao != null)
                AndamentoOperacao(this, new StatusOperacaoEventArgs(mensagem, true, StatusOperacaoAction.Finalizar));
        }

        #endregion métodos eventos

        public bool ValidarApi<T>(T value) where T : class, IConfiguracaoModel
        {
            // Progress moves through 10, 40, 64 and 90 across stages 1 to 3. Every failure sends
            // position 0 with ShowResult and the stage where it stopped, so the subscriber shows
            // the message instead of moving the bar.
            OnAndamentoOperacao(10, 1, "Verificando se a url que foi informada existe para a UAU Api.", StatusOperacaoAction.UpdateProgress);
            ConfiguracaoResultado resultado = dominio.ValidarEnderecoApi(value.EnderecoUrl);
            if (resultado.Sucesso == false)
            {
                OnAndamentoOperacao(0, 1, resultado.Mensagem, StatusOperacaoAction.ShowResult);
                return false;
            }

            OnAndamentoOperacao(40, 2, "Realizando um login na API para validar as informações.", StatusOperacaoAction.UpdateProgress);
            MetodoLogin metodoAutenticacao = BuscarMetodoLogin();
            string usuarioAutenticar = string.Empty;
            int parametroMetodoLogin = 0;
            // With AD login the mode parameter is 1 and the AD user is sent. Any other method
            // sends 0 and the UAU user.
            if (metodoAutenticacao == MetodoLogin.UsuarioAD)
            {
                parametroMetodoLogin = 1;
                usuarioAutenticar = value.UsuarioAD;
            }
            else
                usuarioAutenticar = value.UsuarioUAU;

            resultado = dominio.AutenticarUsuarioUau(value.EnderecoUrl, parametroMetodoLogin, usuarioAutenticar, value.Senha);
            if (resultado.Sucesso == false)
            {
                OnAndamentoOperacao(0, 2, resultado.Mensagem, StatusOperacaoAction.ShowResult);
                return false;
            }

            OnAndamentoOperacao(64, 3, "Verificando se é possível conectar ao banco de dados da UAU Api.", StatusOperacaoAction.UpdateProgress);
            // On success, the Mensagem of the authentication result is passed on as the second
            // argument to the installation check.
            resultado = dominio.ValidarInstalacaoApi(value.EnderecoUrl, resultado.Mensagem);
            if (resultado.Sucesso == false)
            {
                OnAndamentoOperacao(0, 3, resultado.Mensagem, StatusOperacaoAction.ShowResult);
                return false;
            }

            OnAndamentoOperacao(90, 3, "Validando a senha e usuário do UAU que foram informados.", StatusOperacaoAction.UpdateProgress);
            // This check is skipped under AD login, because the UAU user and password are checked
            // only when mode 0 was used. A failure here is reported as stage 4.
            if ((parametroMetodoLogin != 1) && (dominio.ValidarUsuarioSenhaUau(value.UsuarioUAU, value.Senha) == false))
            {
                OnAndamentoOperacao(0, 4, "O usuário e a senha do uau que foi informado é inválido.", StatusOperacaoAction.ShowResult);
                return false;
            }

            OnFinalizarOperacao("Verificação do endereço da url da API do UAU concluída com sucesso.");
            return true;
        }

        public bool GravarUrlApi<T>(T value) where T : class, IConfiguracaoModel
        {
            // Only the URL and the UAU user are handed to the domain for storage, and its result
            // is returned as is.
            return dominio.GravarConfiguracao(value.EnderecoUrl, value.UsuarioUAU);
        }

        public void AtivarDesativarUrlApi<T>(bool ativar) where T : class, IConfiguracaoModel
        {
            if (ativar)
                dominio.AtivarIntegracao();
            else
                dominio.DesativarIntegracao();
        }

        public T ConsultarUrlApi<T>() where T : class, IConfiguracaoModel
        {
            T result = Activator.CreateInstance<T>();

            result.Valido = false;
            // Valido starts false and becomes true only when both the stored URL and the stored
            // user are non-empty. For example, a URL with an empty user still gives false.
            result.EnderecoUrl = dominio.ConsultarEnderecoUrlApi();
            result.UsuarioUAU = dominio.ConsultarUsuarioApi();
            if (String.IsNullOrEmpty(result.EnderecoUrl) == false && string.IsNullOrEmpty(result.UsuarioUAU) == false)
                result.Valido = true;

            return result;
        }

        public string BuscarEnderecoAPINaTalledex()
        {
            GerAtualizacaoAutomatica gerencia = new GerAtualizacaoAutomatica();

            return gerencia.BuscarUrlApiProducaoEmpresa();
        }

        public MetodoLogin BuscarMetodoLogin()
        {
            var ret = new GerSeguranca();
            return ret.ConsultarMetodoLogin();
        }

        public bool UtilizaADParaAutenticar()
        {
            var ret = new GerSeguranca();

            // Only a login method equal to 0 counts as not using AD, and every other value returns
            // true.
            if (ret.ConsultarMetodoLogin() == 0)
                return false;

            return true;
        }
    }
}
