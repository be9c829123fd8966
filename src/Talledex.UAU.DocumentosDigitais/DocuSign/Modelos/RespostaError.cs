/*
 * Defines a serializable error payload with errors, type, title, status and detail members. The
 * Exception constructor fills it from a caught exception and fixes the status at 500. Because
 * EmitDefaultValue is false, null members and a zero status are left out of the output.
 */
namespace Talledex.UAU.DocumentosDigitais.DocuSign.Modelos
{
    using System;
    using System.Runtime.Serialization;

    [DataContract]
    public class RespostaError
    {
        #region Construtores

        public RespostaError() { }
        /// <summary>
        /// Fills title from the stack trace, which may be null, and detail from the message.
        /// </summary>
        public RespostaError(Exception ex)
        {
            type = ex.GetType().Name;
            title = ex.StackTrace;
            status = 500;
            detail = ex.Message;
        }

        #endregion

        #region Propriedades

        [DataMember(Name = "errors", EmitDefaultValue = false)]
        public string[] errors { get; set; }

        [DataMember(Name = "type", EmitDefaultValue = false)]
        public string type { get; set; }

        [DataMember(Name = "title", EmitDefaultValue = false)]
        public string title { get; set; }

        /// <summary>
        /// Because this is an int, a status of 0, as left by the parameterless constructor, is not
        /// serialized.
        /// </summary>
        [DataMember(Name = "status", EmitDefaultValue = false)]
        public int status { get; set; }

        [DataMember(Name = "detail", EmitDefaultValue = false)]
        public string detail { get; set; }

        #endregion
    }
}
