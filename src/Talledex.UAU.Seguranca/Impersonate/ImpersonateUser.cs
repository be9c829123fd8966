/*
 * Runs code as a stored network user through Windows impersonation. The constructor loads the
 * domain, user and decrypted password from IImpersonateConfiguracao. AmbienteUsuarioExterno logs
 * that user on with LogonUser, duplicates the token, impersonates it and returns this object as
 * the container; Dispose ends the impersonation with Undo, so callers wrap the container in using.
 * Logon or impersonation failures are rethrown as a UAU exception carrying the Windows message.
 * ValidarCredenciaisUsuario only tries the logon and then closes the token.
 */
using System;
using System.Runtime.InteropServices;
using System.Security.Principal;
using Talledex.UAU.Injector.Clientes;
using System.Security;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Seguranca.Interfaces.Impersonate;

namespace Talledex.UAU.Seguranca.Impersonate
{
    internal class ImpersonateUser : IImpersonateUser, IImpersonateContainer, IDisposable
    {
        #region Atributos

        /// <summary>
        /// Whether a stored configuration was found at construction; changes made to the stored
        /// rows afterward are not seen by this instance.
        /// </summary>
        bool ExisteConfiguracao;

        #endregion

        #region Construtor

        /// <summary>
        /// With ImpersonateConfiguracao behind the factory, a user without
        /// VisualizarSenhaIntegracao gets the stored password text back unchanged from
        /// DescriptografarSenha.
        /// </summary>
        public ImpersonateUser()
        {
            IImpersonateConfiguracao impConfiguracao = FabricaServicos.CriarInstanciaObjeto<IImpersonateConfiguracao>();
            impersonationContext = null;

            ExisteConfiguracao = impConfiguracao.ExisteConfiguracaoImpersonate();

            if (ExisteConfiguracao)
            {
                NomeDominio = impConfiguracao.NomeDominio;
                NomeUsuario = impConfiguracao.NomeUsuario;
                SenhaUsuario = impConfiguracao.DescriptografarSenha(impConfiguracao.SenhaUsuario);
            }
            else
            {
                NomeDominio = string.Empty;
                NomeUsuario = string.Empty;
                SenhaUsuario = string.Empty;
            }
        }
        #endregion

        #region Atributos

        private string NomeDominio { get; set; }
        private string NomeUsuario { get; set; }
        private string SenhaUsuario { get; set; }

        private WindowsImpersonationContext impersonationContext;

        /// <summary>
        /// Win32 interactive logon type and the default logon provider, both passed to every
        /// LogonUser call here.
        /// </summary>
        const int LOGON32_LOGON_INTERACTIVE = 2;
        const int LOGON32_PROVIDER_DEFAULT = 0;

        /// <summary>
        /// LogonUser and DuplicateToken return nonzero on success. SetLastError lets
        /// Marshal.GetLastWin32Error read the failure code afterward.
        /// </summary>
        [DllImport("advapi32.dll", SetLastError = true)]
        private static extern int LogonUser(
                    string lpszUserName,
                    string lpszDomain,
                    string lpszPassword,
                    int dwLogonType,
                    int dwLogonProvider,
                    ref IntPtr phToken);

        [DllImport("advapi32.dll", CharSet = CharSet.Auto, SetLastError = true)]
        private static extern int DuplicateToken(
                        IntPtr hToken,
                        int impersonationLevel,
                        ref IntPtr hNewToken);

        [DllImport("advapi32.dll", CharSet = CharSet.Auto, SetLastError = true)]
        private static extern bool RevertToSelf();

        [DllImport("kernel32.dll", CharSet = CharSet.Auto)]
        private extern static bool CloseHandle(IntPtr handle);

        /// <summary>
        /// Identity of the current thread, so during an impersonation it reflects the impersonated
        /// user.
        /// </summary>
        public WindowsIdentity UsuarioLogado
        {
            get
            {
                WindowsIdentity user = WindowsIdentity.GetCurrent();
                return user;
            }
        }

        #endregion

        #region Métodos

        public bool ExisteUsuarioCadastrado()
        {
            return ExisteConfiguracao;
        }

