namespace Talledex.UAU.Injector.Attibutes
{
    /// <summary>
    /// The namespace of the injector's attributes (so spelt by its users). None stands here yet;
    /// DistibuicaoLucroService imports the namespace.
    /// </summary>
    internal static class NamespaceDoc
    {
    }
}
