namespace Talledex.UAU.Api.Client.Core.Enumeradores
{
    /// <summary>
    /// HTTP method of a route. The callers write the names both in capitals and in Pascal case,
    /// so each Pascal-case name is the same value as its capital one.
    /// </summary>
    public enum TipoMetodo
    {
        GET,
        POST,
        PUT,
        PATCH,
        DELETE,
        Get = GET,
        Post = POST,
        Put = PUT,
        Patch = PATCH,
        Delete = DELETE
    }
}
