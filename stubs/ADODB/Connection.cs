// Stand-in for the ADODB COM library: Connection, Command and Parameter over System.Data.SqlClient.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Reflection;

namespace UAUADODB
{
    public class ConnectionClass : ADODB.Connection
    {
        private static readonly string[] KeyProperties = { "Data Source", "Initial Catalog", "User ID", "Password", "Integrated Security" };
        private string _connectionString = "";
        private SqlConnection _sql;
        private int _txLevel;
        private readonly Properties _properties = new Properties();
        private readonly Errors _errors = new Errors();

        public ConnectionClass() { CommandTimeout = 30; ConnectionTimeout = 15; CursorLocation = CursorLocationEnum.adUseServer; IsolationLevel = IsolationLevelEnum.adXactReadCommitted; }

        internal SqlConnection Sql => _sql;
        internal SqlTransaction Transaction { get; private set; }

        public string ConnectionString
        {
            get => _connectionString;
            set
            {
                _connectionString = value ?? "";
                var builder = new DbConnectionStringBuilder { ConnectionString = _connectionString };
                foreach (var key in KeyProperties)
                    if (builder.TryGetValue(key, out var propertyValue)) _properties[key].Value = propertyValue;
                if (builder.TryGetValue("Provider", out var provider)) Provider = Convert.ToString(provider);
            }
        }

        public string Provider { get; set; } = "";
        public int CommandTimeout { get; set; }
        public int ConnectionTimeout { get; set; }
        public CursorLocationEnum CursorLocation { get; set; }
        public IsolationLevelEnum IsolationLevel { get; set; }
        public string DefaultDatabase { get; set; } = "";
        public Properties Properties => _properties;
        public Errors Errors => _errors;

        public int State => _sql != null && _sql.State != ConnectionState.Closed ? (int)ObjectStateEnum.adStateOpen : (int)ObjectStateEnum.adStateClosed;

        /// <summary>
        /// The SqlClient form of the connection string: the OLE DB keys (Provider, OLE DB Services, ...)
        /// go, and the Data Source/Initial Catalog/User ID/Password properties set on the
        /// connection fill in what the string lacks.
        /// </summary>
        internal string SqlConnectionString()
        {
            var src = new DbConnectionStringBuilder { ConnectionString = _connectionString };
            foreach (var key in KeyProperties)
            {
                var value = _properties[key].Value;
                if (value != null && !src.ContainsKey(key)) src[key] = value;
            }
            var sqlBuilder = new SqlConnectionStringBuilder();
            foreach (string key in src.Keys)
            {
                if (key.Equals("provider", StringComparison.OrdinalIgnoreCase)) continue;
                try { sqlBuilder[key] = src[key]; } catch (ArgumentException) { } catch (FormatException) { }
            }
            if (!src.ContainsKey("Connect Timeout") && !src.ContainsKey("Connection Timeout")) sqlBuilder.ConnectTimeout = ConnectionTimeout;
            return sqlBuilder.ConnectionString;
        }

        public void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1)
        {
            if (!string.IsNullOrEmpty(ConnectionString)) this.ConnectionString = ConnectionString;
            if (!string.IsNullOrEmpty(UserID)) _properties["User ID"].Value = UserID;
            if (!string.IsNullOrEmpty(Password)) _properties["Password"].Value = Password;
            if (State == (int)ObjectStateEnum.adStateOpen) throw new InvalidOperationException("Operation is not allowed when the object is open.");
            try
            {
                var sqlConnectionString = SqlConnectionString();
                var builder = new SqlConnectionStringBuilder(sqlConnectionString);
                _properties["Data Source"].Value = builder.DataSource;
                _properties["Initial Catalog"].Value = builder.InitialCatalog;
                _properties["User ID"].Value = builder.UserID;
                _properties["Password"].Value = builder.Password;
                _sql = new SqlConnection(sqlConnectionString);
                _sql.Open();
            }
            catch (Exception ex) { _errors.Add(ex); throw; }
        }

        public void Close()
        {
            if (_sql == null) return;
            Transaction?.Dispose();
            Transaction = null;
            _txLevel = 0;
            _sql.Dispose();
            _sql = null;
        }

        public Recordset Execute(string CommandText, [System.Runtime.InteropServices.Optional] ref object RecordsAffected, int Options = -1)
        {
            var type = Options == (int)CommandTypeEnum.adCmdUnspecified ? CommandTypeEnum.adCmdText : (CommandTypeEnum)(Options & 0x30F);
            if (type == 0) type = CommandTypeEnum.adCmdText;
            var rs = Engine.Run(this, CommandText, type, new List<Parameter>(), CommandTimeout, out int affected);
            RecordsAffected = affected;
            return rs;
        }

