using System;
using System.Collections.Generic;
using System.Text;

namespace Talledex.UAU.Helpers.Sistema
{
    /// <summary>
    /// Registrar implementação de funcionalidade que permite compatibilidade entre diferente "Solução" que usam Framework .NET e validações de permissões.
    /// </summary>
    public static class UAUInfra
    {

        /// <summary>
        /// No-op logger returned until a real one is registered; every call is silently dropped.
        /// </summary>
        private class UAULoggerInternalFake : IUAULogger
        {
            /// <summary>
            /// Informar se esta implementação deve gravar efetivamente o log na pasta principal do sistema.
            /// </summary>
            public bool GerarLogUauEmArquivo { get; set; }

            public void LogCritical(string message, object[] parameters = null)
            {
            }

            public void LogCritical(string message, Dictionary<string, object> parameters = null)
            {
            }

            public void LogCritical(string message, string key, object[] parameters = null)
            {
            }

            public void LogCritical(string message, string key, Dictionary<string, object> parameters = null)
            {
            }

            public void LogCritical(Exception exception, object[] parameters = null)
            {
            }

            public void LogCritical(Exception exception, Dictionary<string, object> parameters = null)
            {
            }

            public void LogCritical(Exception exception, string key, object[] parameters = null)
            {
            }

            public void LogCritical(Exception exception, string key, Dictionary<string, object> parameters = null)
            {
            }

            public void LogCritical(string message)
            {
            }

            public void LogDebug(string message, object[] parameters = null)
            {
            }

            public void LogDebug(string message, Dictionary<string, object> parameters = null)
            {
            }

            public void LogDebug(string message, string key, object[] parameters = null)
            {
            }

            public void LogDebug(string message, string key, Dictionary<string, object> parameters = null)
            {
            }

            public void LogDebug(string message)
            {
            }

            public void LogError(string message, object[] parameters = null)
            {
            }

            public void LogError(string message, Dictionary<string, object> parameters = null)
            {
            }

            public void LogError(string message, string key, object[] parameters = null)
            {
            }

            public void LogError(string message, string key, Dictionary<string, object> parameters = null)
            {
            }

            public void LogError(Exception exception, object[] parameters = null)
            {
            }

            public void LogError(Exception exception, Dictionary<string, object> parameters = null)
            {
            }

            public void LogError(Exception exception, string key, object[] parameters = null)
            {
            }

            public void LogError(Exception exception, string key, Dictionary<string, object> parameters = null)
            {
            }

            public void LogError(string message)
            {
            }

            public void LogError(Exception exception)
            {
            }

            public void LogInformation(string message, object[] parameters = null)
            {
            }

            public void LogInformation(string message, Dictionary<string, object> parameters = null)
            {
            }

            public void LogInformation(string message, string key, object[] parameters = null)
            {
            }

            public void LogInformation(string message, string key, Dictionary<string, object> parameters = null)
            {
            }

            public void LogInformation(string message)
            {
            }

            public void LogSql(string message, object[] parameters = null)
            {
            }

            public void LogSql(string message, Dictionary<string, object> parameters = null)
            {
            }

            public void LogSql(string message, string key, object[] parameters = null)
            {
            }

            public void LogSql(string message, string key, Dictionary<string, object> parameters = null)
            {
            }

            public void LogSql(string message)
            {
            }

            public void LogTrace(string message, object[] parameters = null)
            {
            }

            public void LogTrace(string message, Dictionary<string, object> parameters = null)
            {
            }

            public void LogTrace(string message, string key, object[] parameters = null)
            {
            }

            public void LogTrace(string message, string key, Dictionary<string, object> parameters = null)
            {
            }

            public void LogTrace(string message)
            {
            }

            public void LogWarning(string message, object[] parameters = null)
            {
            }

            public void LogWarning(string message, Dictionary<string, object> parameters = null)
            {
            }

            public void LogWarning(string message, string key, object[] parameters = null)
            {
            }

            public void LogWarning(string message, string key, Dictionary<string, object> parameters = null)
            {
            }

            public void LogWarning(string message)
            {
            }
        }

        /// <summary>
        /// No-op prompt used when none is registered; progress and messages are discarded.
        /// </summary>
        private class UAUPromptInternalFake : IUAUPrompt
        {

            /// <summary>
            /// Registrar a ultima mensagem de alerta em prompt.
            /// </summary>
            /// <param name="message"></param>
            /// <param name="timeEmpty">Tempo para limpar mensagem. Default. Nulo.</param>
            public void SetMessage(string message, int timeEmpty = 0)
            {
            }

            /// <summary>
            /// Registrar a mensagem de alerta e progresso em prompt.
            /// </summary>
            /// <param name="Message">Informar a mensagem que será adicionada a mensagem em prompt da aplicação.</param>
            /// <param name="Complete">Informar o itens concluidos.</param>
            /// <param name="timeEmpty">Informar tempo de vida da mensagem, para ser Nulo,</param>
            public void SetMessageProgress(string message, int complete, int timeEmpty = 0)
            {
            }

