// Stand-in for the ADODB COM library: Recordset and Field. The rows are held in a DataTable;
// Filter and Sort pick and order the rows walked, and the rows changed are written back through
// SqlClient by Update (immediate locks) or UpdateBatch (batch lock).
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Reflection;

namespace UAUADODB
{
    // ADO's _Recordset, through which callers cast a recordset to reach its members; every
    // recordset is one. A class (RecordsetClass adds nothing to it), so that a file may also
    // import it.
    public abstract class _Recordset : ADODB.Recordset
    {
        private List<DataRow> _view = new List<DataRow>();
        private int _pos;
        private bool _open;
        private object _filter = "";
        private string _sort = "";
        private ConnectionClass _conn;
        private SqlCommand _sourceCommand;
        private Queue<DataTable> _more = new Queue<DataTable>();
        private readonly Properties _properties = new Properties();
        private readonly Fields _fields;

        protected _Recordset()
        {
            Table = new DataTable();
            _fields = new Fields(this);
            CursorType = CursorTypeEnum.adOpenForwardOnly;
            LockType = LockTypeEnum.adLockReadOnly;
            CursorLocation = CursorLocationEnum.adUseServer;
        }

        internal DataTable Table { get; private set; }

        /// <summary>Fills the recordset with rows a command read; further result sets wait for NextRecordset.</summary>
        internal void Load(ConnectionClass conn, List<DataTable> tables, SqlCommand source)
        {
            _conn = conn;
            _sourceCommand = source;
            _more = new Queue<DataTable>(tables);
            Table = _more.Count > 0 ? _more.Dequeue() : new DataTable();
            _open = tables.Count > 0;
            _filter = "";
            _sort = "";
            Rebuild();
        }

        // ---- position -------------------------------------------------------------------------

        private bool PendingFilter => _filter is FilterGroupEnum || (_filter is int number && number != (int)FilterGroupEnum.adFilterNone);

        private bool Visible(DataRow row)
        {
            if (row.RowState == DataRowState.Detached) return false;
            return row.RowState != DataRowState.Deleted || PendingFilter;
        }

        internal void Rebuild()
        {
            var rows = new List<DataRow>();
            int group = _filter is FilterGroupEnum filterGroup ? (int)filterGroup : _filter is int number ? number : (int)FilterGroupEnum.adFilterNone;
            string expr = _filter as string ?? "";
            if (group == (int)FilterGroupEnum.adFilterPendingRecords || group == (int)FilterGroupEnum.adFilterAffectedRecords)
            {
                var view = new DataView(Table, "", "", DataViewRowState.Added | DataViewRowState.ModifiedCurrent | DataViewRowState.Deleted);
                foreach (DataRowView rowView in view) rows.Add(rowView.Row);
            }
            else if (expr.Trim().Length > 0 || (_sort ?? "").Trim().Length > 0)
            {
                var view = new DataView(Table, expr, _sort ?? "", DataViewRowState.CurrentRows);
                foreach (DataRowView rowView in view) rows.Add(rowView.Row);
            }
            else
                foreach (DataRow row in Table.Rows) if (row.RowState != DataRowState.Deleted) rows.Add(row);
            _view = rows;
            _pos = 0;
            SkipForward();
        }

        private void SkipForward() { while (_pos < _view.Count && !Visible(_view[_pos])) _pos++; }
        private void SkipBackward() { while (_pos >= 0 && _pos < _view.Count && !Visible(_view[_pos])) _pos--; }

        internal DataRow Current
        {
            get
            {
                if (_pos < 0 || _pos >= _view.Count) throw new InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
                return _view[_pos];
            }
        }

        public bool EOF => !_open || _pos >= _view.Count || _view.Count == 0;
        public bool BOF => !_open || _pos < 0 || _view.Count == 0;

        public int RecordCount
        {
            get
            {
                if (!_open) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
                int count = 0;
                foreach (var row in _view) if (Visible(row)) count++;
                return count;
            }
        }

