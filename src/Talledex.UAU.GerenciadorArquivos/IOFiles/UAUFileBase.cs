/*
 * Decides once, at construction, whether file operations should run under an impersonated network
 * account, and shares that decision with subclasses. A factory-created IImpersonateUser reports
 * whether a registered account exists. Subclasses open that account's environment only when
 * UseUserNetwork and UserExists are both true. AccessUser reports the identity operations run
 * under.
 */
using System;
using System.Security.Principal;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Seguranca.Impersonate;

namespace Talledex.UAU.GerenciadorArquivos.IOFiles
{
    internal abstract class UAUFileBase
    {
        #region Vars

        protected IImpersonateUser UserNetworkConfig;
        private string AccessUserValue;

        #endregion

        #region Construtor

        public UAUFileBase() : this(true) { }

        /// <summary>
        /// Any exception while creating or querying the impersonation service is swallowed and
        /// leaves both flags false, so operations fall back to the process identity.
        /// </summary>
        public UAUFileBase(Boolean usaImpersonate)
        {
            #region Verifica se o Usuario do AD existe

            try
            {
                if (usaImpersonate)
                {
                    UserNetworkConfig = FabricaServicos.CriarInstanciaObjeto<IImpersonateUser>();
                    UserExists = UserNetworkConfig.ExisteUsuarioCadastrado();
                    UseUserNetwork = true;
                }
                else
                {
                    UserExists = false;
                    UseUserNetwork = false;
                }
            }
            catch
            {
                UserExists = false;
                UseUserNetwork = false;
            }

            #endregion

            AccessUserValue = String.Empty;
        }

        #endregion

        #region Property

        /// <summary>
        /// Set only here; while it is false the subclasses never touch UserNetworkConfig, which
        /// stays null when usaImpersonate is false.
        /// </summary>
        protected Boolean UserExists { get; }

        public Boolean UseUserNetwork { get; set; }

        public String AccessUser
        {
            get
            {
                // Resolved lazily and cached; with a registered account the name is read inside a
                // short-lived impersonation scope that is disposed immediately.
                if (String.IsNullOrEmpty(AccessUserValue))
                {
                    if (UserExists)
                        using (IImpersonateContainer impersonate = UserNetworkConfig.AmbienteUsuarioExterno())
                            AccessUserValue = impersonate.UsuarioLogado.Name;
                    else
                        AccessUserValue = WindowsIdentity.GetCurrent().Name;
                }
                return AccessUserValue;
            }
        }

        #endregion
    }
}
