namespace Talledex.UAU.Api.Client.Core.Enumeradores
{
    /// <summary>
    /// HTTP status codes the callers test an ApiResponse.StatusCode against. TimeOut is also the
    /// status of a request that got no answer in time.
    /// </summary>
    public enum ResponseStatusCode
    {
        Unauthorized = 401,
        Forbidden = 403,
        NotFound = 404,
        TimeOut = 408,
        InternalServerError = 500
    }
}