        public void MoveNext() { if (_pos < _view.Count) _pos++; SkipForward(); }
        public void MovePrevious() { if (_pos >= 0) _pos--; SkipBackward(); }
        public void MoveFirst() { _pos = 0; SkipForward(); }
        public void MoveLast() { _pos = _view.Count - 1; SkipBackward(); }

        public void Move(int NumRecords, object Start = null)
        {
            if (Start is BookmarkEnum first && first == BookmarkEnum.adBookmarkFirst) _pos = 0;
            else if (Start is BookmarkEnum last && last == BookmarkEnum.adBookmarkLast) _pos = _view.Count - 1;
            else if (Start is DataRow row) _pos = _view.IndexOf(row);
            _pos = Math.Max(-1, Math.Min(_view.Count, _pos + NumRecords));
        }

        public object Bookmark
        {
            get => Current;
            set
            {
                int i = _view.IndexOf(value as DataRow);
                if (i < 0) throw new ArgumentException("The bookmark is not valid for this recordset.");
                _pos = i;
            }
        }

        public int AbsolutePosition
        {
            get => EOF ? (int)PositionEnum.adPosEOF : BOF ? (int)PositionEnum.adPosBOF : _pos + 1;
            set { _pos = value - 1; }
        }

        public int PageSize { get; set; } = 10;
        public int PageCount => PageSize <= 0 ? -1 : (RecordCount + PageSize - 1) / PageSize;
        public int MaxRecords { get; set; }

        public object Filter
        {
            get => _filter;
            set { _filter = value is Missing || value == null ? "" : value; if (_open) Rebuild(); }
        }

        public string Sort
        {
            get => _sort;
            set { _sort = value ?? ""; if (_open) Rebuild(); }
        }

        public void Find(string Criteria, int SkipRecords = 0, SearchDirectionEnum SearchDirection = SearchDirectionEnum.adSearchForward, object Start = null)
        {
            var hits = new HashSet<DataRow>(Table.Select(Criteria));
            int step = SearchDirection == SearchDirectionEnum.adSearchBackward ? -1 : 1;
            if (Start is DataRow row) _pos = _view.IndexOf(row);
            else if (Start is BookmarkEnum first && first == BookmarkEnum.adBookmarkFirst) _pos = 0;
            else if (Start is BookmarkEnum last && last == BookmarkEnum.adBookmarkLast) _pos = _view.Count - 1;
            for (_pos += SkipRecords * step; _pos >= 0 && _pos < _view.Count; _pos += step)
                if (Visible(_view[_pos]) && hits.Contains(_view[_pos])) return;
            _pos = step > 0 ? _view.Count : -1;
        }

        // ---- fields ---------------------------------------------------------------------------

        public Fields Fields => _fields;
        public Field this[object Index] => _fields[Index];

        public int Status
        {
            get
            {
                if (EOF || BOF) return (int)RecordStatusEnum.adRecOK;
                switch (Current.RowState)
                {
                    case DataRowState.Added: return (int)RecordStatusEnum.adRecNew;
                    case DataRowState.Modified: return (int)RecordStatusEnum.adRecModified;
                    case DataRowState.Deleted: return (int)RecordStatusEnum.adRecDeleted;
                    case DataRowState.Unchanged: return (int)RecordStatusEnum.adRecUnmodified;
                    default: return (int)RecordStatusEnum.adRecOK;
                }
            }
        }

        public EditModeEnum EditMode { get; private set; }

        // ---- state ----------------------------------------------------------------------------

        public int State => _open ? (int)ObjectStateEnum.adStateOpen : (int)ObjectStateEnum.adStateClosed;
        public object Source { get; set; }
        public CursorTypeEnum CursorType { get; set; }
        public LockTypeEnum LockType { get; set; }
        public CursorLocationEnum CursorLocation { get; set; }
        public Properties Properties => _properties;

        public object ActiveConnection
        {
            get => _conn;
            set
            {
                if (value is string connectionString) { var connection = new ConnectionClass(); connection.Open(connectionString); _conn = connection; }
                else _conn = value as ConnectionClass;
            }
        }

