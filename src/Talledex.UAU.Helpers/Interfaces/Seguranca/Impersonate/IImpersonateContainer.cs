using System;
using System.Security.Principal;

namespace Talledex.UAU.Seguranca.Impersonate
{
    /// <summary>
    /// An open impersonation; disposing it returns to the original identity.
    /// </summary>
    public interface IImpersonateContainer : IDisposable
    {
        WindowsIdentity UsuarioLogado { get; }
    }
}