            /// <summary>
            /// Registrar a mensagem de alerta e progresso em porcentagem em prompt.
            /// </summary>
            /// <param name="message"></param>
            /// <param name="complete"></param>
            /// <param name="timeEmpty">Tempo para limpar mensagem. Default. 0 - Nulo.</param>
            public void SetMessageProgress(string message, int position, int maximum, int timeEmpty = 0)
            {
            }

            /// <summary>
            /// Registrar o Prompt de um processo, com informação de itens conluido.
            /// </summary>
            /// <param name="Complete">Informar o numero de itens concluidos.</param>
            public void SetProgress(int complete)
            {
            }

            /// <summary>
            /// Registrar o Prompt de um processo, com informação de itens conluido.
            /// </summary>
            /// <param name="position">Estado atual de progresso do Prompt.</param>
            /// <param name="maximum">Numero de itens totais.</param>
            public void SetProgress(int position, int maximum)
            {
            }
        }

        /// <summary>
        /// No-op alert service. The dialog overloads always return None, so a caller waiting for
        /// Yes or OK will take the negative path.
        /// </summary>
        private class UAUAlertaInternalFake : IUAUAlerta
        {
            public void SendAlerta(string mensagem)
            {
            }

            public void SendAlerta(string mensagem, string caption)
            {
            }

            public Talledex.UAU.Helpers.Sistema.UAUDialogResult SendAlerta(string mensagem, string caption, Talledex.UAU.Helpers.Sistema.UAUMessageBoxButtons button)
            {
                return UAUDialogResult.None;
            }

            public Talledex.UAU.Helpers.Sistema.UAUDialogResult SendAlerta(string mensagem, string caption, Talledex.UAU.Helpers.Sistema.UAUMessageBoxButtons button, Talledex.UAU.Helpers.Sistema.UAUMessageBoxIcon icone)
            {
                return UAUDialogResult.None;
            }

            public void SendPopup(string caption, string text)
            {
            }

            public void SendPopup(string caption, string text, bool autoCloseOnClick)
            {
            }

            public void SendSetPrompt(string mensagem)
            {
            }

            public void SendSetPrompt(string mensagem, int progresso)
            {
            }

            public void SendSetPrompt(string mensagem, int progresso, int timeLimpar)
            {
            }

            public void SendSetPrompt(int progresso)
            {
            }

            public void ShowMessagePopup(StringBuilder value, bool usarEventosMvvm = false)
            {
            }
        }

        /// <summary>
        /// Default permission check that grants every access. Until UAUPermissaoRegister is called,
        /// every ValidarPermissao call returns true.
        /// </summary>
        private class UAUProgramaPermissaoInternalFake : IUAUProgramaPermissao
        {
            public bool ValidarPermissao(string programa, Sistema.PermissaoAcesso permissao)
            {
                return true;
            }

            public bool ValidarPermissao(short empresa, string obra, string programa, Sistema.PermissaoAcesso permissao)
            {
                return true;
            }

            public bool ValidarPermissaoSemAlerta(string programa, Sistema.PermissaoAcesso permissao)
            {
                return true;
            }

            public bool ValidarPermissaoSemAlerta(short empresa, string obra, string programa, Sistema.PermissaoAcesso permissao)
            {
                return true;
            }

            public bool ValidarPermissaoSemAlerta(string programa, PermissaoAcesso permissao, out string mensagemAlerta)
            {
                mensagemAlerta = string.Empty;
                return true;
            }

            public bool ValidarPermissaoSemAlerta(short empresa, string obra, string programa, PermissaoAcesso permissao, out string mensagemAlerta)
            {
                mensagemAlerta = string.Empty;
                return true;
            }
        }

        /// <summary>
        /// Empty session used when none is registered; UsuarioUAU stays empty so
        /// UAUSessionRegisterValid reports false.
        /// </summary>
        private class FakeSessionUser : ISessionUser, IDisposable
        {
            /// <summary>
            /// Informar o usuário logado no Windows.
            /// </summary>
            public string UsuarioUAU { get; }

            /// <summary>
            /// Informar o módulo de UAU compatível com a implementação.
            /// </summary>
            public string ModuloUau { get; }

            /// <summary>
            /// Informar a empresa selecionada pelo usuário na janela de login.
            /// </summary>
            public int EmpresaAtiva { get; set; }

            /// <summary>
            /// Informar o Cliente selecionado pelo usuário na janela de login.
            /// </summary>
            public string CodigoCliente { get; }

            /// <summary>
            /// Informar se a versão da implementação é em "Produção" ou "Teste".
            /// </summary>
            public bool VersaoTeste { get; }

            /// <summary>
            /// Informar a descrição do Cliente na UAU.
            /// </summary>
            public string NomeCliente { get; }

            public FakeSessionUser()
            {
                UsuarioUAU = string.Empty;
                ModuloUau = string.Empty;
                CodigoCliente = string.Empty;
                VersaoTeste = false;
                EmpresaAtiva = 0;
            }