        /// <summary>
        /// Opens the rows of Source: an SQL text or table name (run on ActiveConnection), a Command,
        /// or nothing, which opens the fields appended so far as an empty recordset held in memory.
        /// </summary>
        public void Open([System.Runtime.InteropServices.Optional] object Source, [System.Runtime.InteropServices.Optional] object ActiveConnection, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified, LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1)
        {
            if (_open) throw new InvalidOperationException("Operation is not allowed when the object is open.");
            if (CursorType != CursorTypeEnum.adOpenUnspecified) this.CursorType = CursorType;
            if (LockType != LockTypeEnum.adLockUnspecified) this.LockType = LockType;
            if (Source is Missing || Source == null) Source = this.Source;
            if (!(ActiveConnection is Missing) && ActiveConnection != null) this.ActiveConnection = ActiveConnection;
            if (Source is Missing || Source == null || (Source is string sourceText && sourceText.Length == 0))
            {
                _open = true;
                Rebuild();
                return;
            }
            this.Source = Source;
            RecordsetClass filled;
            if (Source is CommandClass cmd)
            {
                if (cmd.ActiveConnection == null) cmd.ActiveConnection = _conn;
                filled = cmd.Run(out _);
            }
            else
            {
                if (_conn == null) throw new InvalidOperationException("The connection cannot be used to perform this operation. It is either closed or invalid in this context.");
                var type = Options == (int)CommandTypeEnum.adCmdUnspecified ? CommandTypeEnum.adCmdText : (CommandTypeEnum)(Options & 0x30F);
                filled = Engine.Run(_conn, Convert.ToString(Source), type, new List<Parameter>(), _conn.CommandTimeout, out _);
            }
            var tables = new List<DataTable> { filled.Table };
            tables.AddRange(filled._more);
            Load(filled._conn, tables, filled._sourceCommand);
            _open = true;
        }

        public void Close()
        {
            if (!_open) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
            _open = false;
            _view = new List<DataRow>();
            Table = Table.Clone();
        }

        public void Requery(int Options = -1)
        {
            if (_sourceCommand == null || _conn == null) { Rebuild(); return; }
            var tables = new List<DataTable>();
            _sourceCommand.Connection = _conn.Sql;
            _sourceCommand.Transaction = _conn.Transaction;
            using (var reader = _sourceCommand.ExecuteReader())
                do { if (reader.FieldCount > 0) tables.Add(Engine.Read(reader)); } while (reader.NextResult());
            Table = tables.Count > 0 ? tables[0] : new DataTable();
            Rebuild();
        }

        public Recordset NextRecordset([System.Runtime.InteropServices.Optional] ref object RecordsAffected)
        {
            if (_more.Count == 0) return null;
            var rs = new RecordsetClass();
            rs.Load(_conn, new List<DataTable>(_more), null);
            return rs;
        }

        /// <summary>A second recordset over the same rows: changes made through one show in the other.</summary>
        public Recordset Clone(LockTypeEnum LockType = LockTypeEnum.adLockUnspecified)
        {
            var rs = new RecordsetClass { Table = Table, _open = _open, _conn = _conn, _sourceCommand = _sourceCommand, CursorType = CursorType, LockType = LockType == LockTypeEnum.adLockUnspecified ? this.LockType : LockType, CursorLocation = CursorLocation };
            rs.Rebuild();
            return rs;
        }

        public void Save([System.Runtime.InteropServices.Optional] object Destination, PersistFormatEnum PersistFormat = PersistFormatEnum.adPersistADTG)
        {
            if (Destination is string path)
            {
                if (string.IsNullOrEmpty(Table.TableName)) Table.TableName = "Recordset";
                Table.WriteXml(path, XmlWriteMode.WriteSchema);
            }
            else if (Destination is StreamClass stream)
            {
                if (string.IsNullOrEmpty(Table.TableName)) Table.TableName = "Recordset";
                stream.Buffer.SetLength(0);
                Table.WriteXml(stream.Buffer, XmlWriteMode.WriteSchema);
            }
        }

