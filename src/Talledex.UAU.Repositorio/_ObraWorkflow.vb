' Maps the ObraWorkflow table onto a SqlClientEntity subclass. Typed and string-valued properties
' read and write the current row's columns, and the Parameters class supplies one ADODB parameter
' per column for the insert, update and delete commands the base class asks for. Nested
' WhereClause, AggregateClause and JoinClause objects add filters, aggregates and join conditions
' to the entity's Query, and each caches what it created so a condition is registered once. The
' Info-based methods validate an ObraWorkflowInfo, then insert, alter or delete it and keep the
' loaded rows in step. QuerySource, set in the constructor, names the table in every generated
' statement.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Public MustInherit Class _ObraWorkflow
    Inherits SqlClientEntity

#Region " Where Clause "
    ''' <summary>
    ''' Front end for building WHERE conditions on this entity's Query. The column properties here
    ''' cache what the tear-off creates, so reading Where.Obra_owf twice yields one registered
    ''' parameter rather than two.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused; the tear-off itself keeps no cache, so the caching
        ''' lives only in the WhereClause properties below.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region " TearOff's class "
        ''' <summary>
        ''' Uncached factory: every read of one of its properties builds a fresh equality
        ''' WhereParameter and adds it to the entity's Query. Reading the same property twice
        ''' therefore adds two conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumVcwf_owf() As WhereParameter
                Get
                    ' Each new parameter defaults to the Equal operand and is bound to the
                    ' matching entry of the Parameters class; callers change its value or operand
                    ' on the returned object.
                    Dim whereParam As WhereParameter = New WhereParameter("NumVcwf_owf", _ObraWorkflow.Parameters.NumVcwf_owf, WhereParameter.Operand.Equal)
                    ' Registration uses the entity's QuerySource, so the condition is attached to
                    ' the ObraWorkflow table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumWorkflow_owf() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter("NumWorkflow_owf", _ObraWorkflow.Parameters.NumWorkflow_owf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Empresa_owf() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter("Empresa_owf", _ObraWorkflow.Parameters.Empresa_owf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Obra_owf() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter("Obra_owf", _ObraWorkflow.Parameters.Obra_owf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DataCad_owf() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter("DataCad_owf", _ObraWorkflow.Parameters.DataCad_owf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property UsrCad_owf() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter("UsrCad_owf", _ObraWorkflow.Parameters.UsrCad_owf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Reaches the tear-off only while the cached slot is empty. Later reads return the same
        ''' WhereParameter without adding another condition, until WhereClauseReset clears the slot.
        ''' </summary>
        Public ReadOnly Property NumVcwf_owf() As WhereParameter
            Get
                If _NumVcwf_owf_W Is Nothing Then
                    _NumVcwf_owf_W = TearOff.NumVcwf_owf
                End If
                Return _NumVcwf_owf_W
            End Get
        End Property

        Public ReadOnly Property NumWorkflow_owf() As WhereParameter
            Get
                If _NumWorkflow_owf_W Is Nothing Then
                    _NumWorkflow_owf_W = TearOff.NumWorkflow_owf
                End If
                Return _NumWorkflow_owf_W
            End Get
        End Property

        Public ReadOnly Property Empresa_owf() As WhereParameter
            Get
                If _Empresa_owf_W Is Nothing Then
                    _Empresa_owf_W = TearOff.Empresa_owf
                End If
                Return _Empresa_owf_W
            End Get
        End Property

        Public ReadOnly Property Obra_owf() As WhereParameter
            Get
                If _Obra_owf_W Is Nothing Then
                    _Obra_owf_W = TearOff.Obra_owf
                End If
                Return _Obra_owf_W
            End Get
        End Property

        Public ReadOnly Property DataCad_owf() As WhereParameter
            Get
                If _DataCad_owf_W Is Nothing Then
                    _DataCad_owf_W = TearOff.DataCad_owf
                End If
                Return _DataCad_owf_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_owf() As WhereParameter
            Get
                If _UsrCad_owf_W Is Nothing Then
                    _UsrCad_owf_W = TearOff.UsrCad_owf
                End If
                Return _UsrCad_owf_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means no condition for that column has been
        ''' registered through this clause since the last reset.
        ''' </summary>
        Private _NumVcwf_owf_W As WhereParameter = Nothing
        Private _NumWorkflow_owf_W As WhereParameter = Nothing
        Private _Empresa_owf_W As WhereParameter = Nothing
        Private _Obra_owf_W As WhereParameter = Nothing
        Private _DataCad_owf_W As WhereParameter = Nothing
        Private _UsrCad_owf_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cache slots and flushes the Query's where parameters together. If only the
        ''' Query were flushed, the slots would still hold the old parameters and later reads would
        ''' return them without registering them again. If only the slots were cleared, the old
        ''' conditions would stay in the Query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _NumVcwf_owf_W = Nothing
            _NumWorkflow_owf_W = Nothing
            _Empresa_owf_W = Nothing
            _Obra_owf_W = Nothing
            _DataCad_owf_W = Nothing
            _UsrCad_owf_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region " Aggregate Clause "
    ''' <summary>
    ''' Same structure as WhereClause, but for aggregate parameters: the tear-off adds a new
    ''' AggregateParameter on every read, and the column properties cache the first one per column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region " TearOff's class "
        ''' <summary>
        ''' Each property builds an AggregateParameter for its column and adds it to the entity's
        ''' Query on every read. It takes no operand, unlike the where tear-off.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumVcwf_owf() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter("NumVcwf_owf", _ObraWorkflow.Parameters.NumVcwf_owf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumWorkflow_owf() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter("NumWorkflow_owf", _ObraWorkflow.Parameters.NumWorkflow_owf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Empresa_owf() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter("Empresa_owf", _ObraWorkflow.Parameters.Empresa_owf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Obra_owf() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter("Obra_owf", _ObraWorkflow.Parameters.Obra_owf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property DataCad_owf() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter("DataCad_owf", _ObraWorkflow.Parameters.DataCad_owf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property UsrCad_owf() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter("UsrCad_owf", _ObraWorkflow.Parameters.UsrCad_owf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached like the where properties: the first read registers the aggregate and later reads
        ''' return the same object. The slots keep the _W suffix even though they hold aggregate
        ''' parameters.
        ''' </summary>
        Public ReadOnly Property NumVcwf_owf() As AggregateParameter
            Get
                If _NumVcwf_owf_W Is Nothing Then
                    _NumVcwf_owf_W = TearOff.NumVcwf_owf
                End If
                Return _NumVcwf_owf_W
            End Get
        End Property

        Public ReadOnly Property NumWorkflow_owf() As AggregateParameter
            Get
                If _NumWorkflow_owf_W Is Nothing Then
                    _NumWorkflow_owf_W = TearOff.NumWorkflow_owf
                End If
                Return _NumWorkflow_owf_W
            End Get
        End Property

        Public ReadOnly Property Empresa_owf() As AggregateParameter
            Get
                If _Empresa_owf_W Is Nothing Then
                    _Empresa_owf_W = TearOff.Empresa_owf
                End If
                Return _Empresa_owf_W
            End Get
        End Property

        Public ReadOnly Property Obra_owf() As AggregateParameter
            Get
                If _Obra_owf_W Is Nothing Then
                    _Obra_owf_W = TearOff.Obra_owf
                End If
                Return _Obra_owf_W
            End Get
        End Property

        Public ReadOnly Property DataCad_owf() As AggregateParameter
            Get
                If _DataCad_owf_W Is Nothing Then
                    _DataCad_owf_W = TearOff.DataCad_owf
                End If
                Return _DataCad_owf_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_owf() As AggregateParameter
            Get
                If _UsrCad_owf_W Is Nothing Then
                    _UsrCad_owf_W = TearOff.UsrCad_owf
                End If
                Return _UsrCad_owf_W
            End Get
        End Property

        Private _NumVcwf_owf_W As AggregateParameter = Nothing
        Private _NumWorkflow_owf_W As AggregateParameter = Nothing
        Private _Empresa_owf_W As AggregateParameter = Nothing
        Private _Obra_owf_W As AggregateParameter = Nothing
        Private _DataCad_owf_W As AggregateParameter = Nothing
        Private _UsrCad_owf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets both sides for the same reason as WhereClauseReset: the cache slots and the
        ''' Query's aggregate list must be emptied together so they agree.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _NumVcwf_owf_W = Nothing
            _NumWorkflow_owf_W = Nothing
            _Empresa_owf_W = Nothing
            _Obra_owf_W = Nothing
            _DataCad_owf_W = Nothing
            _UsrCad_owf_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "SubSonicJoin Class"
    ''' <summary>
    ''' Wraps one JoinParameter, meaning one joined table under one alias, and adds conditions and
    ''' result columns to it. Instances come from JoinsProxy, which builds a new wrapper on each
    ''' lookup.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built over the same JoinParameter, so conditions added through either
        ''' path land in one JoinConditions dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Names a column of the joined table to be returned in the result. ClearResultColumn
        ''' empties that list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and the cached condition slots together, so no
        ''' slot keeps pointing at a condition that was removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumVcwf_owf_J = Nothing
            Me._NumWorkflow_owf_J = Nothing
            Me._Empresa_owf_J = Nothing
            Me._Obra_owf_J = Nothing
            Me._DataCad_owf_J = Nothing
            Me._UsrCad_owf_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition keyed by the column text, creating and registering it only when
        ''' the key is absent. An existing condition is returned as it is, so the Operand argument
        ''' applies only when the condition is first created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim strColumn As String
            If FromJoinClause Is Nothing Then
                ' With no source clause the key is the bare column name. For example, a parameter
                ' named "@Obra_owf" gives "Obra_owf", the same key the tear-off properties use, so
                ' both paths share one entry.
                strColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the key is qualified by that clause's alias. For example,
                ' alias "O" and parameter "@Obra_owf" give "[O].[Obra_owf]".
                strColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(strColumn) Then
                condition = Me._joinparameter.JoinConditions(strColumn)
            Else
                ' Conditions made here get Nothing as their last argument, whereas the tear-off
                ' passes "ObraWorkflow".
                condition = New JoinCondition(strColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

#Region " TearOff's class "
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property first looks its column up in
        ''' JoinConditions and adds a condition only when none exists. Repeated reads therefore
        ''' never duplicate a join condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumVcwf_owf() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumVcwf_owf") Then
                        condition = Me._clause.JoinConditions("NumVcwf_owf")
                    Else
                        ' A new condition joins on the named column with the Equal operand and
                        ' carries "ObraWorkflow" as its table name.
                        condition = New JoinCondition("NumVcwf_owf", _ObraWorkflow.Parameters.NumVcwf_owf, "", WhereParameter.Operand.Equal, False, Nothing, "ObraWorkflow")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumWorkflow_owf() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumWorkflow_owf") Then
                        condition = Me._clause.JoinConditions("NumWorkflow_owf")
                    Else
                        condition = New JoinCondition("NumWorkflow_owf", _ObraWorkflow.Parameters.NumWorkflow_owf, "", WhereParameter.Operand.Equal, False, Nothing, "ObraWorkflow")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Empresa_owf() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Empresa_owf") Then
                        condition = Me._clause.JoinConditions("Empresa_owf")
                    Else
                        condition = New JoinCondition("Empresa_owf", _ObraWorkflow.Parameters.Empresa_owf, "", WhereParameter.Operand.Equal, False, Nothing, "ObraWorkflow")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Obra_owf() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obra_owf") Then
                        condition = Me._clause.JoinConditions("Obra_owf")
                    Else
                        condition = New JoinCondition("Obra_owf", _ObraWorkflow.Parameters.Obra_owf, "", WhereParameter.Operand.Equal, False, Nothing, "ObraWorkflow")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataCad_owf() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_owf") Then
                        condition = Me._clause.JoinConditions("DataCad_owf")
                    Else
                        condition = New JoinCondition("DataCad_owf", _ObraWorkflow.Parameters.DataCad_owf, "", WhereParameter.Operand.Equal, False, Nothing, "ObraWorkflow")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UsrCad_owf() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_owf") Then
                        condition = Me._clause.JoinConditions("UsrCad_owf")
                    Else
                        condition = New JoinCondition("UsrCad_owf", _ObraWorkflow.Parameters.UsrCad_owf, "", WhereParameter.Operand.Equal, False, Nothing, "ObraWorkflow")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Caches the tear-off's result per JoinClause instance. Because JoinsProxy hands out a new
        ''' JoinClause on each lookup, this cache lasts only as long as that wrapper; the dictionary
        ''' lookup in the tear-off is what prevents duplicates across wrappers.
        ''' </summary>
        Public ReadOnly Property NumVcwf_owf() As JoinCondition
            Get
                If _NumVcwf_owf_J Is Nothing Then
                    _NumVcwf_owf_J = TearOff.NumVcwf_owf
                End If
                Return _NumVcwf_owf_J
            End Get
        End Property

        Public ReadOnly Property NumWorkflow_owf() As JoinCondition
            Get
                If _NumWorkflow_owf_J Is Nothing Then
                    _NumWorkflow_owf_J = TearOff.NumWorkflow_owf
                End If
                Return _NumWorkflow_owf_J
            End Get
        End Property

        Public ReadOnly Property Empresa_owf() As JoinCondition
            Get
                If _Empresa_owf_J Is Nothing Then
                    _Empresa_owf_J = TearOff.Empresa_owf
                End If
                Return _Empresa_owf_J
            End Get
        End Property

        Public ReadOnly Property Obra_owf() As JoinCondition
            Get
                If _Obra_owf_J Is Nothing Then
                    _Obra_owf_J = TearOff.Obra_owf
                End If
                Return _Obra_owf_J
            End Get
        End Property

        Public ReadOnly Property DataCad_owf() As JoinCondition
            Get
                If _DataCad_owf_J Is Nothing Then
                    _DataCad_owf_J = TearOff.DataCad_owf
                End If
                Return _DataCad_owf_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_owf() As JoinCondition
            Get
                If _UsrCad_owf_J Is Nothing Then
                    _UsrCad_owf_J = TearOff.UsrCad_owf
                End If
                Return _UsrCad_owf_J
            End Get
        End Property

        Private _NumVcwf_owf_J As JoinCondition = Nothing
        Private _NumWorkflow_owf_J As JoinCondition = Nothing
        Private _Empresa_owf_J As JoinCondition = Nothing
        Private _Obra_owf_J As JoinCondition = Nothing
        Private _DataCad_owf_J As JoinCondition = Nothing
        Private _UsrCad_owf_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Typed view over the Query's join list. Looking up an alias returns a JoinClause over the
    ''' stored JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias rather than throwing, so callers must check the
        ''' result before using it.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Builds a new wrapper around the stored JoinParameter on every call. Changes
                    ' made through it reach the shared JoinParameter, but its cached condition
                    ' slots start empty each time.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

#Region " Strings Column names Class" 
    
#End Region

#Region " RWA "
    ''' <summary>
    ''' One Field slot per column. Each property accessor passes its slot to GetField together with
    ''' the column name.
    ''' </summary>
    Private fields As New MyFields()
#End Region

    ''' <summary>
    ''' QuerySource names the table for LoadAll, LoadByPrimaryKey, the insert, update and delete
    ''' commands, and the registration of Where conditions.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "ObraWorkflow"
    End Sub
    
#Region "AddNew"

    ''' <summary>
    ''' Adds a new row through the base class with no column defaults set here.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

        
    End Sub
    
#End Region

    ''' <summary>
    ''' Loads every row of the table into this entity, replacing the loaded set with whatever
    ''' LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
    
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
        
    End Function

#Region "LoadByPrimaryKey"
''' <summary>
''' Loads at most the row matching all four key columns. The Boolean result comes straight from
''' LoadFromSql.
''' </summary>
Public Overridable Function LoadByPrimaryKey( ByVal Empresa_owf As Int16,ByVal NumVcwf_owf As Int32,ByVal NumWorkflow_owf As Int16,ByVal Obra_owf As String) As Boolean

        Dim dicParameters As ListDictionary = New ListDictionary
        Dim sqlWherePrimarykey As String = ""

        ' Pairs each key Parameter with its argument. The same dictionary feeds both the
        ' declaration text and LoadFromSql, so declared and bound values cannot drift apart.
        dicParameters.Add(_ObraWorkflow.Parameters.NumVcwf_owf,NumVcwf_owf)
        dicParameters.Add(_ObraWorkflow.Parameters.NumWorkflow_owf,NumWorkflow_owf)
        dicParameters.Add(_ObraWorkflow.Parameters.Empresa_owf,Empresa_owf)
        dicParameters.Add(_ObraWorkflow.Parameters.Obra_owf,Obra_owf)
        
  ' Starts the statement with the text CriaDeclaracaoParametros builds from the parameter
  ' dictionary, ahead of the SELECT.
  Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(dicParameters)
  ' sqlWherePrimarykey is still empty here, so this line ends at the WHERE keyword. The key
  ' predicate is added in the return statement.
  sql += "SELECT * FROM [" + Me.QuerySource & "] WHERE "  + sqlWherePrimarykey
  
  ' The base class supplies the predicate over the primary key columns, which pairs with the
  ' parameters declared above.
  sqlWherePrimarykey = MyBase.GetWherePrimaryKey()
  
  Return MyBase.LoadFromSql(sql + sqlWherePrimarykey, dicParameters)
  
    End Function
#End Region

#Region "Properties"

    ''' <summary>
    ''' Hands out one ObraWorkflowColumnNames per entity instance: a Static local in an instance
    ''' method is kept per instance, so it is created on the first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ObraWorkflowColumnNames 
        Static objColumnNames As ObraWorkflowColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New ObraWorkflowColumnNames
        End If
        Return objColumnNames
    End Function

    ''' <summary>
    ''' The typed column properties below all follow one pattern: the base class resolves the Field
    ''' for the column name, then the typed Get or Set helper for the column's type reads or writes
    ''' the current row.
    ''' </summary>
    Public Overridable Property NumVcwf_owf As Int32 
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVcwf_owf, "NumVcwf_owf"))
        End Get
        Set(ByVal Value As Int32)   
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumVcwf_owf, "NumVcwf_owf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 columns, this one and Empresa_owf, go through GetShort and SetShort, matching the
    ''' SmallInt type given to their parameters.
    ''' </summary>
    Public Overridable Property NumWorkflow_owf As Int16 
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumWorkflow_owf, "NumWorkflow_owf"))
        End Get
        Set(ByVal Value As Int16)   
            MyBase.SetShort(MyBase.GetField(Me.fields.NumWorkflow_owf, "NumWorkflow_owf"), Value)
        End Set
    End Property

    Public Overridable Property Empresa_owf As Int16 
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_owf, "Empresa_owf"))
        End Get
        Set(ByVal Value As Int16)   
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_owf, "Empresa_owf"), Value)
        End Set
    End Property

    Public Overridable Property Obra_owf As String 
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_owf, "Obra_owf"))
        End Get
        Set(ByVal Value As String)   
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_owf, "Obra_owf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime values go through GetDateTime and SetDateTime; their text forms are handled by
    ''' s_DataCad_owf.
    ''' </summary>
    Public Overridable Property DataCad_owf As DateTime 
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_owf, "DataCad_owf"))
        End Get
        Set(ByVal Value As DateTime)   
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_owf, "DataCad_owf"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_owf As String 
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_owf, "UsrCad_owf"))
        End Get
        Set(ByVal Value As String)   
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_owf, "UsrCad_owf"), Value)
        End Set
    End Property


