// Stand-in for the ADODB COM library: its object interfaces. As in a COM interop library, each
// interface names the class that New creates (CoClass), so "New Recordset" and "New RecordsetClass"
// both work and every object can be used through either name.
using System;
using System.Runtime.InteropServices;

namespace UAUADODB
{
    [ComImport, Guid("B7A5C1E0-2D47-4C4E-9A0B-3F6D1E2C4A01"), CoClass(typeof(ConnectionClass))]
    public interface Connection
    {
        string ConnectionString { get; set; }
        string Provider { get; set; }
        int CommandTimeout { get; set; }
        int ConnectionTimeout { get; set; }
        CursorLocationEnum CursorLocation { get; set; }
        IsolationLevelEnum IsolationLevel { get; set; }
        string DefaultDatabase { get; set; }
        int State { get; }
        Properties Properties { get; }
        Errors Errors { get; }
        void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1);
        void Close();
        Recordset Execute(string CommandText, [Optional] ref object RecordsAffected, int Options = -1);
        int BeginTrans();
        void CommitTrans();
        void RollbackTrans();
        void Cancel();
    }

    [ComImport, Guid("B7A5C1E0-2D47-4C4E-9A0B-3F6D1E2C4A02"), CoClass(typeof(CommandClass))]
    public interface Command
    {
        Connection ActiveConnection { get; set; }
        string CommandText { get; set; }
        CommandTypeEnum CommandType { get; set; }
        int CommandTimeout { get; set; }
        bool Prepared { get; set; }
        bool NamedParameters { get; set; }
        string Name { get; set; }
        int State { get; }
        Parameters Parameters { get; }
        Properties Properties { get; }
        Recordset Execute([Optional] ref object RecordsAffected, [Optional] ref object Parameters, int Options = -1);
        Parameter CreateParameter(string Name = "", DataTypeEnum Type = DataTypeEnum.adEmpty, ParameterDirectionEnum Direction = ParameterDirectionEnum.adParamInput, int Size = 0, object Value = null);
        void Cancel();
    }

    [ComImport, Guid("B7A5C1E0-2D47-4C4E-9A0B-3F6D1E2C4A03"), CoClass(typeof(ParameterClass))]
    public interface Parameter
    {
        string Name { get; set; }
        object Value { get; set; }
        DataTypeEnum Type { get; set; }
        ParameterDirectionEnum Direction { get; set; }
        int Size { get; set; }
        byte Precision { get; set; }
        byte NumericScale { get; set; }
        int Attributes { get; set; }
        Properties Properties { get; }
        // The column the parameter is named for: its name without the leading "@".
        string ColumnName { get; }
    }

    [ComImport, Guid("B7A5C1E0-2D47-4C4E-9A0B-3F6D1E2C4A04")]
    public interface Field
    {
        string Name { get; }
        object Value { get; set; }
        object OriginalValue { get; }
        object UnderlyingValue { get; }
        DataTypeEnum Type { get; }
        int DefinedSize { get; set; }
        int ActualSize { get; }
        byte Precision { get; set; }
        byte NumericScale { get; set; }
        int Attributes { get; set; }
        Properties Properties { get; }
    }

    [ComImport, Guid("B7A5C1E0-2D47-4C4E-9A0B-3F6D1E2C4A05"), CoClass(typeof(RecordsetClass))]
    public interface Recordset
    {
        Field this[object Index] { get; }
        Fields Fields { get; }
        bool EOF { get; }
        bool BOF { get; }
        int RecordCount { get; }
        int State { get; }
        int Status { get; }
        object Filter { get; set; }
        string Sort { get; set; }
        object Source { get; set; }
        object ActiveConnection { get; set; }
        object Bookmark { get; set; }
        int AbsolutePosition { get; set; }
        int PageSize { get; set; }
        int PageCount { get; }
        int MaxRecords { get; set; }
        CursorTypeEnum CursorType { get; set; }
        LockTypeEnum LockType { get; set; }
        CursorLocationEnum CursorLocation { get; set; }
        EditModeEnum EditMode { get; }
        Properties Properties { get; }
        void Open([Optional] object Source, [Optional] object ActiveConnection, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified, LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1);
        void Close();
        void MoveNext();
        void MovePrevious();
        void MoveFirst();
        void MoveLast();
        void Move(int NumRecords, object Start = null);
        void AddNew([Optional] object FieldList, [Optional] object Values);
        void Update([Optional] object Fields, [Optional] object Values);
        void UpdateBatch(AffectEnum AffectRecords = AffectEnum.adAffectAll);
        void CancelUpdate();
        void CancelBatch(AffectEnum AffectRecords = AffectEnum.adAffectAll);
        void Delete(AffectEnum AffectRecords = AffectEnum.adAffectCurrent);
        void Requery(int Options = -1);
        void Resync(AffectEnum AffectRecords = AffectEnum.adAffectAll, ResyncEnum ResyncValues = ResyncEnum.adResyncAllValues);
        Recordset Clone(LockTypeEnum LockType = LockTypeEnum.adLockUnspecified);
        Recordset NextRecordset([Optional] ref object RecordsAffected);
        void Find(string Criteria, int SkipRecords = 0, SearchDirectionEnum SearchDirection = SearchDirectionEnum.adSearchForward, object Start = null);
        void Save([Optional] object Destination, PersistFormatEnum PersistFormat = PersistFormatEnum.adPersistADTG);
    }
}

