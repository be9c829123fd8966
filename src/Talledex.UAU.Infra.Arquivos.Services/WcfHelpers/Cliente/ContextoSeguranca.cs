using Talledex.UAU.Helpers.Sistema;

namespace UAU.Infra.WcfHelpers.Cliente
{
    /// <summary>
    /// The security context of the calling client: the user logged in to the UAU session.
    /// </summary>
    internal static class ContextoSeguranca
    {
        public static string UsuarioLogado
        {
            get { return UAUInfra.ContextoSeguranca.UsuarioUAU; }
        }
    }
}