#Region "String Properties"

''' <summary>
''' The string-valued properties treat an empty string as database null in both directions. Setting
''' "" calls SetColumnNull, and reading a null column returns "". Any other text is converted by the
''' base SetXAsString helper and then assigned through the typed property.
''' </summary>
Public Overridable Property s_NumVcwf_owf As String 
        Get
            If Me.IsColumnNull("NumVcwf_owf") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVcwf_owf, "NumVcwf_owf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumVcwf_owf")
            Else
                ' Goes through the typed NumVcwf_owf setter, so the value is written by the same
                ' route as a direct integer assignment.
                Me.NumVcwf_owf = MyBase.SetIntegerAsString(Value)                    
            End If
        End Set
    End Property

    Public Overridable Property s_NumWorkflow_owf As String 
        Get
            If Me.IsColumnNull("NumWorkflow_owf") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumWorkflow_owf, "NumWorkflow_owf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumWorkflow_owf")
            Else
                Me.NumWorkflow_owf = MyBase.SetShortAsString(Value)                    
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_owf As String 
        Get
            If Me.IsColumnNull("Empresa_owf") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_owf, "Empresa_owf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_owf")
            Else
                Me.Empresa_owf = MyBase.SetShortAsString(Value)                    
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_owf As String 
        Get
            If Me.IsColumnNull("Obra_owf") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_owf, "Obra_owf"))
            End If
        End Get
        Set(ByVal Value As String)
            ' For the text columns too, an empty string is stored as null rather than as an empty
            ' value, so "" and null cannot be told apart through these properties.
            If String.Empty = Value Then
                Me.SetColumnNull("Obra_owf")
            Else
                Me.Obra_owf = MyBase.SetStringAsString(Value)                    
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_owf As String 
        Get
            If Me.IsColumnNull("DataCad_owf") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_owf, "DataCad_owf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataCad_owf")
            Else
                Me.DataCad_owf = MyBase.SetDateTimeAsString(Value)                    
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_owf As String 
        Get
            If Me.IsColumnNull("UsrCad_owf") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_owf, "UsrCad_owf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrCad_owf")
            Else
                Me.UsrCad_owf = MyBase.SetStringAsString(Value)                    
            End If
        End Set
    End Property


#End Region

#End Region

#Region "Where Clause Implementation"

    ''' <summary>
    ''' Built on first access and kept for the life of the entity, so conditions cached in it
    ''' survive until WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get   
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
        Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause Implementation"

    ''' <summary>
    ''' Built lazily like Where; its cached aggregates are cleared only by AggregateClauseReset.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get   
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
        Return _aggregateClause
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Builds a positional INSERT from the same six parameters CreateParameters appends. Column
    ''' names and "?" placeholders come from one loop, so their order always matches the parameter
    ''' order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim sqlCommand As Command = New Command()
        Dim sqlFields As Text.StringBuilder = New Text.StringBuilder
