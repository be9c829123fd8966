' Maps the PassoWorkflowRespostas table onto a SqlClientEntity. Typed and string properties read
' and write the nine columns of the current row, and LoadAll or LoadByPrimaryKey fill the entity
' through the base LoadFromSql. Insert, update and delete commands are built from ADODB parameters
' made by the nested Parameters class, whose '@'-prefixed names double as the column list. AddNew,
' Insert and Alter take a PassoWorkflowRespostasInfo, check it with ValidaDados, then copy it into
' a row or pass it to the base; GetInfoData copies the current row back out. Where, Aggregate and
' Joins lazily create helpers that register conditions on the entity's Query, so reading their
' column properties has side effects.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Abstract base for this table's entity. The five columns NumVcwf_pwr, NumWorkflow_pwr,
''' NumPasso_pwr, NumResp_pwr and TipoResp_pwr together form the key returned by
''' GetPrimaryKeyFields. LoadByPrimaryKey, GetDeleteCommand and both Delete overloads all work with
''' these five values.
''' </summary>
Public MustInherit Class _PassoWorkflowRespostas
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name that every SQL text here is built from (SELECT, INSERT,
        ' DELETE). It is also the source passed when Where conditions are registered, so it is set
        ' before any of those can run.
        MyBase.QuerySource = "PassoWorkflowRespostas"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base with no validation. The overload that takes a
    ''' PassoWorkflowRespostasInfo validates first and may reuse an existing row instead of adding
    ''' one.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table. A Nothing parameter dictionary is passed because the text has
    ''' no placeholders, and the result is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim _parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + MyBase.QuerySource, _parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the one row matching all five key values. The parameters go into the dictionary before
    ''' any SQL is built, because CriaDeclaracaoParametros turns that dictionary into the
    ''' declaration text that prefixes the SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumPasso_pwr As Int16, ByVal NumResp_pwr As Int16, ByVal NumVcwf_pwr As Int32, ByVal NumWorkflow_pwr As Int16, ByVal TipoResp_pwr As [Byte]) As Boolean

        Dim _parametros As ListDictionary = New ListDictionary()
        Dim _WhereClausule As String = ""

        ' Dictionary order is NumVcwf, NumWorkflow, NumPasso, NumResp, TipoResp, not the argument
        ' order. GetDeleteCommand appends its key parameters in this same order.
        _parametros.Add(_PassoWorkflowRespostas.Parameters.NumVcwf_pwr, NumVcwf_pwr)
        _parametros.Add(_PassoWorkflowRespostas.Parameters.NumWorkflow_pwr, NumWorkflow_pwr)
        _parametros.Add(_PassoWorkflowRespostas.Parameters.NumPasso_pwr, NumPasso_pwr)
        _parametros.Add(_PassoWorkflowRespostas.Parameters.NumResp_pwr, NumResp_pwr)
        _parametros.Add(_PassoWorkflowRespostas.Parameters.TipoResp_pwr, TipoResp_pwr)

        ' The declaration text is produced from the already filled dictionary, so adding or
        ' removing a key parameter above changes the prefix automatically.
        Dim _SQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(_parametros)
        ' _WhereClausule is still empty here, so this line yields the declarations plus "SELECT *
        ' FROM [PassoWorkflowRespostas] WHERE ". The key condition is joined on only at the final
        ' LoadFromSql call, using the value read on the next line.
        _SQL = _SQL + "SELECT * FROM [" + MyBase.QuerySource + "] WHERE " + _WhereClausule
        ' The key condition text comes from the base, which builds it from GetPrimaryKeyFields.
        _WhereClausule = MyBase.GetWherePrimaryKey()

        ' The final text is the declarations, then SELECT ... WHERE, then the base key condition.
        ' It runs as plain text, and the same dictionary supplies the values.
        Return MyBase.LoadFromSql(_SQL + _WhereClausule, _parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Cached by ColumnNamesCOM and Nothing until first requested.
    ''' </summary>
    Private _myColumnNames As _PassoWorkflowRespostas.PassoWorkflowRespostasColumnNames

    ''' <summary>
    ''' Exposes the column names as instance properties. The nested ColumnNames class holds Const
    ''' fields and is marked ComVisible(False). The wrapper is created on the first call, and the
    ''' same instance is returned on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As _PassoWorkflowRespostas.PassoWorkflowRespostasColumnNames
        If _myColumnNames Is Nothing Then
            _myColumnNames = New _PassoWorkflowRespostas.PassoWorkflowRespostasColumnNames()
        End If
        ColumnNamesCOM = Me._myColumnNames
    End Function

    ''' <summary>
    ''' Typed accessors. Each one passes its MyFields slot and its column name to the base GetField,
    ''' then reads or writes through the matching typed base helper. Int32, Int16 and Byte line up
    ''' with the Int, SmallInt and TinyInt parameters declared in the Parameters class.
    ''' </summary>
    Public Overridable Property NumVcwf_pwr() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVcwf_pwr, "NumVcwf_pwr"))
        End Get
        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVcwf_pwr, "NumVcwf_pwr"), value)
        End Set
    End Property

    Public Overridable Property NumWorkflow_pwr() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumWorkflow_pwr, "NumWorkflow_pwr"))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.NumWorkflow_pwr, "NumWorkflow_pwr"), value)
        End Set
    End Property

    Public Overridable Property NumPasso_pwr() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumPasso_pwr, "NumPasso_pwr"))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.NumPasso_pwr, "NumPasso_pwr"), value)
        End Set
    End Property

    Public Overridable Property NumResp_pwr() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumResp_pwr, "NumResp_pwr"))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.NumResp_pwr, "NumResp_pwr"), value)
        End Set
    End Property

    Public Overridable Property TipoResp_pwr() As [Byte]
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoResp_pwr, "TipoResp_pwr"))
        End Get
        Set(ByVal value As [Byte])
            MyBase.SetByte(MyBase.GetField(fields.TipoResp_pwr, "TipoResp_pwr"), value)
        End Set
    End Property

    Public Overridable Property CodCateg_pwr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodCateg_pwr, "CodCateg_pwr"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CodCateg_pwr, "CodCateg_pwr"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column that may be null. AddNew and GetInfoData check IsColumnNull before copying it,
    ''' unlike the five key columns.
    ''' </summary>
    Public Overridable Property CategVinculada_pwr() As [Byte]
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CategVinculada_pwr, "CategVinculada_pwr"))
        End Get
        Set(ByVal value As [Byte])
            MyBase.SetByte(MyBase.GetField(fields.CategVinculada_pwr, "CategVinculada_pwr"), value)
        End Set
    End Property

    ''' <summary>
    ''' Before any AddNew, Insert or Alter that takes an Info, ValidaDadosNotNull checks this value
    ''' in the Info.
    ''' </summary>
    Public Overridable Property DataCad_pwr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pwr, "DataCad_pwr"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pwr, "DataCad_pwr"), value)
        End Set
    End Property

    ''' <summary>
    ''' Paired with the VarChar(8) parameter. ValidaDadosNotNull rejects an Info whose value here is
    ''' Nothing.
    ''' </summary>
    Public Overridable Property UsrCad_pwr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pwr, "UsrCad_pwr"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_pwr, "UsrCad_pwr"), value)
        End Set
    End Property

    ''' <summary>
    ''' String views of the columns. On read, a null column gives String.Empty. On write,
    ''' String.Empty nulls the column, and any other text goes through the base SetXAsString
    ''' converter and then the typed setter. So s_NumVcwf_pwr = "42" stores 42, while s_NumVcwf_pwr
    ''' = "" makes the column null.
    ''' </summary>
    Public Overridable Property s_NumVcwf_pwr() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumVcwf_pwr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVcwf_pwr, "NumVcwf_pwr"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's string "=" treats Nothing as equal to String.Empty, so assigning Nothing also
            ' nulls the column rather than reaching the converter.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumVcwf_pwr)
            Else
                ' The converted value is written through the typed NumVcwf_pwr property, so an
                ' override of that property also sees writes made through this string view.
                Me.NumVcwf_pwr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumWorkflow_pwr() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumWorkflow_pwr) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumWorkflow_pwr, "NumWorkflow_pwr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumWorkflow_pwr)
            Else
                ' SetShortAsString has to produce an Int16 here; text outside that range depends
                ' on how the base converter handles it.
                Me.NumWorkflow_pwr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumPasso_pwr() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumPasso_pwr) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumPasso_pwr, "NumPasso_pwr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumPasso_pwr)
            Else
                Me.NumPasso_pwr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumResp_pwr() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumResp_pwr) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumResp_pwr, "NumResp_pwr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumResp_pwr)
            Else
                Me.NumResp_pwr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_TipoResp_pwr() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoResp_pwr) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoResp_pwr, "TipoResp_pwr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoResp_pwr)
            Else
                Me.TipoResp_pwr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For a string column this means an empty string is never stored through s_CodCateg_pwr.
    ''' Writing "" makes the column null instead.
    ''' </summary>
    Public Overridable Property s_CodCateg_pwr() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodCateg_pwr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCateg_pwr, "CodCateg_pwr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodCateg_pwr)
            Else
                Me.CodCateg_pwr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CategVinculada_pwr() As String
        Get
            If Me.IsColumnNull(ColumnNames.CategVinculada_pwr) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CategVinculada_pwr, "CategVinculada_pwr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CategVinculada_pwr)
            Else
                Me.CategVinculada_pwr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' How the text is parsed on write, and how it is formatted on read, are both decided by the
    ''' base DateTime string helpers.
    ''' </summary>
    Public Overridable Property s_DataCad_pwr() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_pwr) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pwr, "DataCad_pwr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_pwr)
            Else
                Me.DataCad_pwr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' As with s_CodCateg_pwr, writing "" here nulls UsrCad_pwr rather than storing an empty
    ''' string.
    ''' </summary>
    Public Overridable Property s_UsrCad_pwr() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_pwr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pwr, "UsrCad_pwr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_pwr)
            Else
                Me.UsrCad_pwr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on the first read of Where and kept for the entity's lifetime. The WhereClause's
    ''' cached parameters therefore persist between queries until WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As _PassoWorkflowRespostas.WhereClause = Nothing
    Public ReadOnly Property Where() As _PassoWorkflowRespostas.WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The clause keeps a reference to this entity so its tear-off can reach Query and
                ' QuerySource.
                _whereClause = New _PassoWorkflowRespostas.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy pattern as Where, for aggregate parameters.
    ''' </summary>
    Private _aggregateClause As _PassoWorkflowRespostas.AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As _PassoWorkflowRespostas.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _PassoWorkflowRespostas.AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT with one bracketed column and one '?' per parameter, in the order
    ''' CreateParameters appended them. With the nine parameters the text is INSERT INTO
    ''' [PassoWorkflowRespostas] ([NumVcwf_pwr],[NumWorkflow_pwr],...,[UsrCad_pwr]) VALUES
    ''' (?,?,?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim _fieldNames As StringBuilder = New StringBuilder()
        Dim _paramNames As StringBuilder = New StringBuilder()

        ' Plain text rather than a stored procedure, so the command text below is the whole
        ' statement.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Parameters are appended before the loop because the column list is read back from them.
        Me.CreateParameters(cmd)


        ' Column names come from the parameter names with '@' removed. Each Parameters name must
        ' therefore be '@' plus the exact column name, or the INSERT names a column that does not
        ' exist.
        For Each prm As UAUADODB.Parameter In cmd.Parameters

            _fieldNames.Append("[")
            _fieldNames.Append(prm.Name.Replace("@", ""))
            _fieldNames.Append("],")

            ' One placeholder per parameter keeps the column and value lists the same length.
            _paramNames.Append("?,")
        Next prm

        ' ToString(0, Length - 1) drops the trailing comma from each list. This needs at least one
        ' parameter, which holds here because CreateParameters appends nine.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _fieldNames.ToString(0, _fieldNames.Length - 1), _paramNames.ToString(0, _paramNames.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' The UPDATE text comes from the base GetSQLUpdate, given the same nine parameters. How it
    ''' separates key from non-key columns is decided there, from GetPrimaryKeyFields.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Appends only the five key parameters and prefixes their declaration text from
    ''' CriaDeclaracaoParametros. It then adds a DELETE whose condition comes from the base
    ''' GetWherePrimaryKey, mirroring how LoadByPrimaryKey builds its SELECT.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim _fieldNames As StringBuilder = New StringBuilder()

        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_PassoWorkflowRespostas.Parameters.NumVcwf_pwr)
        cmd.Parameters.Append(_PassoWorkflowRespostas.Parameters.NumWorkflow_pwr)
        cmd.Parameters.Append(_PassoWorkflowRespostas.Parameters.NumPasso_pwr)
        cmd.Parameters.Append(_PassoWorkflowRespostas.Parameters.NumResp_pwr)
        cmd.Parameters.Append(_PassoWorkflowRespostas.Parameters.TipoResp_pwr)
        ' This overload builds the declaration text from the command's own parameter collection,
        ' so the parameters must be appended first.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The DELETE is appended after the declarations, giving declarations + "DELETE FROM
        ' [PassoWorkflowRespostas] WHERE " + key condition.
        cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all nine parameters: the five key columns first, then CodCateg, CategVinculada,
    ''' DataCad and UsrCad. GetInsertCommand derives both its column list and its placeholders from
    ''' this order, so the two always stay aligned with each other.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_PassoWorkflowRespostas.Parameters.NumVcwf_pwr)
        cmd.Parameters.Append(_PassoWorkflowRespostas.Parameters.NumWorkflow_pwr)
        cmd.Parameters.Append(_PassoWorkflowRespostas.Parameters.NumPasso_pwr)
        cmd.Parameters.Append(_PassoWorkflowRespostas.Parameters.NumResp_pwr)
        cmd.Parameters.Append(_PassoWorkflowRespostas.Parameters.TipoResp_pwr)
        cmd.Parameters.Append(_PassoWorkflowRespostas.Parameters.CodCateg_pwr)
        cmd.Parameters.Append(_PassoWorkflowRespostas.Parameters.CategVinculada_pwr)
        cmd.Parameters.Append(_PassoWorkflowRespostas.Parameters.DataCad_pwr)
        cmd.Parameters.Append(_PassoWorkflowRespostas.Parameters.UsrCad_pwr)
    End Sub

    ''' <summary>
    ''' VB's _pk(4) declares indices 0 to 4, so the array holds the five key column names. They are
    ''' listed in name order (NumPasso first), which differs from the order in which the parameter
    ''' lists above append the same columns.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim _pk(4) As String
        _pk(0) = _PassoWorkflowRespostas.ColumnNames.NumPasso_pwr
        _pk(1) = _PassoWorkflowRespostas.ColumnNames.NumResp_pwr
        _pk(2) = _PassoWorkflowRespostas.ColumnNames.NumVcwf_pwr
        _pk(3) = _PassoWorkflowRespostas.ColumnNames.NumWorkflow_pwr
        _pk(4) = _PassoWorkflowRespostas.ColumnNames.TipoResp_pwr

        Return _pk
    End Function

    Public Sub Item(ByVal Index As Integer)
        Dim _I As Integer
        ' An index at or past RowCount calls MoveNext once per loaded row after Rewind, so the
        ' cursor moves one time fewer than there are rows. Zero and negative indexes both just
        ' rewind. Otherwise the index is zero-based: Item(3) rewinds and moves three times,
        ' landing on the fourth row.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            ' With RowCount = 0 an Index of 0 takes this branch, and the loop 0 To -2 runs no
            ' times, so only Rewind happens.
            For _I = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            Me.Rewind()
        Else
            Me.Rewind()
            For _I = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Holds the join list for this entity; Nothing until Joins is first read.
    ''' </summary>
    Private _joins As _PassoWorkflowRespostas.JoinsProxy = Nothing
    Public ReadOnly Property Joins() As _PassoWorkflowRespostas.JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New _PassoWorkflowRespostas.JoinsProxy()
                ' SetJoins runs only when the proxy is first created, handing this same object to
                ' the Query. Joins added through it later are therefore already visible to the
                ' query, and later reads return the stored proxy without registering again.
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

#Region "Funções de ADD DELETE e ALTER do Banco"

    ''' <summary>
    ''' The single validation entry used by AddNew, Insert and Alter; it runs only the not-null
    ''' checks. The Catch rethrows with a bare Throw, so the original exception and stack trace
    ''' reach the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPassoWorkflowRespostasInfo As PassoWorkflowRespostasInfo)

        Try
            Me.ValidaDadosNotNull(objPassoWorkflowRespostasInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumPasso_pwr As Int16, ByVal NumResp_pwr As Int16, ByVal NumVcwf_pwr As Int32, ByVal NumWorkflow_pwr As Int16, ByVal TipoResp_pwr As [Byte])

    End Sub

    ''' <summary>
    ''' Collects the name of every failing field before throwing, so one exception reports all of
    ''' them. If both checks fail, the list passed is "DataCad_pwr,UsrCad_pwr," with the trailing
    ''' comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPassoWorkflowRespostasInfo As PassoWorkflowRespostasInfo)
        Dim _erros As String = ""

        Try
            ' DataCad_pwr is compared with the value CDate produces from that literal text, and an
            ' equal value is reported as invalid.
            If objPassoWorkflowRespostasInfo.DataCad_pwr = CDate("#12:00:00 AM#") Then _erros &= "DataCad_pwr,"
            ' Only Nothing fails this check; an empty string passes.
            If objPassoWorkflowRespostasInfo.UsrCad_pwr Is Nothing Then _erros &= "UsrCad_pwr,"
            ' Throws only when at least one name was added, with an empty string as the first
            ' argument.
            If _erros <> "" Then Throw New ExceptionValoresInvalidos("", _erros)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills a row from an Info after validating it. If rows are already loaded, it first searches
    ''' for the Info's key. A new row is added only when that search leaves the view at EOF;
    ''' otherwise no row is added, and the assignments below go to the row left current. With no
    ''' rows loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPassoWorkflowRespostasInfo As PassoWorkflowRespostasInfo)
        Try
            ValidaDados(objPassoWorkflowRespostasInfo)

            ' An empty entity has nothing to search, so the search is skipped.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objPassoWorkflowRespostasInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The five key columns are copied without a null check, before the nullable columns.
            Me.NumVcwf_pwr = objPassoWorkflowRespostasInfo.NumVcwf_pwr
            Me.NumWorkflow_pwr = objPassoWorkflowRespostasInfo.NumWorkflow_pwr
            Me.NumPasso_pwr = objPassoWorkflowRespostasInfo.NumPasso_pwr
            Me.NumResp_pwr = objPassoWorkflowRespostasInfo.NumResp_pwr
            Me.TipoResp_pwr = objPassoWorkflowRespostasInfo.TipoResp_pwr

            ' A null in the Info is carried over as null rather than copied as a value. A reused
            ' row therefore loses any earlier CodCateg_pwr when the Info has none.
            If objPassoWorkflowRespostasInfo.IsColumnNull(objPassoWorkflowRespostasInfo.ColumnNames().CodCateg_pwr) Then
                Me.SetColumnNull(objPassoWorkflowRespostasInfo.ColumnNames().CodCateg_pwr)
            Else
                Me.CodCateg_pwr = objPassoWorkflowRespostasInfo.CodCateg_pwr
            End If

            ' Same null carry-over for CategVinculada_pwr.
            If objPassoWorkflowRespostasInfo.IsColumnNull(objPassoWorkflowRespostasInfo.ColumnNames().CategVinculada_pwr) Then
                Me.SetColumnNull(objPassoWorkflowRespostasInfo.ColumnNames().CategVinculada_pwr)
            Else
                Me.CategVinculada_pwr = objPassoWorkflowRespostasInfo.CategVinculada_pwr
            End If
            ' These two need no null branch, because ValidaDados already rejected the values it
            ' checks.
            Me.DataCad_pwr = objPassoWorkflowRespostasInfo.DataCad_pwr
            Me.UsrCad_pwr = objPassoWorkflowRespostasInfo.UsrCad_pwr
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the Info to the base Insert. An invalid Info throws
    ''' ExceptionValoresInvalidos before the base is called.
    ''' </summary>
    Public Sub Insert(ByVal objPassoWorkflowRespostasInfo As PassoWorkflowRespostasInfo)
        Try
            ValidaDados(objPassoWorkflowRespostasInfo)
            MyBase.Insert(objPassoWorkflowRespostasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation first, then the base Alter, so an invalid Info never
    ''' reaches the base.
    ''' </summary>
    Public Sub Alter(ByVal objPassoWorkflowRespostasInfo As PassoWorkflowRespostasInfo)
        Try
            ValidaDados(objPassoWorkflowRespostasInfo)
            MyBase.Alter(objPassoWorkflowRespostasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info holding only the five key values and delegates to the Info overload. No other
    ''' column is set on that Info.
    ''' </summary>
    Public Sub Delete(ByVal NumPasso_pwr As Int16, ByVal NumResp_pwr As Int16, ByVal NumVcwf_pwr As Int32, ByVal NumWorkflow_pwr As Int16, ByVal TipoResp_pwr As [Byte])
        Try
            Me.ValidaDELETE(NumPasso_pwr, NumResp_pwr, NumVcwf_pwr, NumWorkflow_pwr, TipoResp_pwr)

            Dim myPassoWorkflowRespostasInfo As PassoWorkflowRespostasInfo = New PassoWorkflowRespostasInfo

            myPassoWorkflowRespostasInfo.NumVcwf_pwr = NumVcwf_pwr
            myPassoWorkflowRespostasInfo.NumWorkflow_pwr = NumWorkflow_pwr
            myPassoWorkflowRespostasInfo.NumPasso_pwr = NumPasso_pwr
            myPassoWorkflowRespostasInfo.NumResp_pwr = NumResp_pwr
            myPassoWorkflowRespostasInfo.TipoResp_pwr = TipoResp_pwr

            Me.Delete(myPassoWorkflowRespostasInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base first. Then, if rows are loaded in memory, it also removes the
    ''' matching loaded row, so the loaded data matches what was deleted. The view's position and
    ''' filter are saved before the search and restored after it.
    ''' </summary>
    Public Sub Delete(ByVal objPassoWorkflowRespostasInfo As PassoWorkflowRespostasInfo)
        Dim _entidade As _PassoWorkflowRespostas = New PassoWorkflowRespostas()
        Try
            Me.ValidaDELETE(objPassoWorkflowRespostasInfo.NumPasso_pwr, objPassoWorkflowRespostasInfo.NumResp_pwr, objPassoWorkflowRespostasInfo.NumVcwf_pwr, objPassoWorkflowRespostasInfo.NumWorkflow_pwr, objPassoWorkflowRespostasInfo.TipoResp_pwr)
            MyBase.Delete(objPassoWorkflowRespostasInfo)

            ' With nothing loaded there is no in-memory row to remove, and the save and restore
            ' below are skipped as well.
            If MyBase.RowCount = 0 Then
                Exit Sub
            End If

            ' FindByPrimaryKey moves the view, so the position and filter are saved first and
            ' restored at the end.
            MyBase.ArmazenarPosicaoEFiltro()

            ' A fresh Info carrying only the key is used as the search value.
            Dim Filter As PassoWorkflowRespostasInfo = New PassoWorkflowRespostasInfo()

            Filter.NumVcwf_pwr = objPassoWorkflowRespostasInfo.NumVcwf_pwr
            Filter.NumWorkflow_pwr = objPassoWorkflowRespostasInfo.NumWorkflow_pwr
            Filter.NumPasso_pwr = objPassoWorkflowRespostasInfo.NumPasso_pwr
            Filter.NumResp_pwr = objPassoWorkflowRespostasInfo.NumResp_pwr
            Filter.TipoResp_pwr = objPassoWorkflowRespostasInfo.TipoResp_pwr

            MyBase.FindByPrimaryKey(Filter)
            ' EOF after the search means no loaded row has that key, and nothing is removed.
            If Not Me.DefaultView.EOF Then
                Me.DefaultView.Delete()
                ' AcceptChanges follows the view delete so the removal is committed in the loaded
                ' data.
                Me.AcceptChanges()
            End If

            ' Puts the caller's position and filter back after the search moved the view.
            MyBase.RestaurarPosicaoFiltro()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As PassoWorkflowRespostasInfo
        Dim objPassoWorkflowRespostasInfo As PassoWorkflowRespostasInfo = New PassoWorkflowRespostasInfo()
        ' The copy is skipped when the view is at EOF or BOF, that is, when there is no
        ' current row. The returned object is never Nothing; with no current row it holds
        ' only defaults.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objPassoWorkflowRespostasInfo.NumVcwf_pwr = Me.NumVcwf_pwr
            objPassoWorkflowRespostasInfo.NumWorkflow_pwr = Me.NumWorkflow_pwr
            objPassoWorkflowRespostasInfo.NumPasso_pwr = Me.NumPasso_pwr
            objPassoWorkflowRespostasInfo.NumResp_pwr = Me.NumResp_pwr
            objPassoWorkflowRespostasInfo.TipoResp_pwr = Me.TipoResp_pwr
            ' The two nullable columns are copied only when not null, so a null leaves the Info's
            ' own initial value in place. The other seven columns are read unconditionally.
            If Not MyBase.IsColumnNull("CodCateg_pwr") Then
                objPassoWorkflowRespostasInfo.CodCateg_pwr = Me.CodCateg_pwr
            End If
            If Not MyBase.IsColumnNull("CategVinculada_pwr") Then
                objPassoWorkflowRespostasInfo.CategVinculada_pwr = Me.CategVinculada_pwr
            End If
            ' DataCad_pwr and UsrCad_pwr are read without a null check, like the key columns.
            objPassoWorkflowRespostasInfo.DataCad_pwr = Me.DataCad_pwr
            objPassoWorkflowRespostasInfo.UsrCad_pwr = Me.UsrCad_pwr
        End If
        Return objPassoWorkflowRespostasInfo
    End Function

