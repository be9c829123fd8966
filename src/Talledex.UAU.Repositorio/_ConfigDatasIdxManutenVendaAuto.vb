' Maps one database table onto the SqlClientEntity base class. The table name set in the
' constructor feeds every SQL text, typed and string properties read and write the columns of the
' current row, and Item moves that row by position. Rows are loaded by LoadAll or
' LoadByPrimaryKey. Writes from an info object pass through ValidaDados before reaching the base
' Insert, Alter or Delete, while GetInsertCommand, GetUpdateCommand and GetDeleteCommand supply
' the ADO commands and share the parameter order fixed in CreateParameters. Num_cdmv is the key
' and identity column, so it is left out of the INSERT column list and read back through
' SCOPE_IDENTITY. The nested Where, Aggregate and join helpers are created on first use and
' register their parameters on the base Query, which they share with the entity until the matching
' reset.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Diagnostics.CodeAnalysis
Imports System.Runtime.CompilerServices

''' <summary>
''' Abstract entity for the table named in QuerySource. It adds validation, copying between rows and
''' info objects, and keeping loaded rows in step after a delete. All database work is done through
''' the base class members it calls.
''' </summary>
Public MustInherit Class _ConfigDatasIdxManutenVendaAuto
    Inherits SqlClientEntity

    ''' <summary>
    ''' The single MyFields instance used by every typed accessor of this entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource is concatenated into every SQL text built here and passed when where
        ' parameters are registered. It must therefore hold the table name before any load,
        ' command or filter is built.
        MyBase.QuerySource = "ConfigDatasIdxManutenVendaAuto"
    End Sub

    ''' <summary>
    ''' Plain pass-through to the base class. The overload that takes a
    ''' ConfigDatasIdxManutenVendaAutoInfo adds validation, reuse of an already loaded row and
    ''' copying of values.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with a text command. It passes Nothing as the parameter list
    ''' because the statement has no placeholders, and it returns whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + MyBase.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose Num_cdmv matches. The final text is the declaration prefix that
    ''' CriaDeclaracaoParametros builds from the one-entry list, then SELECT * ... WHERE, then the
    ''' key condition from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Num_cdmv As Int64) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim where As String = ""

        parameters.Add(_ConfigDatasIdxManutenVendaAuto.Parameters.Num_cdmv, Num_cdmv)
        Dim sqlExec As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' where is still empty at this point, so this line ends with the bare WHERE keyword. The
        ' key condition is fetched on the next step and appended only in the LoadFromSql call.
        ' Moving this concatenation after that assignment would put the condition into the text
        ' twice.
        sqlExec += "SELECT * FROM [" + MyBase.QuerySource + "] WHERE " + where

        where = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlExec + where, parameters, CommandTypeEnum.adCmdText)
    End Function

    Private _ConfigDatasIdxManutenVendaAutoColumnNames As ConfigDatasIdxManutenVendaAutoColumnNames
    ''' <summary>
    ''' Creates one ConfigDatasIdxManutenVendaAutoColumnNames on the first call and returns that
    ''' same instance on every later call. It gives COM callers the column names held in
    ''' ColumnNames, whose Const members are hidden from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigDatasIdxManutenVendaAutoColumnNames
        If _ConfigDatasIdxManutenVendaAutoColumnNames Is Nothing Then
            _ConfigDatasIdxManutenVendaAutoColumnNames = New ConfigDatasIdxManutenVendaAutoColumnNames()
        End If
        Return _ConfigDatasIdxManutenVendaAutoColumnNames
    End Function


    ''' <summary>
    ''' Each typed accessor passes its MyFields slot and its column name to GetField, then reads or
    ''' writes through the base helper for the column's type. The types are Int64 for the two
    ''' numeric ids, String for the two five-character codes, Date for the two dates, Int16 for
    ''' Empresa_cdmv and Int32 for NumObe_cdmv.
    ''' </summary>
    Public Overridable Property Num_cdmv() As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.Num_cdmv, ColumnNames.Num_cdmv))
        End Get
        Set(ByVal value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.Num_cdmv, ColumnNames.Num_cdmv), value)
        End Set
    End Property
    ''' <summary>
    ''' NumMva_cdmv is an ordinary Int64 column. Unlike Num_cdmv, it is included in the INSERT
    ''' column list and copied by AddNew(info).
    ''' </summary>
    Public Overridable Property NumMva_cdmv() As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NumMva_cdmv, ColumnNames.NumMva_cdmv))
        End Get
        Set(ByVal value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.NumMva_cdmv, ColumnNames.NumMva_cdmv), value)
        End Set
    End Property
    ''' <summary>
    ''' CodIdx_cdmv must not be Nothing when an info object is validated. Through s_CodIdx_cdmv an
    ''' empty text becomes a null column instead.
    ''' </summary>
    Public Overridable Property CodIdx_cdmv() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodIdx_cdmv, ColumnNames.CodIdx_cdmv))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CodIdx_cdmv, ColumnNames.CodIdx_cdmv), value)
        End Set
    End Property
    ''' <summary>
    ''' DataPlanoIndexador_cdmv is the only date column that ValidaDadosNotNull checks.
    ''' </summary>
    Public Overridable Property DataPlanoIndexador_cdmv() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataPlanoIndexador_cdmv, ColumnNames.DataPlanoIndexador_cdmv))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataPlanoIndexador_cdmv, ColumnNames.DataPlanoIndexador_cdmv), value)
        End Set
    End Property
    ''' <summary>
    ''' NovaDataPlanoIndexador_cdmv is one of the two columns that AddNew and GetInfoData copy only
    ''' when the source is not null. Reading it through this getter on a null row is avoided in
    ''' those methods.
    ''' </summary>
    Public Overridable Property NovaDataPlanoIndexador_cdmv() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.NovaDataPlanoIndexador_cdmv, ColumnNames.NovaDataPlanoIndexador_cdmv))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.NovaDataPlanoIndexador_cdmv, ColumnNames.NovaDataPlanoIndexador_cdmv), value)
        End Set
    End Property
    ''' <summary>
    ''' Empresa_cdmv is Int16 here and SmallInt in Parameters. The two types must change together.
    ''' </summary>
    Public Overridable Property Empresa_cdmv() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cdmv, ColumnNames.Empresa_cdmv))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cdmv, ColumnNames.Empresa_cdmv), value)
        End Set
    End Property
    ''' <summary>
    ''' Obra_cdmv is required in the same way as CodIdx_cdmv: Nothing fails validation, but an empty
    ''' string passes.
    ''' </summary>
    Public Overridable Property Obra_cdmv() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_cdmv, ColumnNames.Obra_cdmv))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_cdmv, ColumnNames.Obra_cdmv), value)
        End Set
    End Property
    ''' <summary>
    ''' NumObe_cdmv is the second column that AddNew and GetInfoData treat as nullable.
    ''' </summary>
    Public Overridable Property NumObe_cdmv() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumObe_cdmv, ColumnNames.NumObe_cdmv))
        End Get
        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumObe_cdmv, ColumnNames.NumObe_cdmv), value)
        End Set
    End Property

    ''' <summary>
    ''' String views of each column. A null column reads as String.Empty, and assigning String.Empty
    ''' stores null. Any other text is converted by the base SetXAsString helper and assigned
    ''' through the typed property, so an override of that property also runs. Example: s_Num_cdmv =
    ''' "" makes the column null and s_Num_cdmv then returns "". s_Num_cdmv = "42" goes through
    ''' SetLongAsString and then Num_cdmv.
    ''' </summary>
    Public Overridable Property s_Num_cdmv() As String
        Get
            ' The null test comes first, so the formatting helper is only reached for a column
            ' that holds a value.
            If MyBase.IsColumnNull(ColumnNames.Num_cdmv) Then
                Return String.Empty
            End If
            Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_cdmv, ColumnNames.Num_cdmv))
        End Get
        Set(ByVal value As String)
            ' VB's = treats Nothing as equal to String.Empty, so assigning Nothing also stores
            ' null. Whitespace counts as a value and is sent to the converter.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_cdmv)
            Else
                Me.Num_cdmv = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumMva_cdmv() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumMva_cdmv) Then
                Return String.Empty
            End If
            Return MyBase.GetLongAsString(MyBase.GetField(fields.NumMva_cdmv, ColumnNames.NumMva_cdmv))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumMva_cdmv)
            Else
                Me.NumMva_cdmv = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For string columns an empty text always becomes null. An empty string can therefore never be
    ''' stored through this property, only through CodIdx_cdmv itself.
    ''' </summary>
    Public Overridable Property s_CodIdx_cdmv() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodIdx_cdmv) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIdx_cdmv, ColumnNames.CodIdx_cdmv))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodIdx_cdmv)
            Else
                Me.CodIdx_cdmv = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date text is parsed by SetDateTimeAsString and produced by GetDateTimeAsString, so the
    ''' accepted format is whatever those base helpers use.
    ''' </summary>
    Public Overridable Property s_DataPlanoIndexador_cdmv() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataPlanoIndexador_cdmv) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPlanoIndexador_cdmv, ColumnNames.DataPlanoIndexador_cdmv))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataPlanoIndexador_cdmv)
            Else
                Me.DataPlanoIndexador_cdmv = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NovaDataPlanoIndexador_cdmv() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NovaDataPlanoIndexador_cdmv) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.NovaDataPlanoIndexador_cdmv, ColumnNames.NovaDataPlanoIndexador_cdmv))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NovaDataPlanoIndexador_cdmv)
            Else
                Me.NovaDataPlanoIndexador_cdmv = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Empresa_cdmv() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_cdmv) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cdmv, ColumnNames.Empresa_cdmv))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_cdmv)
            Else
                Me.Empresa_cdmv = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same rule as s_CodIdx_cdmv: an empty code is written as null, not as an empty string.
    ''' </summary>
    Public Overridable Property s_Obra_cdmv() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_cdmv) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_cdmv, ColumnNames.Obra_cdmv))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obra_cdmv)
            Else
                Me.Obra_cdmv = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' When validation or copying needs a nullable NumObe_cdmv, this is the property to use,
    ''' because it never reads a null column through the typed getter.
    ''' </summary>
    Public Overridable Property s_NumObe_cdmv() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumObe_cdmv) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumObe_cdmv, ColumnNames.NumObe_cdmv))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumObe_cdmv)
            Else
                Me.NumObe_cdmv = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Cache for the Where property; it stays Nothing until the first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Built on first read and bound to this entity. The same WhereClause is returned afterwards,
    ''' so its cached per-column parameters survive between calls until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    ''' <summary>
    ''' Cache for the Aggregate property, following the same lifetime rule as _whereClause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Built on first read and then reused, so aggregate parameters already registered on the query
    ''' stay reachable through it.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
    ''' <summary>
    ''' Builds the INSERT for a new row. CreateParameters appends all eight parameters, and every
    ''' one except Num_cdmv then becomes a bracketed column and a ? placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass
        Dim sql As StringBuilder = New StringBuilder()
        Dim param As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Parameter names start with @, which is stripped to give the column name. The seven
        ' non-key parameters yield
        ' "[NumMva_cdmv],[CodIdx_cdmv],[DataPlanoIndexador_cdmv],[NovaDataPlanoIndexador_cdmv],[Empresa_cdmv],[Obra_cdmv],[NumObe_cdmv],"
        ' and "?,?,?,?,?,?,?,".
        For Each lParam As Parameter In cmd.Parameters
            If lParam.Name <> Parameters.Num_cdmv.Name Then
                sql.Append("["c)
                sql.Append(lParam.Name.Replace("@", ""))
                sql.Append("],")
                param.Append("?,")
            End If
        Next

        Dim del As New ParameterClass
        ' Num_cdmv becomes an output parameter. It binds to the eighth placeholder, the one in
        ' SELECT ? = SCOPE_IDENTITY(), which receives the identity value produced by the INSERT in
        ' the same scope.
        cmd.Parameters.Item(Parameters.Num_cdmv.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from each list. Neither list is ever
        ' empty, because CreateParameters always adds seven non-key parameters. ADO binds ? by
        ' position, so the values follow the column order, and Num_cdmv must stay last in
        ' CreateParameters to line up with the final ?.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {MyBase.QuerySource, sql.ToString(0, sql.Length - 1), param.ToString(0, param.Length - 1), "?"})

        Return cmd
    End Function

    ''' <summary>
    ''' The UPDATE text comes from the base GetSQLUpdate, built from the same eight parameters in
    ''' CreateParameters order. Reordering that method changes this statement as well.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Deletes by key only. Just the Num_cdmv parameter is appended and declared, and the condition
    ''' comes from the base GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim where As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_cdmv)
        ' CommandText starts with the declaration text built from the command's parameters, and
        ' the DELETE is appended to it rather than replacing it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" + MyBase.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Sets the parameter order shared by insert and update. Each Parameters property read calls
    ''' the factory again, so a command never reuses another command's parameter objects. Num_cdmv
    ''' is appended last, which GetInsertCommand depends on to match its final placeholder.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.NumMva_cdmv)
        cmd.Parameters.Append(Parameters.CodIdx_cdmv)
        cmd.Parameters.Append(Parameters.DataPlanoIndexador_cdmv)
        cmd.Parameters.Append(Parameters.NovaDataPlanoIndexador_cdmv)
        cmd.Parameters.Append(Parameters.Empresa_cdmv)
        cmd.Parameters.Append(Parameters.Obra_cdmv)
        cmd.Parameters.Append(Parameters.NumObe_cdmv)
        cmd.Parameters.Append(Parameters.Num_cdmv)
    End Sub

    ''' <summary>
    ''' The key and the identity column are both Num_cdmv. GetInsertCommand separately skips that
    ''' column by parameter name, so a renamed key must change in the Parameters, ColumnNames and
    ''' these two methods together.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_cdmv"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_cdmv"
    End Function

    Public Sub Item(ByVal Index As Integer)
        ' An Index at or past RowCount moves to the last row. Zero or a negative value
        ' selects the first row. Any other value rewinds and advances Index times, so with
        ' RowCount 5, Index 2 selects the third row. Each call walks from the start, so the
        ' cost grows with Index.
        If Index >= Me.RowCount Then
            MyBase.Rewind()
            ' This loop runs RowCount - 1 times. With RowCount 5 it runs for i = 0 to 3, making
            ' four moves from the first row to the fifth. With RowCount 0 the range is empty and
            ' only the rewind happens.
            For i As Integer = 0 To Me.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Runs Index times from the first row. An Index of 1 therefore makes a single
            ' MoveNext.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created once and handed to the base Query through SetJoins on the first read, so aliases
    ''' added through the proxy are the ones the query uses. Later reads return the same proxy
    ''' without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs the not-null checks before any write. The Try only rethrows, so
    ''' ExceptionValoresInvalidos reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigDatasIdxManutenVendaAutoInfo As ConfigDatasIdxManutenVendaAutoInfo)
        Try
            ValidaDadosNotNull(objConfigDatasIdxManutenVendaAutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_cdmv As Int64)

    End Sub

    ''' <summary>
    ''' Collects every missing required value before failing, so one exception names them all.
    ''' Example: CodIdx_cdmv and Obra_cdmv both Nothing gives "CodIdx_cdmv,Obra_cdmv,", trailing
    ''' comma included, as the second argument.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigDatasIdxManutenVendaAutoInfo As ConfigDatasIdxManutenVendaAutoInfo)
        Dim columnNamesInvalid As String = ""
        Try
            If objConfigDatasIdxManutenVendaAutoInfo.CodIdx_cdmv Is Nothing Then columnNamesInvalid += "CodIdx_cdmv,"
            ' A Date can never be Nothing, so this column is checked against the Date that CDate
            ' builds from the midnight text instead of with a null test.
            If objConfigDatasIdxManutenVendaAutoInfo.DataPlanoIndexador_cdmv = CDate("#12:00:00 AM#") Then columnNamesInvalid += "DataPlanoIndexador_cdmv,"
            If objConfigDatasIdxManutenVendaAutoInfo.Obra_cdmv Is Nothing Then columnNamesInvalid += "Obra_cdmv,"

            ' Only the three columns above are checked. Num_cdmv, Empresa_cdmv and the rest pass
            ' with any value.
            If columnNamesInvalid <> "" Then Throw New ExceptionValoresInvalidos("", columnNamesInvalid)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds or updates a row in the loaded set from an info object, after validation. When rows are
    ''' loaded it first searches by key: a search ending at EOF adds a new row, and otherwise the
    ''' values are written into the row the view is on.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigDatasIdxManutenVendaAutoInfo As ConfigDatasIdxManutenVendaAutoInfo)
        Try
            ValidaDados(objConfigDatasIdxManutenVendaAutoInfo)
            ' With no rows loaded there is nothing to search, so a new row is always added.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objConfigDatasIdxManutenVendaAutoInfo)
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Num_cdmv is never copied. A new row's key is not set here, and a found row keeps its
            ' own.
            Me.NumMva_cdmv = objConfigDatasIdxManutenVendaAutoInfo.NumMva_cdmv
            Me.CodIdx_cdmv = objConfigDatasIdxManutenVendaAutoInfo.CodIdx_cdmv
            Me.DataPlanoIndexador_cdmv = objConfigDatasIdxManutenVendaAutoInfo.DataPlanoIndexador_cdmv
            ' The nullable columns are copied as null when the info holds null for them, so the
            ' info's default value is not written in place of a missing date or number.
            If objConfigDatasIdxManutenVendaAutoInfo.IsColumnNull(objConfigDatasIdxManutenVendaAutoInfo.ColumnNames.NovaDataPlanoIndexador_cdmv) Then
                MyBase.SetColumnNull(objConfigDatasIdxManutenVendaAutoInfo.ColumnNames.NovaDataPlanoIndexador_cdmv)
            Else
                Me.NovaDataPlanoIndexador_cdmv = objConfigDatasIdxManutenVendaAutoInfo.NovaDataPlanoIndexador_cdmv
            End If
            Me.Empresa_cdmv = objConfigDatasIdxManutenVendaAutoInfo.Empresa_cdmv
            Me.Obra_cdmv = objConfigDatasIdxManutenVendaAutoInfo.Obra_cdmv
            If objConfigDatasIdxManutenVendaAutoInfo.IsColumnNull(objConfigDatasIdxManutenVendaAutoInfo.ColumnNames.NumObe_cdmv) Then
                MyBase.SetColumnNull(objConfigDatasIdxManutenVendaAutoInfo.ColumnNames.NumObe_cdmv)
            Else
                Me.NumObe_cdmv = objConfigDatasIdxManutenVendaAutoInfo.NumObe_cdmv
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, inserts through the base Insert, then returns the Num_cdmv held by the info. The
    ''' key is Int64 but the return is Integer, so the value is narrowed on return, and one outside
    ''' the Integer range raises an OverflowException.
    ''' </summary>
    Public Function Insert(ByVal objConfigDatasIdxManutenVendaAutoInfo As ConfigDatasIdxManutenVendaAutoInfo) As Integer
        Try
            ValidaDados(objConfigDatasIdxManutenVendaAutoInfo)
            MyBase.Insert(objConfigDatasIdxManutenVendaAutoInfo)
            Return objConfigDatasIdxManutenVendaAutoInfo.Num_cdmv
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates the info and hands it to the base Alter. No key or existence check is made at this
    ''' level.
    ''' </summary>
    Public Sub Alter(ByVal objConfigDatasIdxManutenVendaAutoInfo As ConfigDatasIdxManutenVendaAutoInfo)
        Try
            ValidaDados(objConfigDatasIdxManutenVendaAutoInfo)
            MyBase.Alter(objConfigDatasIdxManutenVendaAutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info carrying only the key and delegates to the info overload, so both paths share
    ''' the cleanup of the loaded rows.
    ''' </summary>
    Public Sub Delete(ByVal Num_cdmv As Int64)
        Try
            ValidaDELETE(Num_cdmv)
            Dim objConfigDatasIdxManutenVendaAutoInfo As New ConfigDatasIdxManutenVendaAutoInfo
            objConfigDatasIdxManutenVendaAutoInfo.Num_cdmv = Num_cdmv
            Delete(objConfigDatasIdxManutenVendaAutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base Delete, then removes the row with the same key from the rows
    ''' already loaded in this entity. Position and filter are saved before the search and restored
    ''' after it, so a caller walking the set keeps its place.
    ''' </summary>
    Public Sub Delete(ByVal objConfigDatasIdxManutenVendaAutoInfo As ConfigDatasIdxManutenVendaAutoInfo)
        Dim antiga As ConfigDatasIdxManutenVendaAuto = New ConfigDatasIdxManutenVendaAuto()
        Try
            ValidaDELETE(objConfigDatasIdxManutenVendaAutoInfo.Num_cdmv)
            MyBase.Delete(objConfigDatasIdxManutenVendaAutoInfo)
            ' With nothing loaded there is no local row to remove, and position and filter are
            ' left untouched.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                Dim pk As ConfigDatasIdxManutenVendaAutoInfo = New ConfigDatasIdxManutenVendaAutoInfo

                pk.Num_cdmv = objConfigDatasIdxManutenVendaAutoInfo.Num_cdmv
                MyBase.FindByPrimaryKey(CType(pk, Global.Talledex.UAU.DAL.Info))

                ' Only a found row is removed. AcceptChanges on the current record commits that
                ' removal in the local set, so it is not kept as a pending change.
                If Not MyClass.DefaultView.EOF = True Then
                    MyClass.DefaultView.Delete()
                    MyClass.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object, the reverse direction of AddNew(info), and
    ''' this time includes Num_cdmv.
    ''' </summary>
    Public Function GetInfoData() As ConfigDatasIdxManutenVendaAutoInfo
        Dim info As New ConfigDatasIdxManutenVendaAutoInfo
        ' This is false when the view is at BOF or EOF, meaning it has no current row. In
        ' that case an Info with all default values is returned.
        If (Not MyBase.DefaultView.EOF AndAlso Not MyBase.DefaultView.BOF) Then
            info.Num_cdmv = Me.Num_cdmv
            info.NumMva_cdmv = Me.NumMva_cdmv
            info.CodIdx_cdmv = Me.CodIdx_cdmv
            info.DataPlanoIndexador_cdmv = Me.DataPlanoIndexador_cdmv
            ' Null columns are skipped, leaving whatever the new info holds for them, so a null
            ' column is never read through its typed getter here.
            If Not MyBase.IsColumnNull(ColumnNames.NovaDataPlanoIndexador_cdmv) Then
                info.NovaDataPlanoIndexador_cdmv = Me.NovaDataPlanoIndexador_cdmv
            End If
            info.Empresa_cdmv = Me.Empresa_cdmv
            info.Obra_cdmv = Me.Obra_cdmv
            If Not MyBase.IsColumnNull(ColumnNames.NumObe_cdmv) Then
                info.NumObe_cdmv = Me.NumObe_cdmv
            End If
        End If
        Return info
    End Function

    ''' <summary>
    ''' Builds the ADO parameter for each column from its @ name, SQL type and size: 5 for the two
    ''' VarChar codes and 0 for the fixed-size types. Every property read calls CriaADODBAParameter
    ''' again instead of returning a stored object.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property Num_cdmv As Parameter
            Get
                ' BigInt, matching the Int64 key property and the SCOPE_IDENTITY output in
                ' GetInsertCommand.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_cdmv", SqlDbType.BigInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumMva_cdmv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMva_cdmv", SqlDbType.BigInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodIdx_cdmv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodIdx_cdmv", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property DataPlanoIndexador_cdmv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataPlanoIndexador_cdmv", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NovaDataPlanoIndexador_cdmv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NovaDataPlanoIndexador_cdmv", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_cdmv As Parameter
            Get
                ' SmallInt, matching the Int16 Empresa_cdmv property.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cdmv", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_cdmv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cdmv", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumObe_cdmv As Parameter
            Get
                ' Int, matching the Int32 NumObe_cdmv property.
                Return UAUADODBUtil.CriaADODBAParameter("@NumObe_cdmv", SqlDbType.Int, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' COM-visible copy of the ColumnNames constants as instance properties, returned by
    ''' ColumnNamesCOM. Each property returns the same text as the matching Const, so the two lists
    ''' must stay equal.
    ''' </summary>
    <ComClass()> _
    Public Class ConfigDatasIdxManutenVendaAutoColumnNames
        Public ReadOnly Property Num_cdmv As String
            Get
                Return "Num_cdmv"
            End Get
        End Property
        Public ReadOnly Property NumMva_cdmv As String
            Get
                Return "NumMva_cdmv"
            End Get
        End Property
        Public ReadOnly Property CodIdx_cdmv As String
            Get
                Return "CodIdx_cdmv"
            End Get
        End Property
        Public ReadOnly Property DataPlanoIndexador_cdmv As String
            Get
                Return "DataPlanoIndexador_cdmv"
            End Get
        End Property
        Public ReadOnly Property NovaDataPlanoIndexador_cdmv As String
            Get
                Return "NovaDataPlanoIndexador_cdmv"
            End Get
        End Property
        Public ReadOnly Property Empresa_cdmv As String
            Get
                Return "Empresa_cdmv"
            End Get
        End Property
        Public ReadOnly Property Obra_cdmv As String
            Get
                Return "Obra_cdmv"
            End Get
        End Property
        Public ReadOnly Property NumObe_cdmv As String
            Get
                Return "NumObe_cdmv"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Column names as constants for .NET callers. The accessors, where, aggregate and join helpers
    ''' pass these exact strings to the base class, so they must match the table's columns.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const Num_cdmv As String = "Num_cdmv"
        Public Const NumMva_cdmv As String = "NumMva_cdmv"
        Public Const CodIdx_cdmv As String = "CodIdx_cdmv"
        Public Const DataPlanoIndexador_cdmv As String = "DataPlanoIndexador_cdmv"
        Public Const NovaDataPlanoIndexador_cdmv As String = "NovaDataPlanoIndexador_cdmv"
        Public Const Empresa_cdmv As String = "Empresa_cdmv"
        Public Const Obra_cdmv As String = "Obra_cdmv"
        Public Const NumObe_cdmv As String = "NumObe_cdmv"
    End Class

    ''' <summary>
    ''' Holds one UAUADODB.Field per column, each passed with its column name to GetField by the
    ''' typed accessors. Every slot starts as Nothing.
    ''' </summary>
    Private Class MyFields
        Public Property Num_cdmv As UAUADODB.Field
        Public Property NumMva_cdmv As UAUADODB.Field
        Public Property CodIdx_cdmv As UAUADODB.Field
        Public Property DataPlanoIndexador_cdmv As UAUADODB.Field
        Public Property NovaDataPlanoIndexador_cdmv As UAUADODB.Field
        Public Property Empresa_cdmv As UAUADODB.Field
        Public Property Obra_cdmv As UAUADODB.Field
        Public Property NumObe_cdmv As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds equality filters on this entity's query. The first read of a column property
    ''' registers a WhereParameter through TearOff and caches it, so later reads return the same
    ''' parameter and register nothing new.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and bound to this clause. Its properties register a new parameter
        ''' on every read, which allows two conditions on one column.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _Num_cdmv_W As WhereParameter = Nothing
        Public ReadOnly Property Num_cdmv() As WhereParameter
            Get
                If _Num_cdmv_W Is Nothing Then
                    _Num_cdmv_W = TearOff.Num_cdmv
                End If
                Return _Num_cdmv_W
            End Get
        End Property
        Private _NumMva_cdmv_W As WhereParameter = Nothing
        Public ReadOnly Property NumMva_cdmv() As WhereParameter
            Get
                If _NumMva_cdmv_W Is Nothing Then
                    _NumMva_cdmv_W = TearOff.NumMva_cdmv
                End If
                Return _NumMva_cdmv_W
            End Get
        End Property
        Private _CodIdx_cdmv_W As WhereParameter = Nothing
        Public ReadOnly Property CodIdx_cdmv() As WhereParameter
            Get
                If _CodIdx_cdmv_W Is Nothing Then
                    _CodIdx_cdmv_W = TearOff.CodIdx_cdmv
                End If
                Return _CodIdx_cdmv_W
            End Get
        End Property
        Private _DataPlanoIndexador_cdmv_W As WhereParameter = Nothing
        Public ReadOnly Property DataPlanoIndexador_cdmv() As WhereParameter
            Get
                If _DataPlanoIndexador_cdmv_W Is Nothing Then
                    _DataPlanoIndexador_cdmv_W = TearOff.DataPlanoIndexador_cdmv
                End If
                Return _DataPlanoIndexador_cdmv_W
            End Get
        End Property
        Private _NovaDataPlanoIndexador_cdmv_W As WhereParameter = Nothing
        Public ReadOnly Property NovaDataPlanoIndexador_cdmv() As WhereParameter
            Get
                If _NovaDataPlanoIndexador_cdmv_W Is Nothing Then
                    _NovaDataPlanoIndexador_cdmv_W = TearOff.NovaDataPlanoIndexador_cdmv
                End If
                Return _NovaDataPlanoIndexador_cdmv_W
            End Get
        End Property
        Private _Empresa_cdmv_W As WhereParameter = Nothing
        Public ReadOnly Property Empresa_cdmv() As WhereParameter
            Get
                If _Empresa_cdmv_W Is Nothing Then
                    _Empresa_cdmv_W = TearOff.Empresa_cdmv
                End If
                Return _Empresa_cdmv_W
            End Get
        End Property
        Private _Obra_cdmv_W As WhereParameter = Nothing
        Public ReadOnly Property Obra_cdmv() As WhereParameter
            Get
                If _Obra_cdmv_W Is Nothing Then
                    _Obra_cdmv_W = TearOff.Obra_cdmv
                End If
                Return _Obra_cdmv_W
            End Get
        End Property
        Private _NumObe_cdmv_W As WhereParameter = Nothing
        Public ReadOnly Property NumObe_cdmv() As WhereParameter
            Get
                If _NumObe_cdmv_W Is Nothing Then
                    _NumObe_cdmv_W = TearOff.NumObe_cdmv
                End If
                Return _NumObe_cdmv_W
            End Get
        End Property

        ''' <summary>
        ''' Drops every cached parameter and flushes the query's where list together. Clearing only
        ''' one side would leave cached parameters the query no longer holds, or query entries no
        ''' property can reach.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_cdmv_W = Nothing
            _NumMva_cdmv_W = Nothing
            _CodIdx_cdmv_W = Nothing
            _DataPlanoIndexador_cdmv_W = Nothing
            _NovaDataPlanoIndexador_cdmv_W = Nothing
            _Empresa_cdmv_W = Nothing
            _Obra_cdmv_W = Nothing
            _NumObe_cdmv_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Entity whose Query receives the parameters. TearOffWhereParameter reaches it through the
        ''' clause it was built with.
        ''' </summary>
        Private _entity As BusinessEntity
        <ComVisible(False)> _
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read creates a parameter with Operand.Equal, registers it under the entity's
            ''' QuerySource and returns it. Two reads give two separate conditions.
            ''' </summary>
            Public ReadOnly Property Num_cdmv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cdmv, Parameters.Num_cdmv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumMva_cdmv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMva_cdmv, Parameters.NumMva_cdmv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodIdx_cdmv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIdx_cdmv, Parameters.CodIdx_cdmv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataPlanoIndexador_cdmv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPlanoIndexador_cdmv, Parameters.DataPlanoIndexador_cdmv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NovaDataPlanoIndexador_cdmv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NovaDataPlanoIndexador_cdmv, Parameters.NovaDataPlanoIndexador_cdmv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_cdmv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cdmv, Parameters.Empresa_cdmv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_cdmv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cdmv, Parameters.Obra_cdmv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumObe_cdmv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumObe_cdmv, Parameters.NumObe_cdmv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The clause whose entity receives every parameter created here.
            ''' </summary>
            Private _clause As WhereClause
        End Class
    End Class

    ''' <summary>
    ''' Registers AggregateParameter objects on the query in the same way WhereClause does, but with
    ''' no operand and without the QuerySource argument.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read. Its properties add a new aggregate parameter on every read,
        ''' bypassing the per-column cache.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _Num_cdmv_W As AggregateParameter = Nothing
        Public ReadOnly Property Num_cdmv() As AggregateParameter
            Get
                If _Num_cdmv_W Is Nothing Then
                    _Num_cdmv_W = TearOff.Num_cdmv
                End If
                Return _Num_cdmv_W
            End Get
        End Property
        Private _NumMva_cdmv_W As AggregateParameter = Nothing
        Public ReadOnly Property NumMva_cdmv() As AggregateParameter
            Get
                If _NumMva_cdmv_W Is Nothing Then
                    _NumMva_cdmv_W = TearOff.NumMva_cdmv
                End If
                Return _NumMva_cdmv_W
            End Get
        End Property
        Private _CodIdx_cdmv_W As AggregateParameter = Nothing
        Public ReadOnly Property CodIdx_cdmv() As AggregateParameter
            Get
                If _CodIdx_cdmv_W Is Nothing Then
                    _CodIdx_cdmv_W = TearOff.CodIdx_cdmv
                End If
                Return _CodIdx_cdmv_W
            End Get
        End Property
        Private _DataPlanoIndexador_cdmv_W As AggregateParameter = Nothing
        Public ReadOnly Property DataPlanoIndexador_cdmv() As AggregateParameter
            Get
                If _DataPlanoIndexador_cdmv_W Is Nothing Then
                    _DataPlanoIndexador_cdmv_W = TearOff.DataPlanoIndexador_cdmv
                End If
                Return _DataPlanoIndexador_cdmv_W
            End Get
        End Property
        Private _NovaDataPlanoIndexador_cdmv_W As AggregateParameter = Nothing
        Public ReadOnly Property NovaDataPlanoIndexador_cdmv() As AggregateParameter
            Get
                If _NovaDataPlanoIndexador_cdmv_W Is Nothing Then
                    _NovaDataPlanoIndexador_cdmv_W = TearOff.NovaDataPlanoIndexador_cdmv
                End If
                Return _NovaDataPlanoIndexador_cdmv_W
            End Get
        End Property
        Private _Empresa_cdmv_W As AggregateParameter = Nothing
        Public ReadOnly Property Empresa_cdmv() As AggregateParameter
            Get
                If _Empresa_cdmv_W Is Nothing Then
                    _Empresa_cdmv_W = TearOff.Empresa_cdmv
                End If
                Return _Empresa_cdmv_W
            End Get
        End Property
        Private _Obra_cdmv_W As AggregateParameter = Nothing
        Public ReadOnly Property Obra_cdmv() As AggregateParameter
            Get
                If _Obra_cdmv_W Is Nothing Then
                    _Obra_cdmv_W = TearOff.Obra_cdmv
                End If
                Return _Obra_cdmv_W
            End Get
        End Property
        Private _NumObe_cdmv_W As AggregateParameter = Nothing
        Public ReadOnly Property NumObe_cdmv() As AggregateParameter
            Get
                If _NumObe_cdmv_W Is Nothing Then
                    _NumObe_cdmv_W = TearOff.NumObe_cdmv
                End If
                Return _NumObe_cdmv_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's aggregate list in one step, so the
        ''' next read of a column registers afresh.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _Num_cdmv_W = Nothing
            _NumMva_cdmv_W = Nothing
            _CodIdx_cdmv_W = Nothing
            _DataPlanoIndexador_cdmv_W = Nothing
            _NovaDataPlanoIndexador_cdmv_W = Nothing
            _Empresa_cdmv_W = Nothing
            _Obra_cdmv_W = Nothing
            _NumObe_cdmv_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        ''' <summary>
        ''' Entity whose Query holds the aggregate parameters. It is set once by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds and registers a new AggregateParameter for the column and returns
            ''' it.
            ''' </summary>
            Public ReadOnly Property Num_cdmv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cdmv, Parameters.Num_cdmv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumMva_cdmv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMva_cdmv, Parameters.NumMva_cdmv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodIdx_cdmv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIdx_cdmv, Parameters.CodIdx_cdmv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataPlanoIndexador_cdmv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPlanoIndexador_cdmv, Parameters.DataPlanoIndexador_cdmv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NovaDataPlanoIndexador_cdmv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NovaDataPlanoIndexador_cdmv, Parameters.NovaDataPlanoIndexador_cdmv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_cdmv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cdmv, Parameters.Empresa_cdmv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_cdmv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cdmv, Parameters.Obra_cdmv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumObe_cdmv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumObe_cdmv, Parameters.NumObe_cdmv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The clause whose entity receives every aggregate parameter created here.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter of the query's joins. The column properties look up or add a
    ''' JoinCondition for this table's column in that JoinParameter and then cache it in the
    ''' matching _J field.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Bound to the wrapped JoinParameter rather than to this wrapper, so tear-offs from
        ''' different wrappers over the same join see the same conditions.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches filled on first read of each property and cleared only by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Num_cdmv_J As JoinCondition = Nothing
        Private _NumMva_cdmv_J As JoinCondition = Nothing
        Private _CodIdx_cdmv_J As JoinCondition = Nothing
        Private _DataPlanoIndexador_cdmv_J As JoinCondition = Nothing
        Private _NovaDataPlanoIndexador_cdmv_J As JoinCondition = Nothing
        Private _Empresa_cdmv_J As JoinCondition = Nothing
        Private _Obra_cdmv_J As JoinCondition = Nothing
        Private _NumObe_cdmv_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Adds a column of the joined table to the result. The name is passed on exactly as given.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached fields together, so no property returns a condition
        ''' the JoinParameter no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_cdmv_J = Nothing
            Me._NumMva_cdmv_J = Nothing
            Me._CodIdx_cdmv_J = Nothing
            Me._DataPlanoIndexador_cdmv_J = Nothing
            Me._NovaDataPlanoIndexador_cdmv_J = Nothing
            Me._Empresa_cdmv_J = Nothing
            Me._Obra_cdmv_J = Nothing
            Me._NumObe_cdmv_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim clmName As String
            If FromJoinClause Is Nothing Then
                clmName = ColumnParameter.Name.Replace("@", "")
            Else
                clmName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim join As JoinCondition

            If Me._joinparameter.JoinConditions.ContainsKey(clmName) Then
                join = Me._joinparameter.JoinConditions(clmName)
            Else
                ' New conditions here pass Nothing as the last argument, where the tear-off passes
                ' the table name.
                join = New JoinCondition(clmName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If

            Return join
        End Function

        ''' <summary>
        ''' The first read looks up or adds the condition through TearOff. Later reads return the
        ''' cached object without a dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Num_cdmv() As JoinCondition
            Get
                If _Num_cdmv_J Is Nothing Then
                    _Num_cdmv_J = TearOff.Num_cdmv
                End If
                Return _Num_cdmv_J
            End Get
        End Property
        Public ReadOnly Property NumMva_cdmv() As JoinCondition
            Get
                If _NumMva_cdmv_J Is Nothing Then
                    _NumMva_cdmv_J = TearOff.NumMva_cdmv
                End If
                Return _NumMva_cdmv_J
            End Get
        End Property
        Public ReadOnly Property CodIdx_cdmv() As JoinCondition
            Get
                If _CodIdx_cdmv_J Is Nothing Then
                    _CodIdx_cdmv_J = TearOff.CodIdx_cdmv
                End If
                Return _CodIdx_cdmv_J
            End Get
        End Property
        Public ReadOnly Property DataPlanoIndexador_cdmv() As JoinCondition
            Get
                If _DataPlanoIndexador_cdmv_J Is Nothing Then
                    _DataPlanoIndexador_cdmv_J = TearOff.DataPlanoIndexador_cdmv
                End If
                Return _DataPlanoIndexador_cdmv_J
            End Get
        End Property
        Public ReadOnly Property NovaDataPlanoIndexador_cdmv() As JoinCondition
            Get
                If _NovaDataPlanoIndexador_cdmv_J Is Nothing Then
                    _NovaDataPlanoIndexador_cdmv_J = TearOff.NovaDataPlanoIndexador_cdmv
                End If
                Return _NovaDataPlanoIndexador_cdmv_J
            End Get
        End Property
        Public ReadOnly Property Empresa_cdmv() As JoinCondition
            Get
                If _Empresa_cdmv_J Is Nothing Then
                    _Empresa_cdmv_J = TearOff.Empresa_cdmv
                End If
                Return _Empresa_cdmv_J
            End Get
        End Property
        Public ReadOnly Property Obra_cdmv() As JoinCondition
            Get
                If _Obra_cdmv_J Is Nothing Then
                    _Obra_cdmv_J = TearOff.Obra_cdmv
                End If
                Return _Obra_cdmv_J
            End Get
        End Property
        Public ReadOnly Property NumObe_cdmv() As JoinCondition
            Get
                If _NumObe_cdmv_J Is Nothing Then
                    _NumObe_cdmv_J = TearOff.NumObe_cdmv
                End If
                Return _NumObe_cdmv_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up join conditions in the JoinParameter's dictionary by bare column name and adds
        ''' one with Operand.Equal when it is missing. Repeated reads, and new JoinClause wrappers
        ''' over the same JoinParameter, therefore all get the same condition object.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_cdmv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_cdmv) Then
                        where = Me._clause.JoinConditions(ColumnNames.Num_cdmv)
                    Else
                        ' Conditions created here carry the table name text as the last argument.
                        where = New JoinCondition(ColumnNames.Num_cdmv, Parameters.Num_cdmv, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigDatasIdxManutenVendaAuto")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumMva_cdmv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMva_cdmv) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumMva_cdmv)
                    Else
                        where = New JoinCondition(ColumnNames.NumMva_cdmv, Parameters.NumMva_cdmv, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigDatasIdxManutenVendaAuto")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodIdx_cdmv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIdx_cdmv) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodIdx_cdmv)
                    Else
                        where = New JoinCondition(ColumnNames.CodIdx_cdmv, Parameters.CodIdx_cdmv, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigDatasIdxManutenVendaAuto")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataPlanoIndexador_cdmv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataPlanoIndexador_cdmv) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataPlanoIndexador_cdmv)
                    Else
                        where = New JoinCondition(ColumnNames.DataPlanoIndexador_cdmv, Parameters.DataPlanoIndexador_cdmv, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigDatasIdxManutenVendaAuto")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NovaDataPlanoIndexador_cdmv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NovaDataPlanoIndexador_cdmv) Then
                        where = Me._clause.JoinConditions(ColumnNames.NovaDataPlanoIndexador_cdmv)
                    Else
                        where = New JoinCondition(ColumnNames.NovaDataPlanoIndexador_cdmv, Parameters.NovaDataPlanoIndexador_cdmv, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigDatasIdxManutenVendaAuto")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_cdmv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cdmv) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_cdmv)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_cdmv, Parameters.Empresa_cdmv, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigDatasIdxManutenVendaAuto")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_cdmv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_cdmv) Then
                        where = Me._clause.JoinConditions(ColumnNames.Obra_cdmv)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_cdmv, Parameters.Obra_cdmv, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigDatasIdxManutenVendaAuto")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumObe_cdmv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumObe_cdmv) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumObe_cdmv)
                    Else
                        where = New JoinCondition(ColumnNames.NumObe_cdmv, Parameters.NumObe_cdmv, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigDatasIdxManutenVendaAuto")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter whose dictionary holds every condition this tear-off returns or
            ''' adds.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' The query's join list, indexed by the alias of the joined table, which the Joins property
    ''' registers with the base Query.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Returns a new JoinClause wrapper on every read, with empty caches, over the stored
        ''' JoinParameter. Conditions stay shared because they live in that JoinParameter. An
        ''' unknown alias returns Nothing, so callers must check the result before using it.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

End Class
