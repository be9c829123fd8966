using System;

namespace Talledex.UAU.Dal.RabbitMQ.Common
{
    /// <summary>
    /// Outcome of a read. ValueResult holds meaningful data only when Success is true.
    /// </summary>
    public class UauReceivedResult<T>
    {
        private readonly T valueResult;
        public UauReceivedResult(T pValueResult)
        {
            valueResult = pValueResult;
            Success = true;
            Error = null;
        }
        /// <summary>
        /// On failure ValueResult is default(T). For reference types this is null, so callers must
        /// check Success first.
        /// </summary>
        public UauReceivedResult(Exception pError)
        {
            valueResult = default(T);
            Success = false;
            Error = pError;
        }

        /// <summary>
        /// Resultado da recepção
        /// </summary>
        public T ValueResult { get { return valueResult; } }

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