#End Region


#Region "Parameters"
    ''' <summary>
    ''' Parameter factory. Each property read calls CriaADODBAParameter again, with the '@'-prefixed
    ''' column name, the SQL type and a size. Sizes are 0 for the fixed-size types, and the two
    ''' VarChar columns use 30 and 8. These names feed both the INSERT column list and the join and
    ''' where conditions.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property NumVcwf_pwr() As UAUADODB.Parameter
            Get
                ' The "@NumVcwf_pwr" text must stay in step with ColumnNames.NumVcwf_pwr, since
                ' GetInsertCommand and AddJoinCondition strip the '@' to get the column name.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVcwf_pwr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumWorkflow_pwr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumWorkflow_pwr", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumPasso_pwr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPasso_pwr", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumResp_pwr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumResp_pwr", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoResp_pwr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoResp_pwr", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodCateg_pwr() As UAUADODB.Parameter
            Get
                ' Size 30 here is the VarChar length sent with CodCateg_pwr values.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCateg_pwr", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CategVinculada_pwr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CategVinculada_pwr", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_pwr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_pwr", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_pwr() As UAUADODB.Parameter
            Get
                ' Size 8 here is the VarChar length sent with UsrCad_pwr values.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_pwr", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Column names as compile-time constants. They are used for null checks, the primary key list,
    ''' and where and join conditions, and each one equals the matching parameter name without its
    ''' '@'.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const NumVcwf_pwr As String = "NumVcwf_pwr"
        Public Const NumWorkflow_pwr As String = "NumWorkflow_pwr"
        Public Const NumPasso_pwr As String = "NumPasso_pwr"
        Public Const NumResp_pwr As String = "NumResp_pwr"
        Public Const TipoResp_pwr As String = "TipoResp_pwr"
        Public Const CodCateg_pwr As String = "CodCateg_pwr"
        Public Const CategVinculada_pwr As String = "CategVinculada_pwr"
        Public Const DataCad_pwr As String = "DataCad_pwr"
        Public Const UsrCad_pwr As String = "UsrCad_pwr"
    End Class

    ''' <summary>
    ''' COM-visible wrapper that returns the same constants through instance properties; this is
    ''' what ColumnNamesCOM hands out.
    ''' </summary>
    <ComClass()> Public Class PassoWorkflowRespostasColumnNames

        Public ReadOnly Property NumVcwf_pwr() As String
            Get
                Return _PassoWorkflowRespostas.ColumnNames.NumVcwf_pwr
            End Get
        End Property
        Public ReadOnly Property NumWorkflow_pwr() As String
            Get
                Return _PassoWorkflowRespostas.ColumnNames.NumWorkflow_pwr
            End Get
        End Property
        Public ReadOnly Property NumPasso_pwr() As String
            Get
                Return _PassoWorkflowRespostas.ColumnNames.NumPasso_pwr
            End Get
        End Property
        Public ReadOnly Property NumResp_pwr() As String
            Get
                Return _PassoWorkflowRespostas.ColumnNames.NumResp_pwr
            End Get
        End Property
        Public ReadOnly Property TipoResp_pwr() As String
            Get
                Return _PassoWorkflowRespostas.ColumnNames.TipoResp_pwr
            End Get
        End Property
        Public ReadOnly Property CodCateg_pwr() As String
            Get
                Return _PassoWorkflowRespostas.ColumnNames.CodCateg_pwr
            End Get
        End Property
        Public ReadOnly Property CategVinculada_pwr() As String
            Get
                Return _PassoWorkflowRespostas.ColumnNames.CategVinculada_pwr
            End Get
        End Property
        Public ReadOnly Property DataCad_pwr() As String
            Get
                Return _PassoWorkflowRespostas.ColumnNames.DataCad_pwr
            End Get
        End Property
        Public ReadOnly Property UsrCad_pwr() As String
            Get
                Return _PassoWorkflowRespostas.ColumnNames.UsrCad_pwr
            End Get
        End Property
    End Class

#End Region

#Region "Properties Collection"

    ''' <summary>
    ''' One slot per column. The typed properties pass each slot, together with the column name, to
    ''' the base GetField.
    ''' </summary>
    Private Class MyFields
        Public Property NumVcwf_pwr() As UAUADODB.Field
        Public Property NumWorkflow_pwr() As UAUADODB.Field
        Public Property NumPasso_pwr() As UAUADODB.Field
        Public Property NumResp_pwr() As UAUADODB.Field
        Public Property TipoResp_pwr() As UAUADODB.Field
        Public Property CodCateg_pwr() As UAUADODB.Field
        Public Property CategVinculada_pwr() As UAUADODB.Field
        Public Property DataCad_pwr() As UAUADODB.Field
        Public Property UsrCad_pwr() As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Created with the entity and shared by all the typed properties.
    ''' </summary>
    Private fields As New MyFields()