namespace ADODB
{
    // The ADODB names are the same objects as the UAUADODB ones: each interface below adds
    // nothing, and every UAUADODB object also implements it.
    [ComImport, Guid("B7A5C1E0-2D47-4C4E-9A0B-3F6D1E2C4B01"), CoClass(typeof(UAUADODB.ConnectionClass))]
    public interface Connection : UAUADODB.Connection { }

    [ComImport, Guid("B7A5C1E0-2D47-4C4E-9A0B-3F6D1E2C4B03"), CoClass(typeof(UAUADODB.ParameterClass))]
    public interface Parameter : UAUADODB.Parameter { }

    [ComImport, Guid("B7A5C1E0-2D47-4C4E-9A0B-3F6D1E2C4B04")]
    public interface Field : UAUADODB.Field { }

    [ComImport, Guid("B7A5C1E0-2D47-4C4E-9A0B-3F6D1E2C4B05"), CoClass(typeof(UAUADODB.RecordsetClass))]
    public interface Recordset : UAUADODB.Recordset { }

    [ComImport, Guid("B7A5C1E0-2D47-4C4E-9A0B-3F6D1E2C4B06")]
    public interface Errors : System.Collections.IEnumerable { int Count { get; } void Clear(); }

    public enum CommandTypeEnum { adCmdUnspecified = -1, adCmdText = 1, adCmdTable = 2, adCmdStoredProc = 4, adCmdUnknown = 8, adCmdFile = 256, adCmdTableDirect = 512 }
    public enum ObjectStateEnum { adStateClosed = 0, adStateOpen = 1, adStateConnecting = 2, adStateExecuting = 4, adStateFetching = 8 }
    public enum DataTypeEnum
    {
        adEmpty = 0, adTinyInt = 16, adSmallInt = 2, adInteger = 3, adBigInt = 20, adUnsignedTinyInt = 17, adSingle = 4, adDouble = 5,
        adCurrency = 6, adDecimal = 14, adNumeric = 131, adBoolean = 11, adGUID = 72, adDate = 7, adDBDate = 133, adDBTimeStamp = 135,
        adChar = 129, adVarChar = 200, adLongVarChar = 201, adWChar = 130, adVarWChar = 202, adLongVarWChar = 203, adBinary = 128,
        adVarBinary = 204, adLongVarBinary = 205
    }
}
