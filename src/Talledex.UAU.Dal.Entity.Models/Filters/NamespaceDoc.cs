namespace Talledex.UAU.Dal.Entity.Filters
{
    /// <summary>
    /// The namespace of the filter classes of queries. None stands here yet;
    /// IntegracaoEmpresaFilialHCMService imports the namespace.
    /// </summary>
    internal static class NamespaceDoc
    {
    }
}
