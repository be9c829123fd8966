' Maps one database table, named in the constructor, onto an ADO-style entity with typed and
' string-based column properties, lookup by a five-column key, and the insert, update and delete
' commands the base class runs. Nested WhereClause, AggregateClause and JoinClause objects build
' query conditions lazily: each column property creates its parameter once, registers it with the
' entity's Query and caches it until a reset clears both the cache and the Query. The Info
' overloads of AddNew, Insert and Alter first check that Conta_esrp and TipoRpg_esrp are not
' Nothing. AddNew then copies the values onto a found or new row, while Insert and Alter pass the
' object to the base class. Delete removes the row through the base class and then drops the
' matching row from the loaded view, so memory and table stay in step.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract base for the table's entity. All SQL text here is built against QuerySource, so the
''' table name set in the constructor is what ties every query and command in this class to its
''' table.
''' </summary>
Public MustInherit Class _EntSaiEmpAplicRecebePgto
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource must be set before any load or command is built, because LoadAll,
        ' LoadByPrimaryKey, the insert and delete commands and every where parameter read it to
        ' name the table.
        Me.QuerySource = "EntSaiEmpAplicRecebePgto"
    End Sub

    ''' <summary>
    ''' Passes straight through to the base. The typed overload further down decides when this base
    ''' call actually adds a row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no parameters. Unlike the other statements in this class, the table
    ''' name is not wrapped in brackets here.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows matching one full key. The SQL starts with the text from
    ''' CriaDeclaracaoParametros for the five parameters, then a SELECT with the WHERE keyword, then
    ''' the predicate from GetWherePrimaryKey. The Boolean returned is whatever LoadFromSql returns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Banco_esrp As Int16, ByVal Conta_esrp As String, ByVal Empresa_esrp As Int16, ByVal EntSai_esrp As Byte, ByVal Num_esrp As Integer) As Boolean
        Dim params As ListDictionary = New ListDictionary
        Dim whereSql As String = ""
        params.Add(Parameters.Empresa_esrp, Empresa_esrp)
        params.Add(Parameters.Banco_esrp, Banco_esrp)
        params.Add(Parameters.Conta_esrp, Conta_esrp)
        params.Add(Parameters.Num_esrp, Num_esrp)
        params.Add(Parameters.EntSai_esrp, EntSai_esrp)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' whereSql is still empty at this point, so the text ends in "WHERE ". The key predicate
        ' is appended only in the final LoadFromSql call below.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        whereSql = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & whereSql, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Fluent builder for filters on this table. Each column property hands out the same registered
    ''' WhereParameter until WhereClauseReset runs.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Creates uncached parameters. Every property read builds a fresh equality WhereParameter
        ''' for its column and calls AddWhereParemeter with it again, so the outer WhereClause
        ''' caches the result to avoid repeated registration.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_esrp() As WhereParameter
                Get
                    ' The operand is fixed to Equal at creation. The parameter is passed to the
                    ' Query together with QuerySource, the table it belongs to.
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Empresa_esrp, Parameters.Empresa_esrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Banco_esrp() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Banco_esrp, Parameters.Banco_esrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Conta_esrp() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Conta_esrp, Parameters.Conta_esrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Num_esrp() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_esrp, Parameters.Num_esrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property EntSai_esrp() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.EntSai_esrp, Parameters.EntSai_esrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property NumReceb_esrp() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.NumReceb_esrp, Parameters.NumReceb_esrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property TipoRpg_esrp() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.TipoRpg_esrp, Parameters.TipoRpg_esrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property NumContRpg_esrp() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.NumContRpg_esrp, Parameters.NumContRpg_esrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            ''' <summary>
            ''' The owning clause, reached for its entity's Query and QuerySource.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Lazy cache. The first read goes through the tear-off and registers the parameter with
        ''' the Query; later reads return that same object without touching the Query again. The
        ''' other column properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_esrp() As WhereParameter 
            Get
                If _Empresa_esrp_W Is Nothing Then
                    _Empresa_esrp_W = TearOff.Empresa_esrp
                End If
                Return _Empresa_esrp_W
            End Get
        End Property

        Public ReadOnly Property Banco_esrp() As WhereParameter 
            Get
                If _Banco_esrp_W Is Nothing Then
                    _Banco_esrp_W = TearOff.Banco_esrp
                End If
                Return _Banco_esrp_W
            End Get
        End Property

        Public ReadOnly Property Conta_esrp() As WhereParameter 
            Get
                If _Conta_esrp_W Is Nothing Then
                    _Conta_esrp_W = TearOff.Conta_esrp
                End If
                Return _Conta_esrp_W
            End Get
        End Property

        Public ReadOnly Property Num_esrp() As WhereParameter 
            Get
                If _Num_esrp_W Is Nothing Then
                    _Num_esrp_W = TearOff.Num_esrp
                End If
                Return _Num_esrp_W
            End Get
        End Property

        Public ReadOnly Property EntSai_esrp() As WhereParameter 
            Get
                If _EntSai_esrp_W Is Nothing Then
                    _EntSai_esrp_W = TearOff.EntSai_esrp
                End If
                Return _EntSai_esrp_W
            End Get
        End Property

        Public ReadOnly Property NumReceb_esrp() As WhereParameter 
            Get
                If _NumReceb_esrp_W Is Nothing Then
                    _NumReceb_esrp_W = TearOff.NumReceb_esrp
                End If
                Return _NumReceb_esrp_W
            End Get
        End Property

        Public ReadOnly Property TipoRpg_esrp() As WhereParameter 
            Get
                If _TipoRpg_esrp_W Is Nothing Then
                    _TipoRpg_esrp_W = TearOff.TipoRpg_esrp
                End If
                Return _TipoRpg_esrp_W
            End Get
        End Property

        Public ReadOnly Property NumContRpg_esrp() As WhereParameter 
            Get
                If _NumContRpg_esrp_W Is Nothing Then
                    _NumContRpg_esrp_W = TearOff.NumContRpg_esrp
                End If
                Return _NumContRpg_esrp_W
            End Get
        End Property

        ''' <summary>
        ''' One cached parameter per column. Each is Nothing until its property is first read, and
        ''' again after WhereClauseReset.
        ''' </summary>
        Private _Empresa_esrp_W As WhereParameter = Nothing
        Private _Banco_esrp_W As WhereParameter = Nothing
        Private _Conta_esrp_W As WhereParameter = Nothing
        Private _Num_esrp_W As WhereParameter = Nothing
        Private _EntSai_esrp_W As WhereParameter = Nothing
        Private _NumReceb_esrp_W As WhereParameter = Nothing
        Private _TipoRpg_esrp_W As WhereParameter = Nothing
        Private _NumContRpg_esrp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing only the cache would leave old conditions in the Query.
        ''' Flushing only the Query would leave cached parameters that are no longer registered, and
        ''' the next read would return one without adding it again.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_esrp_W = Nothing
        _Banco_esrp_W = Nothing
        _Conta_esrp_W = Nothing
        _Num_esrp_W = Nothing
        _EntSai_esrp_W = Nothing
        _NumReceb_esrp_W = Nothing
        _TipoRpg_esrp_W = Nothing
        _NumContRpg_esrp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the parameters, set once by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Created on first use and kept for the life of the clause. WhereClauseReset does not
        ''' replace it.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffWhereParameter(Me)
            End If

            Return _tearOff
            End Get
        End Property

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub		
    End Class

    
    ''' <summary>
    ''' One WhereClause per entity, created on first access, so cached parameters persist across
    ''' calls until reset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    Private _whereClause as WhereClause = Nothing		
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching scheme as WhereClause, but for AggregateParameter objects, which are added to
    ''' the Query's aggregate list instead of its where list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Every property read builds a new AggregateParameter for the column and passes it to
        ''' AddAggregateParameter. Unlike the where tear-off, no table name or operand is passed.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_esrp() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_esrp, Parameters.Empresa_esrp)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Banco_esrp() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Banco_esrp, Parameters.Banco_esrp)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Conta_esrp() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Conta_esrp, Parameters.Conta_esrp)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Num_esrp() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_esrp, Parameters.Num_esrp)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property EntSai_esrp() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.EntSai_esrp, Parameters.EntSai_esrp)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property NumReceb_esrp() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumReceb_esrp, Parameters.NumReceb_esrp)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property TipoRpg_esrp() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.TipoRpg_esrp, Parameters.TipoRpg_esrp)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property NumContRpg_esrp() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumContRpg_esrp, Parameters.NumContRpg_esrp)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' Cached after the first read so the aggregate is registered only once. The fields reuse
        ''' the where clause's _W suffix but hold AggregateParameter values.
        ''' </summary>
        Public ReadOnly Property Empresa_esrp() As AggregateParameter 
            Get
                If _Empresa_esrp_W Is Nothing Then
                    _Empresa_esrp_W = TearOff.Empresa_esrp
                End If
                Return _Empresa_esrp_W
            End Get
        End Property

        Public ReadOnly Property Banco_esrp() As AggregateParameter 
            Get
                If _Banco_esrp_W Is Nothing Then
                    _Banco_esrp_W = TearOff.Banco_esrp
                End If
                Return _Banco_esrp_W
            End Get
        End Property

        Public ReadOnly Property Conta_esrp() As AggregateParameter 
            Get
                If _Conta_esrp_W Is Nothing Then
                    _Conta_esrp_W = TearOff.Conta_esrp
                End If
                Return _Conta_esrp_W
            End Get
        End Property

        Public ReadOnly Property Num_esrp() As AggregateParameter 
            Get
                If _Num_esrp_W Is Nothing Then
                    _Num_esrp_W = TearOff.Num_esrp
                End If
                Return _Num_esrp_W
            End Get
        End Property

        Public ReadOnly Property EntSai_esrp() As AggregateParameter 
            Get
                If _EntSai_esrp_W Is Nothing Then
                    _EntSai_esrp_W = TearOff.EntSai_esrp
                End If
                Return _EntSai_esrp_W
            End Get
        End Property

        Public ReadOnly Property NumReceb_esrp() As AggregateParameter 
            Get
                If _NumReceb_esrp_W Is Nothing Then
                    _NumReceb_esrp_W = TearOff.NumReceb_esrp
                End If
                Return _NumReceb_esrp_W
            End Get
        End Property

        Public ReadOnly Property TipoRpg_esrp() As AggregateParameter 
            Get
                If _TipoRpg_esrp_W Is Nothing Then
                    _TipoRpg_esrp_W = TearOff.TipoRpg_esrp
                End If
                Return _TipoRpg_esrp_W
            End Get
        End Property

        Public ReadOnly Property NumContRpg_esrp() As AggregateParameter 
            Get
                If _NumContRpg_esrp_W Is Nothing Then
                    _NumContRpg_esrp_W = TearOff.NumContRpg_esrp
                End If
                Return _NumContRpg_esrp_W
            End Get
        End Property

        Private _Empresa_esrp_W As AggregateParameter = Nothing
        Private _Banco_esrp_W As AggregateParameter = Nothing
        Private _Conta_esrp_W As AggregateParameter = Nothing
        Private _Num_esrp_W As AggregateParameter = Nothing
        Private _EntSai_esrp_W As AggregateParameter = Nothing
        Private _NumReceb_esrp_W As AggregateParameter = Nothing
        Private _TipoRpg_esrp_W As AggregateParameter = Nothing
        Private _NumContRpg_esrp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and calls FlushAggregateParameters on the Query together, for the same
        ''' reason WhereClauseReset does both.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_esrp_W = Nothing
        _Banco_esrp_W = Nothing
        _Conta_esrp_W = Nothing
        _Num_esrp_W = Nothing
        _EntSai_esrp_W = Nothing
        _NumReceb_esrp_W = Nothing
        _TipoRpg_esrp_W = Nothing
        _NumContRpg_esrp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffAggregateParameter(Me)
            End If

            Return _tearOff
            End Get
        End Property

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub		
    End Class

    
    ''' <summary>
    ''' Lazily created once per entity, like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
    Private _aggregateClause as AggregateClause = Nothing		
#End Region	

    ''' <summary>
    ''' Builds the INSERT from the parameter list. Column names come from the parameter names with
    ''' "@" stripped, and each parameter gets one positional "?" marker, so values bind in the order
    ''' CreateParameters appends them. With the eight parameters, the column list runs
    ''' [Empresa_esrp],…,[NumContRpg_esrp] and the values part is eight "?" separated by commas.
    ''' </summary>
    Protected Overrides Function GetInsertCommand As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sqlInsertCommand As New StringBuilder
        Dim sqlInsertValues As New StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        Dim param As UAUADODB.Parameter
        For Each param In cmd.Parameters

            sqlInsertCommand.Append("[")
            sqlInsertCommand.Append(param.Name.Replace("@", ""))
            sqlInsertCommand.Append("],")

            sqlInsertValues.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma that each loop pass leaves. This relies
        ' on CreateParameters always appending eight parameters, so both builders are never empty.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlInsertCommand.ToString(0, sqlInsertCommand.Length - 1), sqlInsertValues.ToString(0, sqlInsertValues.Length - 1))

        Return cmd

    End Function		

    ''' <summary>
    ''' Uses all eight parameters and leaves the statement text to the base class's GetSQLUpdate,
    ''' which receives the whole parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function		

    ''' <summary>
    ''' Only the five key columns become parameters here, appended in the order Empresa, Banco,
    ''' Conta, Num, EntSai. The text from CriaDeclaracaoParametros comes first, and the DELETE with
    ''' the base class's key predicate is appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand As UAUADODB.Command

        Dim sqlDeleteCommand As New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ''Parametros do WHERE
        cmd.Parameters.Append(Parameters.Empresa_esrp)
        cmd.Parameters.Append(Parameters.Banco_esrp)
        cmd.Parameters.Append(Parameters.Conta_esrp)
        cmd.Parameters.Append(Parameters.Num_esrp)
        cmd.Parameters.Append(Parameters.EntSai_esrp)
        ' CriaDeclaracaoParametros receives the command itself here, while LoadByPrimaryKey passes
        ' it a ListDictionary. In both cases its text precedes the statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
            .CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
        End With

        Return cmd

    End Function		

    ''' <summary>
    ''' Single source of the column order used by the insert and update commands. A new column needs
    ''' its parameter added here, in Parameters, in ColumnNames and in MyFields.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_esrp)
        cmd.Parameters.Append(Parameters.Banco_esrp)
        cmd.Parameters.Append(Parameters.Conta_esrp)
        cmd.Parameters.Append(Parameters.Num_esrp)
        cmd.Parameters.Append(Parameters.EntSai_esrp)
        cmd.Parameters.Append(Parameters.NumReceb_esrp)
        cmd.Parameters.Append(Parameters.TipoRpg_esrp)
        cmd.Parameters.Append(Parameters.NumContRpg_esrp)
    End Sub

    ''' <summary>
    ''' Names the five key columns. The other three, NumReceb_esrp, TipoRpg_esrp and
    ''' NumContRpg_esrp, are ordinary data. These are the same five values that LoadByPrimaryKey,
    ''' both Delete overloads and GetDeleteCommand take.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){"Banco_esrp", "Conta_esrp", "Empresa_esrp", "EntSai_esrp", "Num_esrp"}
    End Function		

    ''' <summary>
    ''' Positions the cursor by counting MoveNext calls from the first row. Index is zero-based:
    ''' with 5 rows, Index 2 makes two moves and lands on the third row. Zero or a negative
    ''' Index goes to the first row. An Index of RowCount or more makes one move per row after
    ''' the first and leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item( ByVal Index as Integer)
        ' With an empty recordset, RowCount is 0, so any Index of 0 or more takes this branch. The
        ' loop then runs from 0 to -2, which does nothing, so only Rewind is called.
        If( Index >= Me.RowCount ) Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf( Index <= 0 ) Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' Using Index - 1 as the upper bound gives exactly Index moves. For example, Index 3
            ' runs i = 0, 1, 2.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Created on the first read of Joins and handed to the Query once through SetJoins. Later
    ''' reads return the same proxy.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If ( _joins Is Nothing ) Then

                _joins = New JoinsProxy

                ' Registration sits inside the Nothing check, so the Query is told about the proxy
                ' once per entity.
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' The only check run before AddNew, Insert and Alter. The catch rethrows with a bare Throw,
    ''' which keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEntSaiEmpAplicRecebePgtoInfo AS EntSaiEmpAplicRecebePgtoInfo)
        Try
            ValidaDadosNotNull(objEntSaiEmpAplicRecebePgtoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Banco_esrp As Int16, ByVal Conta_esrp As String,ByVal Empresa_esrp As Int16,ByVal EntSai_esrp As Byte,ByVal Num_esrp As Integer)
    End Sub

    ''' <summary>
    ''' Collects the names of required string columns that are Nothing into one comma-separated list
    ''' and throws a single ExceptionValoresInvalidos naming all of them, rather than stopping at
    ''' the first. For example, both missing gives "Conta_esrp,TipoRpg_esrp," with a trailing comma.
    ''' An empty string passes, since only Nothing is tested.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEntSaiEmpAplicRecebePgtoInfo AS EntSaiEmpAplicRecebePgtoInfo)

        Dim vMsg As String = ""

        Try
        If objEntSaiEmpAplicRecebePgtoInfo.Conta_esrp Is Nothing Then vMsg = vMsg & "Conta_esrp,"
        If objEntSaiEmpAplicRecebePgtoInfo.TipoRpg_esrp Is Nothing Then vMsg = vMsg & "TipoRpg_esrp,"

     If vMsg <> "" Then
      Throw New ExceptionValoresInvalidos("", vMsg)
        End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Works as an upsert into the loaded rows. When rows are loaded, it first looks for the key: a
    ''' match leaves the cursor on that row, so the assignments below overwrite it. Only a miss
    ''' (EOF) or an empty recordset adds a new row. Validation runs first, so an info object with
    ''' Conta_esrp or TipoRpg_esrp set to Nothing changes nothing.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEntSaiEmpAplicRecebePgtoInfo AS EntSaiEmpAplicRecebePgtoInfo)

        Try
            ValidaDados(objEntSaiEmpAplicRecebePgtoInfo)

            If Me.RowCount <> 0 Then

                ' FindByPrimaryKey moves the cursor, so the EOF test right after it tells whether
                ' the key exists in the current view.
                Me.FindByPrimaryKey(objEntSaiEmpAplicRecebePgtoInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else

                MyBase.AddNew()
            End If

            ' All eight columns are written, key columns included, onto whichever row is current
            ' after the branch above.
            Me.Empresa_esrp = objEntSaiEmpAplicRecebePgtoInfo.Empresa_esrp
            Me.Banco_esrp = objEntSaiEmpAplicRecebePgtoInfo.Banco_esrp
            Me.Conta_esrp = objEntSaiEmpAplicRecebePgtoInfo.Conta_esrp
            Me.Num_esrp = objEntSaiEmpAplicRecebePgtoInfo.Num_esrp
            Me.EntSai_esrp = objEntSaiEmpAplicRecebePgtoInfo.EntSai_esrp
            Me.NumReceb_esrp = objEntSaiEmpAplicRecebePgtoInfo.NumReceb_esrp
            Me.TipoRpg_esrp = objEntSaiEmpAplicRecebePgtoInfo.TipoRpg_esrp
            Me.NumContRpg_esrp = objEntSaiEmpAplicRecebePgtoInfo.NumContRpg_esrp

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then hands the whole info object to the base Insert. Nothing reaches the base
    ''' call when validation fails.
    ''' </summary>
    Public Sub Insert(ByVal objEntSaiEmpAplicRecebePgtoInfo AS EntSaiEmpAplicRecebePgtoInfo)

        Try
            ValidaDados(objEntSaiEmpAplicRecebePgtoInfo)
            MyBase.Insert(objEntSaiEmpAplicRecebePgtoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as Insert, but delegates to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objEntSaiEmpAplicRecebePgtoInfo AS EntSaiEmpAplicRecebePgtoInfo)

        Try
            ValidaDados(objEntSaiEmpAplicRecebePgtoInfo)
            MyBase.Alter(objEntSaiEmpAplicRecebePgtoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object carrying only the five key values, leaving the other three at their
    ''' defaults, and passes it to the info overload, which reads only the key.
    ''' </summary>
    Public Sub Delete(ByVal Banco_esrp As Int16, ByVal Conta_esrp As String, ByVal Empresa_esrp As Int16, ByVal EntSai_esrp As Byte, ByVal Num_esrp As Integer)
        Try
            ValidaDELETE(Banco_esrp,Conta_esrp,Empresa_esrp,EntSai_esrp,Num_esrp)
            Dim objEntSaiEmpAplicRecebePgtoInfo As New EntSaiEmpAplicRecebePgtoInfo
            objEntSaiEmpAplicRecebePgtoInfo.Empresa_esrp = Empresa_esrp
            objEntSaiEmpAplicRecebePgtoInfo.Banco_esrp = Banco_esrp
            objEntSaiEmpAplicRecebePgtoInfo.Conta_esrp = Conta_esrp
            objEntSaiEmpAplicRecebePgtoInfo.Num_esrp = Num_esrp
            objEntSaiEmpAplicRecebePgtoInfo.EntSai_esrp = EntSai_esrp
            Delete(objEntSaiEmpAplicRecebePgtoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(ByVal objEntSaiEmpAplicRecebePgtoInfo AS EntSaiEmpAplicRecebePgtoInfo)

        Dim objEntSaiEmpAplicRecebePgto as New EntSaiEmpAplicRecebePgto()
        Try
            ValidaDELETE(objEntSaiEmpAplicRecebePgtoInfo.Banco_esrp,objEntSaiEmpAplicRecebePgtoInfo.Conta_esrp,objEntSaiEmpAplicRecebePgtoInfo.Empresa_esrp,objEntSaiEmpAplicRecebePgtoInfo.EntSai_esrp,objEntSaiEmpAplicRecebePgtoInfo.Num_esrp)

            ' The base class deletes the row first. The block below then removes the same key from
            ' the rows already loaded in this entity.
            MyBase.Delete(objEntSaiEmpAplicRecebePgtoInfo)

            ' Skipped when nothing is loaded, since there is then no local row to remove.
            If Me.RowCount <> 0 Then

                ' Position and filter are saved before FindByPrimaryKey moves the cursor and are
                ' restored at the end, so the caller's place in the view is kept. If the key is
                ' not found, for example because that row was never loaded, the position is
                ' restored without deleting anything.
                Me.ArmazenarPosicaoEFiltro()

                ' The search uses a fresh info object holding only the key fields, so non-key
                ' values in the caller's object play no part.
                Dim objEntSaiEmpAplicRecebePgtoInfoTMP as New EntSaiEmpAplicRecebePgtoInfo
                objEntSaiEmpAplicRecebePgtoInfoTMP.Empresa_esrp = objEntSaiEmpAplicRecebePgtoInfo.Empresa_esrp
                objEntSaiEmpAplicRecebePgtoInfoTMP.Banco_esrp = objEntSaiEmpAplicRecebePgtoInfo.Banco_esrp
                objEntSaiEmpAplicRecebePgtoInfoTMP.Conta_esrp = objEntSaiEmpAplicRecebePgtoInfo.Conta_esrp
                objEntSaiEmpAplicRecebePgtoInfoTMP.Num_esrp = objEntSaiEmpAplicRecebePgtoInfo.Num_esrp
                objEntSaiEmpAplicRecebePgtoInfoTMP.EntSai_esrp = objEntSaiEmpAplicRecebePgtoInfo.EntSai_esrp
                Me.FindByPrimaryKey(objEntSaiEmpAplicRecebePgtoInfoTMP)

                If Not Me.DefaultView.EOF Then
                    ' Both the Delete and the AcceptChanges that follows are limited to the
                    ' current row through adAffectCurrent, so only the found row is affected.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. The test fails when the view is at BOF or
    ''' EOF, where there is no current row. The returned object then keeps its default values.
    ''' </summary>
    Public Function GetInfoData() As EntSaiEmpAplicRecebePgtoInfo

        Dim objEntSaiEmpAplicRecebePgtoInfo As New EntSaiEmpAplicRecebePgtoInfo
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objEntSaiEmpAplicRecebePgtoInfo.Empresa_esrp = Me.Empresa_esrp
            objEntSaiEmpAplicRecebePgtoInfo.Banco_esrp = Me.Banco_esrp
            objEntSaiEmpAplicRecebePgtoInfo.Conta_esrp = Me.Conta_esrp
            objEntSaiEmpAplicRecebePgtoInfo.Num_esrp = Me.Num_esrp
            objEntSaiEmpAplicRecebePgtoInfo.EntSai_esrp = Me.EntSai_esrp
            objEntSaiEmpAplicRecebePgtoInfo.NumReceb_esrp = Me.NumReceb_esrp
            objEntSaiEmpAplicRecebePgtoInfo.TipoRpg_esrp = Me.TipoRpg_esrp
            objEntSaiEmpAplicRecebePgtoInfo.NumContRpg_esrp = Me.NumContRpg_esrp
        End If
        Return objEntSaiEmpAplicRecebePgtoInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADO parameters. Each property calls CriaADODBAParameter on every read,
    ''' passing the column name prefixed with "@", its SqlDbType and a size. The size is 0 for the
    ''' numeric types and the column length for VarChar. With the "@" removed, the name serves as
    ''' the column name in the INSERT and in join keys.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _ 
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_esrp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_esrp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_esrp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_esrp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Conta_esrp() As UAUADODB.Parameter
            Get
                ' Declared with size 20 for this VarChar column.
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_esrp", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Num_esrp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_esrp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EntSai_esrp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EntSai_esrp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumReceb_esrp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumReceb_esrp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoRpg_esrp() As UAUADODB.Parameter
            Get
                ' VarChar declared with length 1, so TipoRpg_esrp is a single character.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoRpg_esrp", System.Data.SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property NumContRpg_esrp() As UAUADODB.Parameter
            Get
                ' SmallInt, matching the Int16 type of the NumContRpg_esrp property.
                Return UAUADODBUtil.CriaADODBAParameter("@NumContRpg_esrp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

    End Class


#End Region	

#Region "Métodos para AcessarPropriedades - Baseado em String"		

#Region "Empresa_esrp"
    
    ''' <summary>
    ''' Typed accessors read and write the current row. Each one passes this entity's slot in
    ''' fields, together with the column name, to GetField, then goes through the base's typed
    ''' getter or setter.
    ''' </summary>
    Public Overridable Property Empresa_esrp As Int16
        Get
            Return CType(MyBase.GetShort(MyBase.GetField(fields.Empresa_esrp, "Empresa_esrp")), Int16)
     End Get
        Set(ByVal value AS Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_esrp, "Empresa_esrp"), value)
        End Set
    End Property


#End Region	

#Region "Banco_esrp"
    
    Public Overridable Property Banco_esrp As Int16
        Get
            Return CType(MyBase.GetShort(MyBase.GetField(fields.Banco_esrp, "Banco_esrp")), Int16)
     End Get
        Set(ByVal value AS Int16)
            MyBase.SetShort(MyBase.GetField(fields.Banco_esrp, "Banco_esrp"), value)
        End Set
    End Property


#End Region	

#Region "Conta_esrp"
    
    ''' <summary>
    ''' String column whose parameter is declared with size 20. ValidaDadosNotNull rejects Nothing
    ''' here.
    ''' </summary>
    Public Overridable Property Conta_esrp As String
        Get
            Return CType(MyBase.GetString(MyBase.GetField(fields.Conta_esrp, "Conta_esrp")), String)
     End Get
        Set(ByVal value AS String)
            MyBase.SetString(MyBase.GetField(fields.Conta_esrp, "Conta_esrp"), value)
        End Set
    End Property


#End Region	

#Region "Num_esrp"
    
    Public Overridable Property Num_esrp As Integer
        Get
            Return CType(MyBase.GetInteger(MyBase.GetField(fields.Num_esrp, "Num_esrp")), Integer)
     End Get
        Set(ByVal value AS Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_esrp, "Num_esrp"), value)
        End Set
    End Property


#End Region	

#Region "EntSai_esrp"
    
    ''' <summary>
    ''' Byte maps to the TinyInt parameter, so values run from 0 to 255.
    ''' </summary>
    Public Overridable Property EntSai_esrp As Byte
        Get
            Return CType(MyBase.GetByte(MyBase.GetField(fields.EntSai_esrp, "EntSai_esrp")), Byte)
     End Get
        Set(ByVal value AS Byte)
            MyBase.SetByte(MyBase.GetField(fields.EntSai_esrp, "EntSai_esrp"), value)
        End Set
    End Property


#End Region	

#Region "NumReceb_esrp"
    
    Public Overridable Property NumReceb_esrp As Integer
        Get
            Return CType(MyBase.GetInteger(MyBase.GetField(fields.NumReceb_esrp, "NumReceb_esrp")), Integer)
     End Get
        Set(ByVal value AS Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumReceb_esrp, "NumReceb_esrp"), value)
        End Set
    End Property


#End Region	

#Region "TipoRpg_esrp"
    
    ''' <summary>
    ''' One-character column, also required by ValidaDadosNotNull not to be Nothing.
    ''' </summary>
    Public Overridable Property TipoRpg_esrp As String
        Get
            Return CType(MyBase.GetString(MyBase.GetField(fields.TipoRpg_esrp, "TipoRpg_esrp")), String)
     End Get
        Set(ByVal value AS String)
            MyBase.SetString(MyBase.GetField(fields.TipoRpg_esrp, "TipoRpg_esrp"), value)
        End Set
    End Property


#End Region	

#Region "NumContRpg_esrp"
    
    Public Overridable Property NumContRpg_esrp As Int16
        Get
            Return CType(MyBase.GetShort(MyBase.GetField(fields.NumContRpg_esrp, "NumContRpg_esrp")), Int16)
     End Get
        Set(ByVal value AS Int16)
            MyBase.SetShort(MyBase.GetField(fields.NumContRpg_esrp, "NumContRpg_esrp"), value)
        End Set
    End Property


#End Region	

#End Region	

#Region "Métodos para AcessarPropriedades - Baseado em String - TRATAMENTO NULOS"		


#Region "Empresa_esrp"
    
    ''' <summary>
    ''' String view of the column in which the empty string stands for database NULL in both
    ''' directions. A NULL reads as String.Empty, and assigning String.Empty calls SetColumnNull.
    ''' Any other text is converted by SetShortAsString and then stored through Empresa_esrp.
    ''' </summary>
    Public Overridable Property s_Empresa_esrp As String
        Get
            If Me.IsColumnNull("Empresa_esrp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_esrp, "Empresa_esrp"))
            End If
     End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_esrp")
            Else
                Me.Empresa_esrp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property


#End Region	

#Region "Banco_esrp"
    
    Public Overridable Property s_Banco_esrp As String
        Get
            If Me.IsColumnNull("Banco_esrp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_esrp, "Banco_esrp"))
            End If
     End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Banco_esrp")
            Else
                Me.Banco_esrp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property


#End Region	

#Region "Conta_esrp"
    
    ''' <summary>
    ''' Because String.Empty means NULL here, writing an empty string through s_Conta_esrp clears
    ''' the column instead of storing an empty value.
    ''' </summary>
    Public Overridable Property s_Conta_esrp As String
        Get
            If Me.IsColumnNull("Conta_esrp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_esrp, "Conta_esrp"))
            End If
     End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Conta_esrp")
            Else
                Me.Conta_esrp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region	

#Region "Num_esrp"
    
    Public Overridable Property s_Num_esrp As String
        Get
            If Me.IsColumnNull("Num_esrp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_esrp, "Num_esrp"))
            End If
     End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Num_esrp")
            Else
                Me.Num_esrp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region	

#Region "EntSai_esrp"
    
    Public Overridable Property s_EntSai_esrp As String
        Get
            If Me.IsColumnNull("EntSai_esrp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.EntSai_esrp, "EntSai_esrp"))
            End If
     End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("EntSai_esrp")
            Else
                Me.EntSai_esrp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


#End Region	

#Region "NumReceb_esrp"
    
    Public Overridable Property s_NumReceb_esrp As String
        Get
            If Me.IsColumnNull("NumReceb_esrp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumReceb_esrp, "NumReceb_esrp"))
            End If
     End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumReceb_esrp")
            Else
                Me.NumReceb_esrp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region	

#Region "TipoRpg_esrp"
    
    Public Overridable Property s_TipoRpg_esrp As String
        Get
            If Me.IsColumnNull("TipoRpg_esrp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoRpg_esrp, "TipoRpg_esrp"))
            End If
     End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoRpg_esrp")
            Else
                Me.TipoRpg_esrp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region	

#Region "NumContRpg_esrp"
    
    Public Overridable Property s_NumContRpg_esrp As String
        Get
            If Me.IsColumnNull("NumContRpg_esrp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumContRpg_esrp, "NumContRpg_esrp"))
            End If
     End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumContRpg_esrp")
            Else
                Me.NumContRpg_esrp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property


#End Region	

#End Region	

#Region "Where Clause for Ole DB Syntaxe"
    ''' <summary>
    ''' Wraps one JoinParameter from the Query's joins. It exposes per-column join conditions on
    ''' this table, plus methods to add result columns and custom conditions. JoinsProxy.Item builds
    ''' a new JoinClause on each call, so the cached _J fields belong only to that instance, while
    ''' the conditions themselves live in the shared JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub	

        ''' <summary>
        ''' Created on first read and built over the same JoinParameter, so the conditions it adds
        ''' go straight into that parameter's JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"

        Public Sub AddResultColumn(ByVal ColumnName as String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears every condition on the join, including those also reachable through the
        ''' tear-off properties, whose cached fields here are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_esrp_J = Nothing
            Me._Banco_esrp_J = Nothing
            Me._Conta_esrp_J = Nothing
            Me._Num_esrp_J = Nothing
            Me._EntSai_esrp_J = Nothing
            Me._NumReceb_esrp_J = Nothing
            Me._TipoRpg_esrp_J = Nothing
            Me._NumContRpg_esrp_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds, or returns, the condition stored under a key built from the parameter's name
        ''' without "@". With no FromJoinClause, the key is the bare column, e.g. "Conta_esrp", the
        ''' same key the tear-off uses. Otherwise the key is qualified by the other join's alias,
        ''' e.g. alias "B" gives "[B].[Conta_esrp]". If the key already exists, the stored condition
        ''' is returned unchanged, so a different Operand passed later has no effect.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

            Dim key As String = Nothing

            If FromJoinClause Is Nothing Then

                key = ColumnParameter.Name.Replace("@", "")

            Else

                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"

            End If

            Dim join As JoinCondition = Nothing

            If Not Me._joinparameter.JoinConditions.ContainsKey(key) Then

                ' The new condition gets an empty string, False and two Nothing arguments. Unlike
                ' the tear-off conditions, it is not given the table name as its last argument.
                join = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)

                Me._joinparameter.AddJoinCondition(join)

            Else 

                join = Me._joinparameter.JoinConditions(key)

            End If

            Return join

        End Function

