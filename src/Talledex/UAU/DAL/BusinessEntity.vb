' Gives the table classes one place to load rows, move through them, read and write typed column
' values, and send changes back to the database. Subclasses supply the provider objects through
' the MustOverride factory members, and the insert, update and delete commands through the
' overridable Get…Command methods. Each command this class runs is first enlisted with
' TransactionMgr.ThreadTransactionMgr(). A load replaces the private recordset as a whole, while
' navigation, filters and the typed accessors all act on that recordset and its current row. Save
' sets a private flag around Update, so only a Save inserts added rows. Rows can also be copied
' out to a DataTable, a DataSet or objects matched by property name.
Imports System.Collections.Specialized
Imports System.Reflection

Namespace UAU.DAL
    ''' <summary>
    ''' Base of the table classes. The rows loaded (LoadFromSql, Query.Load, …) sit in DefaultView,
    ''' a recordset held apart from the connection: the typed Get…/Set… accessors read and write its
    ''' current row, AddNew adds one, and Save writes every added, changed and deleted row back with
    ''' the insert, update and delete commands the table class builds, in one transaction of the
    ''' thread's TransactionMgr. Insert, Alter and Delete write one Info object directly.
    ''' </summary>
    Public MustInherit Class BusinessEntity
        Implements IBusinessEntity, IDisposable

        ''' <summary>Names of the appSettings keys the connection is read from.</summary>
        Public Const DefaultConnectionStringConfig As String = "UAUConnection"
        Public Const UauRolePass As String = "UauRolePass"
        Public Const UauBDPath As String = "UauBDPath"
        Public Const connStringUtilizar As String = "ConnStringUtilizar"

        ''' <summary>What ExceptionValoresInvalidos adds when required columns were left without a value.</summary>
        Protected Const ERROR_OBRIGATORIO As String = "Campos obrigatórios não informados."

        ''' <summary>
        ''' Table or view name that SelectSQL and GetSQLUpdate put between brackets; it is set
        ''' through QuerySource.
        ''' </summary>
        Private _querySource As String = String.Empty
        ''' <summary>
        ''' The loaded rows. It stays Nothing until DefaultView or a load creates it, and each load
        ''' replaces it rather than merging into it.
        ''' </summary>
        Private _view As UAUrecordset
        ''' <summary>
        ''' Built lazily by Query through the subclass's CreateDynamicQuery and dropped by
        ''' FlushData.
        ''' </summary>
        Private _query As DynamicQuery
        ''' <summary>
        ''' Filter and bookmark kept by ArmazenarPosicaoEFiltro for the next RestaurarPosicaoFiltro,
        ''' which clears both after use.
        ''' </summary>
        Private _savedFilter As Object
        Private _savedBookmark As Object
        Private _notRecommendedConnection As UAUADODB.Connection

#Region "Factory"

        ''' <summary>
        ''' Provider-specific pieces every subclass must supply; the loading and saving code below
        ''' builds its adapters, commands and parameters only through these.
        ''' </summary>
        Friend MustOverride Function ConvertIDbDataAdapter(ByVal dataAdapter As UAUDataAdapter) As UAUDataAdapter
        Friend MustOverride Function CreateDynamicQuery(ByVal entity As BusinessEntity) As DynamicQuery
        Friend MustOverride Function CreateIDataParameter() As UAUADODB.Parameter
        Friend MustOverride Function CreateIDataParameter(ByVal name As String, ByVal value As Object) As UAUADODB.Parameter
        Friend MustOverride Function CreateIDbCommand() As UAUADODB.Command
        Friend MustOverride Function CreateIDbConnection() As UAUADODB.Connection
        Friend MustOverride Function CreateIDbDataAdapter() As UAUDataAdapter
        ''' <summary>
        ''' Builds a command from raw text and positional values. BuildCommand uses it when the text
        ''' has parameters but no ? placeholders, and LoadFromRawSql calls it directly.
        ''' </summary>
        Protected MustOverride Function _LoadFromRawSql(ByVal rawSql As String, ByVal ParamArray parameters() As Object) As UAUADODB.Command
        ''' <summary>
        ''' BuildCommand calls this for a stored procedure given as a bare name, passing parameters
        ''' already wrapped as ADODB parameters.
        ''' </summary>
        Protected MustOverride Function _LoadFromRawProcedure(ByVal storeProcName As String, ByVal commandType As UAUADODB.CommandTypeEnum, ByVal ParamArray parameters() As Object) As UAUADODB.Command

        ''' <summary>The table classes build their own commands; an entity with no table has none.</summary>
        Protected Overridable Function GetInsertCommand() As UAUADODB.Command
            ' Update and Delete pass the result straight to ComValoresDaLinha, so a class that
            ' writes rows must override the matching method.
            Return Nothing
        End Function

        Protected Overridable Function GetUpdateCommand() As UAUADODB.Command
            Return Nothing
        End Function

        Protected Overridable Function GetDeleteCommand() As UAUADODB.Command
            Return Nothing
        End Function

        Protected Overridable Function GetPrimaryKeyFields() As String()
            ' An empty key list makes FindByPrimaryKey set an empty filter, makes Resync return at
            ' once, and makes GetWherePrimaryKey yield an empty string.
            Return New String() {}
        End Function

        ''' <summary>
        ''' The columns of the table, named by the parameters of its update command; Nothing when
        ''' the class builds none.
        ''' </summary>
        Friend Function TableColumns() As HashSet(Of String)
            Dim cmd As UAUADODB.Command = GetUpdateCommand()
            If cmd Is Nothing Then Return Nothing
            ' Every @ is removed from the names, and the set ignores case. For example, a
            ' parameter @Nome makes both Contains("Nome") and Contains("NOME") true.
            Return New HashSet(Of String)(cmd.Parameters.Cast(Of UAUADODB.Parameter)().Select(Function(p) p.Name.Replace("@", "")), StringComparer.OrdinalIgnoreCase)
        End Function

        ''' <summary>The identity column of the table, "" when it has none.</summary>
        Protected Overridable Function GetIdentityField() As String
            ' While this stays empty, Update copies no identity value into an added row before
            ' Resync.
            Return String.Empty
        End Function

#End Region

#Region "Properties"

        Public Property QuerySource() As String Implements IBusinessEntity.QuerySource
            Get
                Return _querySource
            End Get
            Set(ByVal value As String)
                _querySource = value
            End Set
        End Property

        ''' <summary>The SELECT of every row of the table.</summary>
        Protected ReadOnly Property SelectSQL() As String
            Get
                ' For QuerySource "Clientes" this gives SELECT * FROM [Clientes]. AddNew and
                ' Resync append their own WHERE to it.
                Return "SELECT * FROM [" & QuerySource & "]"
            End Get
        End Property

        Public ReadOnly Property Query() As DynamicQuery
            Get
                If _query Is Nothing Then
                    ' Created once and reused by every later call until FlushData clears it.
                    _query = CreateDynamicQuery(Me)
                End If
                Return _query
            End Get
        End Property

        ''' <summary>The rows loaded; an empty, closed recordset before any load.</summary>
        Public ReadOnly Property DefaultView() As UAUrecordset Implements IBusinessEntity.DefaultView
            Get
                If _view Is Nothing Then
                    ' IsOpen reads the private field and its State directly, so creating this bare
                    ' recordset never makes IsOpen true; only a load does.
                    _view = New UAUrecordset
                End If
                Return _view
            End Get
        End Property

        ''' <summary>The rows loaded, as the recordset they sit in (DefaultView).</summary>
        Public ReadOnly Property UAURecordset() As UAUADODB.Recordset
            Get
                Return DefaultView
            End Get
        End Property

        ''' <summary>
        ''' A connection of the caller's own that this entity's commands run on instead of the
        ''' thread's (so outside its transaction); Nothing goes back to the thread's connection.
        ''' </summary>
        Public Property NotRecommendedConnection() As UAUADODB.Connection
            Get
                Return _notRecommendedConnection
            End Get
            Set(ByVal value As UAUADODB.Connection)
                _notRecommendedConnection = value
            End Set
        End Property

        Public ReadOnly Property GetTablePrimaryKeyFields() As String() Implements IBusinessEntity.GetTablePrimaryKeyFields
            Get
                Return GetPrimaryKeyFields()
            End Get
        End Property

        Private ReadOnly Property IsOpen() As Boolean
            Get
                ' Shared gate for RowCount, navigation, ArmazenarPosicaoEFiltro, Update and
                ' GetDataTable. A missing recordset and one that was never opened both count as
                ' closed.
                Return _view IsNot Nothing AndAlso _view.State = UAUADODB.ObjectStateEnum.adStateOpen
            End Get
        End Property

        ''' <summary>The fields of the current row of DefaultView, found by column name or position.</summary>
        Public ReadOnly Property Fields() As UAUADODB.Fields
            Get
                Return DefaultView.Fields
            End Get
        End Property

        Public ReadOnly Property RowCount() As Integer
            Get
                ' A closed view is never asked for RecordCount; it simply reports 0 rows.
                If Not IsOpen Then Return 0
                Return _view.RecordCount
            End Get
        End Property

        Public ReadOnly Property EOF() As Boolean
            Get
                Return DefaultView.EOF
            End Get
        End Property

        Public Property Filter() As Object
            Get
                Return DefaultView.Filter
            End Get
            Set(ByVal value As Object)
                DefaultView.Filter = value
            End Set
        End Property

        Public Property Sort() As String
            Get
                Return DefaultView.Sort
            End Get
            Set(ByVal value As String)
                DefaultView.Sort = value
            End Set
        End Property

#End Region

#Region "Navigation"

        Public Sub Rewind()
            ' RowCount is 0 for a closed view too, so MoveFirst is never called on an empty or
            ' closed recordset.
            If RowCount > 0 Then _view.MoveFirst()
        End Sub

        Public Function MoveNext() As Boolean
            ' Returns whether a row is current after the move. After Rewind, a loop that runs
            ' while MoveNext returns True visits each row once; on the last row the move reaches
            ' EOF and returns False.
            If Not IsOpen OrElse _view.EOF Then Return False
            _view.MoveNext()
            Return Not _view.EOF
        End Function

        ''' <summary>Keeps the filter and the current row, for RestaurarPosicaoFiltro.</summary>
        Public Sub ArmazenarPosicaoEFiltro()
            If Not IsOpen Then Return
            _savedFilter = _view.Filter
            ' At EOF or BOF there is no current row, so no bookmark is kept; restoring then only
            ' puts the filter back.
            _savedBookmark = If(_view.EOF OrElse _view.BOF, Nothing, _view.Bookmark)
        End Sub

        Public Sub RestaurarPosicaoFiltro()
            If Not IsOpen Then Return
            ' A saved filter of Nothing is put back as an empty string, which shows all rows
            ' again.
            _view.Filter = If(_savedFilter, "")
            If _savedBookmark IsNot Nothing Then
                Try
                    _view.Bookmark = _savedBookmark
                Catch ex As ArgumentException
                    ' The row saved is no longer among those the filter shows.
                End Try
            End If
            ' Both are cleared, so a second restore without a new ArmazenarPosicaoEFiltro only
            ' resets the filter to empty.
            _savedFilter = Nothing
            _savedBookmark = Nothing
        End Sub

        ''' <summary>
        ''' Filters DefaultView down to the row whose key columns hold the values of info.
        ''' </summary>
        Public Function FindByPrimaryKey(ByVal info As Info) As Boolean
            Dim parts As New List(Of String)
            ' With keys Empresa and Obra holding 1 and A'B, the filter becomes [Empresa] = 1 AND
            ' [Obra] = 'A''B'.
            For Each key As String In GetPrimaryKeyFields()
                parts.Add("[" & key & "] = " & FilterLiteral(info.GetValueColumn(key)))
            Next
            DefaultView.Filter = String.Join(" AND ", parts)
            ' True when at least one row matches. The filter stays applied afterwards, so later
            ' reads see only that row until Filter is changed.
            Return Not DefaultView.EOF
        End Function

        Private Shared Function FilterLiteral(ByVal value As Object) As String
            ' Turns a value into a literal for the recordset filter. Null becomes NULL, quotes
            ' inside text are doubled, and dates are written month first between # signs. Booleans
            ' become 1 or 0, and numbers use the invariant culture, so 3.25 is written with a dot
            ' whatever the machine's culture.
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return "NULL"
            If TypeOf value Is String OrElse TypeOf value Is Char Then Return "'" & CStr(value).Replace("'", "''") & "'"
            If TypeOf value Is Date Then Return "#" & CDate(value).ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
            If TypeOf value Is Boolean Then Return If(CBool(value), "1", "0")
            Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
        End Function

#End Region

#Region "Loading"

        ''' <summary>
        ''' The command for sql with its parameters: a ListDictionary holds each parameter as key
        ''' and its value as value. Text that declares its own parameters (…=?) only gets them
        ''' appended; otherwise their declarations are put before it.
        ''' </summary>
        Private Function BuildCommand(ByVal sql As String, ByVal parameters As ListDictionary, ByVal commandType As UAUADODB.CommandTypeEnum) As UAUADODB.Command
            Dim list As New List(Of Object)
            If parameters IsNot Nothing Then
                For Each entry As DictionaryEntry In parameters
                    Dim parameter As UAUADODB.Parameter
                    ' Three entry shapes are accepted. An ADODB parameter as key takes the entry's
                    ' value, with Nothing becoming DBNull. An ADODB parameter as value is used as
                    ' it stands. Any other key is taken as the name of a new parameter.
                    If TypeOf entry.Key Is UAUADODB.Parameter Then
                        parameter = CType(entry.Key, UAUADODB.Parameter)
                        ' ExecuteSqlParameter relies on this branch: it adds each parameter as the
                        ' key with its own Value, which is written back here.
                        parameter.Value = If(entry.Value, DBNull.Value)
                    ElseIf TypeOf entry.Value Is UAUADODB.Parameter Then
                        parameter = CType(entry.Value, UAUADODB.Parameter)
                    Else
                        parameter = CreateIDataParameter(CStr(entry.Key), If(entry.Value, DBNull.Value))
                    End If
                    list.Add(parameter)
                Next
            End If

            Dim cmd As UAUADODB.Command
            Dim trimmed As String = If(sql, "").Trim()
            ' A stored procedure is called by name only when the trimmed text has no space, tab or
            ' line break. "spConsulta" qualifies; "EXEC spConsulta 1" falls through to the text
            ' branches.
            If commandType = UAUADODB.CommandTypeEnum.adCmdStoredProc AndAlso trimmed.IndexOfAny(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}) < 0 Then
                cmd = _LoadFromRawProcedure(trimmed, commandType, list.ToArray())
            ElseIf list.Count = 0 OrElse trimmed.Contains("?") Then
                cmd = CreateIDbCommand()
                cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
                cmd.CommandText = sql
                For Each p As UAUADODB.Parameter In list
                    cmd.Parameters.Append(p)
                Next
            Else
                ' Whatever type the caller asked for, this branch forces adCmdText. So a procedure
                ' call with whitespace and named parameters runs as text.
                cmd = _LoadFromRawSql(sql, list.ToArray())
                cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            End If
            Return cmd
        End Function

        ''' <summary>Runs cmd in the thread's connection and keeps the rows in DefaultView.</summary>
        Friend Function LoadFromCommand(ByVal cmd As UAUADODB.Command) As Boolean
            Dim rs As UAUrecordset = FillRecordset(cmd)
            ' The previous rows are dropped even when the new load returns none; the result is
            ' True only when at least one row came back.
            _view = rs
            Return rs.RecordCount > 0
        End Function

        Private Function FillRecordset(ByVal cmd As UAUADODB.Command) As UAUrecordset
            ' Enlisting first ties the select to the thread's TransactionMgr before the adapter
            ' runs it.
            TransactionMgr.ThreadTransactionMgr().Enlist(cmd, Me)
            Dim adapter As UAUDataAdapter = ConvertIDbDataAdapter(CreateIDbDataAdapter())
            adapter.SetCommand(cmd, UAUDataAdapter.TypeCommand.selectCmd)
            Dim rs As UAUrecordset = Nothing
            ' rs starts as Nothing; what comes back is whatever the adapter's Fill leaves in it.
            adapter.Fill(rs)
            Return rs
        End Function

        Friend Function ExecuteCommand(ByVal cmd As UAUADODB.Command) As Integer
            TransactionMgr.ThreadTransactionMgr().Enlist(cmd, Me)
            Dim affected As Object = Nothing
            cmd.Execute(affected)
            ' Execute reports the affected rows through its first argument; Nothing there is read
            ' as 0.
            Return If(affected Is Nothing, 0, CInt(affected))
        End Function

        Public Function LoadFromSql(ByVal sql As String, Optional ByVal parameters As ListDictionary = Nothing, Optional ByVal commandType As UAUADODB.CommandTypeEnum = UAUADODB.CommandTypeEnum.adCmdText) As Boolean
            Return LoadFromCommand(BuildCommand(sql, parameters, commandType))
        End Function

        Public Function loadDefaultView(ByVal sql As String) As Boolean
            Return LoadFromSql(sql)
        End Function

        ''' <summary>
        ''' Skips BuildCommand: the values go straight to the subclass as positional parameters.
        ''' </summary>
        Public Function LoadFromRawSql(ByVal rawSql As String, ByVal ParamArray parameters() As Object) As Boolean
            Return LoadFromCommand(_LoadFromRawSql(rawSql, parameters))
        End Function

        ''' <summary>
        ''' Loads DefaultView from a stored procedure (a bare name) or from SQL text. The keys of
        ''' Parameters name the procedure's parameters.
        ''' </summary>
        Public Function LoadFromSqlRepository(ByVal sp As String, Optional ByRef Parameters As ListDictionary = Nothing) As Boolean Implements IBusinessEntity.LoadFromSqlRepository
            ' The type passed is always adCmdStoredProc, yet BuildCommand treats sp as text when
            ' it holds whitespace. So both a bare procedure name and a full statement work here.
            Return LoadFromSql(sp, Parameters, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        End Function

        ''' <summary>
        ''' Rows of sql in a recordset of their own; DefaultView stays as it is. TipoOrigemBanco is
        ''' another name of commandType that callers give; when given, it is the one used.
        ''' </summary>
        Public Function LoadSqlRecordset(ByVal sql As String, Optional ByVal parameters As ListDictionary = Nothing, Optional ByVal commandType As UAUADODB.CommandTypeEnum = UAUADODB.CommandTypeEnum.adCmdText, Optional ByVal TipoOrigemBanco As UAUADODB.CommandTypeEnum = UAUADODB.CommandTypeEnum.adCmdUnspecified) As UAUADODB.Recordset
            ' For example, passing adCmdText as commandType and adCmdStoredProc as TipoOrigemBanco
            ' runs the text as a stored procedure.
            If TipoOrigemBanco <> UAUADODB.CommandTypeEnum.adCmdUnspecified Then commandType = TipoOrigemBanco
            ' Goes through FillRecordset rather than LoadFromCommand, which is why the private
            ' recordset is left untouched.
            Return FillRecordset(BuildCommand(sql, parameters, commandType))
        End Function

        ''' <summary>
        ''' Runs sql in the thread's transaction; the recordset returned holds the rows of its first
        ''' SELECT, if any, and vntRecordsAffected gets the rows it changed.
        ''' </summary>
        Public Function ExecuteSql(ByVal sql As String, Optional ByRef parameters As ListDictionary = Nothing, Optional ByVal commandType As UAUADODB.CommandTypeEnum = UAUADODB.CommandTypeEnum.adCmdText, Optional ByRef vntRecordsAffected As Integer = 0) As UAUADODB.Recordset
            Return Executar(BuildCommand(sql, parameters, commandType), vntRecordsAffected)
        End Function

        ''' <summary>ExecuteSql with the parameters as a list of ADODB parameters.</summary>
        Public Function ExecuteSqlParameter(ByVal sql As String, ByVal parameters As List(Of UAUADODB.Parameter), Optional ByVal commandType As UAUADODB.CommandTypeEnum = UAUADODB.CommandTypeEnum.adCmdText, Optional ByRef recordsAffected As Integer = 0) As UAUADODB.Recordset
            ' Each parameter becomes both the key and, through its Value, the value; BuildCommand
            ' then writes that value back into the same parameter, turning Nothing into DBNull.
            Dim lista As New ListDictionary
            If parameters IsNot Nothing Then
                For Each p As UAUADODB.Parameter In parameters
                    lista.Add(p, p.Value)
                Next
            End If
            Return Executar(BuildCommand(sql, lista, commandType), recordsAffected)
        End Function

        Private Function Executar(ByVal cmd As UAUADODB.Command, ByRef recordsAffected As Integer) As UAUADODB.Recordset
            Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
            tm.Enlist(cmd, Me)
            ' A positive timeout from the TransactionMgr replaces the command's own; zero or less
            ' leaves the command's timeout as it was.
            If tm.ExecuteSQLTimeOut > 0 Then cmd.CommandTimeout = tm.ExecuteSQLTimeOut
            Dim afetados As Object = Nothing
            ' The recordset goes back to the caller as Execute gives it and is not kept in
            ' DefaultView.
            Dim rs As UAUADODB.Recordset = cmd.Execute(afetados)
            recordsAffected = If(afetados Is Nothing, 0, CInt(afetados))
            Return rs
        End Function

        Public Sub FlushData()
            ' After this, the next DefaultView access creates a fresh closed recordset and the
            ' next Query access builds a new query.
            _view = Nothing
            _query = Nothing
        End Sub

#End Region

#Region "Changes"

        ''' <summary>
        ''' Adds an empty row and makes it current; with nothing loaded yet, the columns of the
        ''' table are read first.
        ''' </summary>
        Public Overridable Sub AddNew()
            If Not IsOpen Then
                ' 1 = 0 is never true, so the load brings back the table's columns with no rows.
                ' That gives the new row fields to fill; LoadFromSql returns False here, which is
                ' ignored.
                LoadFromSql(SelectSQL & " WHERE 1 = 0")
            End If
            _view.AddNew()
        End Sub

        Public Overridable Sub MarkAsDeleted()
            ' Only marks the current row. The DELETE runs at the next Save or Update, which send
            ' deleted rows to GetDeleteCommand.
            DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
        End Sub

        ''' <summary>Deletes every loaded row from the table (marks them all and saves).</summary>
        Public Overridable Sub DeleteAll()
            If Not IsOpen Then Return
            DefaultView.Delete(UAUADODB.AffectEnum.adAffectAll)
            ' Saves with the default habilitaResync of False, and also writes any other pending
            ' added or changed rows.
            Save()
        End Sub

        ''' <summary>Marks the pending changes of DefaultView as written, without writing them.</summary>
        Public Sub AcceptChanges(Optional ByVal affect As UAUADODB.AffectEnum = UAUADODB.AffectEnum.adAffectAll)
            ' Does nothing while no rows are loaded.
            If IsOpen Then _view.UpdateBatch(affect)
        End Sub

        ''' <summary>
        ''' Writes the added, changed and deleted rows of DefaultView to the table, in one
        ''' transaction. habilitaResync reads each added row back (identity and default values).
        ''' </summary>
        Public Sub Save(Optional ByVal habilitaResync As Boolean = False)
            _salvando = True
            Try
                Update(habilitaResync)
            Finally
                _salvando = False
            End Try
        End Sub

        ''' <summary>Set while Save runs Update: only then is an added row inserted.</summary>
        Private _salvando As Boolean

        ''' <summary>
        ''' What Save does, but an added row is written as an UPDATE of the row with its key: the callers AddNew(info)
        ''' on a set not loaded the rows they change and write them with Update, the new ones with Save. Views override
        ''' it to refuse.
        ''' </summary>
        Public Overridable Sub Update(Optional ByVal habilitaResyncCommand As Boolean = False)
            ' With no open view, no transaction is begun and nothing is written.
            If Not IsOpen Then Return
            Dim tx As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
            ' The caller's filter is kept so the Finally can put it back after the pending-records
            ' filter below.
            Dim filter As Object = _view.Filter
            tx.BeginTransaction()
            Try
                ' adFilterPendingRecords leaves only added, changed and deleted rows visible, so
                ' the loop sends a command for exactly those rows.
                _view.Filter = UAUADODB.FilterGroupEnum.adFilterPendingRecords
                _view.MoveFirst()
                While Not _view.EOF
                    Dim cmd As UAUADODB.Command
                    Dim status As Integer = _view.Status
                    ' Outside Save the adRecNew bit is cleared. A row that is new and modified
                    ' then counts as only modified and gets GetUpdateCommand; inside Save the same
                    ' row gets GetInsertCommand.
                    If Not _salvando Then status = status And Not UAUADODB.RecordStatusEnum.adRecNew
                    If (status And UAUADODB.RecordStatusEnum.adRecNew) <> 0 Then
                        cmd = GetInsertCommand()
                    ElseIf (status And UAUADODB.RecordStatusEnum.adRecDeleted) <> 0 Then
                        cmd = GetDeleteCommand()
                    Else
                        cmd = GetUpdateCommand()
                    End If
                    ' The chosen command is filled from the current row by parameter name and run
                    ' on the thread's connection. A failure on any row rolls back every row
                    ' written before it in this call.
                    ExecuteCommand(ComValoresDaLinha(cmd))
                    ' Only rows that took the insert branch are read back. The identity value
                    ' comes from the insert command's parameter of that name and is copied into
                    ' the row first, so Resync can match on it when it is a key column.
                    If habilitaResyncCommand AndAlso (status And UAUADODB.RecordStatusEnum.adRecNew) <> 0 Then
                        ' The insert hands the new identity back in its output parameter; the row is read back by it.
                        If GetIdentityField() <> "" Then _view.Fields(GetIdentityField()).Value = cmd.Parameters("@" & GetIdentityField()).Value
                        Resync()
                    End If
                    _view.MoveNext()
                End While
                ' UpdateBatch runs only after every row's command has succeeded, and before the
                ' commit.
                _view.UpdateBatch(UAUADODB.AffectEnum.adAffectAll)
                tx.CommitTransaction()
            Catch
                tx.RollbackTransaction()
                ' The original error is rethrown after the rollback.
                Throw
            Finally
                ' Runs on success and on failure alike. The caller's filter, or none, is put back
                ' in place of the pending-records filter.
                _view.Filter = If(filter, "")
            End Try
        End Sub

        ''' <summary>cmd with each parameter set to the column of the current row it names.</summary>
        Private Function ComValoresDaLinha(ByVal cmd As UAUADODB.Command) As UAUADODB.Command
            For Each p As UAUADODB.Parameter In cmd.Parameters
                ' Parameters are matched to columns by name, with every @ removed and case
                ' ignored. For example, @CodigoObra takes the CodigoObra column; a parameter
                ' naming no column of the view is sent as DBNull.
                p.Value = CurrentValue(p.Name.Replace("@", ""))
            Next
            Return cmd
        End Function

        ''' <summary>Value of a column of the current row; DBNull for a column the view lacks.</summary>
        Private Function CurrentValue(ByVal column As String) As Object
            ' A linear scan is used instead of Fields(column), so a missing column yields DBNull
            ' rather than an error.
            For Each f As UAUADODB.Field In _view.Fields
                If String.Equals(f.Name, column, StringComparison.OrdinalIgnoreCase) Then Return f.Value
            Next
            Return DBNull.Value
        End Function

        ''' <summary>Reads the current row back from the table by its key.</summary>
        Private Sub Resync()
            Dim keys As String() = GetPrimaryKeyFields()
            ' Without key columns there is nothing to put in the WHERE, so the row is not read
            ' back.
            If keys.Length = 0 Then Return
            Dim cmd As UAUADODB.Command = CreateIDbCommand()
            Dim where As New List(Of String)
            For Each key As String In keys
                ' Placeholders and parameters are added in the same key order, which is what binds
                ' them. Keys Empresa and Obra give SELECT * FROM [T] WHERE [Empresa] = ? AND
                ' [Obra] = ?.
                where.Add("[" & key & "] = ?")
                cmd.Parameters.Append(CreateIDataParameter("@" & key, CurrentValue(key)))
            Next
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            cmd.CommandText = SelectSQL & " WHERE " & String.Join(" AND ", where)
            TransactionMgr.ThreadTransactionMgr().Enlist(cmd, Me)
            Dim fresh As UAUADODB.Recordset = cmd.Execute()
            ' Values are copied only when the query found the row; otherwise the current row is
            ' left as it was.
            If fresh.State = UAUADODB.ObjectStateEnum.adStateOpen AndAlso Not fresh.EOF Then
                For Each f As UAUADODB.Field In fresh.Fields
                    ' A column whose lookup in the view throws IndexOutOfRangeException is
                    ' skipped; the other columns are still copied.
                    Try
                        _view.Fields(f.Name).Value = f.Value
                    Catch ex As IndexOutOfRangeException
                    End Try
                Next
            End If
        End Sub

        Private Sub WriteInfo(ByVal info As Info, ByVal cmd As UAUADODB.Command, ByVal typeCmd As UAUDataAdapter.TypeCommand)
            ' Enlists the command, hands it to a fresh adapter under its command kind, and lets
            ' the adapter run it with info's values. Unlike Update, it never touches DefaultView.
            TransactionMgr.ThreadTransactionMgr().Enlist(cmd, Me)
            Dim adapter As UAUDataAdapter = ConvertIDbDataAdapter(CreateIDbDataAdapter())
            adapter.SetCommand(cmd, typeCmd)
            adapter.ExecuteCommand(info, typeCmd)
        End Sub

        ''' <summary>
        ''' Insert, Alter and Delete(info) differ only in the command and the command kind they pass
        ''' to WriteInfo.
        ''' </summary>
        Protected Overridable Sub Insert(ByVal info As Info)
            WriteInfo(info, GetInsertCommand(), UAUDataAdapter.TypeCommand.insertCmd)
        End Sub

        Protected Overridable Sub Alter(ByVal info As Info)
            WriteInfo(info, GetUpdateCommand(), UAUDataAdapter.TypeCommand.updateCmd)
        End Sub

        Protected Overridable Sub Delete(ByVal info As Info)
            WriteInfo(info, GetDeleteCommand(), UAUDataAdapter.TypeCommand.deleteCmd)
        End Sub

        ''' <summary>Deletes the current row of DefaultView from the table, and from DefaultView.</summary>
        Protected Overridable Sub Delete()
            ' The DELETE runs first. Only if it succeeds is the row removed from the view and its
            ' pending mark cleared at once, so a later Save does not send the delete again.
            ExecuteCommand(ComValoresDaLinha(GetDeleteCommand()))
            _view.Delete(UAUADODB.AffectEnum.adAffectCurrent)
            _view.UpdateBatch(UAUADODB.AffectEnum.adAffectCurrent)
        End Sub

        ''' <summary>
        ''' "[k1] = @k1 AND [k2] = @k2" for the key columns; the statements that use it declare
        ''' those variables first.
        ''' </summary>
        Protected Function GetWherePrimaryKey() As String
            Return String.Join(" AND ", GetPrimaryKeyFields().Select(Function(k) "[" & k & "] = @" & k))
        End Function

        ''' <summary>
        ''' UPDATE of every column in parameters but the key columns, which choose the row. The
        ''' text first declares the parameters, each filled by position.
        ''' </summary>
        Protected Function GetSQLUpdate(ByVal parameters As UAUADODB.Parameters) As String
            Dim keys As New HashSet(Of String)(GetPrimaryKeyFields(), StringComparer.OrdinalIgnoreCase)
            Dim sets As New List(Of String)
            For Each p As UAUADODB.Parameter In parameters
                Dim column As String = p.Name.Replace("@", "")
                ' Parameters @Empresa and @Nome with key Empresa give SET [Nome] = @Nome WHERE
                ' [Empresa] = @Empresa.
                If Not keys.Contains(column) Then sets.Add("[" & column & "] = " & p.Name)
            Next
            ' When every parameter is a key column, the first key is set to itself so the SET list
            ' is never empty.
            If sets.Count = 0 AndAlso keys.Count > 0 Then
                Dim first As String = GetPrimaryKeyFields()(0)
                sets.Add("[" & first & "] = [" & first & "]")
            End If
            Return UAUADODBUtil.CriaDeclaracaoParametros(parameters) &
                   "UPDATE [" & QuerySource & "] SET " & String.Join(", ", sets) & " WHERE " & GetWherePrimaryKey()
        End Function

#End Region

#Region "Columns"

        ''' <summary>The field of the current row for columnName.</summary>
        Protected Function GetField(ByRef field As UAUADODB.Field, ByVal columnName As String) As UAUADODB.Field
            ' Stores the field in the caller's slot as well as returning it, so after each call
            ' the table class's cached field belongs to the current recordset.
            field = DefaultView.Fields(columnName)
            Return field
        End Function

        ''' <summary>The field of the current row for the column of field, found again by its name.</summary>
        Protected Function GetField(ByVal field As UAUADODB.Field) As UAUADODB.Field
            ' Looks the field up again by name, so a Field object kept from an earlier recordset
            ' still reaches the current one.
            Return DefaultView.Fields(field.Name)
        End Function

        ''' <summary>The size the column is declared with (characters for text, bytes for binary).</summary>
        Public Function GetColumnMaxSize(ByVal columnName As String) As Integer
            Return DefaultView.Fields(columnName).DefinedSize
        End Function

        Public Function IsColumnNull(ByVal columnName As String) As Boolean
            Dim value As Object = DefaultView.Fields(columnName).Value
            ' Nothing and DBNull both count as null.
            Return value Is Nothing OrElse TypeOf value Is DBNull
        End Function

        Public Sub SetColumnNull(ByVal columnName As String)
            DefaultView.Fields(columnName).Value = DBNull.Value
        End Sub

        ''' <summary>The same checks on a field of the current row, as some table classes pass it.</summary>
        Public Function IsColumnNull(ByVal field As UAUADODB.Field) As Boolean
            Return Read(field) Is Nothing
        End Function

        Public Sub SetColumnNull(ByVal field As UAUADODB.Field)
            ' Write turns Nothing into DBNull, so this stores a database null.
            Write(field, Nothing)
        End Sub

        Public Function GetColumn(ByVal columnName As String) As Object
            Return DefaultView.Fields(columnName).Value
        End Function

        ''' <summary>
        ''' The value is written exactly as given. Unlike SetColumnNull(field) and the typed
        ''' setters, Nothing is not turned into DBNull here.
        ''' </summary>
        Public Sub SetColumn(ByVal columnName As String, ByVal value As Object)
            DefaultView.Fields(columnName).Value = value
        End Sub

        ''' <summary>
        ''' Every typed getter goes through this mapping of DBNull to Nothing before applying its
        ''' own default.
        ''' </summary>
        Private Shared Function Read(ByVal field As UAUADODB.Field) As Object
            Dim value As Object = field.Value
            If TypeOf value Is DBNull Then Return Nothing
            Return value
        End Function

        Private Shared Sub Write(ByVal field As UAUADODB.Field, ByVal value As Object)
            ' The counterpart of Read: Nothing is stored as DBNull.
            field.Value = If(value, DBNull.Value)
        End Sub

        ' A null column reads as the type's default value; the s_ properties check IsColumnNull.
        Protected Function GetString(ByVal field As UAUADODB.Field) As String
            Dim value As Object = Read(field)
            ' Text alone keeps Nothing for a null column instead of giving a default value.
            Return If(value Is Nothing, Nothing, CStr(value))
        End Function
        Protected Sub SetString(ByVal field As UAUADODB.Field, ByVal value As String)
            Write(field, value)
        End Sub
        Protected Function GetInteger(ByVal field As UAUADODB.Field) As Integer
            ' CInt also converts a stored Decimal or Long, rounding half to even: a stored 2.5
            ' reads as 2 and 3.5 as 4.
            Return CInt(If(Read(field), 0))
        End Function
        Protected Sub SetInteger(ByVal field As UAUADODB.Field, ByVal value As Integer)
            Write(field, value)
        End Sub
        Protected Function GetLong(ByVal field As UAUADODB.Field) As Long
            Return CLng(If(Read(field), 0))
        End Function
        Protected Sub SetLong(ByVal field As UAUADODB.Field, ByVal value As Long)
            Write(field, value)
        End Sub
        Protected Function GetShort(ByVal field As UAUADODB.Field) As Short
            Return CShort(If(Read(field), 0))
        End Function
        Protected Sub SetShort(ByVal field As UAUADODB.Field, ByVal value As Short)
            Write(field, value)
        End Sub
        Protected Function GetByte(ByVal field As UAUADODB.Field) As Byte
            Return CByte(If(Read(field), 0))
        End Function
        Protected Sub SetByte(ByVal field As UAUADODB.Field, ByVal value As Byte)
            Write(field, value)
        End Sub
        Protected Function GetByteArray(ByVal field As UAUADODB.Field) As Byte()
            ' A null binary column gives Nothing, not an empty array.
            Return CType(Read(field), Byte())
        End Function
        Protected Sub SetByteArray(ByVal field As UAUADODB.Field, ByVal value As Byte())
            Write(field, value)
        End Sub
        Protected Function GetDouble(ByVal field As UAUADODB.Field) As Double
            Return CDbl(If(Read(field), 0))
        End Function
        Protected Sub SetDouble(ByVal field As UAUADODB.Field, ByVal value As Double)
            Write(field, value)
        End Sub
        Protected Function GetSingle(ByVal field As UAUADODB.Field) As Single
            Return CSng(If(Read(field), 0))
        End Function
        Protected Sub SetSingle(ByVal field As UAUADODB.Field, ByVal value As Single)
            Write(field, value)
        End Sub
        Protected Function GetDecimal(ByVal field As UAUADODB.Field) As Decimal
            Return CDec(If(Read(field), 0))
        End Function
        Protected Sub SetDecimal(ByVal field As UAUADODB.Field, ByVal value As Decimal)
            Write(field, value)
        End Sub
        Protected Function GetDateTime(ByVal field As UAUADODB.Field) As DateTime
            ' A null date reads as DateTime.MinValue.
            Return CDate(If(Read(field), DateTime.MinValue))
        End Function
        Protected Sub SetDateTime(ByVal field As UAUADODB.Field, ByVal value As DateTime)
            Write(field, value)
        End Sub
        Protected Function GetBoolean(ByVal field As UAUADODB.Field) As Boolean
            Return CBool(If(Read(field), False))
        End Function
        Protected Sub SetBoolean(ByVal field As UAUADODB.Field, ByVal value As Boolean)
            Write(field, value)
        End Sub

        Private Shared Function AsString(ByVal field As UAUADODB.Field) As String
            Dim value As Object = Read(field)
            ' The …AsString getters turn null into an empty string. They format with
            ' Convert.ToString in the current culture, so a stored 1.5 reads as 1,5 where the
            ' decimal separator is a comma.
            Return If(value Is Nothing, String.Empty, Convert.ToString(value))
        End Function
        Protected Function GetStringAsString(ByVal field As UAUADODB.Field) As String
            Return AsString(field)
        End Function
        ''' <summary>
        ''' The Set…AsString functions only convert text to the column's type under VB conversion
        ''' rules and the current culture. They write nothing to the row; the caller assigns the
        ''' result.
        ''' </summary>
        Protected Function SetStringAsString(ByVal value As String) As String
            Return value
        End Function
        Protected Function GetIntegerAsString(ByVal field As UAUADODB.Field) As String
            Return AsString(field)
        End Function
        Protected Function SetIntegerAsString(ByVal value As String) As Integer
            Return CInt(value)
        End Function
        Protected Function GetLongAsString(ByVal field As UAUADODB.Field) As String
            Return AsString(field)
        End Function
        Protected Function SetLongAsString(ByVal value As String) As Long
            Return CLng(value)
        End Function
        Protected Function GetShortAsString(ByVal field As UAUADODB.Field) As String
            Return AsString(field)
        End Function
        Protected Function SetShortAsString(ByVal value As String) As Short
            Return CShort(value)
        End Function
        Protected Function GetByteAsString(ByVal field As UAUADODB.Field) As String
            Return AsString(field)
        End Function
        Protected Function SetByteAsString(ByVal value As String) As Byte
            Return CByte(value)
        End Function
        Protected Function GetDoubleAsString(ByVal field As UAUADODB.Field) As String
            Return AsString(field)
        End Function
        Protected Function SetDoubleAsString(ByVal value As String) As Double
            Return CDbl(value)
        End Function
        Protected Function GetSingleAsString(ByVal field As UAUADODB.Field) As String
            Return AsString(field)
        End Function
        Protected Function SetSingleAsString(ByVal value As String) As Single
            Return CSng(value)
        End Function
        Protected Function GetDecimalAsString(ByVal field As UAUADODB.Field) As String
            Return AsString(field)
        End Function
        Protected Function SetDecimalAsString(ByVal value As String) As Decimal
            Return CDec(value)
        End Function
        Protected Function GetDateTimeAsString(ByVal field As UAUADODB.Field) As String
            Return AsString(field)
        End Function
        Protected Function SetDateTimeAsString(ByVal value As String) As DateTime
            Return CDate(value)
        End Function
        Protected Function GetBooleanAsString(ByVal field As UAUADODB.Field) As String
            Return AsString(field)
        End Function
        Protected Function SetBooleanAsString(ByVal value As String) As Boolean
            Return CBool(value)
        End Function


        ' The same conversions, named with the column they are for.
        Protected Function SetStringAsString(ByVal columnName As String, ByVal value As String) As String
            Return SetStringAsString(value)
        End Function
        Protected Function SetIntegerAsString(ByVal columnName As String, ByVal value As String) As Integer
            Return SetIntegerAsString(value)
        End Function
        Protected Function SetLongAsString(ByVal columnName As String, ByVal value As String) As Long
            Return SetLongAsString(value)
        End Function
        Protected Function SetShortAsString(ByVal columnName As String, ByVal value As String) As Short
            Return SetShortAsString(value)
        End Function
        Protected Function SetByteAsString(ByVal columnName As String, ByVal value As String) As Byte
            Return SetByteAsString(value)
        End Function
        Protected Function SetDoubleAsString(ByVal columnName As String, ByVal value As String) As Double
            Return SetDoubleAsString(value)
        End Function
        Protected Function SetDateTimeAsString(ByVal columnName As String, ByVal value As String) As DateTime
            Return SetDateTimeAsString(value)
        End Function
        Protected Function SetBooleanAsString(ByVal columnName As String, ByVal value As String) As Boolean
            Return SetBooleanAsString(value)
        End Function

        ''' <summary>
        ''' Writes value to field when it differs from what the field holds; True when it was
        ''' written (the table classes then raise their change notification).
        ''' </summary>
        Private Shared Function SetChanged(ByVal field As UAUADODB.Field, ByVal value As Object) As Boolean
            ' Object.Equals compares the boxed types too: setting Integer 5 over a stored Long 5
            ' counts as a change and is written. Setting Nothing on a null column returns False.
            If Object.Equals(Read(field), value) Then Return False
            Write(field, value)
            Return True
        End Function

        ' The accessors again, given the column's name instead of its field; the setters of
        ' text, whole numbers, dates and flags tell whether the value changed.
        Protected Function GetString(ByVal columnName As String) As String
            Return GetString(DefaultView.Fields(columnName))
        End Function
        Protected Function SetString(ByVal columnName As String, ByVal value As String) As Boolean
            Return SetChanged(DefaultView.Fields(columnName), value)
        End Function
        Protected Function GetStringAsString(ByVal columnName As String) As String
            Return GetStringAsString(DefaultView.Fields(columnName))
        End Function
        Protected Function GetInteger(ByVal columnName As String) As Integer
            Return GetInteger(DefaultView.Fields(columnName))
        End Function
        Protected Function SetInteger(ByVal columnName As String, ByVal value As Integer) As Boolean
            Return SetChanged(DefaultView.Fields(columnName), value)
        End Function
        Protected Function GetIntegerAsString(ByVal columnName As String) As String
            Return GetIntegerAsString(DefaultView.Fields(columnName))
        End Function
        Protected Function GetLong(ByVal columnName As String) As Long
            Return GetLong(DefaultView.Fields(columnName))
        End Function
        ''' <summary>
        ''' SetLong, SetShort, SetDouble and SetDecimal by name always write and report nothing,
        ''' unlike the setters by name that return a Boolean.
        ''' </summary>
        Protected Sub SetLong(ByVal columnName As String, ByVal value As Long)
            SetLong(DefaultView.Fields(columnName), value)
        End Sub
        Protected Function GetLongAsString(ByVal columnName As String) As String
            Return GetLongAsString(DefaultView.Fields(columnName))
        End Function
        Protected Function GetShort(ByVal columnName As String) As Short
            Return GetShort(DefaultView.Fields(columnName))
        End Function
        Protected Sub SetShort(ByVal columnName As String, ByVal value As Short)
            SetShort(DefaultView.Fields(columnName), value)
        End Sub
        Protected Function GetShortAsString(ByVal columnName As String) As String
            Return GetShortAsString(DefaultView.Fields(columnName))
        End Function
        Protected Function GetByte(ByVal columnName As String) As Byte
            Return GetByte(DefaultView.Fields(columnName))
        End Function
        Protected Function SetByte(ByVal columnName As String, ByVal value As Byte) As Boolean
            Return SetChanged(DefaultView.Fields(columnName), value)
        End Function
        Protected Function GetByteAsString(ByVal columnName As String) As String
            Return GetByteAsString(DefaultView.Fields(columnName))
        End Function
        Protected Function GetDouble(ByVal columnName As String) As Double
            Return GetDouble(DefaultView.Fields(columnName))
        End Function
        Protected Sub SetDouble(ByVal columnName As String, ByVal value As Double)
            SetDouble(DefaultView.Fields(columnName), value)
        End Sub
        Protected Function GetDoubleAsString(ByVal columnName As String) As String
            Return GetDoubleAsString(DefaultView.Fields(columnName))
        End Function
        Protected Function GetDecimal(ByVal columnName As String) As Decimal
            Return GetDecimal(DefaultView.Fields(columnName))
        End Function
        Protected Sub SetDecimal(ByVal columnName As String, ByVal value As Decimal)
            SetDecimal(DefaultView.Fields(columnName), value)
        End Sub
        Protected Function GetDecimalAsString(ByVal columnName As String) As String
            Return GetDecimalAsString(DefaultView.Fields(columnName))
        End Function
        Protected Function GetDateTime(ByVal columnName As String) As DateTime
            Return GetDateTime(DefaultView.Fields(columnName))
        End Function
        Protected Function SetDateTime(ByVal columnName As String, ByVal value As DateTime) As Boolean
            Return SetChanged(DefaultView.Fields(columnName), value)
        End Function
        Protected Function GetDateTimeAsString(ByVal columnName As String) As String
            Return GetDateTimeAsString(DefaultView.Fields(columnName))
        End Function
        Protected Function GetBoolean(ByVal columnName As String) As Boolean
            Return GetBoolean(DefaultView.Fields(columnName))
        End Function
        Protected Function SetBoolean(ByVal columnName As String, ByVal value As Boolean) As Boolean
            Return SetChanged(DefaultView.Fields(columnName), value)
        End Function
        Protected Function GetBooleanAsString(ByVal columnName As String) As String
            Return GetBooleanAsString(DefaultView.Fields(columnName))
        End Function

        ' The accessors again, given the field slot the table class keeps and the column's name:
        ' GetField fills the slot with the current row's field before it is read or written.
        Protected Function GetString(ByRef field As UAUADODB.Field, ByVal columnName As String) As String
            Return GetString(GetField(field, columnName))
        End Function
        ''' <summary>
        ''' These slot setters call the field overloads, so they always write and return nothing,
        ''' even for text.
        ''' </summary>
        Protected Sub SetString(ByRef field As UAUADODB.Field, ByVal columnName As String, ByVal value As String)
            SetString(GetField(field, columnName), value)
        End Sub
        Protected Function GetStringAsString(ByRef field As UAUADODB.Field, ByVal columnName As String) As String
            Return GetStringAsString(GetField(field, columnName))
        End Function
        Protected Function GetInteger(ByRef field As UAUADODB.Field, ByVal columnName As String) As Integer
            Return GetInteger(GetField(field, columnName))
        End Function
        Protected Sub SetInteger(ByRef field As UAUADODB.Field, ByVal columnName As String, ByVal value As Integer)
            SetInteger(GetField(field, columnName), value)
        End Sub
        Protected Function GetIntegerAsString(ByRef field As UAUADODB.Field, ByVal columnName As String) As String
            Return GetIntegerAsString(GetField(field, columnName))
        End Function
        Protected Function GetShort(ByRef field As UAUADODB.Field, ByVal columnName As String) As Short
            Return GetShort(GetField(field, columnName))
        End Function
        Protected Sub SetShort(ByRef field As UAUADODB.Field, ByVal columnName As String, ByVal value As Short)
            SetShort(GetField(field, columnName), value)
        End Sub
        Protected Function GetShortAsString(ByRef field As UAUADODB.Field, ByVal columnName As String) As String
            Return GetShortAsString(GetField(field, columnName))
        End Function
        Protected Function GetDouble(ByRef field As UAUADODB.Field, ByVal columnName As String) As Double
            Return GetDouble(GetField(field, columnName))
        End Function
        Protected Sub SetDouble(ByRef field As UAUADODB.Field, ByVal columnName As String, ByVal value As Double)
            SetDouble(GetField(field, columnName), value)
        End Sub
        Protected Function GetDoubleAsString(ByRef field As UAUADODB.Field, ByVal columnName As String) As String
            Return GetDoubleAsString(GetField(field, columnName))
        End Function
        Protected Function GetDateTime(ByRef field As UAUADODB.Field, ByVal columnName As String) As DateTime
            Return GetDateTime(GetField(field, columnName))
        End Function
        Protected Sub SetDateTime(ByRef field As UAUADODB.Field, ByVal columnName As String, ByVal value As DateTime)
            SetDateTime(GetField(field, columnName), value)
        End Sub
        Protected Function GetDateTimeAsString(ByRef field As UAUADODB.Field, ByVal columnName As String) As String
            Return GetDateTimeAsString(GetField(field, columnName))
        End Function

#End Region

#Region "DataTable and items"

        ''' <summary>The rows DefaultView shows, as a DataTable; the current row stays where it was.</summary>
        Public Function GetDataTable(Optional ByVal tableName As String = "") As DataTable Implements IBusinessEntity.GetDataTable
            ' The table is named by tableName or, when that is empty, by QuerySource; with nothing
            ' loaded it comes back with no columns.
            Dim table As New DataTable(If(String.IsNullOrEmpty(tableName), QuerySource, tableName))
            If Not IsOpen Then Return table
            For Each f As UAUADODB.Field In _view.Fields
                table.Columns.Add(f.Name, ClrType(f.Type))
            Next
            ' The bookmark is taken before the walk. At EOF or BOF there is none to take, and the
            ' view is then left at EOF after the walk.
            Dim mark As Object = If(_view.EOF OrElse _view.BOF, Nothing, _view.Bookmark)
            If _view.RecordCount > 0 Then
                _view.MoveFirst()
                While Not _view.EOF
                    Dim row As DataRow = table.NewRow()
                    For Each f As UAUADODB.Field In _view.Fields
                        ' A DBNull value goes into the DataRow as a null cell.
                        row(f.Name) = f.Value
                    Next
                    table.Rows.Add(row)
                    _view.MoveNext()
                End While
            End If
            If mark IsNot Nothing Then _view.Bookmark = mark
            ' AcceptChanges marks every row Unchanged, so the table reports no pending changes.
            table.AcceptChanges()
            Return table
        End Function

        ''' <summary>A DataSet whose one table is GetDataTable().</summary>
        Public Function GetDataSet() As DataSet
            Dim ds As New DataSet()
            ds.Tables.Add(GetDataTable())
            Return ds
        End Function

        Private Shared Function ClrType(ByVal type As UAUADODB.DataTypeEnum) As Type
            Select Case type
                ' Maps each ADODB type to the type of its DataTable column. Any type not listed
                ' here, the text types among them, becomes String.
                Case UAUADODB.DataTypeEnum.adTinyInt, UAUADODB.DataTypeEnum.adUnsignedTinyInt : Return GetType(Byte)
                Case UAUADODB.DataTypeEnum.adSmallInt : Return GetType(Short)
                Case UAUADODB.DataTypeEnum.adInteger : Return GetType(Integer)
                Case UAUADODB.DataTypeEnum.adBigInt : Return GetType(Long)
                Case UAUADODB.DataTypeEnum.adSingle : Return GetType(Single)
                Case UAUADODB.DataTypeEnum.adDouble : Return GetType(Double)
                Case UAUADODB.DataTypeEnum.adCurrency, UAUADODB.DataTypeEnum.adDecimal, UAUADODB.DataTypeEnum.adNumeric : Return GetType(Decimal)
                Case UAUADODB.DataTypeEnum.adBoolean : Return GetType(Boolean)
                Case UAUADODB.DataTypeEnum.adGUID : Return GetType(Guid)
                Case UAUADODB.DataTypeEnum.adDate, UAUADODB.DataTypeEnum.adDBDate, UAUADODB.DataTypeEnum.adDBTimeStamp : Return GetType(DateTime)
                Case UAUADODB.DataTypeEnum.adBinary, UAUADODB.DataTypeEnum.adVarBinary, UAUADODB.DataTypeEnum.adLongVarBinary : Return GetType(Byte())
                Case UAUADODB.DataTypeEnum.adVariant : Return GetType(Object)
                Case Else : Return GetType(String)
            End Select
        End Function

        ''' <summary>
        ''' The current row copied into item (a new T when none is given): each writable property
        ''' takes the column of its name, when there is one and it is not null.
        ''' </summary>
        Public Function GetToItem(Of T)(Optional ByVal item As T = Nothing) As T Implements IBusinessEntity.GetToItem
            ' Activator.CreateInstance needs T to have a public parameterless constructor.
            If item Is Nothing Then item = Activator.CreateInstance(Of T)()
            ' With no current row, the item is returned as it came, with no property set.
            If Not IsOpen OrElse _view.EOF OrElse _view.BOF Then Return item
            For Each f As UAUADODB.Field In _view.Fields
                SetMember(item, f.Name, f.Value)
            Next
            Return item
        End Function

        ''' <summary>The same, for callers that hold the type as a value: a new object of that type.</summary>
        Public Function GetInfoDataCOM(ByVal type As Type) As Object
            ' The new object is passed in as item. SetMember looks properties up on its runtime
            ' type, so the properties of the given type are the ones filled.
            Return GetToItem(Of Object)(Activator.CreateInstance(type))
        End Function

        Public Function GetToItem(Of T)(ByVal row As DataRow, Optional ByVal item As T = Nothing) As T Implements IBusinessEntity.GetToItem
            If item Is Nothing Then item = Activator.CreateInstance(Of T)()
            ' Every column of the row's table is offered, matched to properties the same way as
            ' for the current row.
            For Each col As DataColumn In row.Table.Columns
                SetMember(item, col.ColumnName, row(col))
            Next
            Return item
        End Function

        Public Function GetToList(Of T)(ByVal tabela As DataTable) As List(Of T) Implements IBusinessEntity.GetToList
            Return FillList(Of T)(tabela)
        End Function

        Public Function GetToList(Of T)() As List(Of T) Implements IBusinessEntity.GetToList
            ' Goes through GetDataTable, so the list holds only the rows the current filter shows,
            ' and the current row is kept.
            Return FillList(Of T)(GetDataTable())
        End Function

        Public Function FillList(Of T)(ByVal dt As DataTable) As List(Of T) Implements IBusinessEntity.FillList
            Dim list As New List(Of T)
            For Each row As DataRow In dt.Rows
                list.Add(GetToItem(Of T)(row))
            Next
            Return list
        End Function

        Private Shared Sub SetMember(ByVal item As Object, ByVal name As String, ByVal value As Object)
            ' A null value is skipped, leaving the property at whatever the item already holds.
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return
            ' The lookup ignores case, so a column CODIGO fills a property named Codigo.
            Dim prop As PropertyInfo = item.GetType().GetProperty(name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
            ' Read-only and indexed properties are passed over without error.
            If prop Is Nothing OrElse Not prop.CanWrite OrElse prop.GetIndexParameters().Length > 0 Then Return
            ' For a Nullable(Of T) property the conversion targets T, so a stored 5 can fill an
            ' Integer? property.
            Dim target As Type = If(Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType)
            If target.IsEnum Then
                ' Enum.ToObject takes the stored number as the enum value: a column holding 2 sets
                ' the member whose value is 2.
                prop.SetValue(item, [Enum].ToObject(target, value), Nothing)
            ElseIf target.IsAssignableFrom(value.GetType()) Then
                prop.SetValue(item, value, Nothing)
            Else
                ' Any other type goes through Convert.ChangeType with the invariant culture. A
                ' Decimal 3 fills an Integer property as 3, and a value that cannot be converted
                ' throws.
                prop.SetValue(item, Convert.ChangeType(value, target, Globalization.CultureInfo.InvariantCulture), Nothing)
            End If
        End Sub

#End Region

        ''' <summary>Callers write Using New X and return X from inside it: the rows loaded stay (they are held in memory).</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class
End Namespace
