/*
 * Declares a severity scale and a logging contract with seven families (Debug, Information,
 * Warning, Trace, Sql, Critical, Error), each taking a message with an optional key and
 * parameters; Critical and Error can also take an Exception in place of the message. The only
 * state the contract exposes is the settable GerarLogUauEmArquivo flag, and it demands no order of
 * calls. No member of the interface takes or returns a LogLevel.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Helpers.Sistema
{
    /// <summary>
    /// Ordered by severity, so levels compare numerically from Trace (0) to None (6).
    /// </summary>
    public enum LogLevel
    {
        Trace = 0,
        Debug = 1,
        Information = 2,
        Warning = 3,
        Error = 4,
        Critical = 5,
        /// <summary>
        /// In a numeric comparison, a minimum of Warning (3) admits Warning, Error and Critical (3
        /// to 5), and None (6) sits above every other member.
        /// </summary>
        None = 6
    }

    /// <summary>
    /// Each level has the same overload set: message alone, then message with object[] or
    /// Dictionary parameters, optionally preceded by a key.
    /// </summary>
    public interface IUAULogger
    {
        /// <summary>
        /// The interface declares a getter and a setter, so any holder of an IUAULogger can change
        /// this flag.
        /// </summary>
        bool GerarLogUauEmArquivo { get; set; }

        /// <summary>
        /// A call with only a message binds here rather than to the params or Dictionary overloads,
        /// because it needs neither an expanded params array nor a default value.
        /// </summary>
        void LogDebug                   (string message);
        /// <summary>
        /// A literal null for parameters, or only message and key, makes the object[] and
        /// Dictionary overloads tie, and the call does not compile. Pass a typed argument.
        /// </summary>
        void LogDebug                   (string message, params System.Object[] parameters);
        /// <summary>
        /// A Dictionary&lt;string, object&gt; argument binds here instead of becoming one element
        /// of the object array, because the identity conversion beats the conversion to object.
        /// </summary>
        void LogDebug                   (string message, Dictionary<string, object> parameters = null);
        /// <summary>
        /// LogDebug("x", "k", 1) binds here with key "k" and parameters {1}, while LogDebug("x", 1)
        /// binds to the two-argument params overload with parameters {1}.
        /// </summary>
        void LogDebug                   (string message, string key, params System.Object[] parameters);
        void LogDebug                   (string message, string key, Dictionary<string, object> parameters = null);

        void LogInformation             (string message);
        void LogInformation             (string message, params System.Object[] parameters);
        void LogInformation             (string message, Dictionary<string, object> parameters = null);
        void LogInformation             (string message, string key, params System.Object[] parameters);
        void LogInformation             (string message, string key, Dictionary<string, object> parameters = null);

        void LogWarning                 (string message);
        void LogWarning                 (string message, params System.Object[] parameters);
        void LogWarning                 (string message, Dictionary<string, object> parameters = null);
        void LogWarning                 (string message, string key, params System.Object[] parameters);
        void LogWarning                 (string message, string key, Dictionary<string, object> parameters = null);

        void LogTrace                   (string message);
        void LogTrace                   (string message, params System.Object[] parameters);
        void LogTrace                   (string message, Dictionary<string, object> parameters = null);
        void LogTrace                   (string message, string key, params System.Object[] parameters);
        void LogTrace                   (string message, string key, Dictionary<string, object> parameters = null);

        /// <summary>
        /// Sql has no LogLevel member of its own, unlike Debug, Information, Warning, Trace,
        /// Critical and Error.
        /// </summary>
        void LogSql                     (string message);
        void LogSql                     (string message, params System.Object[] parameters);
        void LogSql                     (string message, Dictionary<string, object> parameters = null);
        void LogSql                     (string message, string key, params System.Object[] parameters);
        void LogSql                     (string message, string key, Dictionary<string, object> parameters = null);

        void LogCritical                (string message);
        void LogCritical                (string message, params System.Object[] parameters);
        void LogCritical                (string message, Dictionary<string, object> parameters = null);
        void LogCritical                (string message, string key, params System.Object[] parameters);
        void LogCritical                (string message, string key, Dictionary<string, object> parameters = null);
        /// <summary>
        /// There is no Exception-only overload for LogCritical, so LogCritical(ex) alone ties
        /// between the next two overloads. Pass parameters explicitly.
        /// </summary>
        void LogCritical                (Exception exception, params System.Object[] parameters);
        /// <summary>
        /// An Exception with a typed Dictionary argument binds here without ambiguity.
        /// </summary>
        void LogCritical                (Exception exception, Dictionary<string, object> parameters = null);
        /// <summary>
        /// With a string second argument, the string is taken as the key, since the
        /// string-to-string conversion beats string-to-object in the two-argument params overload.
        /// </summary>
        void LogCritical                (Exception exception, string key, params System.Object[] parameters);
        void LogCritical                (Exception exception, string key, Dictionary<string, object> parameters = null);

        void LogError                   (string message);
        void LogError                   (string message, params System.Object[] parameters);
        void LogError                   (string message, Dictionary<string, object> parameters = null);
        void LogError                   (string message, string key, params System.Object[] parameters);
        void LogError                   (string message, string key, Dictionary<string, object> parameters = null);
        /// <summary>
        /// LogError(ex) binds to this one-argument overload without any tie.
        /// </summary>
        void LogError                   (Exception exception);
        /// <summary>
        /// LogError(ex, 1, 2) binds here with parameters {1, 2}.
        /// </summary>
        void LogError                   (Exception exception, params System.Object[] parameters);
        void LogError                   (Exception exception, Dictionary<string, object> parameters = null);
        void LogError                   (Exception exception, string key, params System.Object[] parameters);
        /// <summary>
        /// As with the message overloads, passing both an Exception and a key with no further
        /// argument can tie this overload with the params one above it.
        /// </summary>
        void LogError                   (Exception exception, string key, Dictionary<string, object> parameters = null);
    }
}
