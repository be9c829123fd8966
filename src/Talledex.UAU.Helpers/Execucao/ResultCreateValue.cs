/*
 * Implements the mutable result that ResultValueEx hands out. The error and message lists stay
 * null until the first Add call, and that first call also moves StatusError or StatusAttention off
 * Null. AggregateResult starts the next step: it copies errors, messages, both pending statuses
 * and LoggerName into a new result of another content type, adds one to Order and resets Status to
 * Undefined. Errors and Messages return new arrays on each read.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Helpers.Execucao
{
    internal class ResultCreateValue<T> : IResultCreate<T>
    {
        private List<ResultError>   ErrorsValue { get; set; }
        private List<ResultMessage> MessagesValue { get; set; }

        /// <summary>
        /// Passing a value marks the result Sucesso at once; both pending statuses start Null.
        /// </summary>
        public ResultCreateValue(T value)
        {
            Content = value;

            Status          = StatusReturn.Sucesso;
            StatusAttention = StatusPendencia.Null;
            StatusError     = StatusPendencia.Null;
            ErrorsValue     = null;
            MessagesValue   = null;
        }

        /// <summary>
        /// Without a value, Status is Undefined until AddResultValid turns it into Sucesso.
        /// </summary>
        public ResultCreateValue() : this(default(T))
        {
            Status = StatusReturn.Undefined;
        }

        /// <summary>
        /// Works only from oldValue, not from this instance. Lists are copied, so later additions
        /// do not reach the old result, and a null list stays null.
        /// </summary>
        private static ResultCreateValue<TNew> CreateAnother<TNew>(IResultValue<T> oldValue)
        {
            var result = new ResultCreateValue<TNew>();

            if (oldValue.Errors != null)
            {
                result.ErrorsValue = new List<ResultError>();
                result.ErrorsValue.AddRange(oldValue.Errors);
            }

            result.StatusError = oldValue.StatusError;

            if (oldValue.Messages != null)
            {
                result.MessagesValue = new List<ResultMessage>();
                result.MessagesValue.AddRange(oldValue.Messages);
            }

            result.StatusAttention = oldValue.StatusAttention;

            // LoggerName is not part of IResultValue, so it is carried only when oldValue is this
            // same concrete type with the same T; otherwise it stays null.
            if (oldValue is ResultCreateValue<T> casted)
            {
                result.LoggerName = casted.LoggerName;
            }

            // A fresh result has Order 0, one aggregated from it has 1, and so on. Status is reset
            // even if the old step succeeded, so the new step needs AddResultValid to count as
            // Sucesso.
            result.Order  = oldValue.Order + 1;
            result.Status = StatusReturn.Undefined;

            return result;
        }

        public int              Order  { get; private set; }
        public T                Content { get; private set; }
        public StatusReturn     Status { get; set; }
        public StatusPendencia StatusAttention { get; set; }
        public StatusPendencia StatusError { get; set; }
        public ResultError[]    Errors => ErrorsValue?.ToArray();
        public ResultMessage[]  Messages => MessagesValue?.ToArray();
        public string           LoggerName { get; set; }

        public string GetMessages(string separator = "\n")
        {
            // With no messages this returns an empty string, not null.
            return Messages != null ? string.Join(separator, Messages.Select(x => x.Message).ToArray()) : string.Empty;
        }

        public void AddError(Exception exception, string additionalMessage, StatusPendencia status, string key, Type typeException)
        {
            if (ErrorsValue == null)
            {
                ErrorsValue = new List<ResultError>();

                // The status changes only when the list is first created, so a StatusError the
                // caller already set is kept, and later errors leave it alone.
                if (StatusError == StatusPendencia.Null)
                {
                    StatusError = StatusPendencia.Valido;
                }
            }

            // Errors are numbered from 1 in the order they are added: the third AddError gets 3.
            ErrorsValue.Add(ResultError.Create(ErrorsValue.Count + 1, additionalMessage, key, exception, typeException, status));
        }

        public void AddError(Exception exception, string additionalMessage = "", StatusPendencia status = StatusPendencia.Valido, string key = "")
        {
            AddError(exception, additionalMessage, status, key, typeof(Exception));
        }

        public void AddMessage(string message, StatusPendencia state = StatusPendencia.Valido, string key = "")
        {
            if (MessagesValue == null)
            {
                MessagesValue = new List<ResultMessage>();

                // Attention becomes Valido only if Status was already Sucesso when the first
                // message arrived; a first message added while Status is Undefined, before
                // AddResultValid, sets Invalido instead.
                if (StatusAttention == StatusPendencia.Null && Status == StatusReturn.Sucesso)
                {
                    StatusAttention = StatusPendencia.Valido;
                }
                else
                {
                    if (StatusAttention == StatusPendencia.Null)
                    {
                        StatusAttention = StatusPendencia.Invalido;
                    }
                }
            }   

            MessagesValue.Add(ResultMessage.Create(MessagesValue.Count + 1, key, message, state));
        }

        public void AddResultValid(T value)
        {
            // Only Undefined becomes Sucesso; any other status the caller set is kept, while
            // Content is always replaced.
            if (Status == StatusReturn.Undefined)
            {
                Status = StatusReturn.Sucesso;
            }

            Content = value;
        }

        public IResultCreate<TNew> AggregateResult<TNew>(IResultValue<T> oldValue, TNew newValueResult)
        {
            var valueReturn = AggregateResult<TNew>(oldValue);
            valueReturn.AddResultValid(newValueResult);
            return valueReturn;
        }

        public IResultCreate<TNew> AggregateResult<TNew>(IResultValue<T> oldValue)
        {
            return CreateAnother<TNew>(oldValue);
        }
    }
}
