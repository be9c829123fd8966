/*
 * Extends the read-only result with the writes a step needs: setting content, adding messages and
 * errors with a severity and a key, and aggregating into a result of another content type.
 */
using System;

namespace Talledex.UAU.Helpers.Execucao
{
    public interface IResultCreate<T> : IResultValue<T>
    {
        void AddResultValid(T value);
        void AddMessage(string message, StatusPendencia state = StatusPendencia.Valido, string key = "");
        /// <summary>
        /// The Type argument is stored with the error; the shorter overload passes
        /// typeof(Exception).
        /// </summary>
        void AddError(Exception exception, string additionalMessage, StatusPendencia status, string key, Type typeException);
        void AddError(Exception exception, string additionalMessage = "", StatusPendencia status = StatusPendencia.Valido, string key = "");

        IResultCreate<TNew> AggregateResult<TNew>(IResultValue<T> oldValue, TNew newValueResult);
        IResultCreate<TNew> AggregateResult<TNew>(IResultValue<T> oldValue);

        string              LoggerName { get; set; }
        StatusReturn        Status { get; set; }
        StatusPendencia     StatusAttention { get; set; }
        StatusPendencia     StatusError { get; set; }
    }
}
