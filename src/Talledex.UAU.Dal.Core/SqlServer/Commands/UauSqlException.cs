/*
 * Wraps a SqlException so its errors can be compared, hashed and printed. The public constructor
 * keeps the whole exception and builds InnerException from its distinct errors, each wrapped
 * through the private single-error constructor. Every property reads the single error first, then
 * the whole exception, then falls back to -1 or an empty string. Because of that, Equals,
 * GetHashCode and ToString never meet a null string.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Text;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Core.SqlServer.Commands
{
    /// <summary>
    /// Wraps either a whole SqlException or one of its SqlErrors. Equality compares line, message,
    /// number, procedure, server and source.
    /// </summary>
    class UauSqlException : IEquatable<UauSqlException>
    {
        /// <summary>
        /// After construction, at most one of these two fields is non-null. Which one is set
        /// decides where each property reads from.
        /// </summary>
        private SqlError valueSqlError;
        private SqlException valueSqlMaster;

        private UauSqlException(SqlError value)
        {
            this.valueSqlError = value;
            this.valueSqlMaster = null;
        }

        public UauSqlException(SqlException value)
        {
            // This is set before the loop so that this.Equals below compares each error with the
            // whole exception's own values.
            this.valueSqlMaster = value;
            if (value?.Errors != null)
            {
                List<UauSqlException> lis = new List<UauSqlException>();
                foreach (System.Data.SqlClient.SqlError item in value.Errors)
                {
                    // An error whose six values match the wrapper itself is also skipped, so it is
                    // not printed twice by ToString.
                    var igua = new UauSqlException(item);
                    // Errors equal to one already kept are skipped, so repeated SQL messages are
                    // listed once.
                    if (lis.FindIndex(x => x.Equals(igua)) == -1)
                        if (!this.Equals(igua))
                            lis.Add(igua);
                }
                // For a null exception or null Errors, InnerException becomes an empty array; the
                // single-error wrappers leave it null.
                this.InnerException = lis.ToArray();
            }
            else
                this.InnerException = new UauSqlException[0];

            // This leaves the wrapper in whole-exception mode, so every property reads from
            // valueSqlMaster.
            this.valueSqlError = null;
            this.valueSqlMaster = value;
        }

        public SqlException Exception
        {
            get { return this.valueSqlMaster; }
        }

        public UauSqlException[] InnerException { get; private set; }

        public override bool Equals(object obj)
        {
            return Equals(obj as UauSqlException);
        }

        /// <summary>
        /// Two errors are equal when all six values hashed in GetHashCode match.
        /// </summary>
        public bool Equals(UauSqlException other)
        {
            if (other == null)
                return false;
            return LineNumber == other.LineNumber
                && Message == other.Message
                && Number == other.Number
                && Procedure == other.Procedure
                && Server == other.Server
                && Source == other.Source;
        }

        public int LineNumber
        {
            get
            {
                // -1 marks a missing line. ToString omits the line part when it sees -1.
                if (this.valueSqlError == null)
                    return this.valueSqlMaster?.LineNumber ?? -1;
                else
                    return this.valueSqlError.LineNumber;
            }
        }

        public int Number
        {
            get
            {
                if (this.valueSqlError == null)
                    return this.valueSqlMaster?.Number ?? -1;
                else
                    return this.valueSqlError.Number;
            }
        }

        public string Procedure
        {
            get
            {
                // Falling back to an empty string keeps Equals and the hash from comparing null
                // with an empty string.
                var value = this.valueSqlError?.Procedure;
                return value ?? this.valueSqlMaster?.Procedure ?? string.Empty;
            }
        }

        public string Server
        {
            get
            {
                var value = this.valueSqlError?.Server;
                return value ?? this.valueSqlMaster?.Server ?? string.Empty;
            }
        }

        public string Message
        {
            get
            {
                var value = this.valueSqlError?.Message;
                return value ?? this.valueSqlMaster?.Message ?? string.Empty;
            }
        }

        public string Source
        {
            get
            {
                var value = this.valueSqlError?.Source;
                return value ?? this.valueSqlMaster?.Source ?? string.Empty;
            }
        }

        /// <summary>
        /// For Number 547, Message "x" and LineNumber 3 with no source, server or procedure, the
        /// output is "Nro: 547 - Msg: x - Line: 3". Number is printed even when it is -1.
        /// </summary>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.AppendFormat("Nro: {0}", this.Number);
            if (!string.IsNullOrEmpty(this.Message))
                sb.AppendFormat(" - Msg: {0}", this.Message);
            if (this.LineNumber > -1)
                sb.AppendFormat(" - Line: {0}", this.LineNumber);
            if (!string.IsNullOrEmpty(this.Source))
                sb.AppendFormat(" - Source: {0}", this.Source);
            if (!string.IsNullOrEmpty(this.Server))
                sb.AppendFormat(" - Servidor: {0}", this.Server);
            if (!string.IsNullOrEmpty(this.Procedure))
                sb.AppendFormat(" - Procedimento: {0}", this.Procedure);
            // The null check matters because the inner wrappers have a null InnerException. Each
            // inner entry ends with a line break, and the first one continues the header line.
            if (this.InnerException != null && this.InnerException.Length > 0)
                for (int i = 0, max = this.InnerException.Length; i < max; i++)
                    sb.AppendLine(" | " + this.InnerException[i].ToString());

            return sb.ToString();
        }

        /// <summary>
        /// This hashes the same six values that Equals compares, so wrappers that are equal always
        /// produce equal hashes.
        /// </summary>
        public override int GetHashCode()
        {
            var hash = HashCode.Start;
            hash = hash.Hash(this.LineNumber);
            hash = hash.Hash(this.Message);
            hash = hash.Hash(this.Number);
            hash = hash.Hash(this.Procedure);
            hash = hash.Hash(this.Server);
            hash = hash.Hash(this.Source);
            return (int)hash;
        }
    }
}
