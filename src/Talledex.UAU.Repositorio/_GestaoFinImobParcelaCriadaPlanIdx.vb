' Maps the GestaoFinImobParcelaCriadaPlanIdx table onto the SqlClientEntity base so that its rows
' can be loaded, edited in the loaded recordset and written back. The table has a bigint key
' IDParcelaEmAberto_gfidx, a five-character CodIdx_gfidx and a DataIdx_gfidx date. The Parameters
' class defines the ADO parameters used by the insert, update and delete builders, by
' LoadByPrimaryKey and by the where, join and aggregate builders. Where, Aggregate and Joins are
' created on first read and register their conditions with the base class's Query object, which
' holds them until reset. The Info-based methods check required columns before calling the base
' Insert, Alter and Delete, and AddNew and Delete also keep the in-memory rows in step by finding
' the row by key.
Option Strict Off
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' MustInherit, so instances come from a derived class, and every member here works on the rows and
''' Query state held by the SqlClientEntity base.
''' </summary>
Public MustInherit Class _GestaoFinImobParcelaCriadaPlanIdx
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property caches the
    ''' WhereParameter it first creates, so reading Where.CodIdx_gfidx twice registers one filter,
    ''' not two. Use TearOff to add a second condition on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Uncached counterpart: every property read builds a new WhereParameter with the Equal
        ''' operand and appends it to the owning entity's Query under QuerySource, so N reads add N
        ''' filters.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The clause is kept only to reach its entity's Query, so the clause must already hold
            ''' its entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property IDParcelaEmAberto_gfidx() As WhereParameter
                Get
                    ' The column name and the @-prefixed parameter come from ColumnNames and
                    ' Parameters, so filters and the insert and update commands use the same names
                    ' and types.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IDParcelaEmAberto_gfidx, Parameters.IDParcelaEmAberto_gfidx, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so just reading the property changes
                    ' the pending query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIdx_gfidx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIdx_gfidx, Parameters.CodIdx_gfidx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIdx_gfidx() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIdx_gfidx, Parameters.DataIdx_gfidx, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' entity is the object whose Query receives the filters; Where passes the owning instance.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The first read creates and registers the filter through TearOff; later reads return the
        ''' same object until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property IDParcelaEmAberto_gfidx() As WhereParameter
            Get
                If Me._IDParcelaEmAberto_gfidx_W Is Nothing Then
                    Me._IDParcelaEmAberto_gfidx_W = TearOff.IDParcelaEmAberto_gfidx
                End If
                Return Me._IDParcelaEmAberto_gfidx_W
            End Get
        End Property

        Public ReadOnly Property CodIdx_gfidx() As WhereParameter
            Get
                If Me._CodIdx_gfidx_W Is Nothing Then
                    Me._CodIdx_gfidx_W = TearOff.CodIdx_gfidx
                End If
                Return Me._CodIdx_gfidx_W
            End Get
        End Property

        Public ReadOnly Property DataIdx_gfidx() As WhereParameter
            Get
                If Me._DataIdx_gfidx_W Is Nothing Then
                    Me._DataIdx_gfidx_W = TearOff.DataIdx_gfidx
                End If
                Return Me._DataIdx_gfidx_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches. Nothing means no filter was registered through this clause since it
        ''' was created or last reset.
        ''' </summary>
        Private _IDParcelaEmAberto_gfidx_W As WhereParameter = Nothing
        Private _CodIdx_gfidx_W As WhereParameter = Nothing
        Private _DataIdx_gfidx_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing only the caches would leave old filters in Query, and
        ''' flushing only Query would make the cached properties hand back parameters that are no
        ''' longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _IDParcelaEmAberto_gfidx_W = Nothing
            _CodIdx_gfidx_W = Nothing
            _DataIdx_gfidx_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity

        ''' <summary>
        ''' One tear-off per clause, created on first use and bound to this clause.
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

    End Class
