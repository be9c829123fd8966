namespace Talledex.UAU.Dal.Interfaces.Contracts
{
    /// <summary>
    /// The namespace of the contracts of the data interfaces. None stands here yet;
    /// IntegracaoWebserviceHCMService imports the namespace.
    /// </summary>
    internal static class NamespaceDoc
    {
    }
}