Dim sqlValues As Text.StringBuilder = New Text.StringBuilder
        
        sqlCommand.CommandType = CommandTypeEnum.adCmdText
                    
        Me.CreateParameters(sqlCommand)
                   
        ' Each parameter name loses its "@" and is bracketed. For example, "@Obra_owf" becomes
        ' "[Obra_owf],", and each column adds one "?," to the values list.
        For Each param As Parameter In sqlCommand.Parameters
            sqlFields.Append("[") 
            sqlFields.Append(param.Name.Replace("@", "")) 
            sqlFields.Append("],")
            sqlValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma of each list. With all six parameters
        ' the values part reads "?,?,?,?,?,?". With no parameters, Length - 1 would be negative.
        sqlCommand.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource , _
                sqlFields.ToString(0, sqlFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))
        Return sqlCommand
End Function

''' <summary>
''' Uses all six column parameters and lets the base class write the UPDATE text from that
''' collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command
        Dim sqlCommand As Command = New Command()
       
        sqlCommand.CommandType = CommandTypeEnum.adCmdText
       
        Me.CreateParameters(sqlCommand)
                    
        sqlCommand.CommandText = MyBase.GetSQLUpdate(sqlCommand.Parameters)             
        
        Return sqlCommand
    End Function
    
    ''' <summary>
    ''' Binds only the four key parameters, then prefixes the DELETE with the declaration text
    ''' CriaDeclaracaoParametros builds from them.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

