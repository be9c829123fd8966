' Maps one database table, whose name is held in QuerySource, onto an entity built on
' SqlClientEntity, exposing each of its seven columns as a typed property, a string property and a
' parameter definition. Loading goes through LoadFromSql with SQL text built here, while saving
' goes through the Get*Command overrides, which share CreateParameters so insert and update bind
' the same parameter set in a fixed order. Nested Where, Aggregate and Join clause classes
' register conditions on the entity's Query object, and each caches one condition per column until
' it is reset or cleared. The methods that take an info object validate required fields, pass the
' object to the base class and then keep the loaded recordset in step with the change.
Imports Talledex.UAU.DAL

Imports System.Collections.Specialized
Imports System.Text

Imports System.Runtime.InteropServices


''' <summary>
''' Declared MustInherit, so it is used only through a derived type.
''' </summary>
Public MustInherit Class _InsumoOrcaDesconto
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one slot per column; every typed property passes its slot to GetField together with
    ''' the column name. It is created per instance, so two entities never share slots.
    ''' </summary>
    Private fields As New MyFields()

    Public Sub New()
        ' Every SQL statement built in this class reads the table name from QuerySource, so
        ' changing it here retargets loads, inserts, updates and deletes together.
        Me.QuerySource = "InsumoOrcaDesconto"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        ' Passes Nothing as the parameter list because the statement has no placeholders; the
        ' table name is not bracketed here, unlike in the other statements.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_ciod As Integer) As Boolean
        Dim parameters As New ListDictionary()
        Dim strWhere As String = ""
        ' The key parameter is added before the parameter text is generated, so
        ' CriaDeclaracaoParametros works from a dictionary that already holds it.
        parameters.Add(_InsumoOrcaDesconto.Parameters.Num_ciod, Num_ciod)
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' strWhere is still empty here, so the text ends in "WHERE "; the key condition is
        ' produced on the next line and only joined on in the LoadFromSql call, so the two lines
        ' must stay in this order relative to the return.
        strSql = strSql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
        strWhere = Me.GetWherePrimaryKey()
        ' Returns the LoadFromSql result unchanged; the key value travels in the parameters
        ' dictionary, not in the SQL text.
        Return MyBase.LoadFromSql(strSql + strWhere, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions for this entity's Query. Each column property returns one cached
    ''' WhereParameter, so reading Where.Porc_ciod twice registers a single condition; reading
    ''' TearOff.Porc_ciod registers a fresh one on every read, which is how two conditions on the
    ''' same column are made.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created on first use and kept for the life of the clause; it holds no per-column state,
        ''' only the link back to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "TearOff's"
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
        
            ''' <summary>
            ''' Each tear-off property builds a new WhereParameter from the column name and the
            ''' matching parameter definition and adds it to the query, keyed by QuerySource, before
            ''' returning it; the caller sets value and operator on the returned object afterwards.
            ''' </summary>
            Public ReadOnly Property Num_ciod() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.Num_ciod, Parameters.Num_ciod)
                    ' The condition is added to the query here, before the caller has set any
                    ' value on it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumInsO_ciod() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.NumInsO_ciod, Parameters.NumInsO_ciod)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoDesc_ciod() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.InsumoDesc_ciod, Parameters.InsumoDesc_ciod)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porc_ciod() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.Porc_ciod, Parameters.Porc_ciod)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TVenc_ciod() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.TVenc_ciod, Parameters.TVenc_ciod)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ciod() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.DataCad_ciod, Parameters.DataCad_ciod)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ciod() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.UsrCad_ciod, Parameters.UsrCad_ciod)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
        #End Region	

        ''' <summary>
        ''' Caches the first tear-off result; later reads return that same object and add nothing
        ''' more to the query until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Num_ciod() As WhereParameter 
            Get
                If _Num_ciod_W Is Nothing Then
                    _Num_ciod_W = TearOff.Num_ciod
                End If
                Return _Num_ciod_W
            End Get
        End Property

        Public ReadOnly Property NumInsO_ciod() As WhereParameter 
            Get
                If _NumInsO_ciod_W Is Nothing Then
                    _NumInsO_ciod_W = TearOff.NumInsO_ciod
                End If
                Return _NumInsO_ciod_W
            End Get
        End Property

        Public ReadOnly Property InsumoDesc_ciod() As WhereParameter 
            Get
                If _InsumoDesc_ciod_W Is Nothing Then
                    _InsumoDesc_ciod_W = TearOff.InsumoDesc_ciod
                End If
                Return _InsumoDesc_ciod_W
            End Get
        End Property

        Public ReadOnly Property Porc_ciod() As WhereParameter 
            Get
                If _Porc_ciod_W Is Nothing Then
                    _Porc_ciod_W = TearOff.Porc_ciod
                End If
                Return _Porc_ciod_W
            End Get
        End Property

        Public ReadOnly Property TVenc_ciod() As WhereParameter 
            Get
                If _TVenc_ciod_W Is Nothing Then
                    _TVenc_ciod_W = TearOff.TVenc_ciod
                End If
                Return _TVenc_ciod_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ciod() As WhereParameter 
            Get
                If _DataCad_ciod_W Is Nothing Then
                    _DataCad_ciod_W = TearOff.DataCad_ciod
                End If
                Return _DataCad_ciod_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ciod() As WhereParameter 
            Get
                If _UsrCad_ciod_W Is Nothing Then
                    _UsrCad_ciod_W = TearOff.UsrCad_ciod
                End If
                Return _UsrCad_ciod_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column; Nothing means no condition has been registered through the
        ''' cached properties since the last reset.
        ''' </summary>
        Private _Num_ciod_W As WhereParameter = Nothing
        Private _NumInsO_ciod_W As WhereParameter = Nothing
        Private _InsumoDesc_ciod_W As WhereParameter = Nothing
        Private _Porc_ciod_W As WhereParameter = Nothing
        Private _TVenc_ciod_W As WhereParameter = Nothing
        Private _DataCad_ciod_W As WhereParameter = Nothing
        Private _UsrCad_ciod_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clears the cache and flushes the query's where parameters together; clearing only the
        ''' cache would leave the old conditions in the query while the next property reads added
        ''' new ones beside them.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_ciod_W = Nothing
            _NumInsO_ciod_W = Nothing
            _InsumoDesc_ciod_W = Nothing
            _Porc_ciod_W = Nothing
            _TVenc_ciod_W = Nothing
            _DataCad_ciod_W = Nothing
            _UsrCad_ciod_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created once per entity and bound to it, so every Where read shares the same cache.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property
	
    Private _whereClause as WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates: the tear-off adds a new AggregateParameter to the query
    ''' on every read, while the column properties cache one per column until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "AggregateParameter TearOff's"
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        
        Public ReadOnly Property Num_ciod() As AggregateParameter
            Get
                Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Num_ciod, Parameters.Num_ciod)
                ' Unlike the where conditions, aggregates are registered without the table name.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumInsO_ciod() As AggregateParameter
            Get
                Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumInsO_ciod, Parameters.NumInsO_ciod)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property InsumoDesc_ciod() As AggregateParameter
            Get
                Dim where As AggregateParameter = new AggregateParameter(ColumnNames.InsumoDesc_ciod, Parameters.InsumoDesc_ciod)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Porc_ciod() As AggregateParameter
            Get
                Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Porc_ciod, Parameters.Porc_ciod)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TVenc_ciod() As AggregateParameter
            Get
                Dim where As AggregateParameter = new AggregateParameter(ColumnNames.TVenc_ciod, Parameters.TVenc_ciod)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_ciod() As AggregateParameter
            Get
                Dim where As AggregateParameter = new AggregateParameter(ColumnNames.DataCad_ciod, Parameters.DataCad_ciod)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_ciod() As AggregateParameter
            Get
                Dim where As AggregateParameter = new AggregateParameter(ColumnNames.UsrCad_ciod, Parameters.UsrCad_ciod)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            Private _clause as AggregateClause
        End Class
        #End Region	

        ''' <summary>
        ''' Caches the first tear-off result so repeated reads return the same aggregate and add
        ''' nothing further to the query.
        ''' </summary>
        Public ReadOnly Property Num_ciod() As AggregateParameter 
            Get
                If _Num_ciod_W Is Nothing Then
                    _Num_ciod_W = TearOff.Num_ciod
                End If
                Return _Num_ciod_W
            End Get
        End Property

        Public ReadOnly Property NumInsO_ciod() As AggregateParameter 
            Get
                If _NumInsO_ciod_W Is Nothing Then
                    _NumInsO_ciod_W = TearOff.NumInsO_ciod
                End If
                Return _NumInsO_ciod_W
            End Get
        End Property

        Public ReadOnly Property InsumoDesc_ciod() As AggregateParameter 
            Get
                If _InsumoDesc_ciod_W Is Nothing Then
                    _InsumoDesc_ciod_W = TearOff.InsumoDesc_ciod
                End If
                Return _InsumoDesc_ciod_W
            End Get
        End Property

        Public ReadOnly Property Porc_ciod() As AggregateParameter 
            Get
                If _Porc_ciod_W Is Nothing Then
                    _Porc_ciod_W = TearOff.Porc_ciod
                End If
                Return _Porc_ciod_W
            End Get
        End Property

        Public ReadOnly Property TVenc_ciod() As AggregateParameter 
            Get
                If _TVenc_ciod_W Is Nothing Then
                    _TVenc_ciod_W = TearOff.TVenc_ciod
                End If
                Return _TVenc_ciod_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ciod() As AggregateParameter 
            Get
                If _DataCad_ciod_W Is Nothing Then
                    _DataCad_ciod_W = TearOff.DataCad_ciod
                End If
                Return _DataCad_ciod_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ciod() As AggregateParameter 
            Get
                If _UsrCad_ciod_W Is Nothing Then
                    _UsrCad_ciod_W = TearOff.UsrCad_ciod
                End If
                Return _UsrCad_ciod_W
            End Get
        End Property

        Private _Num_ciod_W As AggregateParameter = Nothing
        Private _NumInsO_ciod_W As AggregateParameter = Nothing
        Private _InsumoDesc_ciod_W As AggregateParameter = Nothing
        Private _Porc_ciod_W As AggregateParameter = Nothing
        Private _TVenc_ciod_W As AggregateParameter = Nothing
        Private _DataCad_ciod_W As AggregateParameter = Nothing
        Private _UsrCad_ciod_W As AggregateParameter = Nothing


        ''' <summary>
        ''' Clears the cached aggregates and flushes them from the query in one step, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        public sub AggregateClauseReset()

        _Num_ciod_W = Nothing
        _NumInsO_ciod_W = Nothing
        _InsumoDesc_ciod_W = Nothing
        _Porc_ciod_W = Nothing
        _TVenc_ciod_W = Nothing
        _DataCad_ciod_W = Nothing
        _UsrCad_ciod_W = Nothing
        Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity and bound to it, so all Aggregate reads share one cache.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
	
    Private _aggregateClause as AggregateClause = Nothing
