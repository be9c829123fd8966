// Stands in for Swashbuckle.Core: the [SwaggerResponse] annotation on actions and controllers.
using System;
using System.Net;

namespace Swashbuckle.Swagger.Annotations
{
    /// <summary>Documents one answer of an action: its status code, what it means and the type of its body.</summary>
    [AttributeUsage(AttributeTargets.Method | AttributeTargets.Class, AllowMultiple = true)]
    public class SwaggerResponseAttribute : Attribute
    {
        public SwaggerResponseAttribute(HttpStatusCode statusCode, string description = null, Type type = null)
        {
            StatusCode = (int)statusCode;
            Description = description;
            Type = type;
        }

        public int StatusCode { get; }
        public string Description { get; set; }
        public Type Type { get; set; }
    }
}
