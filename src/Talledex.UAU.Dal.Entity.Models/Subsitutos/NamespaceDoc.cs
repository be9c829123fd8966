namespace Talledex.UAU.Dal.Entity.Models.Subsitutos
{
    /// <summary>
    /// The namespace of the entities that stand in for others. None stands here yet;
    /// BancosConsentimentoService names it by an alias.
    /// </summary>
    internal static class NamespaceDoc
    {
    }
}
