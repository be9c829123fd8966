namespace Talledex.UAU.Dal.Interfaces.Filters
{
    /// <summary>
    /// The namespace of the interfaces of query filters. None stands here yet;
    /// IntegracaoEmpresaFilialHCMService imports the namespace.
    /// </summary>
    internal static class NamespaceDoc
    {
    }
}
