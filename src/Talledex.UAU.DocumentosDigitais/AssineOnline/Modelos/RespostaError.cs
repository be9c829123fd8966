/*
 * Error body with an errors list, type, title, status and detail. It can be created empty or built
 * from an exception.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System;
    using System.Runtime.Serialization;

    [DataContract]
    public class RespostaError
    {
        [DataMember(Name = "errors", EmitDefaultValue = false)]
        public string[] errors { get; set; }

        [DataMember(Name = "type", EmitDefaultValue = false)]
        public string type { get; set; }

        [DataMember(Name = "title", EmitDefaultValue = false)]
        public string title { get; set; }

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public int status { get; set; }

        [DataMember(Name = "detail", EmitDefaultValue = false)]
        public string detail { get; set; }


        public RespostaError() { }

        /// <summary>
        /// Copies the exception's runtime type name into type, its stack trace into title, 500 into
        /// status and its message into detail. errors stays null and is omitted. An exception that
        /// was never thrown has a null StackTrace, so title is omitted as well.
        /// </summary>
        public RespostaError(Exception ex)
        {
            // ex must not be null, because ex.GetType() would throw.
            this.type = ex.GetType().Name;
            this.title = ex.StackTrace;
            this.status = 500;
            this.detail = ex.Message;
        }

    }
}
