using System.Security;
using System.Security.Principal;

namespace Talledex.UAU.Helpers.Extensoes {
    /// <summary>
    /// Métodos auxiliares de segurança.
    /// </summary>
    public static class SecurityHelpers {

        /// <summary>
        /// Obtém o nome do usuário Windows atual.
        /// </summary>
        /// <returns>Nome do usuário Windows atual</returns>
        public static string CurrencyUserAd {
            get { return WindowsIdentity.GetCurrent().Name; }
        }
    }
}
