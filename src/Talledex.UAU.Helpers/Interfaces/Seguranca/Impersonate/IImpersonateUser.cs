namespace Talledex.UAU.Seguranca.Impersonate
{
    /// <summary>
    /// The network account registered for work on shared folders; AmbienteUsuarioExterno starts
    /// impersonating it until the returned container is disposed.
    /// </summary>
    public interface IImpersonateUser : System.IDisposable
    {
        bool ExisteUsuarioCadastrado();

        System.Security.Principal.WindowsIdentity UsuarioLogado { get; }

        IImpersonateContainer AmbienteUsuarioExterno();
        IImpersonateContainer AmbienteUsuarioExterno(string nomeUsuario, string senhaUsuario, string nomeDominio);

        bool ValidarCredenciaisUsuario(string nomeUsuario, string senhaUsuario, string nomeDominio);
    }
}