#End Region

        ''' <summary>
        ''' Cached on first read. The tear-off itself reuses any existing condition with the same
        ''' key, so both levels lead to one condition per column in the JoinParameter.
        ''' </summary>
        Public ReadOnly Property Empresa_esrp() As JoinCondition
        Get
            If _Empresa_esrp_J Is Nothing Then
                _Empresa_esrp_J = TearOff.Empresa_esrp
            End If
            Return _Empresa_esrp_J
        End Get
    End Property

        Public ReadOnly Property Banco_esrp() As JoinCondition
        Get
            If _Banco_esrp_J Is Nothing Then
                _Banco_esrp_J = TearOff.Banco_esrp
            End If
            Return _Banco_esrp_J
        End Get
    End Property

        Public ReadOnly Property Conta_esrp() As JoinCondition
        Get
            If _Conta_esrp_J Is Nothing Then
                _Conta_esrp_J = TearOff.Conta_esrp
            End If
            Return _Conta_esrp_J
        End Get
    End Property

        Public ReadOnly Property Num_esrp() As JoinCondition
        Get
            If _Num_esrp_J Is Nothing Then
                _Num_esrp_J = TearOff.Num_esrp
            End If
            Return _Num_esrp_J
        End Get
    End Property

        Public ReadOnly Property EntSai_esrp() As JoinCondition
        Get
            If _EntSai_esrp_J Is Nothing Then
                _EntSai_esrp_J = TearOff.EntSai_esrp
            End If
            Return _EntSai_esrp_J
        End Get
    End Property

        Public ReadOnly Property NumReceb_esrp() As JoinCondition
        Get
            If _NumReceb_esrp_J Is Nothing Then
                _NumReceb_esrp_J = TearOff.NumReceb_esrp
            End If
            Return _NumReceb_esrp_J
        End Get
    End Property

        Public ReadOnly Property TipoRpg_esrp() As JoinCondition
        Get
            If _TipoRpg_esrp_J Is Nothing Then
                _TipoRpg_esrp_J = TearOff.TipoRpg_esrp
            End If
            Return _TipoRpg_esrp_J
        End Get
    End Property

        Public ReadOnly Property NumContRpg_esrp() As JoinCondition
        Get
            If _NumContRpg_esrp_J Is Nothing Then
                _NumContRpg_esrp_J = TearOff.NumContRpg_esrp
            End If
            Return _NumContRpg_esrp_J
        End Get
    End Property

        ''' <summary>
        ''' Per-instance cache of the conditions. ClearJoinConditions sets these back to Nothing
        ''' when it clears the JoinParameter's own list.
        ''' </summary>
        Private _Empresa_esrp_J As JoinCondition = Nothing	
        Private _Banco_esrp_J As JoinCondition = Nothing	
        Private _Conta_esrp_J As JoinCondition = Nothing	
        Private _Num_esrp_J As JoinCondition = Nothing	
        Private _EntSai_esrp_J As JoinCondition = Nothing	
        Private _NumReceb_esrp_J As JoinCondition = Nothing	
        Private _TipoRpg_esrp_J As JoinCondition = Nothing	
        Private _NumContRpg_esrp_J As JoinCondition = Nothing	
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter


    ''' <summary>
    ''' Reads and creates join conditions keyed by the bare column name. It checks JoinConditions
    ''' first, so a condition added earlier, whether through here or through AddJoinCondition with
    ''' no FromJoinClause, is reused rather than added twice.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_esrp() As JoinCondition
                Get
                    Dim condition As JoinCondition = Nothing
                    ' ContainsKey is tested before indexing, so the lookup only runs for a key
                    ' that is present.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_esrp") Then
                        condition = Me._clause.JoinConditions("Empresa_esrp")
                    Else
                        ' New conditions use Equal and pass the table name as the last argument,
                        ' leaving the other value arguments empty or Nothing.
                        condition = New JoinCondition("Empresa_esrp", Parameters.Empresa_esrp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicRecebePgto")
                        Me._clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property Banco_esrp() As JoinCondition
                Get
                    Dim condition As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Banco_esrp") Then
                        condition = Me._clause.JoinConditions("Banco_esrp")
                    Else
                        condition = New JoinCondition("Banco_esrp", Parameters.Banco_esrp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicRecebePgto")
                        Me._clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property Conta_esrp() As JoinCondition
                Get
                    Dim condition As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Conta_esrp") Then
                        condition = Me._clause.JoinConditions("Conta_esrp")
                    Else
                        condition = New JoinCondition("Conta_esrp", Parameters.Conta_esrp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicRecebePgto")
                        Me._clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property Num_esrp() As JoinCondition
                Get
                    Dim condition As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Num_esrp") Then
                        condition = Me._clause.JoinConditions("Num_esrp")
                    Else
                        condition = New JoinCondition("Num_esrp", Parameters.Num_esrp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicRecebePgto")
                        Me._clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property EntSai_esrp() As JoinCondition
                Get
                    Dim condition As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("EntSai_esrp") Then
                        condition = Me._clause.JoinConditions("EntSai_esrp")
                    Else
                        condition = New JoinCondition("EntSai_esrp", Parameters.EntSai_esrp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicRecebePgto")
                        Me._clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumReceb_esrp() As JoinCondition
                Get
                    Dim condition As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumReceb_esrp") Then
                        condition = Me._clause.JoinConditions("NumReceb_esrp")
                    Else
                        condition = New JoinCondition("NumReceb_esrp", Parameters.NumReceb_esrp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicRecebePgto")
                        Me._clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property TipoRpg_esrp() As JoinCondition
                Get
                    Dim condition As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TipoRpg_esrp") Then
                        condition = Me._clause.JoinConditions("TipoRpg_esrp")
                    Else
                        condition = New JoinCondition("TipoRpg_esrp", Parameters.TipoRpg_esrp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicRecebePgto")
                        Me._clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumContRpg_esrp() As JoinCondition
                Get
                    Dim condition As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumContRpg_esrp") Then
                        condition = Me._clause.JoinConditions("NumContRpg_esrp")
                    Else
                        condition = New JoinCondition("NumContRpg_esrp", Parameters.NumContRpg_esrp, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplicRecebePgto")
                        Me._clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter shared with the JoinClause that created this tear-off.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Joins collection handed to the Query by the Joins property. Its default Item shadows the
    ''' base one so that it returns a JoinClause wrapper instead of the raw JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _ 
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An alias that is not in the list yields Nothing rather than an error, so callers
                ' must test the result. Each successful call wraps the stored JoinParameter in a
                ' new JoinClause.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region	

#Region "ColumnNames"

    ''' <summary>
    ''' After the first call, returns the same column-name object every time, held in qs.
    ''' </summary>
    Public Function ColumnNamesCOM() As EntSaiEmpAplicRecebePgtoColumnNames
        If qs Is Nothing Then
            qs = New EntSaiEmpAplicRecebePgtoColumnNames()
        End If
        Return qs
    End Function

    ''' <summary>
    ''' ComClass counterpart of ColumnNames. Each property returns the matching constant, so both
    ''' always give the same text.
    ''' </summary>
    <ComClass()> _
    Public Class EntSaiEmpAplicRecebePgtoColumnNames

        Public ReadOnly Property Empresa_esrp() As String
            Get
                Return ColumnNames.Empresa_esrp
            End Get
        End Property

        Public ReadOnly Property Banco_esrp() As String
            Get
                Return ColumnNames.Banco_esrp
            End Get
        End Property

        Public ReadOnly Property Conta_esrp() As String
            Get
                Return ColumnNames.Conta_esrp
            End Get
        End Property

        Public ReadOnly Property Num_esrp() As String
            Get
                Return ColumnNames.Num_esrp
            End Get
        End Property

        Public ReadOnly Property EntSai_esrp() As String
            Get
                Return ColumnNames.EntSai_esrp
            End Get
        End Property

        Public ReadOnly Property NumReceb_esrp() As String
            Get
                Return ColumnNames.NumReceb_esrp
            End Get
        End Property

        Public ReadOnly Property TipoRpg_esrp() As String
            Get
                Return ColumnNames.TipoRpg_esrp
            End Get
        End Property

        Public ReadOnly Property NumContRpg_esrp() As String
            Get
                Return ColumnNames.NumContRpg_esrp
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names as constants. They equal the strings passed to GetField, IsColumnNull and
    ''' SetColumnNull, and the parameter names without "@", so renaming a column means changing all
    ''' of them together.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _ 
    Public Class ColumnNames

        Public Const Empresa_esrp As String = "Empresa_esrp"
        Public Const Banco_esrp As String = "Banco_esrp"
        Public Const Conta_esrp As String = "Conta_esrp"
        Public Const Num_esrp As String = "Num_esrp"
        Public Const EntSai_esrp As String = "EntSai_esrp"
        Public Const NumReceb_esrp As String = "NumReceb_esrp"
        Public Const TipoRpg_esrp As String = "TipoRpg_esrp"
        Public Const NumContRpg_esrp As String = "NumContRpg_esrp"

    End Class
    ''' <summary>
    ''' Backing field for ColumnNamesCOM, Nothing until its first call.
    ''' </summary>
    private qs As EntSaiEmpAplicRecebePgtoColumnNames
#End Region		

    ''' <summary>
    ''' One UAUADODB.Field slot per column. The typed accessors pass the slot to GetField along with
    ''' the column name.
    ''' </summary>
    private class MyFields
        Public Property Empresa_esrp As UAUADODB.Field
        Public Property Banco_esrp As UAUADODB.Field
        Public Property Conta_esrp As UAUADODB.Field
        Public Property Num_esrp As UAUADODB.Field
        Public Property EntSai_esrp As UAUADODB.Field
        Public Property NumReceb_esrp As UAUADODB.Field
        Public Property TipoRpg_esrp As UAUADODB.Field
        Public Property NumContRpg_esrp As UAUADODB.Field
    End Class
    ''' <summary>
    ''' One MyFields instance per entity, created with the object and used by all the typed
    ''' accessors.
    ''' </summary>
    private fields As new MyFields

End Class
