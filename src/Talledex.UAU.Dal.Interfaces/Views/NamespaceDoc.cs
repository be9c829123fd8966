namespace Talledex.UAU.Dal.Interfaces.Views
{
    /// <summary>
    /// The namespace of the interfaces of database views. None stands here yet; ParcelaEmAtrasoDTO
    /// imports the namespace, whose rows are described in Dto.
    /// </summary>
    internal static class NamespaceDoc
    {
    }
}