        internal void EnsureOpen()
        {
            if (State != (int)ObjectStateEnum.adStateOpen) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
        }

        public int BeginTrans()
        {
            EnsureOpen();
            if (_txLevel == 0) Transaction = _sql.BeginTransaction(ToIsolation(IsolationLevel));
            return ++_txLevel;
        }

        public void CommitTrans()
        {
            if (_txLevel == 0) throw new InvalidOperationException("No transaction is active.");
            if (--_txLevel == 0) { Transaction.Commit(); Transaction.Dispose(); Transaction = null; }
        }

        public void RollbackTrans()
        {
            if (_txLevel == 0) throw new InvalidOperationException("No transaction is active.");
            _txLevel = 0;
            try { Transaction.Rollback(); } finally { Transaction.Dispose(); Transaction = null; }
        }

        public void Cancel() { }

        private static System.Data.IsolationLevel ToIsolation(IsolationLevelEnum level)
        {
            switch (level)
            {
                case IsolationLevelEnum.adXactReadUncommitted: return System.Data.IsolationLevel.ReadUncommitted;
                case IsolationLevelEnum.adXactRepeatableRead: return System.Data.IsolationLevel.RepeatableRead;
                case IsolationLevelEnum.adXactSerializable: return System.Data.IsolationLevel.Serializable;
                default: return System.Data.IsolationLevel.ReadCommitted;
            }
        }
    }

    // ADO's _Command and _Parameter, through which callers cast a command or parameter to reach
    // these members; classes, so that a file may also import them.
    public abstract class _Command
    {
        public abstract string CommandText { get; set; }
        public abstract CommandTypeEnum CommandType { get; set; }
        public abstract Parameters Parameters { get; }
    }

    public abstract class _Parameter
    {
        public abstract string Name { get; set; }
        public abstract ParameterDirectionEnum Direction { get; set; }
    }

    public class CommandClass : _Command, Command
    {
        private readonly Parameters _parameters = new Parameters();
        private readonly Properties _properties = new Properties();

        public Connection ActiveConnection { get; set; }
        public override string CommandText { get; set; } = "";
        public override CommandTypeEnum CommandType { get; set; } = CommandTypeEnum.adCmdUnknown;
        public int CommandTimeout { get; set; } = 30;
        public bool Prepared { get; set; }
        public bool NamedParameters { get; set; }
        public string Name { get; set; } = "";
        public int State => (int)ObjectStateEnum.adStateClosed;
        public override Parameters Parameters => _parameters;
        public Properties Properties => _properties;

        public Recordset Execute([System.Runtime.InteropServices.Optional] ref object RecordsAffected, [System.Runtime.InteropServices.Optional] ref object Parameters, int Options = -1)
        {
            if (Parameters is Array values)
                for (int i = 0; i < values.Length && i < _parameters.Count; i++) _parameters[i].Value = values.GetValue(i);
            var rs = Run(out int affected);
            RecordsAffected = affected;
            return rs;
        }

        internal RecordsetClass Run(out int affected)
        {
            var conn = ActiveConnection as ConnectionClass ?? throw new InvalidOperationException("The connection cannot be used to perform this operation. It is either closed or invalid in this context.");
            return Engine.Run(conn, CommandText, CommandType, _parameters.List, CommandTimeout, out affected);
        }

        public Parameter CreateParameter(string Name = "", DataTypeEnum Type = DataTypeEnum.adEmpty, ParameterDirectionEnum Direction = ParameterDirectionEnum.adParamInput, int Size = 0, object Value = null)
        {
            return new ParameterClass { Name = Name ?? "", Type = Type, Direction = Direction, Size = Size, Value = Value is Missing ? null : Value };
        }

        public void Cancel() { }
    }

    public class ParameterClass : _Parameter, ADODB.Parameter
    {
        private readonly Properties _properties = new Properties();
        public override string Name { get; set; } = "";
        public object Value { get; set; }
        public DataTypeEnum Type { get; set; }
        public override ParameterDirectionEnum Direction { get; set; } = ParameterDirectionEnum.adParamInput;
        public int Size { get; set; }
        public byte Precision { get; set; }
        public byte NumericScale { get; set; }
        public int Attributes { get; set; }
        public Properties Properties => _properties;
        public string ColumnName => (Name ?? "").TrimStart('@');
    }
}