        /// <summary>
        /// Throws IdentityNotMappedException when no configuration was stored; this check sits
        /// outside the try, so that exception is not wrapped.
        /// </summary>
        public IImpersonateContainer AmbienteUsuarioExterno()
        {
            if (!this.ExisteConfiguracao)
                throw new System.Security.Principal.IdentityNotMappedException("Não existe a configuração de usuário de rede cadastrada para uso do impersontate. É obrigatório informar os parametros de domínio e usuário para execução.");

            try
            {
                ImpersonarUsuarioValido(NomeUsuario, NomeDominio, SenhaUsuario);

                return this;
            }
            catch (System.Exception ex)
            {
                // Any failure, including a Win32Exception from ImpersonarUsuarioValido, is wrapped
                // with its message and the menu path to the stored network user.
                string message = "Ao utilizar o usuário de rede cadastrado no sistema, o Windows não conseguiu fazer a autenticação e retornou a seguinte mensagem:\n" + ex.Message +
                    "\n\nVerifique o usuário de rede cadastrado em Menu -> Utilitário > Configuração de Integração > Usuário de rede";

                IExceptionValidacaoUAU excepValidacao = FabricaServicos.CriarInstanciaObjeto<IExceptionValidacaoUAU>();
                throw excepValidacao.NewUauException(message, ex, ErrosUAUException.Os_0);
            }
        }

        /// <summary>
        /// Same flow with credentials from the caller and no need for a stored configuration; the
        /// parameter order is user, password, domain.
        /// </summary>
        public IImpersonateContainer AmbienteUsuarioExterno(string nomeUsuario, string senhaUsuario, string nomeDominio)
        {
            try
            { 
                ImpersonarUsuarioValido(nomeUsuario, nomeDominio, senhaUsuario);
                
                return this;
            }
            catch(System.Exception ex)
            {
                string message = "Ao utilizar o usuário de rede cadastrado no sistema, o Windows não conseguiu fazer a autenticação e retornou a seguinte mensagem:\n" + ex.Message +
                    "\n\nVerifique o usuário de rede cadastrado em Menu -> Utilitário > Configuração de Integração > Usuário de rede";

                IExceptionValidacaoUAU excepValidacao = FabricaServicos.CriarInstanciaObjeto<IExceptionValidacaoUAU>();
                throw excepValidacao.NewUauException(message, ex, ErrosUAUException.Os_0);
            }
        }

        /// <summary>
        /// Returns whether the logon succeeded, starts no impersonation, and closes any token
        /// obtained.
        /// </summary>
        public bool ValidarCredenciaisUsuario(string nomeUsuario, string senhaUsuario, string nomeDominio)
        {
            IntPtr tokenHandle = IntPtr.Zero;

            try
            {
                if (LogonUser(nomeUsuario, nomeDominio, senhaUsuario, LOGON32_LOGON_INTERACTIVE, LOGON32_PROVIDER_DEFAULT, ref tokenHandle) != 0)
                    return true;
                else
                    return false;
            }
            finally
            {
                if (tokenHandle != IntPtr.Zero)
                    CloseHandle(tokenHandle);
            }
        }

        /// <summary>
        /// RevertToSelf first drops any impersonation already on the thread. The user is then
        /// logged on, and the token is duplicated at level 2 (SecurityImpersonation) for
        /// WindowsIdentity.Impersonate. Each failing step throws a Win32Exception with the last
        /// Windows error.
        /// </summary>
        private void ImpersonarUsuarioValido(string nomeUsuario, string nomeDominio, string senhaUsuario)
        {
            WindowsIdentity tempWindowsIdentity = null;
            IntPtr token = IntPtr.Zero;
            IntPtr tokenDuplicat = IntPtr.Zero;

            try
            {
                if (RevertToSelf())
                {
                    if (LogonUser(nomeUsuario, nomeDominio, senhaUsuario, LOGON32_LOGON_INTERACTIVE, LOGON32_PROVIDER_DEFAULT, ref token) != 0)
                    {
                        if (DuplicateToken(token, 2, ref tokenDuplicat) != 0)
                        {
                            tempWindowsIdentity = new WindowsIdentity(tokenDuplicat);

                            // Kept in the field so Dispose can undo it; a second call replaces the
                            // earlier context.
                            impersonationContext = tempWindowsIdentity.Impersonate();
                        }
                        else
                        {
                            throw new System.ComponentModel.Win32Exception(Marshal.GetLastWin32Error());
                        }
                    }
                    else
                    {
                        throw new System.ComponentModel.Win32Exception(Marshal.GetLastWin32Error());
                    }
                }
                else
                {
                    throw new System.ComponentModel.Win32Exception(Marshal.GetLastWin32Error());
                }
            }
            finally
            {
                // The handles and the temporary identity are released on success and on failure;
                // the impersonation itself stays active through impersonationContext.
                if (token != IntPtr.Zero)
                    CloseHandle(token);

                if (tokenDuplicat != IntPtr.Zero)
                    CloseHandle(tokenDuplicat);

                if (tempWindowsIdentity != null)
                    tempWindowsIdentity.Dispose();
            }
        }

        #endregion

        /// <summary>
        /// Does nothing when no impersonation was started.
        /// </summary>
        public void Dispose()
        {
            if (impersonationContext != null)
                impersonationContext.Undo();
        }
    }
}