#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins list and edits its conditions and result
    ''' columns; it holds no reference to the entity itself.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off shares this clause's JoinParameter, so conditions it adds land
                    ' in the same JoinConditions dictionary that ClearJoinConditions empties.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the query result; ClearResultColumn removes all
        ''' such columns at once.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and the cached conditions together; otherwise a cached property
        ''' would keep returning a condition that is no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_ciod_J = Nothing
            _NumInsO_ciod_J = Nothing
            _InsumoDesc_ciod_J = Nothing
            _Porc_ciod_J = Nothing
            _TVenc_ciod_J = Nothing
            _DataCad_ciod_J = Nothing
            _UsrCad_ciod_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = _joinparameter.JoinConditions(columnName)
            Else
                ' Created with no table name in the last argument, unlike the tear-off conditions,
                ' which pass this entity's table name.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        #Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Looks up each column's condition by its bare column name before creating one, so
        ''' repeated reads return the existing condition rather than adding duplicates to the join.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ciod() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ciod) Then
                        condition = _clause.JoinConditions(ColumnNames.Num_ciod)
                    Else
                        ' New conditions default to the Equal operand and carry this table's name
                        ' as the last argument.
                        condition = New JoinCondition(ColumnNames.Num_ciod, Parameters.Num_ciod, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrcaDesconto")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumInsO_ciod() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumInsO_ciod) Then
                        condition = _clause.JoinConditions(ColumnNames.NumInsO_ciod)
                    Else
                        condition = New JoinCondition(ColumnNames.NumInsO_ciod, Parameters.NumInsO_ciod, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrcaDesconto")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property InsumoDesc_ciod() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.InsumoDesc_ciod) Then
                        condition = _clause.JoinConditions(ColumnNames.InsumoDesc_ciod)
                    Else
                        condition = New JoinCondition(ColumnNames.InsumoDesc_ciod, Parameters.InsumoDesc_ciod, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrcaDesconto")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Porc_ciod() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Porc_ciod) Then
                        condition = _clause.JoinConditions(ColumnNames.Porc_ciod)
                    Else
                        condition = New JoinCondition(ColumnNames.Porc_ciod, Parameters.Porc_ciod, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrcaDesconto")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property TVenc_ciod() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TVenc_ciod) Then
                        condition = _clause.JoinConditions(ColumnNames.TVenc_ciod)
                    Else
                        condition = New JoinCondition(ColumnNames.TVenc_ciod, Parameters.TVenc_ciod, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrcaDesconto")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataCad_ciod() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ciod) Then
                        condition = _clause.JoinConditions(ColumnNames.DataCad_ciod)
                    Else
                        condition = New JoinCondition(ColumnNames.DataCad_ciod, Parameters.DataCad_ciod, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrcaDesconto")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UsrCad_ciod() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ciod) Then
                        condition = _clause.JoinConditions(ColumnNames.UsrCad_ciod)
                    Else
                        condition = New JoinCondition(ColumnNames.UsrCad_ciod, Parameters.UsrCad_ciod, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrcaDesconto")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
        #End Region

        ''' <summary>
        ''' Caches the tear-off result; since the tear-off already returns the dictionary entry when
        ''' one exists, the cache only saves the lookup.
        ''' </summary>
        Public ReadOnly Property Num_ciod() As JoinCondition
            Get
                If _Num_ciod_J Is Nothing Then
                    _Num_ciod_J = TearOff.Num_ciod
                End If
                Return _Num_ciod_J
            End Get
        End Property

        Public ReadOnly Property NumInsO_ciod() As JoinCondition
            Get
                If _NumInsO_ciod_J Is Nothing Then
                    _NumInsO_ciod_J = TearOff.NumInsO_ciod
                End If
                Return _NumInsO_ciod_J
            End Get
        End Property

        Public ReadOnly Property InsumoDesc_ciod() As JoinCondition
            Get
                If _InsumoDesc_ciod_J Is Nothing Then
                    _InsumoDesc_ciod_J = TearOff.InsumoDesc_ciod
                End If
                Return _InsumoDesc_ciod_J
            End Get
        End Property

        Public ReadOnly Property Porc_ciod() As JoinCondition
            Get
                If _Porc_ciod_J Is Nothing Then
                    _Porc_ciod_J = TearOff.Porc_ciod
                End If
                Return _Porc_ciod_J
            End Get
        End Property

        Public ReadOnly Property TVenc_ciod() As JoinCondition
            Get
                If _TVenc_ciod_J Is Nothing Then
                    _TVenc_ciod_J = TearOff.TVenc_ciod
                End If
                Return _TVenc_ciod_J
            End Get
        End Property

        Public ReadOnly Property DataCad_ciod() As JoinCondition
            Get
                If _DataCad_ciod_J Is Nothing Then
                    _DataCad_ciod_J = TearOff.DataCad_ciod
                End If
                Return _DataCad_ciod_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_ciod() As JoinCondition
            Get
                If _UsrCad_ciod_J Is Nothing Then
                    _UsrCad_ciod_J = TearOff.UsrCad_ciod
                End If
                Return _UsrCad_ciod_J
            End Get
        End Property

        Private _Num_ciod_J As JoinCondition = Nothing
        Private _NumInsO_ciod_J As JoinCondition = Nothing
        Private _InsumoDesc_ciod_J As JoinCondition = Nothing
        Private _Porc_ciod_J As JoinCondition = Nothing
        Private _TVenc_ciod_J As JoinCondition = Nothing
        Private _DataCad_ciod_J As JoinCondition = Nothing
        Private _UsrCad_ciod_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Typed view over the joins list that the Joins property registers with the query.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer to return a JoinClause. A new wrapper is built on each lookup,
        ''' so its cached conditions do not carry over between lookups, while the conditions
        ''' themselves stay in the underlying JoinParameter. An alias not in the list gives Nothing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    Private _joins As JoinsProxy = Nothing
#End Region

	''' <summary>
	''' Builds an INSERT over every parameter except the identity key, then a SELECT that assigns
	''' SCOPE_IDENTITY() to a final "?". ADO binds "?" placeholders by position, so the six column
	''' values fill the six placeholders in VALUES and Num_ciod, appended last by CreateParameters,
	''' fills the trailing one.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()		
		Dim strInsert As new StringBuilder()
		Dim strParams As new StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each param as UAUADODB.Parameter in cmd.Parameters

   		If param.Name <> _InsumoOrcaDesconto.Parameters.Num_ciod.Name Then
				
 
			strInsert.Append("[")
			' Column names are taken from parameter names with "@" removed, so each parameter name
			' must match its column.
			strInsert.Append(param.Name.Replace("@",""))
			strInsert.Append("],")
			
            strParams.Append("?,")
		
		End If

    Next

 
		Dim retVal As New UAUADODB.Parameter()
 
		' Marking the key as an output parameter lets the generated identity come back through the
		' command's parameter collection after execution.
		cmd.Parameters(_InsumoOrcaDesconto.Parameters.Num_ciod.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
   		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
		New Object() {Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strParams.ToString(0, strParams.Length - 1), "?"})
 
		Return cmd
	End Function
	
   	''' <summary>
   	''' Binds all seven parameters, key last, and lets GetSQLUpdate build the statement text from
   	''' that collection.
   	''' </summary>
   	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
		
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)		
		
   		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
	   			
		Return cmd 
	End Function
 
	''' <summary>
	''' Binds only the key parameter; the text CriaDeclaracaoParametros produces from it is placed
	''' before the DELETE, the same pattern LoadByPrimaryKey follows, and GetWherePrimaryKey
	''' supplies the condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strWhere As StringBuilder = new StringBuilder()
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
		
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        cmd.Parameters.Append(_InsumoOrcaDesconto.Parameters.Num_ciod)
      
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
   		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
   			
		Return cmd 
	End Function
	
   	''' <summary>
   	''' Order matters: the insert binds positionally and relies on Num_ciod being last, so a new
   	''' column must be appended before it. Each Parameters property calls CriaADODBAParameter on
   	''' every read.
   	''' </summary>
   	Private Sub CreateParameters(cmd As UAUADODB.Command)

		cmd.Parameters.Append(_InsumoOrcaDesconto.Parameters.NumInsO_ciod)
    	cmd.Parameters.Append(_InsumoOrcaDesconto.Parameters.InsumoDesc_ciod)
    	cmd.Parameters.Append(_InsumoOrcaDesconto.Parameters.Porc_ciod)
    	cmd.Parameters.Append(_InsumoOrcaDesconto.Parameters.TVenc_ciod)
    	cmd.Parameters.Append(_InsumoOrcaDesconto.Parameters.DataCad_ciod)
    	cmd.Parameters.Append(_InsumoOrcaDesconto.Parameters.UsrCad_ciod)
    	cmd.Parameters.Append(_InsumoOrcaDesconto.Parameters.Num_ciod)
  
    End Sub
	
	''' <summary>
	''' A single key column; GetIdentityField names the same column, which is why the insert leaves
	''' it out of its column list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return new String() { _InsumoOrcaDesconto.ColumnNames.Num_ciod}
	End Function

	Protected Overrides Function GetIdentityField() As String 
		Return _InsumoOrcaDesconto.ColumnNames.Num_ciod
	End Function
	
#Region "Properties"
	''' <summary>
	''' Typed properties read and write the current row through GetField, passing the MyFields slot
	''' and the column name.
	''' </summary>
	Public Overridable Property Num_ciod As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_ciod, _InsumoOrcaDesconto.ColumnNames.Num_ciod))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_ciod, _InsumoOrcaDesconto.ColumnNames.Num_ciod), value)
		End Set
	End Property

	Public Overridable Property NumInsO_ciod As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumInsO_ciod, _InsumoOrcaDesconto.ColumnNames.NumInsO_ciod))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumInsO_ciod, _InsumoOrcaDesconto.ColumnNames.NumInsO_ciod), value)
		End Set
	End Property

	Public Overridable Property InsumoDesc_ciod As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.InsumoDesc_ciod, _InsumoOrcaDesconto.ColumnNames.InsumoDesc_ciod))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.InsumoDesc_ciod, _InsumoOrcaDesconto.ColumnNames.InsumoDesc_ciod), value)
		End Set
	End Property

	Public Overridable Property Porc_ciod As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Porc_ciod, _InsumoOrcaDesconto.ColumnNames.Porc_ciod))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Porc_ciod, _InsumoOrcaDesconto.ColumnNames.Porc_ciod), value)
		End Set
	End Property

	Public Overridable Property TVenc_ciod As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TVenc_ciod, _InsumoOrcaDesconto.ColumnNames.TVenc_ciod))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.TVenc_ciod, _InsumoOrcaDesconto.ColumnNames.TVenc_ciod), value)
		End Set
	End Property

	Public Overridable Property DataCad_ciod As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ciod, _InsumoOrcaDesconto.ColumnNames.DataCad_ciod))
		End Get
		Set(ByVal value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ciod, _InsumoOrcaDesconto.ColumnNames.DataCad_ciod), value)
		End Set
	End Property

	Public Overridable Property UsrCad_ciod As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ciod, _InsumoOrcaDesconto.ColumnNames.UsrCad_ciod))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_ciod, _InsumoOrcaDesconto.ColumnNames.UsrCad_ciod), value)
		End Set
	End Property


#End Region  

#Region "String Properties"

	''' <summary>
	''' String views of the columns: a null column reads as an empty string, and assigning an empty
	''' string sets the column to null instead of storing a value. Any other text is converted by
	''' the matching SetXAsString helper and then written through the typed property.
	''' </summary>
	Public Overridable Property s_Num_ciod As String
		Get
			If Me.IsColumnNull(_InsumoOrcaDesconto.ColumnNames.Num_ciod) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ciod, _InsumoOrcaDesconto.ColumnNames.Num_ciod))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value  Then
				Me.SetColumnNull(_InsumoOrcaDesconto.ColumnNames.Num_ciod)
			Else
				Me.Num_ciod = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumInsO_ciod As String
		Get
			If Me.IsColumnNull(_InsumoOrcaDesconto.ColumnNames.NumInsO_ciod) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumInsO_ciod, _InsumoOrcaDesconto.ColumnNames.NumInsO_ciod))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value  Then
				Me.SetColumnNull(_InsumoOrcaDesconto.ColumnNames.NumInsO_ciod)
			Else
				Me.NumInsO_ciod = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns this means an empty string cannot be stored through the s_ property;
	''' assigning "" always produces null.
	''' </summary>
	Public Overridable Property s_InsumoDesc_ciod As String
		Get
			If Me.IsColumnNull(_InsumoOrcaDesconto.ColumnNames.InsumoDesc_ciod) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.InsumoDesc_ciod, _InsumoOrcaDesconto.ColumnNames.InsumoDesc_ciod))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value  Then
				Me.SetColumnNull(_InsumoOrcaDesconto.ColumnNames.InsumoDesc_ciod)
			Else
				Me.InsumoDesc_ciod = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Porc_ciod As String
		Get
			If Me.IsColumnNull(_InsumoOrcaDesconto.ColumnNames.Porc_ciod) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Porc_ciod, _InsumoOrcaDesconto.ColumnNames.Porc_ciod))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value  Then
				Me.SetColumnNull(_InsumoOrcaDesconto.ColumnNames.Porc_ciod)
			Else
				Me.Porc_ciod = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TVenc_ciod As String
		Get
			If Me.IsColumnNull(_InsumoOrcaDesconto.ColumnNames.TVenc_ciod) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.TVenc_ciod, _InsumoOrcaDesconto.ColumnNames.TVenc_ciod))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value  Then
				Me.SetColumnNull(_InsumoOrcaDesconto.ColumnNames.TVenc_ciod)
			Else
				Me.TVenc_ciod = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_ciod As String
		Get
			If Me.IsColumnNull(_InsumoOrcaDesconto.ColumnNames.DataCad_ciod) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ciod, _InsumoOrcaDesconto.ColumnNames.DataCad_ciod))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value  Then
				Me.SetColumnNull(_InsumoOrcaDesconto.ColumnNames.DataCad_ciod)
			Else
				Me.DataCad_ciod = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_ciod As String
		Get
			If Me.IsColumnNull(_InsumoOrcaDesconto.ColumnNames.UsrCad_ciod) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ciod, _InsumoOrcaDesconto.ColumnNames.UsrCad_ciod))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value  Then
				Me.SetColumnNull(_InsumoOrcaDesconto.ColumnNames.UsrCad_ciod)
			Else
				Me.UsrCad_ciod = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region  

