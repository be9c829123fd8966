using System;

namespace Talledex.UAU.Dal.RabbitMQ.Common
{
    /// <summary>
    /// Outcome of a publish. Publish returns errors here instead of throwing them.
    /// </summary>
    public class UauPublishResult
    {
        public UauPublishResult()
        {
            Success = true;
            Error = null;
        }
        /// <summary>
        /// Any failing constructor marks Success false and keeps the exception for the caller.
        /// </summary>
        public UauPublishResult(Exception pError)
        {
            Error = pError;
            Success = false;
        }
        /// <summary>
        /// Resultado de identificação de sucesso
        /// </summary>
        public bool Success { get; set; }
        /// <summary>
        /// Erro eventualmente ocorrido
        /// </summary>
        public Exception Error { get; set; }
    }
}
