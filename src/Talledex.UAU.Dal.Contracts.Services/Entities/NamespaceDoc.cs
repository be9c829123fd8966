namespace Talledex.UAU.Dal.Contracts.Entities
{
    /// <summary>
    /// The namespace of the entity contracts of the data services. None stands here yet;
    /// GerenciamentoCustasService imports the namespace.
    /// </summary>
    internal static class NamespaceDoc
    {
    }
}
