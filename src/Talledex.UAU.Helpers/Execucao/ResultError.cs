/*
 * Holds one error record: an id, a key, the caught exception and its type, a pending status and an
 * extra message. Outside this assembly it can only be read, because the constructor is private and
 * the setters are internal.
 */
using System;

namespace Talledex.UAU.Helpers.Execucao {
    public class ResultError {
        /// <summary>
        /// Copies each argument into the matching property without checks, so null values are
        /// stored as given.
        /// </summary>
        internal static ResultError Create(int pId, string pAdditionalMessage, string pKey, Exception pException, Type pTypeException, StatusPendencia pStatus) {
            return new ResultError(pId, pAdditionalMessage, pKey, pException, pTypeException, pStatus);
        }

        private ResultError(int pId, string pAdditionalMessage, string pKey, Exception pException, Type pTypeException, StatusPendencia pStatus) {
            Id = pId;
            Key = pKey;
            Exception = pException;
            TypeException = pTypeException;
            Status = pStatus;
            AdditionalMessage = pAdditionalMessage;
        }

        public int Id { get; internal set; }
        public string Key { get; internal set; }
        public Exception Exception { get; internal set; }
        public Type TypeException { get; internal set; }
        public StatusPendencia Status { get; internal set; }
        public string AdditionalMessage { get; internal set; }
    }
}
