/*
 * Implements the logger interface as thin overloads for each severity level. Each overload fills
 * its own arguments, passes null for the rest and calls ExecuteLogger. Entries go out only while
 * GerarLogUauEmArquivo is true; each one is then queued to a separate background worker through
 * FileLogger. Turning the flag on also resets FileLogger's file naming.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Helpers.Sistema;

namespace Talledex.UAU.Ambiente.Logger
{
    internal class UAULogger : IUAULogger
    {
        private bool valueGerarLogUauEmArquivo;
        /// <summary>
        /// Assigning true, even when the flag is already true, calls StartFile and creates the
        /// FileLogger singleton on first use. Assigning false only stops new entries; workers
        /// already started still write.
        /// </summary>
        public bool GerarLogUauEmArquivo
        {
            get { return this.valueGerarLogUauEmArquivo; }
            set {
                this.valueGerarLogUauEmArquivo = value;
                if (value)
                    FileLogger.FileAccess.StartFile();
            }
        }

        //Critical
        public void LogCritical(string message, object[] parameters = null)
        {
            // A call such as LogCritical("x") binds to the single-argument overload further down,
            // because C# prefers candidates that need no omitted optional parameters. A literal
            // null second argument fits the object[], Dictionary and string-key overloads alike,
            // so callers need a typed value.
            this.ExecuteLogger(UAULoggerType.Critical, message, null, parameters, null, null);
        }

        public void LogCritical(string message, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Critical, message, null, null, parameters, null);
        }

        public void LogCritical(string message, string key, object[] parameters = null)
        {
            // The key is written as "CHAVE : key" after the message. A null or empty key adds
            // nothing.
            this.ExecuteLogger(UAULoggerType.Critical, message, key, parameters, null, null);
        }

        public void LogCritical(string message, string key, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Critical, message, key, null, parameters, null);
        }

        public void LogCritical(Exception exception, object[] parameters = null)
        {
            // Exception overloads pass no message, so the line holds the severity, any key or
            // data, and then the exception summary, e.g. "Core.dll - Pedido - Salvar - Line: 42 -
            // message".
            this.ExecuteLogger(UAULoggerType.Critical, null, null, parameters, null, exception);
        }

        public void LogCritical(Exception exception, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Critical, null, null, null, parameters, exception);
        }

        public void LogCritical(Exception exception, string key, object[] parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Critical, null, key, parameters, null, exception);
        }

        public void LogCritical(Exception exception, string key, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Critical, null, key, null, parameters, exception);
        }

        //Critical
        public void LogCritical(string message)
        {
            // The no-parameter form still reaches ExecuteLogger, so the file flag gates it the
            // same way.
            this.ExecuteLogger(UAULoggerType.Critical, message, null, null, null, null);
        }

        //Debug
        public void LogDebug(string message, object[] parameters = null)
        {
            // Debug entries follow the same rules as Critical. Only the severity column differs,
            // and there are no exception overloads at this level.
            this.ExecuteLogger(UAULoggerType.Debug, message, null, parameters, null, null);
        }

        public void LogDebug(string message, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Debug, message, null, null, parameters, null);
        }

        public void LogDebug(string message, string key, object[] parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Debug, message, key, parameters, null, null);
        }

        public void LogDebug(string message, string key, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Debug, message, key, null, parameters, null);
        }

        //Debug sem parametros
        public void LogDebug(string message)
        {
            this.ExecuteLogger(UAULoggerType.Debug, message, null, null, null, null);
        }

        //Error
        public void LogError(string message, object[] parameters = null)
        {
            // Error is the only level besides Critical that accepts exceptions. It also has an
            // overload taking an exception alone.
            this.ExecuteLogger(UAULoggerType.Error, message, null, parameters, null, null);
        }

        public void LogError(string message, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Error, message, null, null, parameters, null);
        }

        public void LogError(string message, string key, object[] parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Error, message, key, parameters, null, null);
        }

        public void LogError(string message, string key, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Error, message, key, null, parameters, null);
        }

        public void LogError(Exception exception, object[] parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Error, null, null, parameters, null, exception);
        }

        public void LogError(Exception exception, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Error, null, null, null, parameters, exception);
        }

        public void LogError(Exception exception, string key, object[] parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Error, null, key, parameters, null, exception);
        }

        public void LogError(Exception exception, string key, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Error, null, key, null, parameters, exception);
        }

        //Error sem parametros
        public void LogError(string message)
        {
            this.ExecuteLogger(UAULoggerType.Error, message, null, null, null, null);
        }

        //Error sem parametros
        public void LogError(Exception exception)
        {
            // An exception with no key or data yields the severity column followed directly by the
            // exception summary.
            this.ExecuteLogger(UAULoggerType.Error, null, null, null, null, exception);
        }

        //Information
        public void LogInformation(string message, object[] parameters = null)
        {
            // Information overloads accept messages only. With dictionary data the line ends in "|
            // DADOS = [ ... ]".
            this.ExecuteLogger(UAULoggerType.Information, message, null, parameters, null, null);
        }

        public void LogInformation(string message, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Information, message, null, null, parameters, null);
        }

        public void LogInformation(string message, string key, object[] parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Information, message, key, parameters, null, null);
        }

        public void LogInformation(string message, string key, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Information, message, key, null, parameters, null);
        }

        //Information sem parametros
        public void LogInformation(string message)
        {
            this.ExecuteLogger(UAULoggerType.Information, message, null, null, null, null);
        }

        //Sql
        public void LogSql(string message, object[] parameters = null)
        {
            // Sql overloads take the statement as the message. Line breaks in it are flattened to
            // spaces when the line is built, so each statement stays on one line in the file.
            this.ExecuteLogger(UAULoggerType.Sql, message, null, parameters, null, null);
        }

        public void LogSql(string message, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Sql, message, null, null, parameters, null);
        }

        public void LogSql(string message, string key, object[] parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Sql, message, key, parameters, null, null);
        }

        public void LogSql(string message, string key, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Sql, message, key, null, parameters, null);
        }

        //Sql sem parametros
        public void LogSql(string message)
        {
            this.ExecuteLogger(UAULoggerType.Sql, message, null, null, null, null);
        }

        //Trace
        public void LogTrace(string message, object[] parameters = null)
        {
            // The dictionary form is what UAUEstrutura uses to trace the resolved folders and SQL
            // target.
            this.ExecuteLogger(UAULoggerType.Trace, message, null, parameters, null, null);
        }

        public void LogTrace(string message, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Trace, message, null, null, parameters, null);
        }

        public void LogTrace(string message, string key, object[] parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Trace, message, key, parameters, null, null);
        }

        public void LogTrace(string message, string key, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Trace, message, key, null, parameters, null);
        }

        //Trace sem parametros
        public void LogTrace(string message)
        {
            this.ExecuteLogger(UAULoggerType.Trace, message, null, null, null, null);
        }

        //Warning
        public void LogWarning(string message, object[] parameters = null)
        {
            // Warning overloads mirror the Information set: messages with optional key and data,
            // and no exception forms.
            this.ExecuteLogger(UAULoggerType.Warning, message, null, parameters, null, null);
        }

        public void LogWarning(string message, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Warning, message, null, null, parameters, null);
        }

        public void LogWarning(string message, string key, object[] parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Warning, message, key, parameters, null, null);
        }

        public void LogWarning(string message, string key, Dictionary<string, object> parameters = null)
        {
            this.ExecuteLogger(UAULoggerType.Warning, message, key, null, parameters, null);
        }

        //Warning sem parametros
        public void LogWarning(string message)
        {
            this.ExecuteLogger(UAULoggerType.Warning, message, null, null, null, null);
        }

        /// <summary>
        /// The flag is checked before any formatting, so nothing is built or queued while file
        /// logging is off. Formatting and writing happen later on the worker thread, not on the
        /// caller's thread.
        /// </summary>
        private void ExecuteLogger(UAULoggerType loggerType, string message, string key, object[] parameters, Dictionary<string,object> dictionary, Exception exception)
        {
            if (this.GerarLogUauEmArquivo)
                FileLogger.FileAccess.LogBackground(loggerType, message, key, parameters, dictionary, exception);
        }
    }
}
