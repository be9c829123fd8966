// Stands in for Swashbuckle.Core: the handlers of the "swagger/docs" and "swagger/ui" routes.
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Threading;
using System.Threading.Tasks;

namespace Swashbuckle.Application
{
    internal static class SwaggerRoot
    {
        /// <summary>The application's root address, as the request reached it.</summary>
        internal static string Of(HttpRequestMessage request)
        {
            var virtualPathRoot = request.GetRequestContext()?.VirtualPathRoot ?? request.GetConfiguration()?.VirtualPathRoot ?? "/";
            return request.RequestUri.GetLeftPart(System.UriPartial.Authority) + "/" + virtualPathRoot.Trim('/') + (virtualPathRoot.Trim('/').Length > 0 ? "/" : "");
        }
    }

    internal sealed class SwaggerDocsHandler : HttpMessageHandler
    {
        private readonly SwaggerGenerator generator;

        internal SwaggerDocsHandler(SwaggerGenerator generator)
        {
            this.generator = generator;
        }

        protected override Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken cancellationToken)
        {
            var apiVersion = request.GetRouteData()?.Values["apiVersion"]?.ToString();
            var document = generator.GetSwagger(SwaggerRoot.Of(request), apiVersion);
            if (document == null)
                return Task.FromResult(request.CreateErrorResponse(HttpStatusCode.NotFound, $"There is no Swagger document for the version '{apiVersion}'."));
            var response = request.CreateResponse(HttpStatusCode.OK);
            response.Content = new StringContent(generator.Serialize(document), Encoding.UTF8, "application/json");
            return Task.FromResult(response);
        }
    }

    internal sealed class SwaggerUiHandler : HttpMessageHandler
    {
        private readonly SwaggerGenerator generator;
        private readonly SwaggerUiConfig config;

        internal SwaggerUiHandler(SwaggerGenerator generator, SwaggerUiConfig config)
        {
            this.generator = generator;
            this.config = config;
        }

        protected override Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken cancellationToken)
        {
            var root = SwaggerRoot.Of(request);
            var urls = generator.Versions.Select(v => new { name = v.Value.title ?? v.Key, url = root + "swagger/docs/" + v.Key }).ToList();
            if (!config.DiscoveryUrlSelector) urls = urls.Take(1).ToList();
            var title = WebUtility.HtmlEncode(config.Title);

            var html = new StringBuilder();
            html.Append("<!DOCTYPE html>\n<html>\n<head>\n<meta charset=\"utf-8\">\n<title>").Append(title).Append("</title>\n</head>\n<body>\n");
            html.Append("<h1>").Append(title).Append("</h1>\n<form>\n<select id=\"doc\">\n");
            foreach (var url in urls)
                html.Append("<option value=\"").Append(WebUtility.HtmlEncode(url.url)).Append("\">").Append(WebUtility.HtmlEncode(url.name)).Append(" - ").Append(WebUtility.HtmlEncode(url.url)).Append("</option>\n");
            html.Append("</select>\n</form>\n<ul>\n");
            foreach (var url in urls)
                html.Append("<li><a href=\"").Append(WebUtility.HtmlEncode(url.url)).Append("\">").Append(WebUtility.HtmlEncode(url.url)).Append("</a></li>\n");
            html.Append("</ul>\n<table id=\"ops\" border=\"1\" cellpadding=\"4\"></table>\n");
            html.Append(@"<script>
function show(url) {
  var table = document.getElementById('ops');
  table.innerHTML = '';
  var request = new XMLHttpRequest();
  request.onload = function () {
    var doc = JSON.parse(request.responseText);
    var methods = ['get', 'put', 'post', 'delete', 'options', 'head', 'patch'];
    Object.keys(doc.paths || {}).forEach(function (path) {
      methods.forEach(function (method) {
        var op = doc.paths[path][method];
        if (!op) return;
        var row = table.insertRow(-1);
        row.insertCell(-1).textContent = method.toUpperCase();
        row.insertCell(-1).textContent = path;
        row.insertCell(-1).textContent = op.summary || '';
      });
    });
  };
  request.open('GET', url);
  request.send();
}
var select = document.getElementById('doc');
select.onchange = function () { show(select.value); };
if (select.value) show(select.value);
</script>
</body>
</html>
");
            var response = request.CreateResponse(HttpStatusCode.OK);
            response.Content = new StringContent(html.ToString(), Encoding.UTF8, "text/html");
            return Task.FromResult(response);
        }
    }
}
