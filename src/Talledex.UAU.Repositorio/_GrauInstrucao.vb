' Maps the GrauInstrucao table onto the base entity. It builds the ADO command text for insert,
' update and delete, loads all rows or one row by key, and exposes typed and string-form accessors
' for the four columns of the current row. The nested WhereClause, AggregateClause and JoinClause
' types add filter, aggregate and join parameters to the entity's shared Query object. Each of
' these is created lazily and cached once per entity and once per column. The Parameters class
' supplies the parameter names, SQL types and sizes, and the insert builds its column list from
' those names. The Info-based methods check required values before handing off to the base class,
' and they keep the rows already loaded in step.
Option Compare Binary
Option Explicit On
Option Strict On
Option Infer Off

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Imports UAUADODB



Public MustInherit Class _GrauInstrucao
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' Every statement built below, and the Where and Aggregate parameters, use QuerySource as
        ' the table name, so it must be set before any command or query is made.
        Me.QuerySource = "GrauInstrucao"
    End Sub

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' The tear-off is created on first use and then shared by all four cached column
                ' properties below.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Codigo_grau() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The condition starts with the Equal operand. The caller sets the value, or
                    ' changes the operand, on the returned object.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Codigo_grau, Parameters.Codigo_grau, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_grau() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descricao_grau, Parameters.Descricao_grau, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_grau() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_grau, Parameters.UsrAlt_grau, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_grau() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAlt_grau, Parameters.DataAlt_grau, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region

        Public ReadOnly Property Codigo_grau() As Talledex.UAU.DAL.WhereParameter 
            Get
                ' This cache keeps repeated reads such as Where.Codigo_grau from adding the same
                ' condition more than once. Use TearOff directly when a second condition on this
                ' column is needed.
                If _Codigo_grau_W Is Nothing Then
                    _Codigo_grau_W = TearOff.Codigo_grau
                End If
                Return _Codigo_grau_W
            End Get
        End Property

        Public ReadOnly Property Descricao_grau() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Descricao_grau_W Is Nothing Then
                    _Descricao_grau_W = TearOff.Descricao_grau
                End If
                Return _Descricao_grau_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_grau() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _UsrAlt_grau_W Is Nothing Then
                    _UsrAlt_grau_W = TearOff.UsrAlt_grau
                End If
                Return _UsrAlt_grau_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_grau() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DataAlt_grau_W Is Nothing Then
                    _DataAlt_grau_W = TearOff.DataAlt_grau
                End If
                Return _DataAlt_grau_W
            End Get
        End Property

        Private _Codigo_grau_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Descricao_grau_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrAlt_grau_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataAlt_grau_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed together. If only the query were flushed, the cached fields would
        ''' still return objects that are no longer registered. If only the caches were cleared, the
        ''' old conditions would stay in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Codigo_grau_W = Nothing
        _Descricao_grau_W = Nothing
        _UsrAlt_grau_W = Nothing
        _DataAlt_grau_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is built once per entity, so the cached column parameters persist until
            ' WhereClauseReset is called.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property
    
    Private _whereClause As WhereClause = Nothing