#Region "Fields Struct"
    ''' <summary>
    ''' The properties start as Nothing and are only handed to GetField; nothing in this class
    ''' assigns them directly.
    ''' </summary>
    Private Class MyFields
		Public Property Num_ciod As UAUADODB.Field
		Public Property NumInsO_ciod As UAUADODB.Field
		Public Property InsumoDesc_ciod As UAUADODB.Field
		Public Property Porc_ciod As UAUADODB.Field
		Public Property TVenc_ciod As UAUADODB.Field
		Public Property DataCad_ciod As UAUADODB.Field
		Public Property UsrCad_ciod As UAUADODB.Field
	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' The constants must equal both the database column names and the parameter names minus "@",
	''' because the insert and join code derive column names from the parameters.
	''' </summary>
	<ComVisible(false)>
	Public class ColumnNames
		Public Const Num_ciod As String = "Num_ciod"
		Public Const NumInsO_ciod As String = "NumInsO_ciod"
		Public Const InsumoDesc_ciod As String = "InsumoDesc_ciod"
		Public Const Porc_ciod As String = "Porc_ciod"
		Public Const TVenc_ciod As String = "TVenc_ciod"
		Public Const DataCad_ciod As String = "DataCad_ciod"
		Public Const UsrCad_ciod As String = "UsrCad_ciod"

	End Class

    ''' <summary>
    ''' Each property builds its parameter definition on every read; the names carry the "@" prefix
    ''' that the insert and join code strip to get the column name.
    ''' </summary>
    <ComVisible(false)>Public Class Parameters
		Public Shared ReadOnly Property Num_ciod As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ciod", SqlDbType.Int, 0)
		    End Get
		End Property

		Public Shared ReadOnly Property NumInsO_ciod As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumInsO_ciod", SqlDbType.Int, 0)
		    End Get
		End Property

		Public Shared ReadOnly Property InsumoDesc_ciod As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@InsumoDesc_ciod", SqlDbType.VarChar, 10)
		    End Get
		End Property

		Public Shared ReadOnly Property Porc_ciod As UAUADODB.Parameter
			Get
				' The only parameter given an ADO data type instead of a SqlDbType, and the only
				' one passed an extra short argument.
				Return UAUADODBUtil.CriaADODBAParameter("@Porc_ciod", UAUADODB.DataTypeEnum.adDouble, 18, CShort(15))
		    End Get
		End Property

		Public Shared ReadOnly Property TVenc_ciod As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TVenc_ciod", SqlDbType.VarChar, 5)
		    End Get
		End Property

		Public Shared ReadOnly Property DataCad_ciod As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ciod", SqlDbType.DateTime, 0)
		    End Get
		End Property

		Public Shared ReadOnly Property UsrCad_ciod As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ciod", SqlDbType.VarChar, 8)
		    End Get
		End Property

	End Class