Dim sqlFields As Text.StringBuilder = New Text.StringBuilder

        Dim sqlCommand As Command = New Command
        sqlCommand.CommandType = CommandTypeEnum.adCmdText
                                           
        sqlCommand.Parameters.Append(_ObraWorkflow.Parameters.NumVcwf_owf)
        sqlCommand.Parameters.Append(_ObraWorkflow.Parameters.NumWorkflow_owf)
        sqlCommand.Parameters.Append(_ObraWorkflow.Parameters.Empresa_owf)
        sqlCommand.Parameters.Append(_ObraWorkflow.Parameters.Obra_owf)
                    
        sqlCommand.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(sqlCommand)
      
        ' The WHERE predicate comes from GetWherePrimaryKey, as in LoadByPrimaryKey, so loading
        ' and deleting use the same key test.
        sqlCommand.CommandText += "DELETE FROM [" + Me.QuerySource & "] WHERE "  + MyBase.GetWherePrimaryKey()
       
        Return sqlCommand
    End Function
  
    
    ''' <summary>
    ''' The order appended here is the order of the INSERT columns and placeholders, and of the
    ''' collection passed to GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        

        cmd.Parameters.Append(_ObraWorkflow.Parameters.NumVcwf_owf)
        cmd.Parameters.Append(_ObraWorkflow.Parameters.NumWorkflow_owf)
        cmd.Parameters.Append(_ObraWorkflow.Parameters.Empresa_owf)
        cmd.Parameters.Append(_ObraWorkflow.Parameters.Obra_owf)
        cmd.Parameters.Append(_ObraWorkflow.Parameters.DataCad_owf)
        cmd.Parameters.Append(_ObraWorkflow.Parameters.UsrCad_owf)            
    End Sub

    ''' <summary>
    ''' The same four columns that LoadByPrimaryKey, both Delete overloads and GetDeleteCommand
    ''' treat as the key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_owf", "NumVcwf_owf", "NumWorkflow_owf", "Obra_owf"}
    End Function