        // ---- changes --------------------------------------------------------------------------

        private bool Immediate => LockType == LockTypeEnum.adLockOptimistic || LockType == LockTypeEnum.adLockPessimistic;

        public void AddNew([System.Runtime.InteropServices.Optional] object FieldList, [System.Runtime.InteropServices.Optional] object Values)
        {
            if (!_open) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
            var row = Table.NewRow();
            Table.Rows.Add(row);
            _view.Add(row);
            _pos = _view.Count - 1;
            EditMode = EditModeEnum.adEditAdd;
            SetValues(FieldList, Values);
        }

        private void SetValues(object fieldList, object values)
        {
            if (fieldList is Missing || fieldList == null) return;
            if (fieldList is Array names)
            {
                var vals = (Array)values;
                for (int i = 0; i < names.Length; i++) _fields[names.GetValue(i)].Value = vals.GetValue(i);
            }
            else _fields[fieldList].Value = values;
        }

        public void Update([System.Runtime.InteropServices.Optional] object Fields, [System.Runtime.InteropServices.Optional] object Values)
        {
            SetValues(Fields, Values);
            var row = Current;
            EditMode = EditModeEnum.adEditNone;
            if (Immediate && _conn != null && _sourceCommand != null) WriteBack(new[] { row });
        }

        public void CancelUpdate()
        {
            if (EOF || BOF) return;
            var row = Current;
            if (EditMode == EditModeEnum.adEditAdd) { row.Table.Rows.Remove(row); _view.RemoveAt(_pos); }
            else if (EditMode != EditModeEnum.adEditNone) row.RejectChanges();
            EditMode = EditModeEnum.adEditNone;
        }

        public void Delete(AffectEnum AffectRecords = AffectEnum.adAffectCurrent)
        {
            foreach (var row in Affected(AffectRecords))
            {
                if (row.RowState == DataRowState.Deleted || row.RowState == DataRowState.Detached) continue;
                row.Delete();
                if (Immediate && _conn != null && _sourceCommand != null && row.RowState == DataRowState.Deleted) WriteBack(new[] { row });
            }
        }

        public void UpdateBatch(AffectEnum AffectRecords = AffectEnum.adAffectAll)
        {
            var rows = new List<DataRow>();
            foreach (var row in Affected(AffectRecords))
                if (row.RowState == DataRowState.Added || row.RowState == DataRowState.Modified || row.RowState == DataRowState.Deleted) rows.Add(row);
            if (_conn != null && _sourceCommand != null && _conn.State == (int)ObjectStateEnum.adStateOpen) WriteBack(rows.ToArray());
            else foreach (var row in rows) row.AcceptChanges();
        }

        public void CancelBatch(AffectEnum AffectRecords = AffectEnum.adAffectAll)
        {
            foreach (var row in Affected(AffectRecords))
                if (row.RowState != DataRowState.Unchanged && row.RowState != DataRowState.Detached) row.RejectChanges();
        }

        private IEnumerable<DataRow> Affected(AffectEnum affect)
        {
            if (affect == AffectEnum.adAffectCurrent) return new[] { Current };
            var list = new List<DataRow>();
            foreach (var row in affect == AffectEnum.adAffectGroup ? _view : new List<DataRow>(Table.Rows.Cast())) list.Add(row);
            return list;
        }

        /// <summary>Writes the changed rows to the table the source command reads, in the connection's transaction.</summary>
        private void WriteBack(DataRow[] rows)
        {
            if (rows.Length == 0) return;
            _conn.EnsureOpen();
            var select = _sourceCommand.Clone();
            select.Connection = _conn.Sql;
            select.Transaction = _conn.Transaction;
            using (var adapter = new SqlDataAdapter(select))
            using (var builder = new SqlCommandBuilder(adapter))
            {
                adapter.InsertCommand = builder.GetInsertCommand(true);
                adapter.UpdateCommand = builder.GetUpdateCommand(true);
                adapter.DeleteCommand = builder.GetDeleteCommand(true);
                foreach (var command in new[] { adapter.InsertCommand, adapter.UpdateCommand, adapter.DeleteCommand }) command.Transaction = _conn.Transaction;
                adapter.Update(rows);
            }
        }