#End Region	

#Region "COM Option - Column Names "
    ''' <summary>
    ''' Exposes the same column names as instance properties for COM callers, since ColumnNames is
    ''' hidden from COM; these strings must be kept equal to those constants.
    ''' </summary>
    <ComClass()>
    public class InsumoOrcaDescontoColumnNames

        Public ReadOnly Property Num_ciod As string 
            Get
                Return "Num_ciod"
            End Get
        End Property

        Public ReadOnly Property NumInsO_ciod As string 
            Get
                Return "NumInsO_ciod"
            End Get
        End Property

        Public ReadOnly Property InsumoDesc_ciod As string 
            Get
                Return "InsumoDesc_ciod"
            End Get
        End Property

        Public ReadOnly Property Porc_ciod As string 
            Get
                Return "Porc_ciod"
            End Get
        End Property

        Public ReadOnly Property TVenc_ciod As string 
            Get
                Return "TVenc_ciod"
            End Get
        End Property

        Public ReadOnly Property DataCad_ciod As string 
            Get
                Return "DataCad_ciod"
            End Get
        End Property

        Public ReadOnly Property UsrCad_ciod As string 
            Get
                Return "UsrCad_ciod"
            End Get
        End Property


    End Class

    ''' <summary>
    ''' A Static local in an instance method belongs to the instance, so each entity creates one
    ''' column-name object on its first call and returns that object afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As InsumoOrcaDescontoColumnNames
        Static _ormInfoColunas As InsumoOrcaDescontoColumnNames
        If _ormInfoColunas Is Nothing Then
            _ormInfoColunas = New InsumoOrcaDescontoColumnNames()
        End If
        Return _ormInfoColunas
    End Function
#End Region

    ''' <summary>
    ''' Positions the recordset by zero-based index, always starting from the position Rewind sets.
    ''' For example, with 10 rows, Index 3 takes three MoveNext calls and lands on the fourth row.
    ''' Index 0 or any negative value stays at the start. Index 10 or more takes 9 MoveNext calls
    ''' and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            Me.Rewind
            ' With RowCount 0 the range 0 To -2 is empty, so only Rewind runs.
            For Counter As Integer = 0 To Me.RowCount - 2
                Me.MoveNext
            Next
        Else
            If Index <= 0 Then
                Me.Rewind
            Else
                Me.Rewind
                For Counter As Integer = 0 To Index - 1
                    Me.MoveNext
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Created on first read and handed to the query once through SetJoins, so later reads return
    ''' the same list the query already holds.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If Object.ReferenceEquals(Nothing, _joins) Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#Region "Valida Dados Novos"

    ''' <summary>
    ''' The single validation entry used by AddNew, Insert and Alter; it runs the required-field
    ''' check and rethrows whatever that raises.
    ''' </summary>
    Private Sub ValidaDados(objInsumoOrcaDescontoInfo As InsumoOrcaDescontoInfo)
        Try
            ValidaDadosNotNull(objInsumoOrcaDescontoInfo)
        Catch loException As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Valida Deleção de Dados na Base"

    Private Sub ValidaDELETE(Num_ciod As Integer)
    End Sub

#End Region

#Region "Valida Dados JÁ Existentes na Base"
    ''' <summary>
    ''' Collects every missing required field before throwing, so one exception names them all; e.g.
    ''' with InsumoDesc_ciod and UsrCad_ciod both Nothing the second argument is
    ''' "InsumoDesc_ciod,UsrCad_ciod,". For the string fields only Nothing is tested, so an empty
    ''' string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objInsumoOrcaDescontoInfo As InsumoOrcaDescontoInfo)
        Dim lsMensagemObrigatoria As String = ""
        Try
            If objInsumoOrcaDescontoInfo.InsumoDesc_ciod Is Nothing Then
                lsMensagemObrigatoria += "InsumoDesc_ciod,"
            End If
            If objInsumoOrcaDescontoInfo.TVenc_ciod Is Nothing Then
                lsMensagemObrigatoria += "TVenc_ciod,"
            End If
            If objInsumoOrcaDescontoInfo.DataCad_ciod = "#12:00:00 AM#" Then
                lsMensagemObrigatoria += "DataCad_ciod,"
            End If
            If objInsumoOrcaDescontoInfo.UsrCad_ciod Is Nothing Then
                lsMensagemObrigatoria += "UsrCad_ciod,"
            End If
            If lsMensagemObrigatoria <> "" Then
                Throw New ExceptionValoresInvalidos("", lsMensagemObrigatoria)
            End If
        Catch loException As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Validates first, so a rejected object leaves the recordset untouched. When rows are loaded
    ''' the key is looked up: if the lookup leaves DefaultView off EOF, no row is added and the
    ''' fields below are written to the row it is positioned on; otherwise a new row is added.
    ''' Num_ciod is not copied, as it is the identity column.
    ''' </summary>
    Public Overloads Sub AddNew(objInsumoOrcaDescontoInfo As InsumoOrcaDescontoInfo)
        Try
            ValidaDados(objInsumoOrcaDescontoInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objInsumoOrcaDescontoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.NumInsO_ciod = objInsumoOrcaDescontoInfo.NumInsO_ciod
            Me.InsumoDesc_ciod = objInsumoOrcaDescontoInfo.InsumoDesc_ciod
            Me.Porc_ciod = objInsumoOrcaDescontoInfo.Porc_ciod
            Me.TVenc_ciod = objInsumoOrcaDescontoInfo.TVenc_ciod
            Me.DataCad_ciod = objInsumoOrcaDescontoInfo.DataCad_ciod
            Me.UsrCad_ciod = objInsumoOrcaDescontoInfo.UsrCad_ciod
        Catch loException As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Insert"
    ''' <summary>
    ''' Validates, passes the object to the base Insert, and returns the Num_ciod the object holds
    ''' once MyBase.Insert has returned.
    ''' </summary>
    Public Function Insert(objInsumoOrcaDescontoInfo As InsumoOrcaDescontoInfo) As Integer
        Try
            ValidaDados(objInsumoOrcaDescontoInfo)
            MyBase.Insert(objInsumoOrcaDescontoInfo)
            Return objInsumoOrcaDescontoInfo.Num_ciod
        Catch loException As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Alter"
    ''' <summary>
    ''' Runs the same validation as Insert before delegating to the base Alter; no lookup in the
    ''' loaded rows happens here.
    ''' </summary>
    Public Sub Alter(objInsumoOrcaDescontoInfo As InsumoOrcaDescontoInfo)
        Try
            ValidaDados(objInsumoOrcaDescontoInfo)
            MyBase.Alter(objInsumoOrcaDescontoInfo)
        Catch loException As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete da Classe que Chama"
    ''' <summary>
    ''' Builds an info object carrying only the key and delegates to the other Delete overload,
    ''' which reads nothing else from it.
    ''' </summary>
    Public Sub Delete(ByVal Num_ciod As Integer)
        Try
            ValidaDELETE(Num_ciod)
            Dim objInsumoOrcaDescontoInfo As New InsumoOrcaDescontoInfo()
            objInsumoOrcaDescontoInfo.Num_ciod = Num_ciod
            Me.Delete(objInsumoOrcaDescontoInfo)
        Catch loException As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded recordset so it
    ''' matches the database. Position and filter are saved before the key lookup moves the cursor
    ''' and restored afterwards, and the lookup uses a fresh info object that holds only the key.
    ''' </summary>
    Public Sub Delete(objInsumoOrcaDescontoInfo As InsumoOrcaDescontoInfo)
        Dim loInsumoOrcaDesconto As New InsumoOrcaDesconto()
        Try
            ValidaDELETE(objInsumoOrcaDescontoInfo.Num_ciod)
            MyBase.Delete(objInsumoOrcaDescontoInfo)
            ' Skipped when nothing is loaded, since there is then no local row to remove.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                Dim loInsumoOrcaDescontoChave As New InsumoOrcaDescontoInfo()
                loInsumoOrcaDescontoChave.Num_ciod = objInsumoOrcaDescontoInfo.Num_ciod
                Me.FindByPrimaryKey(loInsumoOrcaDescontoChave)
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the row the lookup positioned on, and AcceptChanges is applied
                    ' to that same current row straight after.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch loException As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Copies the current row into a new info object. When there is no current row (EOF or BOF
    ''' true) the fields are not read, and a fresh object with default values is returned.
    ''' </summary>
    Public Function GetInfoData() As InsumoOrcaDescontoInfo
        Dim loInsumoOrcaDescontoInfo As New InsumoOrcaDescontoInfo()
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            Return loInsumoOrcaDescontoInfo
        End If
        ' Unlike AddNew, the key is copied here too, so the returned object can be passed straight
        ' to Delete.
        loInsumoOrcaDescontoInfo.Num_ciod = Me.Num_ciod
        loInsumoOrcaDescontoInfo.NumInsO_ciod = Me.NumInsO_ciod
        loInsumoOrcaDescontoInfo.InsumoDesc_ciod = Me.InsumoDesc_ciod
        loInsumoOrcaDescontoInfo.Porc_ciod = Me.Porc_ciod
        loInsumoOrcaDescontoInfo.TVenc_ciod = Me.TVenc_ciod
        loInsumoOrcaDescontoInfo.DataCad_ciod = Me.DataCad_ciod
        loInsumoOrcaDescontoInfo.UsrCad_ciod = Me.UsrCad_ciod
        Return loInsumoOrcaDescontoInfo
    End Function

End Class