            /// <summary>
            /// There is nothing to release; only the finalizer call is suppressed.
            /// </summary>
            public void Dispose() => GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Registrar a implementação de log.
        /// </summary>
        /// <typeparam name="T"></typeparam>
        public static void UAULoggerRegister<T>(T value) where T : class, Sistema.IUAULogger
        {
            // Registering null just brings the no-op default back on the next read. A later
            // registration replaces the earlier one.
            _UAULoggerValue = (Sistema.IUAULogger)value;
        }

        private static Sistema.IUAULogger _UAULoggerValue = null;

        /// <summary>
        /// The lazy fallback is not synchronized; two threads may each create a fake, which is
        /// harmless because the fakes hold no state.
        /// </summary>
        public static Sistema.IUAULogger UAULogger
        {
            get
            {
                if (_UAULoggerValue == null)
                {
                    _UAULoggerValue = new UAULoggerInternalFake();
                }
                return _UAULoggerValue;
            }
        }

        /// <summary>
        /// Informar se a implementação foi registrada com sucesso.
        /// </summary>
        /// <returns></returns>
        public static bool IsUAULoggerRegisterValid()
        {
            // A registration counts only if its type is not the internal fake, compared by class
            // name ignoring case, so a registered class with the same name is also treated as
            // unregistered.
            return _UAULoggerValue != null && !string.Equals(nameof(UAULoggerInternalFake), _UAULoggerValue.GetType().Name, StringComparison.OrdinalIgnoreCase);
        }
        /// <summary>
        /// Registrar a implementação de Mensagem em Prompt.
        /// </summary>
        /// <typeparam name="T"></typeparam>
        public static void UAUPromptRegister<T>(T value) where T : class, Sistema.IUAUPrompt
        {
            _UAUPromptValue = (Sistema.IUAUPrompt)value;
        }

        private static Sistema.IUAUPrompt _UAUPromptValue = null;

        public static Sistema.IUAUPrompt UAUPrompt
        {
            get
            {
                if (_UAUPromptValue == null)
                {
                    _UAUPromptValue = new UAUPromptInternalFake();
                }
                return _UAUPromptValue;
            }
        }

        /// <summary>
        /// Registrar a implementação de mensagens de alertas.
        /// </summary>
        /// <typeparam name="T"></typeparam>
        public static void UAUAlertaRegister<T>(T value) where T : class, Sistema.IUAUAlerta
        {
            _UAUAlertaValue = (Sistema.IUAUAlerta)value;
        }

        private static Sistema.IUAUAlerta _UAUAlertaValue = null;

        public static Sistema.IUAUAlerta UAUAlerta
        {
            get
            {
                if (_UAUAlertaValue == null)
                {
                    _UAUAlertaValue = new UAUAlertaInternalFake();
                }
                return _UAUAlertaValue;
            }
        }

        /// <summary>
        /// Registrar a implementação de validação de permissões.
        /// </summary>
        /// <typeparam name="T"></typeparam>
        public static void UAUPermissaoRegister<T>(T value) where T : class, Sistema.IUAUProgramaPermissao
        {
            _UAUPermissaoValue = (Sistema.IUAUProgramaPermissao)value;
        }

        private static Sistema.IUAUProgramaPermissao _UAUPermissaoValue = null;

        public static Sistema.IUAUProgramaPermissao UAUPermissao
        {
            get
            {
                if (_UAUPermissaoValue == null)
                {
                    _UAUPermissaoValue = new UAUProgramaPermissaoInternalFake();
                }
                return _UAUPermissaoValue;
            }
        }


        /// <summary>
        /// Registrar o contexto de segurança para ser acessado facilmente em qualquer lugar do sistema.
        /// </summary>
        /// <typeparam name="T"></typeparam>
        public static void UAUSessionUserRegister<T>(T value) where T : class, Sistema.ISessionUser
        {
            _ContextoSegurancaValue = (Sistema.ISessionUser)value;
        }

        /// <summary>
        /// Informar se o contexto de segurança é valido.
        /// </summary>
        /// <returns></returns>
        public static bool UAUSessionRegisterValid()
        {
            // Validity is decided only by a non-empty UsuarioUAU, not by whether a registration
            // happened.
            return _ContextoSegurancaValue != null && !string.IsNullOrEmpty(_ContextoSegurancaValue.UsuarioUAU);
        }

        private static Sistema.ISessionUser _ContextoSegurancaValue = null;

        /// <summary>
        /// Reading this before registration stores a FakeSessionUser in the field, so the field is
        /// no longer null afterwards.
        /// </summary>
        public static Sistema.ISessionUser ContextoSeguranca
        {
            get
            {
                if (_ContextoSegurancaValue == null)
                {
                    _ContextoSegurancaValue = new FakeSessionUser();
                }
                return _ContextoSegurancaValue;
            }
        }
    }
}
