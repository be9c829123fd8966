namespace Talledex.UAU.Dal.Util
{
    /// <summary>
    /// The namespace of the data layer's utilities. None stands here yet;
    /// IntegracaoEmpresaFilialHCMService imports the namespace.
    /// </summary>
    internal static class NamespaceDoc
    {
    }
}