#Region "Indexer Implementation"

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For example,
    ''' with RowCount 4, Index 2 takes two MoveNext calls and lands on the third row. Index 7 takes
    ''' three and stops on the fourth row. With RowCount 0 the loop runs zero times, so the cursor
    ''' is only rewound.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            
            ' An index at or past RowCount steps to the last row, leaving the cursor there.
            Me.Rewind()
            
            For n As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            
        Else
            
            ' Zero or negative indexes both land on the first row.
            If Index <= 0 Then Me.Rewind() : Exit Sub
            
            Me.Rewind()
            
            For n As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
            
        End If
    End Sub


#End Region

   
#Region "ListDictionary Joins Implementation"

    ''' <summary>
    ''' Created on first access and handed to Query.SetJoins once, so the Query and this property
    ''' share one list of joins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)            
            End If
            Return _joins
        End Get
    End Property
#End Region

#Region "Metodos de Manutenção"
    ''' <summary>
    ''' Single entry point for Info validation, used by AddNew, Insert and Alter. Any failure is
    ''' rethrown unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objObraWorkflowInfo As ObraWorkflowInfo)
        Try
            ValidaDadosNotNull(objObraWorkflowInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

Private Sub ValidaDELETE(ByVal Empresa_owf As Int16 , ByVal NumVcwf_owf As Int32 , ByVal NumWorkflow_owf As Int16 , ByVal Obra_owf As String )

    End Sub
    
    ''' <summary>
    ''' Collects the names of every missing column before throwing, so one exception reports all of
    ''' them. For example, Obra_owf and UsrCad_owf both Nothing gives "Obra_owf,UsrCad_owf,", with
    ''' the trailing comma. A DataCad_owf equal to the midnight value compared below also counts as
    ''' missing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objObraWorkflowInfo As ObraWorkflowInfo)
        Dim strMsg As String = ""
        Try
            'Obra_owf
            If objObraWorkflowInfo.Obra_owf Is Nothing Then strMsg += "Obra_owf,"
            'DataCad_owf
            If objObraWorkflowInfo.DataCad_owf = CDate("#12:00:00 AM#") Then strMsg += "DataCad_owf,"
            'UsrCad_owf
            If objObraWorkflowInfo.UsrCad_owf Is Nothing Then strMsg += "UsrCad_owf,"

            If strMsg<>"" Then 
                ' The list of missing columns goes in the second argument, and the first is left
                ' empty.
                Throw New ExceptionValoresInvalidos("",strMsg)
            End If

        Catch ex As Exception
            Throw
        End Try


    End Sub
