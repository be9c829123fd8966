namespace Talledex.UAU.Dal.Core.oracle.Contracts
{
    /// <summary>
    /// The namespace of the Oracle unit of work and service bases. None is built, as the database
    /// is SQL Server; the HCM services import the namespace.
    /// </summary>
    internal static class NamespaceDoc
    {
    }
}