#End Region    

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Codigo_grau() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Unlike where parameters, aggregates are added without the QuerySource table
                    ' name.
                    Dim agg As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Codigo_grau, Parameters.Codigo_grau)
                    Me._clause._entity.Query.AddAggregateParameter(agg)
                    Return agg
                End Get
            End Property

            Public ReadOnly Property Descricao_grau() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim agg As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descricao_grau, Parameters.Descricao_grau)
                    Me._clause._entity.Query.AddAggregateParameter(agg)
                    Return agg
                End Get
            End Property

            Public ReadOnly Property UsrAlt_grau() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim agg As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_grau, Parameters.UsrAlt_grau)
                    Me._clause._entity.Query.AddAggregateParameter(agg)
                    Return agg
                End Get
            End Property

            Public ReadOnly Property DataAlt_grau() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim agg As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAlt_grau, Parameters.DataAlt_grau)
                    Me._clause._entity.Query.AddAggregateParameter(agg)
                    Return agg
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property Codigo_grau() As Talledex.UAU.DAL.AggregateParameter 
            Get
                ' Caching here keeps repeated reads of Aggregate.Codigo_grau down to a single
                ' aggregate in the query.
                If _Codigo_grau_W Is Nothing Then
                    _Codigo_grau_W = TearOff.Codigo_grau
                End If
                Return _Codigo_grau_W
            End Get
        End Property

        Public ReadOnly Property Descricao_grau() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Descricao_grau_W Is Nothing Then
                    _Descricao_grau_W = TearOff.Descricao_grau
                End If
                Return _Descricao_grau_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_grau() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _UsrAlt_grau_W Is Nothing Then
                    _UsrAlt_grau_W = TearOff.UsrAlt_grau
                End If
                Return _UsrAlt_grau_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_grau() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _DataAlt_grau_W Is Nothing Then
                    _DataAlt_grau_W = TearOff.DataAlt_grau
                End If
                Return _DataAlt_grau_W
            End Get
        End Property

        Private _Codigo_grau_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Descricao_grau_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _UsrAlt_grau_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataAlt_grau_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        ''' <summary>
        ''' The cached fields are cleared together with the query's aggregate list, so that the next
        ''' read adds a fresh aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Codigo_grau_W = Nothing
        _Descricao_grau_W = Nothing
        _UsrAlt_grau_W = Nothing
        _DataAlt_grau_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
        
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
        
            Return _aggregateClause
        End Get
    End Property
    
    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds a positional insert of all four columns. Each parameter name, with "@" removed,
    ''' becomes a bracketed column name and adds one "?" placeholder. The result is INSERT INTO
    ''' [GrauInstrucao] ([Codigo_grau],[Descricao_grau],[UsrAlt_grau],[DataAlt_grau]) VALUES
    ''' (?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim sbColNames As New StringBuilder
        Dim sbParmNames As New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText
    
        ' The placeholders are positional, so the values bind in the order CreateParameters
        ' appends them. Column order and parameter order therefore always match.
        CreateParameters(cmd)
    
        For Each Param As Parameter In cmd.Parameters
            sbColNames.Append("[")
            sbColNames.Append(Param.Name.Replace("@", ""))
            sbColNames.Append("],")
            sbParmNames.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. This relies on CreateParameters adding
        ' at least one parameter. An empty builder would pass a length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColNames.ToString(0, sbColNames.Length - 1), sbParmNames.ToString(0, sbParmNames.Length - 1))
    
        Return cmd
    
    End Function
    
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The same four parameters are appended as for insert. The base GetSQLUpdate then builds
        ' the statement text from that collection.
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function
    
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sb As New StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the key parameter is bound, because the statement filters on GetWherePrimaryKey
        ' alone.
        cmd.Parameters.Append(Parameters.Codigo_grau)
        ' The text returned for the parameter declaration goes first. The DELETE is appended after
        ' it, so the single command text carries both.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
        Return cmd

   End Function
   
    ''' <summary>
    ''' This sets the shared parameter order for insert and update. Because each Parameters property
    ''' returns a new object, every command gets its own parameter instances.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Codigo_grau)
        cmd.Parameters.Append(Parameters.Descricao_grau)
        cmd.Parameters.Append(Parameters.UsrAlt_grau)
        cmd.Parameters.Append(Parameters.DataAlt_grau)
    End Sub

    ''' <summary>
    ''' Codigo_grau is the only key column. The delete command and LoadByPrimaryKey bind only this
    ''' parameter, so any key change must be made in all three places.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Codigo_grau"}
    End Function
    
    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward. Index 0 or below stays at the
    ''' first position. An index at or past RowCount takes RowCount - 1 steps. Example with
    ''' RowCount 3: Index 2 gives 2 MoveNext calls, and Index 5 gives 2.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 0, an Index of 0 or more lands in this branch. The loop runs from 0 to
            ' -2 and does nothing, so only Rewind takes effect.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' For 0 < Index < RowCount, the loop makes exactly Index calls to MoveNext, so Index 1
            ' ends on the second row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub
    
#Region "Join Clause"
    
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is registered with the query only once, when it is first created. Later
            ' reads return the same list, so joins added through it stay in the query.
            If _joins Is Nothing Then
                _joins = new JoinsProxy
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
    
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter as JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(Columnname as String)
            Me._joinparameter.AddResultColumnFromJoinedTable(Columnname)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The cached column conditions are also cleared, so that the next property read rebuilds
        ''' them instead of returning objects that were removed from the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_grau_J = Nothing
            Me._Descricao_grau_J = Nothing
            Me._UsrAlt_grau_J = Nothing
            Me._DataAlt_grau_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds the key from the column name with "@" removed. With no FromJoinClause the key is
        ''' the bare column name, for example "Codigo_grau". With a clause whose alias is G, the key
        ''' becomes "[G].[Codigo_grau]".
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause as JoinClause,ColumnParameter as UAUADODB.Parameter,Optional Operand as Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
            Dim fromClause as String

            If fromJoinClause is Nothing then
                fromClause = (ColumnParameter.Name.Replace("@",""))
            Else
                fromClause = "[" & fromJoinClause._joinparameter.JoinedAlias & "].[" & (ColumnParameter.Name.Replace("@","")) & "]"
            End If

            Dim jc as JoinCondition
            ' A condition that already exists under the same key is returned unchanged. A later
            ' call with a different Operand therefore does not replace the operand chosen when the
            ' condition was first created.
            If Me._joinparameter.JoinConditions.ContainsKey(fromClause) then
                jc = Me._joinparameter.JoinConditions(fromClause)
            Else
                ' Unlike the tear-off conditions, this one is created with Nothing as its last
                ' argument instead of the table name.
                jc = New JoinCondition(fromClause ,ColumnParameter,"",Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End if

            Return jc
        End Function

        Public ReadOnly Property Codigo_grau() As JoinCondition
            Get
                ' This cache holds only for the life of this JoinClause object. The JoinsProxy
                ' indexer returns a new wrapper on each read, so a fresh wrapper finds the
                ' condition through the dictionary key instead.
                If _Codigo_grau_J Is Nothing Then
                    _Codigo_grau_J = TearOff.Codigo_grau
                End If
                Return _Codigo_grau_J
            End Get
        End Property

        Public ReadOnly Property Descricao_grau() As JoinCondition
            Get
                If _Descricao_grau_J Is Nothing Then
                    _Descricao_grau_J = TearOff.Descricao_grau
                End If
                Return _Descricao_grau_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_grau() As JoinCondition
            Get
                If _UsrAlt_grau_J Is Nothing Then
                    _UsrAlt_grau_J = TearOff.UsrAlt_grau
                End If
                Return _UsrAlt_grau_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_grau() As JoinCondition
            Get
                If _DataAlt_grau_J Is Nothing Then
                    _DataAlt_grau_J = TearOff.DataAlt_grau
                End If
                Return _DataAlt_grau_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Codigo_grau() As JoinCondition
                Get
                    Dim jc as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Codigo_grau") then
                        jc = Me._clause.JoinConditions("Codigo_grau")
                    Else
                        ' A new condition uses the Equal operand and the table name GrauInstrucao,
                        ' and it is stored in the JoinParameter so that later lookups by key find
                        ' it.
                        jc = New JoinCondition(ColumnNames.Codigo_grau ,Parameters.Codigo_grau,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GrauInstrucao")
                        Me._clause.AddJoinCondition(jc)
                    End if

                    Return jc
                End Get
            End Property

            Public ReadOnly Property Descricao_grau() As JoinCondition
                Get
                    Dim jc as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Descricao_grau") then
                        jc = Me._clause.JoinConditions("Descricao_grau")
                    Else
                        jc = New JoinCondition(ColumnNames.Descricao_grau ,Parameters.Descricao_grau,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GrauInstrucao")
                        Me._clause.AddJoinCondition(jc)
                    End if

                    Return jc
                End Get
            End Property

            Public ReadOnly Property UsrAlt_grau() As JoinCondition
                Get
                    Dim jc as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_grau") then
                        jc = Me._clause.JoinConditions("UsrAlt_grau")
                    Else
                        jc = New JoinCondition(ColumnNames.UsrAlt_grau ,Parameters.UsrAlt_grau,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GrauInstrucao")
                        Me._clause.AddJoinCondition(jc)
                    End if

                    Return jc
                End Get
            End Property

            Public ReadOnly Property DataAlt_grau() As JoinCondition
                Get
                    Dim jc as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_grau") then
                        jc = Me._clause.JoinConditions("DataAlt_grau")
                    Else
                        jc = New JoinCondition(ColumnNames.DataAlt_grau ,Parameters.DataAlt_grau,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GrauInstrucao")
                        Me._clause.AddJoinCondition(jc)
                    End if

                    Return jc
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
        
        
        Private _Codigo_grau_J As JoinCondition = Nothing
        Private _Descricao_grau_J As JoinCondition = Nothing
        Private _UsrAlt_grau_J As JoinCondition = Nothing
        Private _DataAlt_grau_J As JoinCondition = Nothing

        Private _joinparameter as JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class
    
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        default Public Overloads ReadOnly Property Item(byval JoinedAlias as String) as JoinClause
            Get
                ' An unknown alias yields Nothing instead of an error, so callers must check the
                ' result before using it.
                if MyBase.Contains(JoinedAlias) then
                    ' A new JoinClause is built on every read. Its cached column fields and
                    ' tear-off do not survive between two reads of the same alias.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                else
                    Return Nothing
                End if
            End Get
        End Property
    End Class
    
    Private _joins as JoinsProxy = Nothing
    
#End Region
    
#Region "Updated Columns"
Public Overrides Sub AddNew()

    MyBase.AddNew()
    
    
    End sub
#End Region


#Region "Find By Methods"

Public Function LoadAll() As Boolean

    Dim parameters As ListDictionary = Nothing
    
     ' No parameters are passed, and the table name is concatenated without brackets, unlike the
     ' other statements in this class.
     Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    
End Function

Public Overridable Function LoadByPrimaryKey(Codigo_grau As String) As Boolean

    Dim parameters As ListDictionary = New ListDictionary()
    Dim paramNames As String = ""
    
    ' The key value is keyed by a new parameter object from Parameters.Codigo_grau, which carries
    ' the VarChar size of 2.
    parameters.Add(_GrauInstrucao.Parameters.Codigo_grau, Codigo_grau)
   
    Dim sqlParamDeclare As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
    ' At this point paramNames is still empty, so this line ends with "WHERE ". The key condition
    ' is assigned on the next line and appended in the LoadFromSql call, which gives the
    ' declaration, then SELECT * FROM [GrauInstrucao] WHERE, then the key condition.
    sqlParamDeclare &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & paramNames
    paramNames = Me.GetWherePrimaryKey()
    
    Return MyBase.LoadFromSql(sqlParamDeclare & paramNames, parameters, CommandTypeEnum.adCmdText)
    
End Function

#End Region

''' <summary>
''' Holds one Field reference per column. The typed properties pass it, together with the column
''' name, to GetField.
''' </summary>
Private Class MyFields
    Public Property Codigo_grau() As UAUADODB.Field
        Get
            Return _Codigo_grau
        End Get            
        Set (ByVal Value As UAUADODB.Field)            
            _Codigo_grau = Value
        End Set
    End Property

    Public Property Descricao_grau() As UAUADODB.Field
        Get
            Return _Descricao_grau
        End Get            
        Set (ByVal Value As UAUADODB.Field)            
            _Descricao_grau = Value
        End Set
    End Property

    Public Property UsrAlt_grau() As UAUADODB.Field
        Get
            Return _UsrAlt_grau
        End Get            
        Set (ByVal Value As UAUADODB.Field)            
            _UsrAlt_grau = Value
        End Set
    End Property

    Public Property DataAlt_grau() As UAUADODB.Field
        Get
            Return _DataAlt_grau
        End Get            
        Set (ByVal Value As UAUADODB.Field)            
            _DataAlt_grau = Value
        End Set
    End Property

    Private _Codigo_grau As UAUADODB.Field
    Private _Descricao_grau As UAUADODB.Field
    Private _UsrAlt_grau As UAUADODB.Field
    Private _DataAlt_grau As UAUADODB.Field
End Class

Private fields As MyFields = New MyFields()
Private _uc as GrauInstrucaoColumnNames
''' <summary>
''' Builds the COM-visible column-name object on first call and returns that same instance after
''' that.
''' </summary>
Public Function ColumnNamesCOM() As GrauInstrucaoColumnNames
    if _uc is Nothing then
        _uc = New GrauInstrucaoColumnNames
    End if
    Return _uc
End Function

<System.Runtime.InteropServices.ComVisible(False)>
Public class ColumnNames
    Public Const Codigo_grau As String = "Codigo_grau"
    Public Const Descricao_grau As String = "Descricao_grau"
    Public Const UsrAlt_grau As String = "UsrAlt_grau"
    Public Const DataAlt_grau As String = "DataAlt_grau"
End Class
<Microsoft.VisualBasic.ComClass()>
Public class GrauInstrucaoColumnNames
    Public ReadOnly Property Codigo_grau As String
        Get
            Return ColumnNames.Codigo_grau
        End Get
    End Property
    Public ReadOnly Property Descricao_grau As String
        Get
            Return ColumnNames.Descricao_grau
        End Get
    End Property
    Public ReadOnly Property UsrAlt_grau As String
        Get
            Return ColumnNames.UsrAlt_grau
        End Get
    End Property
    Public ReadOnly Property DataAlt_grau As String
        Get
            Return ColumnNames.DataAlt_grau
        End Get
    End Property
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public Class Parameters

    ''' <summary>
    ''' Each read calls CriaADODBAParameter again and returns a new parameter. A value set on one
    ''' read does not carry over to the next.
    ''' </summary>
    Public Shared ReadOnly Property Codigo_grau as UAUADODB.Parameter
        Get
            ' The sizes, 2, 50 and 8 characters, come from these calls. The DateTime parameter is
            ' created with size 0.
            Return UAUADODBUtil.CriaADODBAParameter("@Codigo_grau",SqlDBType.VarChar, 2)
        End Get
    End Property
    Public Shared ReadOnly Property Descricao_grau as UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@Descricao_grau",SqlDBType.VarChar, 50)
        End Get
    End Property
    Public Shared ReadOnly Property UsrAlt_grau as UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_grau",SqlDBType.VarChar, 8)
        End Get
    End Property
    Public Shared ReadOnly Property DataAlt_grau as UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_grau",SqlDBType.DateTime, 0)
        End Get
    End Property
End Class

#Region "@propertyInfo.Description"
Public Overridable Property Codigo_grau() As String
    Get
        ' Reads the current row through the base class. The value is Nothing-safe only as far as
        ' GetString handles a null column, so s_Codigo_grau is the form that maps null to an empty
        ' string.
        Return MyBase.GetString(MyBase.GetField(fields.Codigo_grau, "Codigo_grau"))
    End Get            
    Set (ByVal Value As String)            
        MyBase.SetString(MyBase.GetField(fields.Codigo_grau, "Codigo_grau"),Value)
    End Set
End Property

Public Overridable Property Descricao_grau() As String
    Get
        Return MyBase.GetString(MyBase.GetField(fields.Descricao_grau, "Descricao_grau"))
    End Get            
    Set (ByVal Value As String)            
        MyBase.SetString(MyBase.GetField(fields.Descricao_grau, "Descricao_grau"),Value)
    End Set
End Property

Public Overridable Property UsrAlt_grau() As String
    Get
        Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_grau, "UsrAlt_grau"))
    End Get            
    Set (ByVal Value As String)            
        MyBase.SetString(MyBase.GetField(fields.UsrAlt_grau, "UsrAlt_grau"),Value)
    End Set
End Property

Public Overridable Property DataAlt_grau() As DateTime
    Get
        ' This reads the column as a DateTime with no null check. The s_DataAlt_grau property is
        ' the one that returns an empty string for a null value.
        Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_grau, "DataAlt_grau"))
    End Get            
    Set (ByVal Value As DateTime)            
        MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_grau, "DataAlt_grau"),Value)
    End Set
End Property

#End Region  

#Region "String Properties"
Public Overridable Property s_Codigo_grau() As String
    Get
        ' A null column is returned as String.Empty, so callers cannot tell a null column apart
        ' from an empty stored string.
        If MyBase.IsColumnNull("Codigo_grau") Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_grau, "Codigo_grau"))
        End If
    End Get
    Set (ByVal Value As String)
        ' VB string equality treats Nothing as equal to String.Empty, so setting either Nothing or
        ' "" marks the column null instead of storing a value.
        If String.Empty = Value Then
            MyBase.SetColumnNull("Codigo_grau")
        Else
            ' A non-empty value goes through SetStringAsString and then the typed setter, so the
            ' typed property's rules also apply here.
            Me.Codigo_grau = MyBase.SetStringAsString(Value)
        End If
    End Set
End Property

Public Overridable Property s_Descricao_grau() As String
    Get
        If MyBase.IsColumnNull("Descricao_grau") Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_grau, "Descricao_grau"))
        End If
    End Get
    Set (ByVal Value As String)
        If String.Empty = Value Then
            MyBase.SetColumnNull("Descricao_grau")
        Else
            Me.Descricao_grau = MyBase.SetStringAsString(Value)
        End If
    End Set
End Property

Public Overridable Property s_UsrAlt_grau() As String
    Get
        If MyBase.IsColumnNull("UsrAlt_grau") Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_grau, "UsrAlt_grau"))
        End If
    End Get
    Set (ByVal Value As String)
        If String.Empty = Value Then
            MyBase.SetColumnNull("UsrAlt_grau")
        Else
            Me.UsrAlt_grau = MyBase.SetStringAsString(Value)
        End If
    End Set
End Property

Public Overridable Property s_DataAlt_grau() As String
    Get
        If MyBase.IsColumnNull("DataAlt_grau") Then
            Return String.Empty
        Else
            ' The date is returned in the text form that GetDateTimeAsString produces. The setter
            ' below parses a string back to a date with SetDateTimeAsString.
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_grau, "DataAlt_grau"))
        End If
    End Get
    Set (ByVal Value As String)
        If String.Empty = Value Then
            MyBase.SetColumnNull("DataAlt_grau")
        Else
            ' A non-empty string is converted with SetDateTimeAsString before it is assigned. A
            ' string that cannot be converted fails inside that call.
            Me.DataAlt_grau = MyBase.SetDateTimeAsString(Value)
        End If
    End Set
End Property
#End Region


Private Sub ValidaDados(ByVal objGrauInstrucaoInfo As GrauInstrucaoInfo)
    Try
        ValidaDadosNotNull(objGrauInstrucaoInfo)
    Catch objException As Exception
       Throw
    End Try
End Sub
Private Sub ValidaDELETE(ByVal Codigo_grau as string)
    
    
End Sub      
''' <summary>
''' Collects the names of every missing required value and then raises a single
''' ExceptionValoresInvalidos. If Codigo_grau and DataAlt_grau are both unset, the list is
''' "Codigo_grau,DataAlt_grau," with its trailing comma kept. Descricao_grau is never checked, so it
''' may be Nothing.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objGrauInstrucaoInfo As GrauInstrucaoInfo)
    Dim StrColumnNull As String = ""
    Try

        If objGrauInstrucaoInfo.Codigo_grau Is Nothing Then
            StrColumnNull = StrColumnNull & "Codigo_grau,"
        End If
       
        If objGrauInstrucaoInfo.UsrAlt_grau Is Nothing Then
            StrColumnNull = StrColumnNull & "UsrAlt_grau,"
        End If
       
        ' A date counts as missing when it equals the midnight value that CDate builds from this
        ' literal.
        If objGrauInstrucaoInfo.DataAlt_grau = CDate("#12:00:00 AM#") Then
            StrColumnNull = StrColumnNull & "DataAlt_grau,"
        End If  

        If StrColumnNull <> "" Then
            Throw New ExceptionValoresInvalidos("", StrColumnNull)
        End If
    Catch objException As Exception
       Throw
    End Try
