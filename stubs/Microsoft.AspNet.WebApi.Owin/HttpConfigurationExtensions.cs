// Stands in for Microsoft.AspNet.WebApi.Owin (not served): only SuppressDefaultHostAuthentication,
// which makes every request start anonymous, whatever principal the host set.
using System.Net.Http;
using System.Security.Principal;
using System.Threading;
using System.Threading.Tasks;

namespace System.Web.Http
{
    public static class HttpConfigurationExtensions
    {
        public static void SuppressDefaultHostAuthentication(this HttpConfiguration configuration)
        {
            configuration.MessageHandlers.Insert(0, new PassiveAuthenticationMessageHandler());
        }

        private sealed class PassiveAuthenticationMessageHandler : DelegatingHandler
        {
            protected override Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken cancellationToken)
            {
                request.GetRequestContext().Principal = new GenericPrincipal(new GenericIdentity(string.Empty), new string[0]);
                return base.SendAsync(request, cancellationToken);
            }
        }
    }
}
