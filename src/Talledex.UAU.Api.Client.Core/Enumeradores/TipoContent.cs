namespace Talledex.UAU.Api.Client.Core.Enumeradores
{
    /// <summary>
    /// Format in which the body of a route is sent. The other spellings the callers use are the
    /// same values.
    /// </summary>
    public enum TipoContent
    {
        /// <summary>No format given: a string body goes as it is, an object as JSON.</summary>
        NO_DEFINED,
        /// <summary>application/json.</summary>
        JSON,
        /// <summary>application/xml.</summary>
        XML,
        /// <summary>application/x-www-form-urlencoded: the values go as form fields.</summary>
        FORMURLENCODED,
        /// <summary>multipart/form-data: the values go as form fields, the files as parts.</summary>
        FORMDATA,
        /// <summary>The body goes as it is (bytes, text or a single file), with the Content-Type header given.</summary>
        RAW,
        Json = JSON,
        Xml = XML,
        Form = FORMURLENCODED,
        UrlEncoded = FORMURLENCODED,
        RequireFormUrlEncoded = FORMURLENCODED,
        Multipart = FORMDATA
    }
}