#End Region

#Region "Metodos para a emulação de INFO"
    ''' <summary>
    ''' Validates, then writes the Info into an existing row when one with the same key is loaded,
    ''' or into a new row otherwise. The six assignments always target whichever row is current
    ''' after that choice.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objObraWorkflowInfo As ObraWorkflowInfo)
        Try
            ValidaDados(objObraWorkflowInfo)

            If Me.RowCount <> 0 Then
                ' Only searched when rows are loaded. The search moves the cursor, and EOF
                ' afterwards means no loaded row has this key.
                Me.FindByPrimaryKey(objObraWorkflowInfo) 
                If DefaultView.EOF Then
                    ' Calls the base AddNew directly, not the override above.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.NumVcwf_owf = objObraWorkflowInfo.NumVcwf_owf
            Me.NumWorkflow_owf = objObraWorkflowInfo.NumWorkflow_owf
            Me.Empresa_owf = objObraWorkflowInfo.Empresa_owf
            Me.Obra_owf = objObraWorkflowInfo.Obra_owf
            Me.DataCad_owf = objObraWorkflowInfo.DataCad_owf
            Me.UsrCad_owf = objObraWorkflowInfo.UsrCad_owf
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an Info missing required columns never reaches the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objObraWorkflowInfo As ObraWorkflowInfo)
        Try
            ValidaDados(objObraWorkflowInfo)
            MyBase.Insert(objObraWorkflowInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Alter applies the same not-null rules as Insert before handing the Info to the base class.
    ''' </summary>
    Public Sub Alter(ByVal objObraWorkflowInfo As ObraWorkflowInfo)
        Try
            ValidaDados(objObraWorkflowInfo)
            MyBase.Alter(objObraWorkflowInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

''' <summary>
''' Wraps the four key values in an Info and delegates to Delete(Info). Only the key fields are set,
''' which is enough because that overload does not run ValidaDados.
''' </summary>
Public Sub Delete(ByVal Empresa_owf As Int16 , ByVal NumVcwf_owf As Int32 , ByVal NumWorkflow_owf As Int16 , ByVal Obra_owf As String )
    	
        Try
  
            ValidaDELETE(Empresa_owf ,NumVcwf_owf ,NumWorkflow_owf ,Obra_owf )
            
            Dim tmpObra As New ObraWorkflowInfo()
            tmpObra.NumVcwf_owf = NumVcwf_owf
            tmpObra.NumWorkflow_owf = NumWorkflow_owf
            tmpObra.Empresa_owf = Empresa_owf
            tmpObra.Obra_owf = Obra_owf

            Me.Delete(tmpObra)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes through the base class first, then removes the matching row from the loaded set so
    ''' the in-memory view agrees with the delete.
    ''' </summary>
    Public Sub Delete(ByVal objObraWorkflowInfo As ObraWorkflowInfo)
        Dim tmp As New ObraWorkflow

        Try
            ValidaDELETE(objObraWorkflowInfo.Empresa_owf ,objObraWorkflowInfo.NumVcwf_owf ,objObraWorkflowInfo.NumWorkflow_owf ,objObraWorkflowInfo.Obra_owf )
            
            MyBase.Delete(objObraWorkflowInfo)
            If RowCount <> 0 Then

                ' Saves the cursor position and filter, because FindByPrimaryKey below moves the
                ' cursor; RestaurarPosicaoFiltro puts them back afterwards.
                ArmazenarPosicaoEFiltro

                ' Only the key columns are copied, since the search matches on them alone.
                Dim objkey As New ObraWorkflowInfo()
                objkey.NumVcwf_owf = objObraWorkflowInfo.NumVcwf_owf
                objkey.NumWorkflow_owf = objObraWorkflowInfo.NumWorkflow_owf
                objkey.Empresa_owf = objObraWorkflowInfo.Empresa_owf
                objkey.Obra_owf = objObraWorkflowInfo.Obra_owf
                Me.FindByPrimaryKey(objkey)
                If DefaultView.EOF = False Then
                    ' Deletes the current row from the view and accepts that change at once, so it
                    ' is not left pending as a change to the loaded set.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)  
                End If
                RestaurarPosicaoFiltro
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Copies the current row's six columns into a new Info on each call, so later edits to the row
    ''' do not change an Info already returned.
    ''' </summary>
    Public Function GetInfoData() As ObraWorkflowInfo
        Dim objObraWorkflowInfo As New ObraWorkflowInfo
        ' Fields are read only when there is a current row, that is, when the view is at
        ' neither BOF nor EOF. Otherwise an info with default values is returned.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            objObraWorkflowInfo.NumVcwf_owf = Me.NumVcwf_owf
            objObraWorkflowInfo.NumWorkflow_owf = Me.NumWorkflow_owf
            objObraWorkflowInfo.Empresa_owf = Me.Empresa_owf
            objObraWorkflowInfo.Obra_owf = Me.Obra_owf
            objObraWorkflowInfo.DataCad_owf = Me.DataCad_owf
            objObraWorkflowInfo.UsrCad_owf = Me.UsrCad_owf
        End If
        Return objObraWorkflowInfo       
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read. The name carries the "@" prefix
    ''' that the SQL builders strip, and the size is 0 except for the VarChar columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters 
        
        Public Shared ReadOnly Property NumVcwf_owf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVcwf_owf", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumWorkflow_owf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumWorkflow_owf", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Empresa_owf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_owf", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Obra_owf As Parameter
            Get
                ' Obra_owf is VarChar with size 5, and UsrCad_owf further down uses size 8.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_owf", SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataCad_owf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_owf", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsrCad_owf As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_owf", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
#End Region	

#Region "MyFields"
    ''' <summary>
    ''' Holds one Field slot per column for the single MyFields instance each entity keeps.
    ''' </summary>
    Private Class MyFields
        Public Property NumVcwf_owf As Field
        Public Property NumWorkflow_owf As Field
        Public Property Empresa_owf As Field
        Public Property Obra_owf As Field
        Public Property DataCad_owf As Field
        Public Property UsrCad_owf As Field

    
    End Class
#End Region	

End Class