        /// <summary>Refreshes the current row from the "Resync Command" property, when one is set.</summary>
        public void Resync(AffectEnum AffectRecords = AffectEnum.adAffectAll, ResyncEnum ResyncValues = ResyncEnum.adResyncAllValues)
        {
            var text = _properties["Resync Command"].Value as string;
            if (string.IsNullOrEmpty(text) || _conn == null || EOF || BOF) return;
            var fresh = Engine.Run(_conn, text, CommandTypeEnum.adCmdText, new List<Parameter>(), _conn.CommandTimeout, out _);
            if (fresh.Table.Rows.Count == 0) return;
            var row = Current;
            foreach (DataColumn column in fresh.Table.Columns)
                if (Table.Columns.Contains(column.ColumnName)) row[column.ColumnName] = fresh.Table.Rows[0][column];
            row.AcceptChanges();
        }
    }

    // The class that New Recordset creates.
    public class RecordsetClass : _Recordset
    {
    }

    // The class that New Record creates (ADO's Record object); no caller reaches a member of it.
    public class RecordClass
    {
    }

    /// <summary>A recordset whose cursor is the client's (adUseClient).</summary>
    public class rsClient : RecordsetClass
    {
        public rsClient() { CursorLocation = CursorLocationEnum.adUseClient; }
    }

    internal static class RowsExtensions
    {
        public static IEnumerable<DataRow> Cast(this DataRowCollection rows) { foreach (DataRow row in rows) yield return row; }
    }

    public class FieldClass : ADODB.Field
    {
        private readonly _Recordset _rs;
        private readonly int _index;
        private readonly Properties _properties = new Properties();

        internal FieldClass(_Recordset rs, int index) { _rs = rs; _index = index; }

        private DataColumn Column => _rs.Table.Columns[_index];

        public string Name => Column.ColumnName;

        public object Value
        {
            get
            {
                var row = _rs.Current;
                if (row.RowState == DataRowState.Detached) return DBNull.Value;
                return row.RowState == DataRowState.Deleted ? row[_index, DataRowVersion.Original] : row[_index];
            }
            set
            {
                var row = _rs.Current;
                object newValue = value == null || value is Missing ? DBNull.Value : value;
                if (newValue != DBNull.Value && Column.DataType != typeof(object) && newValue.GetType() != Column.DataType)
                    newValue = Column.DataType == typeof(Guid) ? new Guid(Convert.ToString(newValue)) : Convert.ChangeType(newValue, Column.DataType);
                row[_index] = newValue;
            }
        }

        public object OriginalValue
        {
            get
            {
                var row = _rs.Current;
                return row.HasVersion(DataRowVersion.Original) ? row[_index, DataRowVersion.Original] : DBNull.Value;
            }
        }

        public object UnderlyingValue => OriginalValue;

        public DataTypeEnum Type => Column.ExtendedProperties["adType"] is DataTypeEnum type ? type : TypeMap.FromClr(Column.DataType);

        public int DefinedSize
        {
            get => Column.MaxLength > 0 ? Column.MaxLength : Column.ExtendedProperties["size"] is int size ? size : 0;
            set { }
        }

        public int ActualSize
        {
            get
            {
                var value = Value;
                return value is string text ? text.Length : value is byte[] bytes ? bytes.Length : value == DBNull.Value ? 0 : DefinedSize;
            }
        }

        public byte Precision { get; set; }
        public byte NumericScale { get; set; }

        public int Attributes
        {
            get => (int)FieldAttributeEnum.adFldUpdatable | (Column.ExtendedProperties["nullable"] is bool nullable && !nullable ? 0 : (int)(FieldAttributeEnum.adFldIsNullable | FieldAttributeEnum.adFldMayBeNull));
            set { }
        }

        public Properties Properties => _properties;
    }
}