#End Region


#Region "WhereParameter"

    ''' <summary>
    ''' Column-named entry points for building a WHERE on the entity's Query. Each property creates
    ''' its WhereParameter once through TearOff, which registers it with the Query, and then caches
    ''' it. Repeated reads of the same property therefore refer to one registered condition.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' TearOff itself is created only once. Its properties are not cached, though, and register
        ''' a new parameter on every read, so code that calls TearOff directly adds one condition
        ''' per read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        Public ReadOnly Property NumVcwf_pwr() As WhereParameter
            Get
                ' Registration happens only on the first read; WhereClauseReset clears this cache.
                If _NumVcwf_pwr_W Is Nothing Then
                    _NumVcwf_pwr_W = TearOff.NumVcwf_pwr
                End If
                Return _NumVcwf_pwr_W
            End Get
        End Property

        Public ReadOnly Property NumWorkflow_pwr() As WhereParameter
            Get
                If _NumWorkflow_pwr_W Is Nothing Then
                    _NumWorkflow_pwr_W = TearOff.NumWorkflow_pwr
                End If
                Return _NumWorkflow_pwr_W
            End Get
        End Property

        Public ReadOnly Property NumPasso_pwr() As WhereParameter
            Get
                If _NumPasso_pwr_W Is Nothing Then
                    _NumPasso_pwr_W = TearOff.NumPasso_pwr
                End If
                Return _NumPasso_pwr_W
            End Get
        End Property

        Public ReadOnly Property NumResp_pwr() As WhereParameter
            Get
                If _NumResp_pwr_W Is Nothing Then
                    _NumResp_pwr_W = TearOff.NumResp_pwr
                End If
                Return _NumResp_pwr_W
            End Get
        End Property

        Public ReadOnly Property TipoResp_pwr() As WhereParameter
            Get
                If _TipoResp_pwr_W Is Nothing Then
                    _TipoResp_pwr_W = TearOff.TipoResp_pwr
                End If
                Return _TipoResp_pwr_W
            End Get
        End Property

        Public ReadOnly Property CodCateg_pwr() As WhereParameter
            Get
                If _CodCateg_pwr_W Is Nothing Then
                    _CodCateg_pwr_W = TearOff.CodCateg_pwr
                End If
                Return _CodCateg_pwr_W
            End Get
        End Property

        Public ReadOnly Property CategVinculada_pwr() As WhereParameter
            Get
                If _CategVinculada_pwr_W Is Nothing Then
                    _CategVinculada_pwr_W = TearOff.CategVinculada_pwr
                End If
                Return _CategVinculada_pwr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pwr() As WhereParameter
            Get
                If _DataCad_pwr_W Is Nothing Then
                    _DataCad_pwr_W = TearOff.DataCad_pwr
                End If
                Return _DataCad_pwr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pwr() As WhereParameter
            Get
                If _UsrCad_pwr_W Is Nothing Then
                    _UsrCad_pwr_W = TearOff.UsrCad_pwr
                End If
                Return _UsrCad_pwr_W
            End Get
        End Property

        ''' <summary>
        ''' Drops every cached parameter and calls FlushWhereParameters on the entity's Query.
        ''' Clearing only the caches would leave the old conditions in the Query, while new reads
        ''' added more beside them.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumVcwf_pwr_W = Nothing
            _NumWorkflow_pwr_W = Nothing
            _NumPasso_pwr_W = Nothing
            _NumResp_pwr_W = Nothing
            _TipoResp_pwr_W = Nothing
            _CodCateg_pwr_W = Nothing
            _CategVinculada_pwr_W = Nothing
            _DataCad_pwr_W = Nothing
            _UsrCad_pwr_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _NumVcwf_pwr_W As WhereParameter = Nothing
        Private _NumWorkflow_pwr_W As WhereParameter = Nothing
        Private _NumPasso_pwr_W As WhereParameter = Nothing
        Private _NumResp_pwr_W As WhereParameter = Nothing
        Private _TipoResp_pwr_W As WhereParameter = Nothing
        Private _CodCateg_pwr_W As WhereParameter = Nothing
        Private _CategVinculada_pwr_W As WhereParameter = Nothing
        Private _DataCad_pwr_W As WhereParameter = Nothing
        Private _UsrCad_pwr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Set once in the constructor; the tear-off reaches Query and QuerySource through it.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Builds a new WhereParameter on each read, with the Equal operand, the column constant
        ''' and a fresh Parameters entry. It registers that parameter under the entity's QuerySource
        ''' before returning it.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumVcwf_pwr() As WhereParameter
                Get
                    ' A new parameter is created on every read; only the caching in WhereClause
                    ' prevents duplicates.
                    Dim _where As WhereParameter = New WhereParameter(ColumnNames.NumVcwf_pwr, Parameters.NumVcwf_pwr, WhereParameter.Operand.Equal)
                    ' The condition is registered together with the table name held in
                    ' QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, _where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property NumWorkflow_pwr() As WhereParameter
                Get
                    Dim _where As WhereParameter = New WhereParameter(ColumnNames.NumWorkflow_pwr, Parameters.NumWorkflow_pwr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, _where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property NumPasso_pwr() As WhereParameter
                Get
                    Dim _where As WhereParameter = New WhereParameter(ColumnNames.NumPasso_pwr, Parameters.NumPasso_pwr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, _where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property NumResp_pwr() As WhereParameter
                Get
                    Dim _where As WhereParameter = New WhereParameter(ColumnNames.NumResp_pwr, Parameters.NumResp_pwr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, _where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property TipoResp_pwr() As WhereParameter
                Get
                    Dim _where As WhereParameter = New WhereParameter(ColumnNames.TipoResp_pwr, Parameters.TipoResp_pwr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, _where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property CodCateg_pwr() As WhereParameter
                Get
                    Dim _where As WhereParameter = New WhereParameter(ColumnNames.CodCateg_pwr, Parameters.CodCateg_pwr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, _where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property CategVinculada_pwr() As WhereParameter
                Get
                    Dim _where As WhereParameter = New WhereParameter(ColumnNames.CategVinculada_pwr, Parameters.CategVinculada_pwr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, _where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property DataCad_pwr() As WhereParameter
                Get
                    Dim _where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pwr, Parameters.DataCad_pwr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, _where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pwr() As WhereParameter
                Get
                    Dim _where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pwr, Parameters.UsrCad_pwr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, _where)
                    Return _where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching and tear-off pattern as WhereClause. Here, though, parameters go to
    ''' AddAggregateParameter with no source name and no operand.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property NumVcwf_pwr() As AggregateParameter
            Get
                ' Registered on the first read only; AggregateClauseReset clears this cache.
                If _NumVcwf_pwr_W Is Nothing Then
                    _NumVcwf_pwr_W = TearOff.NumVcwf_pwr
                End If
                Return _NumVcwf_pwr_W
            End Get
        End Property

        Public ReadOnly Property NumWorkflow_pwr() As AggregateParameter
            Get
                If _NumWorkflow_pwr_W Is Nothing Then
                    _NumWorkflow_pwr_W = TearOff.NumWorkflow_pwr
                End If
                Return _NumWorkflow_pwr_W
            End Get
        End Property

        Public ReadOnly Property NumPasso_pwr() As AggregateParameter
            Get
                If _NumPasso_pwr_W Is Nothing Then
                    _NumPasso_pwr_W = TearOff.NumPasso_pwr
                End If
                Return _NumPasso_pwr_W
            End Get
        End Property

        Public ReadOnly Property NumResp_pwr() As AggregateParameter
            Get
                If _NumResp_pwr_W Is Nothing Then
                    _NumResp_pwr_W = TearOff.NumResp_pwr
                End If
                Return _NumResp_pwr_W
            End Get
        End Property

        Public ReadOnly Property TipoResp_pwr() As AggregateParameter
            Get
                If _TipoResp_pwr_W Is Nothing Then
                    _TipoResp_pwr_W = TearOff.TipoResp_pwr
                End If
                Return _TipoResp_pwr_W
            End Get
        End Property

        Public ReadOnly Property CodCateg_pwr() As AggregateParameter
            Get
                If _CodCateg_pwr_W Is Nothing Then
                    _CodCateg_pwr_W = TearOff.CodCateg_pwr
                End If
                Return _CodCateg_pwr_W
            End Get
        End Property

        Public ReadOnly Property CategVinculada_pwr() As AggregateParameter
            Get
                If _CategVinculada_pwr_W Is Nothing Then
                    _CategVinculada_pwr_W = TearOff.CategVinculada_pwr
                End If
                Return _CategVinculada_pwr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pwr() As AggregateParameter
            Get
                If _DataCad_pwr_W Is Nothing Then
                    _DataCad_pwr_W = TearOff.DataCad_pwr
                End If
                Return _DataCad_pwr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pwr() As AggregateParameter
            Get
                If _UsrCad_pwr_W Is Nothing Then
                    _UsrCad_pwr_W = TearOff.UsrCad_pwr
                End If
                Return _UsrCad_pwr_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query. After a reset,
        ''' each column read registers exactly one new parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumVcwf_pwr_W = Nothing
            _NumWorkflow_pwr_W = Nothing
            _NumPasso_pwr_W = Nothing
            _NumResp_pwr_W = Nothing
            _TipoResp_pwr_W = Nothing
            _CodCateg_pwr_W = Nothing
            _CategVinculada_pwr_W = Nothing
            _DataCad_pwr_W = Nothing
            _UsrCad_pwr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _NumVcwf_pwr_W As AggregateParameter = Nothing
        Private _NumWorkflow_pwr_W As AggregateParameter = Nothing
        Private _NumPasso_pwr_W As AggregateParameter = Nothing
        Private _NumResp_pwr_W As AggregateParameter = Nothing
        Private _TipoResp_pwr_W As AggregateParameter = Nothing
        Private _CodCateg_pwr_W As AggregateParameter = Nothing
        Private _CategVinculada_pwr_W As AggregateParameter = Nothing
        Private _DataCad_pwr_W As AggregateParameter = Nothing
        Private _UsrCad_pwr_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity

        ''' <summary>
        ''' Each read creates and registers a new AggregateParameter. Only AggregateClause's caching
        ''' keeps repeated reads down to one.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumVcwf_pwr() As AggregateParameter
                Get
                    Dim _where As AggregateParameter = New AggregateParameter(ColumnNames.NumVcwf_pwr, Parameters.NumVcwf_pwr)
                    ' No QuerySource is passed, unlike the Where tear-off.
                    Me._clause._entity.Query.AddAggregateParameter(_where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property NumWorkflow_pwr() As AggregateParameter
                Get
                    Dim _where As AggregateParameter = New AggregateParameter(ColumnNames.NumWorkflow_pwr, Parameters.NumWorkflow_pwr)
                    Me._clause._entity.Query.AddAggregateParameter(_where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property NumPasso_pwr() As AggregateParameter
                Get
                    Dim _where As AggregateParameter = New AggregateParameter(ColumnNames.NumPasso_pwr, Parameters.NumPasso_pwr)
                    Me._clause._entity.Query.AddAggregateParameter(_where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property NumResp_pwr() As AggregateParameter
                Get
                    Dim _where As AggregateParameter = New AggregateParameter(ColumnNames.NumResp_pwr, Parameters.NumResp_pwr)
                    Me._clause._entity.Query.AddAggregateParameter(_where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property TipoResp_pwr() As AggregateParameter
                Get
                    Dim _where As AggregateParameter = New AggregateParameter(ColumnNames.TipoResp_pwr, Parameters.TipoResp_pwr)
                    Me._clause._entity.Query.AddAggregateParameter(_where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property CodCateg_pwr() As AggregateParameter
                Get
                    Dim _where As AggregateParameter = New AggregateParameter(ColumnNames.CodCateg_pwr, Parameters.CodCateg_pwr)
                    Me._clause._entity.Query.AddAggregateParameter(_where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property CategVinculada_pwr() As AggregateParameter
                Get
                    Dim _where As AggregateParameter = New AggregateParameter(ColumnNames.CategVinculada_pwr, Parameters.CategVinculada_pwr)
                    Me._clause._entity.Query.AddAggregateParameter(_where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property DataCad_pwr() As AggregateParameter
                Get
                    Dim _where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pwr, Parameters.DataCad_pwr)
                    Me._clause._entity.Query.AddAggregateParameter(_where)
                    Return _where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pwr() As AggregateParameter
                Get
                    Dim _where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pwr, Parameters.UsrCad_pwr)
                    Me._clause._entity.Query.AddAggregateParameter(_where)
                    Return _where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class
#End Region

#Region "JoinCollection Class"

    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. Its column properties cache the JoinCondition
    ''' that the tear-off finds or creates, and AddJoinCondition adds a condition keyed by another
    ''' join's alias. JoinsProxy returns a new JoinClause on each lookup, so these caches last only
    ''' as long as the wrapper. The JoinParameter's own JoinConditions dictionary is what keeps
    ''' conditions from being duplicated.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off wraps the JoinParameter itself, not this JoinClause, so its lookups go
        ''' straight to the stored conditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Result columns are kept on the JoinParameter, so they persist after this wrapper is
        ''' discarded.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Removes every condition from the wrapped JoinParameter. Conditions cached on this
        ''' wrapper's properties are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumVcwf_pwr_J = Nothing
            Me._NumWorkflow_pwr_J = Nothing
            Me._NumPasso_pwr_J = Nothing
            Me._NumResp_pwr_J = Nothing
            Me._TipoResp_pwr_J = Nothing
            Me._CodCateg_pwr_J = Nothing
            Me._CategVinculada_pwr_J = Nothing
            Me._DataCad_pwr_J = Nothing
            Me._UsrCad_pwr_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim _jc As JoinCondition
            Dim _Key As String

            If FromJoinClause Is Nothing Then
                _Key = ColumnParameter.Name.Replace("@", "")
            Else
                _Key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Looking up first keeps a second call with the same column and alias from adding a
            ' duplicate condition.
            If Me._joinparameter.JoinConditions.ContainsKey(_Key) Then
                _jc = Me._joinparameter.JoinConditions(_Key)
            Else
                ' New conditions get Nothing as the last constructor argument, whereas the
                ' tear-off properties pass the table name there.
                _jc = New JoinCondition(_Key, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(_jc)
            End If
            Return _jc
        End Function

        ''' <summary>
        ''' Cached per JoinClause. A fresh JoinClause starts with this field at Nothing and asks the
        ''' tear-off, which finds any condition already stored on the JoinParameter.
        ''' </summary>
        Public ReadOnly Property NumVcwf_pwr() As JoinCondition
            Get
                If _NumVcwf_pwr_J Is Nothing Then
                    _NumVcwf_pwr_J = TearOff.NumVcwf_pwr
                End If
                Return _NumVcwf_pwr_J
            End Get
        End Property

        Public ReadOnly Property NumWorkflow_pwr() As JoinCondition
            Get
                If _NumWorkflow_pwr_J Is Nothing Then
                    _NumWorkflow_pwr_J = TearOff.NumWorkflow_pwr
                End If
                Return _NumWorkflow_pwr_J
            End Get
        End Property

        Public ReadOnly Property NumPasso_pwr() As JoinCondition
            Get
                If _NumPasso_pwr_J Is Nothing Then
                    _NumPasso_pwr_J = TearOff.NumPasso_pwr
                End If
                Return _NumPasso_pwr_J
            End Get
        End Property

        Public ReadOnly Property NumResp_pwr() As JoinCondition
            Get
                If _NumResp_pwr_J Is Nothing Then
                    _NumResp_pwr_J = TearOff.NumResp_pwr
                End If
                Return _NumResp_pwr_J
            End Get
        End Property

        Public ReadOnly Property TipoResp_pwr() As JoinCondition
            Get
                If _TipoResp_pwr_J Is Nothing Then
                    _TipoResp_pwr_J = TearOff.TipoResp_pwr
                End If
                Return _TipoResp_pwr_J
            End Get
        End Property

        Public ReadOnly Property CodCateg_pwr() As JoinCondition
            Get
                If _CodCateg_pwr_J Is Nothing Then
                    _CodCateg_pwr_J = TearOff.CodCateg_pwr
                End If
                Return _CodCateg_pwr_J
            End Get
        End Property

        Public ReadOnly Property CategVinculada_pwr() As JoinCondition
            Get
                If _CategVinculada_pwr_J Is Nothing Then
                    _CategVinculada_pwr_J = TearOff.CategVinculada_pwr
                End If
                Return _CategVinculada_pwr_J
            End Get
        End Property

        Public ReadOnly Property DataCad_pwr() As JoinCondition
            Get
                If _DataCad_pwr_J Is Nothing Then
                    _DataCad_pwr_J = TearOff.DataCad_pwr
                End If
                Return _DataCad_pwr_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_pwr() As JoinCondition
            Get
                If _UsrCad_pwr_J Is Nothing Then
                    _UsrCad_pwr_J = TearOff.UsrCad_pwr
                End If
                Return _UsrCad_pwr_J
            End Get
        End Property

        Private _NumVcwf_pwr_J As JoinCondition = Nothing
        Private _NumWorkflow_pwr_J As JoinCondition = Nothing
        Private _NumPasso_pwr_J As JoinCondition = Nothing
        Private _NumResp_pwr_J As JoinCondition = Nothing
        Private _TipoResp_pwr_J As JoinCondition = Nothing
        Private _CodCateg_pwr_J As JoinCondition = Nothing
        Private _CategVinculada_pwr_J As JoinCondition = Nothing
        Private _DataCad_pwr_J As JoinCondition = Nothing
        Private _UsrCad_pwr_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Looks up a condition by bare column name in the JoinParameter's JoinConditions. It
        ''' creates one, with the Equal operand and the table name as the last argument, only when
        ''' none is there.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumVcwf_pwr() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    ' The literal checked here is the same text as ColumnNames.NumVcwf_pwr, which
                    ' is also passed as the new condition's first argument.
                    If Me._clause.JoinConditions.ContainsKey("NumVcwf_pwr") Then
                        _where = Me._clause.JoinConditions("NumVcwf_pwr")
                    Else
                        ' Created only when the lookup missed, then added to the JoinParameter so
                        ' the next lookup finds it.
                        _where = New JoinCondition(ColumnNames.NumVcwf_pwr, Parameters.NumVcwf_pwr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowRespostas")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property NumWorkflow_pwr() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumWorkflow_pwr") Then
                        _where = Me._clause.JoinConditions("NumWorkflow_pwr")
                    Else
                        _where = New JoinCondition(ColumnNames.NumWorkflow_pwr, Parameters.NumWorkflow_pwr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowRespostas")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property NumPasso_pwr() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumPasso_pwr") Then
                        _where = Me._clause.JoinConditions("NumPasso_pwr")
                    Else
                        _where = New JoinCondition(ColumnNames.NumPasso_pwr, Parameters.NumPasso_pwr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowRespostas")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property NumResp_pwr() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumResp_pwr") Then
                        _where = Me._clause.JoinConditions("NumResp_pwr")
                    Else
                        _where = New JoinCondition(ColumnNames.NumResp_pwr, Parameters.NumResp_pwr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowRespostas")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property TipoResp_pwr() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoResp_pwr") Then
                        _where = Me._clause.JoinConditions("TipoResp_pwr")
                    Else
                        _where = New JoinCondition(ColumnNames.TipoResp_pwr, Parameters.TipoResp_pwr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowRespostas")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property CodCateg_pwr() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodCateg_pwr") Then
                        _where = Me._clause.JoinConditions("CodCateg_pwr")
                    Else
                        _where = New JoinCondition(ColumnNames.CodCateg_pwr, Parameters.CodCateg_pwr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowRespostas")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property CategVinculada_pwr() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CategVinculada_pwr") Then
                        _where = Me._clause.JoinConditions("CategVinculada_pwr")
                    Else
                        _where = New JoinCondition(ColumnNames.CategVinculada_pwr, Parameters.CategVinculada_pwr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowRespostas")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property DataCad_pwr() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_pwr") Then
                        _where = Me._clause.JoinConditions("DataCad_pwr")
                    Else
                        _where = New JoinCondition(ColumnNames.DataCad_pwr, Parameters.DataCad_pwr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowRespostas")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pwr() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_pwr") Then
                        _where = Me._clause.JoinConditions("UsrCad_pwr")
                    Else
                        _where = New JoinCondition(ColumnNames.UsrCad_pwr, Parameters.UsrCad_pwr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowRespostas")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' The list of joins registered on the Query through the Joins property. Indexing it by alias
    ''' gives a JoinClause, or Nothing when the alias is unknown.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter
        Default Public ReadOnly Property [Alias](ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every lookup, so two lookups of the same alias
                    ' give different wrappers over one JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias yields Nothing, so calling a property on the result throws
                    ' NullReferenceException.
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region
End Class