End Sub

''' <summary>
''' Adds the Info values to the loaded rows. If rows are already loaded, it searches for the key
''' first and adds a new row only when the search ends at EOF. Otherwise the assignments below go to
''' whatever row the search leaves current. With no rows loaded, it always adds one.
''' </summary>
Public Overloads Sub AddNew(ByVal objGrauInstrucaoInfo As GrauInstrucaoInfo)
    
    Try
        
        ValidaDados(objGrauInstrucaoInfo)
        
        If Not Me.RowCount = 0 Then

            MyBase.FindByPrimaryKey(objGrauInstrucaoInfo)

            If Me.DefaultView.EOF Then

                MyBase.AddNew()

            End If

        Else
            
            MyBase.AddNew()
                            
        End If

        ' This runs after the row has been added or found, so each of these assignments targets
        ' that current row.
        Me.Codigo_grau = objGrauInstrucaoInfo.Codigo_grau
                  
        ' A null Descricao_grau in the Info object is copied as a column null instead of through
        ' the string setter.
        If objGrauInstrucaoInfo.IsColumnNull(objGrauInstrucaoInfo.ColumnNames().Descricao_grau) Then
            MyBase.SetColumnNull(objGrauInstrucaoInfo.ColumnNames().Descricao_grau)
        Else
            Me.Descricao_grau = objGrauInstrucaoInfo.Descricao_grau
        End If
            
        Me.UsrAlt_grau = objGrauInstrucaoInfo.UsrAlt_grau
                             
        Me.DataAlt_grau = objGrauInstrucaoInfo.DataAlt_grau
                  
    Catch objException As Exception
       Throw
    End Try 
   
End Sub
    
  
Public Sub Insert(ByVal objGrauInstrucaoInfo As GrauInstrucaoInfo)
    Try

        ' Validation runs before the base insert, so an Info object missing required values never
        ' reaches the base class.
        ValidaDados(objGrauInstrucaoInfo)
                    
        MyBase.Insert(objGrauInstrucaoInfo)
    
    Catch objException As Exception
       Throw
    End Try

End Sub
           
Public Sub Alter(ByVal objGrauInstrucaoInfo As GrauInstrucaoInfo)
    Try
        
        ' The same required-value checks as Insert apply before the base class alters the row.
        ValidaDados(objGrauInstrucaoInfo)
    
        MyBase.Alter(objGrauInstrucaoInfo)
    
    Catch objException As Exception
       Throw
    End Try

End Sub
      
Public Sub Delete(ByVal Codigo_grau As String)

    Try
    
        ValidaDELETE(Codigo_grau)
        
        ' Only the key is filled in. The other overload needs nothing more, because both the base
        ' delete and the local search use Codigo_grau alone.
        Dim objGrauInstrucaoInfo As GrauInstrucaoInfo = new GrauInstrucaoInfo()

        objGrauInstrucaoInfo.Codigo_grau = Codigo_grau
        
        Delete(objGrauInstrucaoInfo)
        
    Catch objException As Exception
       Throw
    End Try

End Sub

Public Sub Delete(ByVal objGrauInstrucaoInfo As GrauInstrucaoInfo)

    Dim objGrauInstrucao As New GrauInstrucao()

    Try

        ValidaDELETE(objGrauInstrucaoInfo.Codigo_grau)
        
        ' The base delete runs first. The rows already loaded are then brought in line with it, if
        ' there are any.
        MyBase.Delete(objGrauInstrucaoInfo)
                    
        If Not Me.RowCount = 0 Then
            ' The search below moves the view. The call here and RestaurarPosicaoFiltro after it
            ' are paired around the search and deletion.
            Me.ArmazenarPosicaoEFiltro()

            Dim objGrauInstrucaoInfo_Busca As GrauInstrucaoInfo = new GrauInstrucaoInfo

            ' A separate Info object holding only the key is used for the search, so the caller's
            ' object is left unchanged.
            objGrauInstrucaoInfo_Busca.Codigo_grau = objGrauInstrucaoInfo.Codigo_grau

            MyBase.FindByPrimaryKey(objGrauInstrucaoInfo_Busca)
            
            If Not Me.DefaultView.EOF Then 

                ' The matching row is removed from the view only when the search found it. The
                ' AcceptChanges call that follows is made only in that case as well.
                Me.DefaultView.Delete()
                
                Me.AcceptChanges()

            End If
    
            Me.RestaurarPosicaoFiltro()
    
        End If
        
    Catch objException As Exception
       Throw
    End Try

End Sub
Public Function GetInfoData() As GrauInstrucaoInfo

    Dim objGrauInstrucaoInfo As New GrauInstrucaoInfo

    ' True unless the view is at EOF or BOF, which is the case with no current row. In
    ' that case the returned object keeps all its default values.
    If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

        objGrauInstrucaoInfo.Codigo_grau = Me.Codigo_grau
    
        ' Descricao_grau is copied only when it is not null, so a null column leaves the Info
        ' field at its default value.
        If Not MyBase.IsColumnNull("Descricao_grau") Then
            objGrauInstrucaoInfo.Descricao_grau = Me.Descricao_grau
        End If
    
        objGrauInstrucaoInfo.UsrAlt_grau = Me.UsrAlt_grau
    
        objGrauInstrucaoInfo.DataAlt_grau = Me.DataAlt_grau
    
    End If  

    Return objGrauInstrucaoInfo

End Function

End Class