#End Region

    ''' <summary>
    ''' QuerySource names the table used by LoadAll, LoadByPrimaryKey, the insert and delete text
    ''' and every filter registration.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "GestaoFinImobParcelaCriadaPlanIdx"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class only; the Info overload below fills it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()



    End Sub

    ''' <summary>
    ''' The statement has no placeholders, so Nothing is passed as the parameter list and the result
    ''' is whatever LoadFromSql reports for the unfiltered SELECT.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Key lookup. The parameter list holds the single key value, and the statement is the
    ''' parameter declaration text followed by SELECT * ... WHERE and the base class's primary-key
    ''' condition.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal IDParcelaEmAberto_gfidx As Int64) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim _WhereClauseSql As String = ""

        ' Keyed by the Parameter object itself; the same dictionary is given to both the
        ' declaration builder and LoadFromSql.
        parameters.Add(_GestaoFinImobParcelaCriadaPlanIdx.Parameters.IDParcelaEmAberto_gfidx, IDParcelaEmAberto_gfidx)

        Dim _params As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        _params = _params & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _WhereClauseSql
        ' The key condition is fetched after the SELECT text was built and appended in the
        ' LoadFromSql call, which completes the trailing WHERE written above.
        _WhereClauseSql = MyBase.GetWherePrimaryKey

        Return MyBase.LoadFromSql(_params & _WhereClauseSql, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Creates one COM-visible column-name object per entity on first call and returns that same
    ''' instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As GestaoFinImobParcelaCriadaPlanIdxColumnNames

        If ty Is Nothing Then
            ty = New GestaoFinImobParcelaCriadaPlanIdxColumnNames
        End If

        Return ty
    End Function

    ''' <summary>
    ''' The typed accessors read and write through the base Get and Set helpers, using the field
    ''' that GetField returns for the fields holder and the column name.
    ''' </summary>
    Public Overridable Property IDParcelaEmAberto_gfidx() As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.IDParcelaEmAberto_gfidx, ColumnNames.IDParcelaEmAberto_gfidx))
        End Get
        Set(ByVal Value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.IDParcelaEmAberto_gfidx, ColumnNames.IDParcelaEmAberto_gfidx), Value)
        End Set
    End Property

    Public Overridable Property CodIdx_gfidx() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodIdx_gfidx, ColumnNames.CodIdx_gfidx))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodIdx_gfidx, ColumnNames.CodIdx_gfidx), Value)
        End Set
    End Property

    Public Overridable Property DataIdx_gfidx() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataIdx_gfidx, ColumnNames.DataIdx_gfidx))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataIdx_gfidx, ColumnNames.DataIdx_gfidx), Value)
        End Set

    End Property


    ''' <summary>
    ''' String form. A null column reads as an empty string, and assigning an empty string stores
    ''' null instead of converting it, so String.Empty and null cannot be told apart through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_IDParcelaEmAberto_gfidx() As String
        Get
            If MyBase.IsColumnNull((ColumnNames.IDParcelaEmAberto_gfidx)) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.IDParcelaEmAberto_gfidx, ColumnNames.IDParcelaEmAberto_gfidx))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull((ColumnNames.IDParcelaEmAberto_gfidx))
            Else
                ' Non-empty text is converted by SetLongAsString and written through the typed
                ' property, so it follows the same storage path as a direct Int64 assignment.
                Me.IDParcelaEmAberto_gfidx = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null convention: an empty CodIdx_gfidx can never be stored through this property,
    ''' because it becomes null.
    ''' </summary>
    Public Overridable Property s_CodIdx_gfidx() As String
        Get
            If MyBase.IsColumnNull((ColumnNames.CodIdx_gfidx)) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIdx_gfidx, ColumnNames.CodIdx_gfidx))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull((ColumnNames.CodIdx_gfidx))
            Else
                Me.CodIdx_gfidx = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text passes through SetDateTimeAsString before reaching the typed setter; empty text
    ''' clears the column.
    ''' </summary>
    Public Overridable Property s_DataIdx_gfidx() As String
        Get
            If MyBase.IsColumnNull((ColumnNames.DataIdx_gfidx)) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataIdx_gfidx, ColumnNames.DataIdx_gfidx))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull((ColumnNames.DataIdx_gfidx))
            Else
                Me.DataIdx_gfidx = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created once per entity and bound to Me, so its filters land on this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same pattern as Where: one AggregateClause per entity, registering its aggregates on this
    ''' entity's Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Builds a parameterised INSERT that names every column from CreateParameters, with one
    ''' positional ? placeholder per column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim campos, valores As New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' Column names come from the parameter names with the @ removed; for example,
        ' @CodIdx_gfidx becomes [CodIdx_gfidx].
        For Each p As UAUADODB.Parameter In cmd.Parameters

            campos.Append("[")
            campos.Append(p.Name.Replace("@", ""))
            campos.Append("],")

            valores.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the three parameters the text is
        ' INSERT INTO [GestaoFinImobParcelaCriadaPlanIdx]
        ' ([IDParcelaEmAberto_gfidx],[CodIdx_gfidx],[DataIdx_gfidx]) VALUES (?,?,?).
        ' CreateParameters always appends at least one parameter, so the length passed is never
        ' negative.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))

        Return cmd

    End Function


    ''' <summary>
    ''' Uses the same parameter set and order as the insert; the statement text comes from the base
    ''' GetSQLUpdate, built from those parameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command


        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function


    ''' <summary>
    ''' Only the key parameter is appended, so the delete matches on IDParcelaEmAberto_gfidx alone.
    ''' The text is the declaration built from that parameter, followed by DELETE ... WHERE and the
    ''' primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command


        Dim where As New StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_GestaoFinImobParcelaCriadaPlanIdx.Parameters.IDParcelaEmAberto_gfidx)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd
    End Function


    ''' <summary>
    ''' Fixed order: key, code, date. The insert column list and its placeholders are produced in
    ''' this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_GestaoFinImobParcelaCriadaPlanIdx.Parameters.IDParcelaEmAberto_gfidx)
        cmd.Parameters.Append(_GestaoFinImobParcelaCriadaPlanIdx.Parameters.CodIdx_gfidx)
        cmd.Parameters.Append(_GestaoFinImobParcelaCriadaPlanIdx.Parameters.DataIdx_gfidx)

    End Sub

    ''' <summary>
    ''' Names the single key column, which matches the parameter used by LoadByPrimaryKey and the
    ''' delete command.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"IDParcelaEmAberto_gfidx"}
    End Function


    ''' <summary>
    ''' Puts the recordset cursor on a zero-based row. With 3 rows, Index 2 rewinds and moves twice
    ''' to reach the third row, and Index 0 or below stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or past RowCount steps over every row, leaving the cursor on the last
        ' row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For gii As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Exit Sub
        End If

        If Index <= 0 Then
            MyBase.Rewind()
            Exit Sub
        End If

        ' Rewinding first makes the move count absolute rather than relative to wherever the
        ' cursor was.
        MyBase.Rewind()

        For gii As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub

#Region "Joins"

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and adds conditions to it. Conditions are stored
    ''' in the JoinParameter keyed by column text, so a repeated request returns the existing
    ''' condition instead of adding a duplicate.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

#Region "TearOff's class"

        ''' <summary>
        ''' Each property looks up its column name in JoinConditions and creates an Equal condition
        ''' tagged with this table's name only when no condition exists under that name.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property IDParcelaEmAberto_gfidx() As JoinCondition
                Get

                    Dim where As JoinCondition
                    ' The key is the bare column name, which is also the key AddJoinCondition uses
                    ' when called with no FromJoinClause, so both routes share one entry.
                    If Me._clause.JoinConditions.ContainsKey("IDParcelaEmAberto_gfidx") Then
                        where = Me._clause.JoinConditions("IDParcelaEmAberto_gfidx")
                    Else
                        where = New JoinCondition("IDParcelaEmAberto_gfidx", Parameters.IDParcelaEmAberto_gfidx, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaPlanIdx")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIdx_gfidx() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodIdx_gfidx") Then
                        where = Me._clause.JoinConditions("CodIdx_gfidx")
                    Else
                        where = New JoinCondition("CodIdx_gfidx", Parameters.CodIdx_gfidx, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaPlanIdx")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIdx_gfidx() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataIdx_gfidx") Then
                        where = Me._clause.JoinConditions("DataIdx_gfidx")
                    Else
                        where = New JoinCondition("DataIdx_gfidx", Parameters.DataIdx_gfidx, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaPlanIdx")
                        Me._clause.AddJoinCondition(where)
                    End If


                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' JoinsProxy builds a new JoinClause on every lookup, so the per-column caches below start
        ''' empty each time, while the conditions themselves persist in the JoinParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter


        ''' <summary>
        ''' Forwards to the JoinParameter so that the joined table's column appears in the result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached references together, so a later column read
        ''' creates a new condition rather than returning one that was removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._IDParcelaEmAberto_gfidx_J = Nothing
            Me._CodIdx_gfidx_J = Nothing
            Me._DataIdx_gfidx_J = Nothing
        End Sub


        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim jc As JoinCondition
            Dim fromTable As String

            If FromJoinClause Is Nothing Then
                fromTable = ColumnParameter.Name.Replace("@", "")
            Else
                fromTable = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(fromTable) Then
                jc = Me._joinparameter.JoinConditions(fromTable)
            Else
                jc = New JoinCondition(fromTable, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If


            Return jc

        End Function

        ''' <summary>
        ''' Cached per JoinClause instance; the TearOff lookup already prevents duplicates, so this
        ''' cache only spares a repeat dictionary lookup.
        ''' </summary>
        Public ReadOnly Property IDParcelaEmAberto_gfidx() As JoinCondition
            Get
                If Me._IDParcelaEmAberto_gfidx_J Is Nothing Then
                    Me._IDParcelaEmAberto_gfidx_J = TearOff.IDParcelaEmAberto_gfidx
                End If
                Return Me._IDParcelaEmAberto_gfidx_J
            End Get
        End Property

        Public ReadOnly Property CodIdx_gfidx() As JoinCondition
            Get
                If Me._CodIdx_gfidx_J Is Nothing Then
                    Me._CodIdx_gfidx_J = TearOff.CodIdx_gfidx
                End If
                Return Me._CodIdx_gfidx_J
            End Get
        End Property

        Public ReadOnly Property DataIdx_gfidx() As JoinCondition
            Get
                If Me._DataIdx_gfidx_J Is Nothing Then
                    Me._DataIdx_gfidx_J = TearOff.DataIdx_gfidx
                End If
                Return Me._DataIdx_gfidx_J
            End Get
        End Property

        Private _IDParcelaEmAberto_gfidx_J As JoinCondition = Nothing
        Private _CodIdx_gfidx_J As JoinCondition = Nothing
        Private _DataIdx_gfidx_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The first read creates the proxy and registers it with Query.SetJoins once; later reads
    ''' return the same list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' The indexer by alias wraps the stored JoinParameter in a new JoinClause on every read and
    ''' returns Nothing for an unknown alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property

    End Class

#End Region '-- joins

#Region "Funcoes de Insert, Update, Delete Utilizando Info."
    ''' <summary>
    ''' Runs the NOT NULL checks; any exception reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(objGestaoFinImobParcelaCriadaPlanIdxInfo As GestaoFinImobParcelaCriadaPlanIdxInfo)
        Try
            ValidaDadosNotNull(objGestaoFinImobParcelaCriadaPlanIdxInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(IDParcelaEmAberto_gfidx As Int64)

    End Sub

    ''' <summary>
    ''' Collects the name of each missing required column, each followed by a comma, and throws one
    ''' ExceptionValoresInvalidos listing them all. For example, a Nothing CodIdx_gfidx plus a
    ''' DataIdx_gfidx equal to the literal checked below gives CodIdx_gfidx,DataIdx_gfidx,.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objGestaoFinImobParcelaCriadaPlanIdxInfo As GestaoFinImobParcelaCriadaPlanIdxInfo)

        Dim _filtro As String = ""
        Try

            '----Valida se é Informado um valor para uma coluna NOT NULL  ----

            If objGestaoFinImobParcelaCriadaPlanIdxInfo.CodIdx_gfidx Is Nothing Then
                _filtro &= "CodIdx_gfidx,"
            End If
            If objGestaoFinImobParcelaCriadaPlanIdxInfo.DataIdx_gfidx = "#12:00:00 AM#" Then
                _filtro &= "DataIdx_gfidx,"
            End If


            ' Nothing is thrown when neither check added a name.
            If _filtro <> "" Then
                Throw New ExceptionValoresInvalidos("", _filtro)
            End If

            '----Valida se é Informado um valor para uma coluna NOT NULL  ----

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Upsert into the loaded rows. When rows are present the key is searched first, and only a
    ''' miss adds a row, so an existing row with the same key is overwritten in place. With no rows
    ''' loaded, a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objGestaoFinImobParcelaCriadaPlanIdxInfo As GestaoFinImobParcelaCriadaPlanIdxInfo)
        Try

            ValidaDados(objGestaoFinImobParcelaCriadaPlanIdxInfo)

            If Not MyBase.RowCount = 0 Then
                MyBase.FindByPrimaryKey(objGestaoFinImobParcelaCriadaPlanIdxInfo)
                ' The cast exposes EOF of the underlying recordset; EOF after the search means no
                ' loaded row has this key.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' The values go through the typed setters, so the current row receives all three
            ' whether it was found or newly added.
            Me.IDParcelaEmAberto_gfidx = objGestaoFinImobParcelaCriadaPlanIdxInfo.IDParcelaEmAberto_gfidx
            Me.CodIdx_gfidx = objGestaoFinImobParcelaCriadaPlanIdxInfo.CodIdx_gfidx
            Me.DataIdx_gfidx = objGestaoFinImobParcelaCriadaPlanIdxInfo.DataIdx_gfidx

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs first, so an Info missing a required column never reaches MyBase.Insert.
    ''' </summary>
    Public Sub Insert(ByVal objGestaoFinImobParcelaCriadaPlanIdxInfo As GestaoFinImobParcelaCriadaPlanIdxInfo)

        Try

            ValidaDados(objGestaoFinImobParcelaCriadaPlanIdxInfo)

            MyBase.Insert(objGestaoFinImobParcelaCriadaPlanIdxInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: an Info that fails validation never reaches MyBase.Alter.
    ''' </summary>
    Public Sub Alter(ByVal objGestaoFinImobParcelaCriadaPlanIdxInfo As GestaoFinImobParcelaCriadaPlanIdxInfo)

        Try
            ValidaDados(objGestaoFinImobParcelaCriadaPlanIdxInfo)

            MyBase.Alter(objGestaoFinImobParcelaCriadaPlanIdxInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info that carries only the key; the Info overload reads nothing else from it
    ''' itself.
    ''' </summary>
    Public Sub Delete(ByVal IDParcelaEmAberto_gfidx As Int64)

        Try

            ValidaDELETE(IDParcelaEmAberto_gfidx)

            Dim objT As New GestaoFinImobParcelaCriadaPlanIdxInfo
            objT.IDParcelaEmAberto_gfidx = IDParcelaEmAberto_gfidx

            Delete(objT)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class, then also removes the matching row from the loaded
    ''' recordset. Cursor position and filter are saved before the search and restored after it, so
    ''' the caller's view stays where it was.
    ''' </summary>
    Public Sub Delete(ByVal objGestaoFinImobParcelaCriadaPlanIdxInfo As GestaoFinImobParcelaCriadaPlanIdxInfo)

        Dim objGestaoFinImobParcelaCriadaPlanIdx As New GestaoFinImobParcelaCriadaPlanIdx
        Try

            ValidaDELETE(objGestaoFinImobParcelaCriadaPlanIdxInfo.IDParcelaEmAberto_gfidx)

            MyBase.Delete(objGestaoFinImobParcelaCriadaPlanIdxInfo)
            If Not MyBase.RowCount = 0 Then
                MyBase.ArmazenarPosicaoEFiltro()

                ' The search uses a new Info that carries only the key.
                Dim objP As New GestaoFinImobParcelaCriadaPlanIdxInfo
                objP.IDParcelaEmAberto_gfidx = objGestaoFinImobParcelaCriadaPlanIdxInfo.IDParcelaEmAberto_gfidx

                MyBase.FindByPrimaryKey(objP)
                ' EOF means the row is not in the loaded set, and nothing more is removed.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    CType(Me.DefaultView, RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' adAffectCurrent limits both the delete and the accept to the row under the
                    ' cursor.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Values are read through the typed properties, so they reflect whichever row the cursor is on
    ''' after Item, FindByPrimaryKey or a load.
    ''' </summary>
    Public Function GetInfoData() As GestaoFinImobParcelaCriadaPlanIdxInfo

        Dim objT As New GestaoFinImobParcelaCriadaPlanIdxInfo

        ' Fields are copied unless EOF or BOF is true. With no current row the returned
        ' Info holds only default values.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then

            objT.IDParcelaEmAberto_gfidx = Me.IDParcelaEmAberto_gfidx
            objT.CodIdx_gfidx = Me.CodIdx_gfidx
            objT.DataIdx_gfidx = Me.DataIdx_gfidx
        End If

        Return objT
    End Function
#End Region

#Region "Parameters"

    ''' <summary>
    ''' Each read calls the factory again rather than returning a stored object. The size is 5 for
    ''' the VarChar code and 0 for the bigint and datetime columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property IDParcelaEmAberto_gfidx() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IDParcelaEmAberto_gfidx", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodIdx_gfidx() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodIdx_gfidx", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property DataIdx_gfidx() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataIdx_gfidx", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' COM-facing copy of the column-name constants, exposed as instance properties because
    ''' ColumnNames is hidden from COM.
    ''' </summary>
    <ComClass()> _
    Public Class GestaoFinImobParcelaCriadaPlanIdxColumnNames

        Public ReadOnly Property IDParcelaEmAberto_gfidx() As [String]
            Get
                Return ColumnNames.IDParcelaEmAberto_gfidx
            End Get
        End Property

        Public ReadOnly Property CodIdx_gfidx() As [String]
            Get
                Return ColumnNames.CodIdx_gfidx
            End Get
        End Property

        Public ReadOnly Property DataIdx_gfidx() As [String]
            Get
                Return ColumnNames.DataIdx_gfidx
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Plain-text column names used by the filters, aggregates, field lookups and null checks.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const IDParcelaEmAberto_gfidx As String = "IDParcelaEmAberto_gfidx"
        Public Const CodIdx_gfidx As String = "CodIdx_gfidx"
        Public Const DataIdx_gfidx As String = "DataIdx_gfidx"

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Cache for ColumnNamesCOM; Nothing until its first call.
    ''' </summary>
    Private ty As GestaoFinImobParcelaCriadaPlanIdxColumnNames
#End Region

#Region "String Properties"

    ''' <summary>
    ''' Field holders passed to GetField, together with the matching column name, by every typed and
    ''' string accessor.
    ''' </summary>
    Private fields As New MyFields()

    Private Class MyFields
        Public Property IDParcelaEmAberto_gfidx() As Field
        Public Property CodIdx_gfidx() As Field
        Public Property DataIdx_gfidx() As Field

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching pattern as WhereClause, but registers AggregateParameter objects through
    ''' Query.AddAggregateParameter. TearOff adds another aggregate on a column each time it is
    ''' read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

#Region "TearOff's class"

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Built from the column name and parameter only; no operand is involved, unlike the
            ''' where filters.
            ''' </summary>
            Public ReadOnly Property IDParcelaEmAberto_gfidx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IDParcelaEmAberto_gfidx, Parameters.IDParcelaEmAberto_gfidx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIdx_gfidx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIdx_gfidx, Parameters.CodIdx_gfidx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIdx_gfidx() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataIdx_gfidx, Parameters.DataIdx_gfidx)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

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

        Public ReadOnly Property IDParcelaEmAberto_gfidx() As AggregateParameter
            Get
                If Me._IDParcelaEmAberto_gfidx_W Is Nothing Then
                    Me._IDParcelaEmAberto_gfidx_W = TearOff.IDParcelaEmAberto_gfidx
                End If
                Return Me._IDParcelaEmAberto_gfidx_W
            End Get
        End Property

        Public ReadOnly Property CodIdx_gfidx() As AggregateParameter
            Get
                If Me._CodIdx_gfidx_W Is Nothing Then
                    Me._CodIdx_gfidx_W = TearOff.CodIdx_gfidx
                End If
                Return Me._CodIdx_gfidx_W
            End Get
        End Property

        Public ReadOnly Property DataIdx_gfidx() As AggregateParameter
            Get
                If Me._DataIdx_gfidx_W Is Nothing Then
                    Me._DataIdx_gfidx_W = TearOff.DataIdx_gfidx
                End If
                Return Me._DataIdx_gfidx_W
            End Get
        End Property

        Private _IDParcelaEmAberto_gfidx_W As AggregateParameter = Nothing
        Private _CodIdx_gfidx_W As AggregateParameter = Nothing
        Private _DataIdx_gfidx_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the Query's aggregates together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _IDParcelaEmAberto_gfidx_W = Nothing
            _CodIdx_gfidx_W = Nothing
            _DataIdx_gfidx_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class
#End Region

End Class
