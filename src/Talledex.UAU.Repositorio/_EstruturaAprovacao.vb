' Gives typed access to rows of the EstruturaAprovacao table on top of the shared SqlClientEntity
' base, which owns the loaded recordset, the current-row cursor and the dynamic Query object. Rows
' come in through LoadAll or LoadByPrimaryKey. They are then read and written through typed
' properties and through s_ string properties that map empty text to database null. The nested
' Where, Aggregate and Joins helpers add conditions to the base Query, and each property access on
' them can register a parameter, so the order and number of accesses shape the query text. Insert,
' update and delete commands share one ordered parameter list from CreateParameters. The
' info-object methods validate input before handing work to the base class.
Imports System.Data.SqlTypes
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Both the base class and the concrete subclass reach this entity through the members below.
''' QuerySource, set in the constructor, names the table for every SQL string built here and for
''' every where parameter added.
''' </summary>
Public MustInherit Class _EstruturaAprovacao
  Inherits SqlClientEntity

  ''' <summary>
  ''' Holds one Field slot per column. The typed properties pass each slot to MyBase.GetField
  ''' together with the column name, so a column keeps its own slot for the life of the entity.
  ''' </summary>
  Private fields As New MyFields()

#Region "Where Clause"
  ''' <summary>
  ''' Entry point for equality filters on this table. It reaches the owning entity's Query through
  ''' _entity, so conditions added here apply to the next dynamic load of that same entity.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class WhereClause

#Region "TearOff's"
    ''' <summary>
    ''' Its properties have no caching: every read builds a WhereParameter with Operand.Equal and
    ''' appends it to the query. Reading TearOff.Num_EstAp twice therefore adds two conditions on
    ''' Num_EstAp.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffWhereParameter

      ''' <summary>
      ''' The clause this tear-off was created for; its _entity supplies the Query and QuerySource
      ''' used by every getter below.
      ''' </summary>
      Private _clause As WhereClause

      Public Sub New(ByVal clause As WhereClause)
        Me._clause = clause
      End Sub

      Public ReadOnly Property Num_EstAp() As WhereParameter
        Get
          ' The ColumnNames constant gives the column, Parameters supplies the typed ADO
          ' parameter, and the operand starts as Equal. The caller can change the returned object
          ' after it has been registered.
          Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_EstAp, Parameters.Num_EstAp, WhereParameter.Operand.Equal)
          ' The parameter is registered before it is returned, so it takes part in the query even
          ' if the caller ignores the result. The method name is used exactly as the Query type
          ' defines it.
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
          Return whereParam
        End Get
      End Property

      Public ReadOnly Property Descricao_EstAp() As WhereParameter
        Get
          Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Descricao_EstAp, Parameters.Descricao_EstAp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
          Return whereParam
        End Get
      End Property

      Public ReadOnly Property Anexos_EstAp() As WhereParameter
        Get
          Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Anexos_EstAp, Parameters.Anexos_EstAp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
          Return whereParam
        End Get
      End Property

      Public ReadOnly Property QuemCad_EstAp() As WhereParameter
        Get
          Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.QuemCad_EstAp, Parameters.QuemCad_EstAp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
          Return whereParam
        End Get
      End Property

      Public ReadOnly Property Atlnat_EstAp() As WhereParameter
        Get
          Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Atlnat_EstAp, Parameters.Atlnat_EstAp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
          Return whereParam
        End Get
      End Property

      Public ReadOnly Property DataCad_EstAp() As WhereParameter
        Get
          Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_EstAp, Parameters.DataCad_EstAp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
          Return whereParam
        End Get
      End Property

      Public ReadOnly Property DataAlt_EstAp() As WhereParameter
        Get
          Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAlt_EstAp, Parameters.DataAlt_EstAp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
          Return whereParam
        End Get
      End Property

      Public ReadOnly Property UsrAlt_EstAp() As WhereParameter
        Get
          Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_EstAp, Parameters.UsrAlt_EstAp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
          Return whereParam
        End Get
      End Property

      Public ReadOnly Property ValidaPor_EstAp() As WhereParameter
        Get
          Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValidaPor_EstAp, Parameters.ValidaPor_EstAp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
          Return whereParam
        End Get
      End Property

    End Class
#End Region	' TearOff's

    ''' <summary>
    ''' Caches the first tear-off result, so repeated reads of Where.Num_EstAp return one registered
    ''' parameter and do not stack duplicates. After WhereClauseReset, the next read registers a new
    ''' one. The other column properties below follow the same pattern.
    ''' </summary>
    Public ReadOnly Property Num_EstAp() As WhereParameter 
      Get
        If _Num_EstAp_W is Nothing Then
            _Num_EstAp_W = TearOff.Num_EstAp
        End If
        Return _Num_EstAp_W
      End Get
    End Property

    Public ReadOnly Property Descricao_EstAp() As WhereParameter 
      Get
        If _Descricao_EstAp_W is Nothing Then
            _Descricao_EstAp_W = TearOff.Descricao_EstAp
        End If
        Return _Descricao_EstAp_W
      End Get
    End Property

    Public ReadOnly Property Anexos_EstAp() As WhereParameter 
      Get
        If _Anexos_EstAp_W is Nothing Then
            _Anexos_EstAp_W = TearOff.Anexos_EstAp
        End If
        Return _Anexos_EstAp_W
      End Get
    End Property

    Public ReadOnly Property QuemCad_EstAp() As WhereParameter 
      Get
        If _QuemCad_EstAp_W is Nothing Then
            _QuemCad_EstAp_W = TearOff.QuemCad_EstAp
        End If
        Return _QuemCad_EstAp_W
      End Get
    End Property

    Public ReadOnly Property Atlnat_EstAp() As WhereParameter 
      Get
        If _Atlnat_EstAp_W is Nothing Then
            _Atlnat_EstAp_W = TearOff.Atlnat_EstAp
        End If
        Return _Atlnat_EstAp_W
      End Get
    End Property

    Public ReadOnly Property DataCad_EstAp() As WhereParameter 
      Get
        If _DataCad_EstAp_W is Nothing Then
            _DataCad_EstAp_W = TearOff.DataCad_EstAp
        End If
        Return _DataCad_EstAp_W
      End Get
    End Property

    Public ReadOnly Property DataAlt_EstAp() As WhereParameter 
      Get
        If _DataAlt_EstAp_W is Nothing Then
            _DataAlt_EstAp_W = TearOff.DataAlt_EstAp
        End If
        Return _DataAlt_EstAp_W
      End Get
    End Property

    Public ReadOnly Property UsrAlt_EstAp() As WhereParameter 
      Get
        If _UsrAlt_EstAp_W is Nothing Then
            _UsrAlt_EstAp_W = TearOff.UsrAlt_EstAp
        End If
        Return _UsrAlt_EstAp_W
      End Get
    End Property

    Public ReadOnly Property ValidaPor_EstAp() As WhereParameter 
      Get
        If _ValidaPor_EstAp_W is Nothing Then
            _ValidaPor_EstAp_W = TearOff.ValidaPor_EstAp
        End If
        Return _ValidaPor_EstAp_W
      End Get
    End Property

    ''' <summary>
    ''' One cache slot per column. Nothing means no parameter has been registered through the cached
    ''' property since construction or the last reset.
    ''' </summary>
    Private _Num_EstAp_W As WhereParameter = Nothing
    Private _Descricao_EstAp_W As WhereParameter = Nothing
    Private _Anexos_EstAp_W As WhereParameter = Nothing
    Private _QuemCad_EstAp_W As WhereParameter = Nothing
    Private _Atlnat_EstAp_W As WhereParameter = Nothing
    Private _DataCad_EstAp_W As WhereParameter = Nothing
    Private _DataAlt_EstAp_W As WhereParameter = Nothing
    Private _UsrAlt_EstAp_W As WhereParameter = Nothing
    Private _ValidaPor_EstAp_W As WhereParameter = Nothing

    ''' <summary>
    ''' Clears both the local caches and the query's where list. If only the caches were cleared,
    ''' old conditions would stay in the query. If only the query were flushed, the cached
    ''' properties would keep returning parameters that are no longer part of it.
    ''' </summary>
    Public Sub WhereClauseReset()

    _Num_EstAp_W = Nothing
    _Descricao_EstAp_W = Nothing
    _Anexos_EstAp_W = Nothing
    _QuemCad_EstAp_W = Nothing
    _Atlnat_EstAp_W = Nothing
    _DataCad_EstAp_W = Nothing
    _DataAlt_EstAp_W = Nothing
    _UsrAlt_EstAp_W = Nothing
    _ValidaPor_EstAp_W = Nothing
      Me._entity.Query.FlushWhereParameters()

    End Sub
  
    ''' <summary>
    ''' The entity whose Query receives the parameters. Where passes Me, which the language only
    ''' allows if SqlClientEntity derives from BusinessEntity.
    ''' </summary>
    Private _entity as BusinessEntity
    Public Sub New(ByVal entity As BusinessEntity)
      Me._entity = entity
    End Sub
    
    ''' <summary>
    ''' Created on first use and then reused, so every property of this clause goes through one
    ''' tear-off bound to this clause.
    ''' </summary>
    Private _tearOff as TearOffWhereParameter
    Public ReadOnly Property TearOff As TearOffWhereParameter
      Get
        if _tearOff Is Nothing then
          _tearOff = new TearOffWhereParameter(Me)
        End if

        Return _tearOff
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Built lazily and kept for the life of the entity, so the cached parameters on it survive
  ''' between calls until WhereClauseReset.
  ''' </summary>
  Public ReadOnly Property Where() As WhereClause
    Get
      If _whereClause Is Nothing Then
        _whereClause = New WhereClause(Me)
      End If

      Return _whereClause
    End Get
  End Property

  Private _whereClause As WhereClause = Nothing
#End Region	' Where Clause

#Region "Aggregate Clause"
  ''' <summary>
  ''' Works like WhereClause, but registers AggregateParameter objects through AddAggregateParameter
  ''' and takes no operand or query source.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class AggregateClause

#Region "TearOff's"
    ''' <summary>
    ''' Each getter creates an AggregateParameter and registers it at once, with no caching; reading
    ''' a property twice registers two aggregates on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffAggregateParameter

      Private _clause As AggregateClause

      Public Sub New(ByVal clause As AggregateClause)
        Me._clause = clause
      End Sub

      Public ReadOnly Property Num_EstAp() As AggregateParameter
        Get
          Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_EstAp, Parameters.Num_EstAp)
          ' Registration happens inside the getter, so reading the property alone is enough to add
          ' the aggregate to the query.
          Me._clause._entity.Query.AddAggregateParameter(aggParam)
          Return aggParam
        End Get
      End Property

      Public ReadOnly Property Descricao_EstAp() As AggregateParameter
        Get
          Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_EstAp, Parameters.Descricao_EstAp)
          Me._clause._entity.Query.AddAggregateParameter(aggParam)
          Return aggParam
        End Get
      End Property

      Public ReadOnly Property Anexos_EstAp() As AggregateParameter
        Get
          Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_EstAp, Parameters.Anexos_EstAp)
          Me._clause._entity.Query.AddAggregateParameter(aggParam)
          Return aggParam
        End Get
      End Property

      Public ReadOnly Property QuemCad_EstAp() As AggregateParameter
        Get
          Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.QuemCad_EstAp, Parameters.QuemCad_EstAp)
          Me._clause._entity.Query.AddAggregateParameter(aggParam)
          Return aggParam
        End Get
      End Property

      Public ReadOnly Property Atlnat_EstAp() As AggregateParameter
        Get
          Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Atlnat_EstAp, Parameters.Atlnat_EstAp)
          Me._clause._entity.Query.AddAggregateParameter(aggParam)
          Return aggParam
        End Get
      End Property

      Public ReadOnly Property DataCad_EstAp() As AggregateParameter
        Get
          Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_EstAp, Parameters.DataCad_EstAp)
          Me._clause._entity.Query.AddAggregateParameter(aggParam)
          Return aggParam
        End Get
      End Property

      Public ReadOnly Property DataAlt_EstAp() As AggregateParameter
        Get
          Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_EstAp, Parameters.DataAlt_EstAp)
          Me._clause._entity.Query.AddAggregateParameter(aggParam)
          Return aggParam
        End Get
      End Property

      Public ReadOnly Property UsrAlt_EstAp() As AggregateParameter
        Get
          Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_EstAp, Parameters.UsrAlt_EstAp)
          Me._clause._entity.Query.AddAggregateParameter(aggParam)
          Return aggParam
        End Get
      End Property

      Public ReadOnly Property ValidaPor_EstAp() As AggregateParameter
        Get
          Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValidaPor_EstAp, Parameters.ValidaPor_EstAp)
          Me._clause._entity.Query.AddAggregateParameter(aggParam)
          Return aggParam
        End Get
      End Property

    End Class
#End Region	' TearOff's

    ''' <summary>
    ''' Cached like the Where properties: the first read registers one aggregate for the column, and
    ''' later reads return that same object until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Num_EstAp() As AggregateParameter 
      Get
        If _Num_EstAp_W is Nothing Then
            _Num_EstAp_W = TearOff.Num_EstAp
        End If
        Return _Num_EstAp_W
      End Get
    End Property

    Public ReadOnly Property Descricao_EstAp() As AggregateParameter 
      Get
        If _Descricao_EstAp_W is Nothing Then
            _Descricao_EstAp_W = TearOff.Descricao_EstAp
        End If
        Return _Descricao_EstAp_W
      End Get
    End Property

    Public ReadOnly Property Anexos_EstAp() As AggregateParameter 
      Get
        If _Anexos_EstAp_W is Nothing Then
            _Anexos_EstAp_W = TearOff.Anexos_EstAp
        End If
        Return _Anexos_EstAp_W
      End Get
    End Property

    Public ReadOnly Property QuemCad_EstAp() As AggregateParameter 
      Get
        If _QuemCad_EstAp_W is Nothing Then
            _QuemCad_EstAp_W = TearOff.QuemCad_EstAp
        End If
        Return _QuemCad_EstAp_W
      End Get
    End Property

    Public ReadOnly Property Atlnat_EstAp() As AggregateParameter 
      Get
        If _Atlnat_EstAp_W is Nothing Then
            _Atlnat_EstAp_W = TearOff.Atlnat_EstAp
        End If
        Return _Atlnat_EstAp_W
      End Get
    End Property

    Public ReadOnly Property DataCad_EstAp() As AggregateParameter 
      Get
        If _DataCad_EstAp_W is Nothing Then
            _DataCad_EstAp_W = TearOff.DataCad_EstAp
        End If
        Return _DataCad_EstAp_W
      End Get
    End Property

    Public ReadOnly Property DataAlt_EstAp() As AggregateParameter 
      Get
        If _DataAlt_EstAp_W is Nothing Then
            _DataAlt_EstAp_W = TearOff.DataAlt_EstAp
        End If
        Return _DataAlt_EstAp_W
      End Get
    End Property

    Public ReadOnly Property UsrAlt_EstAp() As AggregateParameter 
      Get
        If _UsrAlt_EstAp_W is Nothing Then
            _UsrAlt_EstAp_W = TearOff.UsrAlt_EstAp
        End If
        Return _UsrAlt_EstAp_W
      End Get
    End Property

    Public ReadOnly Property ValidaPor_EstAp() As AggregateParameter 
      Get
        If _ValidaPor_EstAp_W is Nothing Then
            _ValidaPor_EstAp_W = TearOff.ValidaPor_EstAp
        End If
        Return _ValidaPor_EstAp_W
      End Get
    End Property

    ''' <summary>
    ''' These fields reuse the _W suffix of the where caches but hold aggregate parameters for this
    ''' clause only.
    ''' </summary>
    Private _Num_EstAp_W As AggregateParameter = Nothing
    Private _Descricao_EstAp_W As AggregateParameter = Nothing
    Private _Anexos_EstAp_W As AggregateParameter = Nothing
    Private _QuemCad_EstAp_W As AggregateParameter = Nothing
    Private _Atlnat_EstAp_W As AggregateParameter = Nothing
    Private _DataCad_EstAp_W As AggregateParameter = Nothing
    Private _DataAlt_EstAp_W As AggregateParameter = Nothing
    Private _UsrAlt_EstAp_W As AggregateParameter = Nothing
    Private _ValidaPor_EstAp_W As AggregateParameter = Nothing

    ''' <summary>
    ''' Drops the cached aggregate parameters and flushes the query's aggregate list together, so
    ''' the caches and the query stay in step.
    ''' </summary>
    Public Sub AggregateClauseReset()

    _Num_EstAp_W = Nothing
    _Descricao_EstAp_W = Nothing
    _Anexos_EstAp_W = Nothing
    _QuemCad_EstAp_W = Nothing
    _Atlnat_EstAp_W = Nothing
    _DataCad_EstAp_W = Nothing
    _DataAlt_EstAp_W = Nothing
    _UsrAlt_EstAp_W = Nothing
    _ValidaPor_EstAp_W = Nothing
      Me._entity.Query.FlushAggregateParameters()

    End Sub
  
    Private _entity as BusinessEntity
    Public Sub New(ByVal entity As BusinessEntity)
      Me._entity = entity
    End Sub
    
    Private _tearOff as TearOffAggregateParameter
    Public ReadOnly Property TearOff As TearOffAggregateParameter
      Get
        if _tearOff Is Nothing then
          _tearOff = new TearOffAggregateParameter(Me)
        End if

        Return _tearOff
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Lazily built and kept with the entity, like Where.
  ''' </summary>
  Public ReadOnly Property Aggregate() As AggregateClause
    Get
      If _aggregateClause Is Nothing Then
        _aggregateClause = New AggregateClause(Me)
      End If

      Return _aggregateClause
    End Get
  End Property

  Private _aggregateClause As AggregateClause = Nothing
#End Region	' Aggregate Clause

  ''' <summary>
  ''' Describes one join in which this table is joined under an alias. It wraps a JoinParameter and
  ''' adds conditions to that parameter's JoinConditions dictionary, which is keyed by column name.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class JoinClause
#Region "TearOffs"
    ''' <summary>
    ''' Unlike the where and aggregate tear-offs, each getter first looks up the column name in the
    ''' JoinConditions dictionary. Repeated reads return the existing condition instead of adding
    ''' another.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffJoinParameter
    
      Public ReadOnly Property Num_EstAp() As JoinCondition
        Get
          Dim joinCond As JoinCondition = Nothing
          ' The key is the bare column name, such as "Num_EstAp". A condition added earlier under
          ' that key, from any source, is returned as is.
          If _clause.JoinConditions.ContainsKey(ColumnNames.Num_EstAp) Then
            joinCond = _clause.JoinConditions(ColumnNames.Num_EstAp)
          Else
            ' New conditions start with Operand.Equal, an empty third argument, False and Nothing,
            ' and carry "EstruturaAprovacao" as their last argument. Conditions built by
            ' AddJoinCondition below pass Nothing in that position.
            joinCond = New JoinCondition(ColumnNames.Num_EstAp, Parameters.Num_EstAp, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaAprovacao")
            _clause.AddJoinCondition(joinCond)
          End If

          Return joinCond
        End Get
      End Property

      Public ReadOnly Property Descricao_EstAp() As JoinCondition
        Get
          Dim joinCond As JoinCondition = Nothing
          If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_EstAp) Then
            joinCond = _clause.JoinConditions(ColumnNames.Descricao_EstAp)
          Else
            joinCond = New JoinCondition(ColumnNames.Descricao_EstAp, Parameters.Descricao_EstAp, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaAprovacao")
            _clause.AddJoinCondition(joinCond)
          End If

          Return joinCond
        End Get
      End Property

      Public ReadOnly Property Anexos_EstAp() As JoinCondition
        Get
          Dim joinCond As JoinCondition = Nothing
          If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_EstAp) Then
            joinCond = _clause.JoinConditions(ColumnNames.Anexos_EstAp)
          Else
            joinCond = New JoinCondition(ColumnNames.Anexos_EstAp, Parameters.Anexos_EstAp, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaAprovacao")
            _clause.AddJoinCondition(joinCond)
          End If

          Return joinCond
        End Get
      End Property

      Public ReadOnly Property QuemCad_EstAp() As JoinCondition
        Get
          Dim joinCond As JoinCondition = Nothing
          If _clause.JoinConditions.ContainsKey(ColumnNames.QuemCad_EstAp) Then
            joinCond = _clause.JoinConditions(ColumnNames.QuemCad_EstAp)
          Else
            joinCond = New JoinCondition(ColumnNames.QuemCad_EstAp, Parameters.QuemCad_EstAp, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaAprovacao")
            _clause.AddJoinCondition(joinCond)
          End If

          Return joinCond
        End Get
      End Property

      Public ReadOnly Property Atlnat_EstAp() As JoinCondition
        Get
          Dim joinCond As JoinCondition = Nothing
          If _clause.JoinConditions.ContainsKey(ColumnNames.Atlnat_EstAp) Then
            joinCond = _clause.JoinConditions(ColumnNames.Atlnat_EstAp)
          Else
            joinCond = New JoinCondition(ColumnNames.Atlnat_EstAp, Parameters.Atlnat_EstAp, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaAprovacao")
            _clause.AddJoinCondition(joinCond)
          End If

          Return joinCond
        End Get
      End Property

      Public ReadOnly Property DataCad_EstAp() As JoinCondition
        Get
          Dim joinCond As JoinCondition = Nothing
          If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_EstAp) Then
            joinCond = _clause.JoinConditions(ColumnNames.DataCad_EstAp)
          Else
            joinCond = New JoinCondition(ColumnNames.DataCad_EstAp, Parameters.DataCad_EstAp, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaAprovacao")
            _clause.AddJoinCondition(joinCond)
          End If

          Return joinCond
        End Get
      End Property

      Public ReadOnly Property DataAlt_EstAp() As JoinCondition
        Get
          Dim joinCond As JoinCondition = Nothing
          If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_EstAp) Then
            joinCond = _clause.JoinConditions(ColumnNames.DataAlt_EstAp)
          Else
            joinCond = New JoinCondition(ColumnNames.DataAlt_EstAp, Parameters.DataAlt_EstAp, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaAprovacao")
            _clause.AddJoinCondition(joinCond)
          End If

          Return joinCond
        End Get
      End Property

      Public ReadOnly Property UsrAlt_EstAp() As JoinCondition
        Get
          Dim joinCond As JoinCondition = Nothing
          If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_EstAp) Then
            joinCond = _clause.JoinConditions(ColumnNames.UsrAlt_EstAp)
          Else
            joinCond = New JoinCondition(ColumnNames.UsrAlt_EstAp, Parameters.UsrAlt_EstAp, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaAprovacao")
            _clause.AddJoinCondition(joinCond)
          End If

          Return joinCond
        End Get
      End Property

      Public ReadOnly Property ValidaPor_EstAp() As JoinCondition
        Get
          Dim joinCond As JoinCondition = Nothing
          If _clause.JoinConditions.ContainsKey(ColumnNames.ValidaPor_EstAp) Then
            joinCond = _clause.JoinConditions(ColumnNames.ValidaPor_EstAp)
          Else
            joinCond = New JoinCondition(ColumnNames.ValidaPor_EstAp, Parameters.ValidaPor_EstAp, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaAprovacao")
            _clause.AddJoinCondition(joinCond)
          End If

          Return joinCond
        End Get
      End Property


      ''' <summary>
      ''' The JoinParameter shared with the enclosing JoinClause. Both classes read and write the
      ''' same JoinConditions dictionary.
      ''' </summary>
      Private _clause as JoinParameter
      Public Sub New(ByVal clause As JoinParameter)
        Me._clause = clause
      End Sub
    End Class
#End Region	' TearOffs

    ''' <summary>
    ''' Caches the condition found or created by the tear-off. The tear-off already avoids
    ''' duplicates, so this cache only saves the dictionary lookup on later reads.
    ''' </summary>
    Public ReadOnly Property Num_EstAp() As JoinCondition
      Get
        If _Num_EstAp_J Is Nothing Then
            _Num_EstAp_J = TearOff.Num_EstAp
        End If
        Return _Num_EstAp_J
      End Get
    End Property

    Public ReadOnly Property Descricao_EstAp() As JoinCondition
      Get
        If _Descricao_EstAp_J Is Nothing Then
            _Descricao_EstAp_J = TearOff.Descricao_EstAp
        End If
        Return _Descricao_EstAp_J
      End Get
    End Property

    Public ReadOnly Property Anexos_EstAp() As JoinCondition
      Get
        If _Anexos_EstAp_J Is Nothing Then
            _Anexos_EstAp_J = TearOff.Anexos_EstAp
        End If
        Return _Anexos_EstAp_J
      End Get
    End Property

    Public ReadOnly Property QuemCad_EstAp() As JoinCondition
      Get
        If _QuemCad_EstAp_J Is Nothing Then
            _QuemCad_EstAp_J = TearOff.QuemCad_EstAp
        End If
        Return _QuemCad_EstAp_J
      End Get
    End Property

    Public ReadOnly Property Atlnat_EstAp() As JoinCondition
      Get
        If _Atlnat_EstAp_J Is Nothing Then
            _Atlnat_EstAp_J = TearOff.Atlnat_EstAp
        End If
        Return _Atlnat_EstAp_J
      End Get
    End Property

    Public ReadOnly Property DataCad_EstAp() As JoinCondition
      Get
        If _DataCad_EstAp_J Is Nothing Then
            _DataCad_EstAp_J = TearOff.DataCad_EstAp
        End If
        Return _DataCad_EstAp_J
      End Get
    End Property

    Public ReadOnly Property DataAlt_EstAp() As JoinCondition
      Get
        If _DataAlt_EstAp_J Is Nothing Then
            _DataAlt_EstAp_J = TearOff.DataAlt_EstAp
        End If
        Return _DataAlt_EstAp_J
      End Get
    End Property

    Public ReadOnly Property UsrAlt_EstAp() As JoinCondition
      Get
        If _UsrAlt_EstAp_J Is Nothing Then
            _UsrAlt_EstAp_J = TearOff.UsrAlt_EstAp
        End If
        Return _UsrAlt_EstAp_J
      End Get
    End Property

    Public ReadOnly Property ValidaPor_EstAp() As JoinCondition
      Get
        If _ValidaPor_EstAp_J Is Nothing Then
            _ValidaPor_EstAp_J = TearOff.ValidaPor_EstAp
        End If
        Return _ValidaPor_EstAp_J
      End Get
    End Property

    Private _Num_EstAp_J As JoinCondition = Nothing
    Private _Descricao_EstAp_J As JoinCondition = Nothing
    Private _Anexos_EstAp_J As JoinCondition = Nothing
    Private _QuemCad_EstAp_J As JoinCondition = Nothing
    Private _Atlnat_EstAp_J As JoinCondition = Nothing
    Private _DataCad_EstAp_J As JoinCondition = Nothing
    Private _DataAlt_EstAp_J As JoinCondition = Nothing
    Private _UsrAlt_EstAp_J As JoinCondition = Nothing
    Private _ValidaPor_EstAp_J As JoinCondition = Nothing


    ''' <summary>
    ''' Passes straight through to the wrapped JoinParameter; the result-column list for the joined
    ''' table lives there and not in this wrapper.
    ''' </summary>
    Public Sub ClearResultColumn()
      Me._joinparameter.ClearResultColumnFromJoinedTable()
    End Sub

    ''' <summary>
    ''' ColumnName is handed on unchanged, so the caller supplies it exactly as the join parameter
    ''' expects it.
    ''' </summary>
    Public Sub AddResultColumn(ByVal ColumnName As String)
      Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub

    ''' <summary>
    ''' Empties the shared dictionary and drops every cached condition. Without clearing the caches,
    ''' the properties would keep returning conditions that are no longer in the dictionary.
    ''' </summary>
    Protected Sub ClearJoinConditions()
      Me._joinparameter.JoinConditions.Clear()
      Me._Num_EstAp_J = Nothing
      Me._Descricao_EstAp_J = Nothing
      Me._Anexos_EstAp_J = Nothing
      Me._QuemCad_EstAp_J = Nothing
      Me._Atlnat_EstAp_J = Nothing
      Me._DataCad_EstAp_J = Nothing
      Me._DataAlt_EstAp_J = Nothing
      Me._UsrAlt_EstAp_J = Nothing
      Me._ValidaPor_EstAp_J = Nothing
    End Sub

    ''' <summary>
    ''' Adds a condition that compares a column of another joined clause with ColumnParameter. With
    ''' no FromJoinClause, the key is the bare column name. In both cases an existing key is reused,
    ''' so the Operand argument only applies when the condition is first created.
    ''' </summary>
    Public Function AddJoinCondition(ByVal FromJoinClause as _EstruturaAprovacao.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
      Dim columnName As String

      ' Stripping "@" turns a parameter name into its column name, for example "@Num_EstAp" into
      ' "Num_EstAp".
      If FromJoinClause Is Nothing Then
        columnName = ColumnParameter.Name.Replace("@", "")
      Else
        ' Qualifies the column with the other join's alias. With JoinedAlias "E2" and
        ' "@Num_EstAp", the key becomes "[E2].[Num_EstAp]". Reading _joinparameter of another
        ' instance is allowed because it is a private member of the same class.
        columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
      End If

      Dim joinCond As JoinCondition
      ' The dictionary key decides duplicates: a second call for the same qualified column returns
      ' the first condition and keeps its original operand.
      If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
        joinCond = Me._joinparameter.JoinConditions(columnName)
      Else
        joinCond = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
        Me._joinparameter.AddJoinCondition(joinCond)
      End If

      Return joinCond
    End Function
    
    ''' <summary>
    ''' Set only by the constructor. The indexer of JoinsProxy supplies it from the base join list.
    ''' </summary>
    Private  _joinparameter as JoinParameter

    Private _tearOff as TearOffJoinParameter
    ''' <summary>
    ''' Created on first use with the same JoinParameter, so tear-off reads and AddJoinCondition
    ''' calls share one dictionary.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffJoinParameter
      Get
        if _tearOff Is Nothing then
          _tearOff = new TearOffJoinParameter(_joinparameter)
        End if

        Return _tearOff
      End Get
    End Property

    Public Sub New(ByVal JParameter As JoinParameter)
      _joinparameter = JParameter
    End Sub

  End Class

  ''' <summary>
  ''' The join list that Joins hands to the query. It hides the base indexer so that lookups by
  ''' alias return this table's JoinClause wrapper.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class JoinsProxy
    Inherits ListJoinsParameter
    
     ''' <summary>
     ''' Returns Nothing when the alias is not in the list, so callers must check before using the
     ''' result.
     ''' </summary>
     Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
      Get
        
        If MyBase.Contains(JoinedAlias) Then
          ' A new JoinClause is built on every indexer access, so its cached _J fields do not
          ' carry over between accesses. Duplicate conditions are still avoided because the
          ' dictionary belongs to the underlying JoinParameter.
          Return New JoinClause(MyBase.Item(JoinedAlias))
        Else
          Return Nothing
        End If
      End Get
    End Property
    
  End Class
  
  
  ''' <summary>
  ''' Private storage for the per-column Field slots. The class only holds values; the base GetField
  ''' calls decide how a slot is used.
  ''' </summary>
  Private Class MyFields
    
    Public Property Num_EstAp() As Field
      Get
        Return Me._Num_EstAp
      End Get
      Set(ByVal value As Field)
        _Num_EstAp = value
      End Set
    End Property
    Private _Num_EstAp As Field

    Public Property Descricao_EstAp() As Field
      Get
        Return Me._Descricao_EstAp
      End Get
      Set(ByVal value As Field)
        _Descricao_EstAp = value
      End Set
    End Property
    Private _Descricao_EstAp As Field

    Public Property Anexos_EstAp() As Field
      Get
        Return Me._Anexos_EstAp
      End Get
      Set(ByVal value As Field)
        _Anexos_EstAp = value
      End Set
    End Property
    Private _Anexos_EstAp As Field

    Public Property QuemCad_EstAp() As Field
      Get
        Return Me._QuemCad_EstAp
      End Get
      Set(ByVal value As Field)
        _QuemCad_EstAp = value
      End Set
    End Property
    Private _QuemCad_EstAp As Field

    Public Property Atlnat_EstAp() As Field
      Get
        Return Me._Atlnat_EstAp
      End Get
      Set(ByVal value As Field)
        _Atlnat_EstAp = value
      End Set
    End Property
    Private _Atlnat_EstAp As Field

    Public Property DataCad_EstAp() As Field
      Get
        Return Me._DataCad_EstAp
      End Get
      Set(ByVal value As Field)
        _DataCad_EstAp = value
      End Set
    End Property
    Private _DataCad_EstAp As Field

    Public Property DataAlt_EstAp() As Field
      Get
        Return Me._DataAlt_EstAp
      End Get
      Set(ByVal value As Field)
        _DataAlt_EstAp = value
      End Set
    End Property
    Private _DataAlt_EstAp As Field

    Public Property UsrAlt_EstAp() As Field
      Get
        Return Me._UsrAlt_EstAp
      End Get
      Set(ByVal value As Field)
        _UsrAlt_EstAp = value
      End Set
    End Property
    Private _UsrAlt_EstAp As Field

    Public Property ValidaPor_EstAp() As Field
      Get
        Return Me._ValidaPor_EstAp
      End Get
      Set(ByVal value As Field)
        _ValidaPor_EstAp = value
      End Set
    End Property
    Private _ValidaPor_EstAp As Field


  End Class  
  
  ''' <summary>
  ''' Every SQL string and where parameter in this class reads the table name from QuerySource, so
  ''' it is set before any other member can be used.
  ''' </summary>
  Public Sub New() 
    Me.QuerySource = "EstruturaAprovacao"
  End Sub
  
  ''' <summary>
  ''' Kept as an explicit override that only defers to the base; the overload taking an info object
  ''' below is a separate entry point.
  ''' </summary>
  Public Overrides Sub AddNew()
    MyBase.AddNew()
  End Sub
  
  ''' <summary>
  ''' Loads every row of the table into the entity, replacing the current contents as far as
  ''' LoadFromSql does.
  ''' </summary>
  Public Function LoadAll() As Boolean
    Dim listaParametros As ListDictionary = Nothing
    
    ' No parameters are needed, so Nothing is passed as the parameter list. The command type is
    ' plain text.
    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
  End Function

  ''' <summary>
  ''' Loads the row whose identity key equals Num_EstAp. The SQL is built from a parameter
  ''' declaration block followed by the SELECT, and the value is passed separately in the parameter
  ''' list rather than written into the text.
  ''' </summary>
  Public Overridable Function LoadByPrimaryKey(ByVal Num_EstAp As Int32) As Boolean
    Dim listaParametros As ListDictionary = New ListDictionary()
    Dim Sql As String = ""
    
    
    ' Adds the key parameter together with its value. The same list is used both to build the
    ' declaration text and to run the load, so both see the same parameters.
    listaParametros.Add(_EstruturaAprovacao.Parameters.Num_EstAp, Num_EstAp)

    ' The helper turns the parameter list into leading SQL text. The SELECT is appended after it,
    ' so the key condition can refer to the declared parameter.
    Sql = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

    
    ' GetWherePrimaryKey comes from the base class and is built from GetPrimaryKeyFields, which
    ' lists only Num_EstAp here. The table name is bracketed, unlike the one in LoadAll.
    Sql = Sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey() 
    
    Return MyBase.LoadFromSql(Sql, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

  End Function

  ''' <summary>
  ''' Gives COM callers the column names as properties, because the ColumnNames constants class is
  ''' not COM-visible.
  ''' </summary>
  Public Function ColumnNamesCOM() As EstruturaAprovacaoColumnNames
    ' A Static local in an instance method is kept per entity instance, so each entity builds its
    ' names object once on first call and returns that same object afterwards.
    Static colNames As EstruturaAprovacaoColumnNames

    If colNames Is Nothing Then
      colNames = New EstruturaAprovacaoColumnNames()
    End If

    Return colNames
  End Function

  ''' <summary>
  ''' Places the cursor on the zero-based row Index by rewinding and stepping forward, so the cost
  ''' grows with Index. An Index of zero or less leaves the cursor on the first row. An Index at or
  ''' past RowCount steps RowCount - 1 times, which moves to the last row. With RowCount = 5, Index
  ''' 3 takes three MoveNext calls to reach the fourth row, and Index 7 takes four.
  ''' </summary>
  Public Sub Item(ByVal Index As Integer)

    If Index >= MyBase.RowCount Then
        Rewind

        For I As Integer = 0 To MyBase.RowCount - 2
            MoveNext
        Next  '*** It is very slow for big numbers.
        Return
    ElseIf Index <= 0 Then
        Rewind
        Return
    End If

    Rewind

    For I As Integer = 0 To Index - 1
        MoveNext
    Next
  
  End Sub 

  ''' <summary>
  ''' Creates the proxy once and registers it with the query at the same moment. The query therefore
  ''' sees the same list that callers later fill through Joins.
  ''' </summary>
  Public ReadOnly Property Joins() As JoinsProxy 
    Get
      If _joins Is Nothing Then
          _joins = New JoinsProxy()
          ' Registration happens only on first access, so setting up joins in any other way would
          ' leave the query unaware of them.
          MyBase.Query.SetJoins(_joins)
      End If
      
      Return _joins
    End Get
  End Property
  
  Private _joins As JoinsProxy = Nothing
  
#Region "Parameters"
  
  ''' <summary>
  ''' The ADO parameter for each column. Names carry the "@" prefix, which the command builders
  ''' strip to get column names.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class Parameters
         
    Public Shared ReadOnly Property Num_EstAp() As UAUADODB.Parameter
      Get
        ' Size 0 is passed for the non-character types: Int, TinyInt and DateTime.
        Return UAUADODBUtil.CriaADODBAParameter("@Num_EstAp", System.Data.SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Descricao_EstAp() As UAUADODB.Parameter
      Get
        ' The VarChar sizes here are 100 for Descricao_EstAp and 8 for QuemCad_EstAp and
        ' UsrAlt_EstAp.
        Return UAUADODBUtil.CriaADODBAParameter("@Descricao_EstAp", System.Data.SqlDbType.VarChar, 100)
      End Get
    End Property

    Public Shared ReadOnly Property Anexos_EstAp() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Anexos_EstAp", System.Data.SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property QuemCad_EstAp() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@QuemCad_EstAp", System.Data.SqlDbType.VarChar, 8)
      End Get
    End Property

    Public Shared ReadOnly Property Atlnat_EstAp() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Atlnat_EstAp", System.Data.SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DataCad_EstAp() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataCad_EstAp", System.Data.SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DataAlt_EstAp() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_EstAp", System.Data.SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property UsrAlt_EstAp() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_EstAp", System.Data.SqlDbType.VarChar, 8)
      End Get
    End Property

    Public Shared ReadOnly Property ValidaPor_EstAp() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@ValidaPor_EstAp", System.Data.SqlDbType.TinyInt, 0)
      End Get
    End Property

  End Class
#End Region	

#Region "ColumnNames"

  ''' <summary>
  ''' Compile-time column names used as dictionary keys, in where and aggregate parameters and in
  ''' null checks. They must match the parameter names without the "@".
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public class ColumnNames
  
    Public Const Num_EstAp As String = "Num_EstAp"
    Public Const Descricao_EstAp As String = "Descricao_EstAp"
    Public Const Anexos_EstAp As String = "Anexos_EstAp"
    Public Const QuemCad_EstAp As String = "QuemCad_EstAp"
    Public Const Atlnat_EstAp As String = "Atlnat_EstAp"
    Public Const DataCad_EstAp As String = "DataCad_EstAp"
    Public Const DataAlt_EstAp As String = "DataAlt_EstAp"
    Public Const UsrAlt_EstAp As String = "UsrAlt_EstAp"
    Public Const ValidaPor_EstAp As String = "ValidaPor_EstAp"

  End Class

  ''' <summary>
  ''' COM-visible copy of ColumnNames with read-only properties instead of constants. Its strings
  ''' must stay identical to the constants.
  ''' </summary>
  <ComClass()> Public Class EstruturaAprovacaoColumnNames
  
    Public ReadOnly Property Num_EstAp() As String
      Get
        Return "Num_EstAp"
      End Get
    End Property
  
    Public ReadOnly Property Descricao_EstAp() As String
      Get
        Return "Descricao_EstAp"
      End Get
    End Property
  
    Public ReadOnly Property Anexos_EstAp() As String
      Get
        Return "Anexos_EstAp"
      End Get
    End Property
  
    Public ReadOnly Property QuemCad_EstAp() As String
      Get
        Return "QuemCad_EstAp"
      End Get
    End Property
  
    Public ReadOnly Property Atlnat_EstAp() As String
      Get
        Return "Atlnat_EstAp"
      End Get
    End Property
  
    Public ReadOnly Property DataCad_EstAp() As String
      Get
        Return "DataCad_EstAp"
      End Get
    End Property
  
    Public ReadOnly Property DataAlt_EstAp() As String
      Get
        Return "DataAlt_EstAp"
      End Get
    End Property
  
    Public ReadOnly Property UsrAlt_EstAp() As String
      Get
        Return "UsrAlt_EstAp"
      End Get
    End Property
  
    Public ReadOnly Property ValidaPor_EstAp() As String
      Get
        Return "ValidaPor_EstAp"
      End Get
    End Property
  
  End Class
#End Region	

#Region "PopulateObjectFeatures"

#Region "Properties"   
  
  ''' <summary>
  ''' Reads and writes the column on the current row through the base accessors; the integer getter
  ''' is used for the Int32 identity column.
  ''' </summary>
  Public Overridable Property Num_EstAp() As Int32
    Get
      ' The Field slot and the column name are passed together. The base class resolves the column
      ' through them, so the getters need no knowledge of column positions.
      Dim data_ As Int32 = MyBase.GetInteger(MyBase.GetField(fields.Num_EstAp, ColumnNames.Num_EstAp))
      Return data_
    End Get
    Set(ByVal Value As Int32)
      MyBase.SetInteger(MyBase.GetField(fields.Num_EstAp, ColumnNames.Num_EstAp), Value)
    End Set
  End Property

  Public Overridable Property Descricao_EstAp() As String
    Get
      Dim data_ As String = MyBase.GetString(MyBase.GetField(fields.Descricao_EstAp, ColumnNames.Descricao_EstAp))
      Return data_
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(fields.Descricao_EstAp, ColumnNames.Descricao_EstAp), Value)
    End Set
  End Property

  ''' <summary>
  ''' TinyInt columns map to Byte, so the setters of this type only accept values from 0 to 255.
  ''' </summary>
  Public Overridable Property Anexos_EstAp() As Byte
    Get
      Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(fields.Anexos_EstAp, ColumnNames.Anexos_EstAp))
      Return data_
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(fields.Anexos_EstAp, ColumnNames.Anexos_EstAp), Value)
    End Set
  End Property

  Public Overridable Property QuemCad_EstAp() As String
    Get
      Dim data_ As String = MyBase.GetString(MyBase.GetField(fields.QuemCad_EstAp, ColumnNames.QuemCad_EstAp))
      Return data_
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(fields.QuemCad_EstAp, ColumnNames.QuemCad_EstAp), Value)
    End Set
  End Property

  Public Overridable Property Atlnat_EstAp() As Byte
    Get
      Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(fields.Atlnat_EstAp, ColumnNames.Atlnat_EstAp))
      Return data_
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(fields.Atlnat_EstAp, ColumnNames.Atlnat_EstAp), Value)
    End Set
  End Property

  Public Overridable Property DataCad_EstAp() As DateTime
    Get
      Dim data_ As DateTime = MyBase.GetDateTime(MyBase.GetField(fields.DataCad_EstAp, ColumnNames.DataCad_EstAp))
      Return data_
    End Get
    Set(ByVal Value As DateTime)
      MyBase.SetDateTime(MyBase.GetField(fields.DataCad_EstAp, ColumnNames.DataCad_EstAp), Value)
    End Set
  End Property

  Public Overridable Property DataAlt_EstAp() As DateTime
    Get
      Dim data_ As DateTime = MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_EstAp, ColumnNames.DataAlt_EstAp))
      Return data_
    End Get
    Set(ByVal Value As DateTime)
      MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_EstAp, ColumnNames.DataAlt_EstAp), Value)
    End Set
  End Property

  Public Overridable Property UsrAlt_EstAp() As String
    Get
      Dim data_ As String = MyBase.GetString(MyBase.GetField(fields.UsrAlt_EstAp, ColumnNames.UsrAlt_EstAp))
      Return data_
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(fields.UsrAlt_EstAp, ColumnNames.UsrAlt_EstAp), Value)
    End Set
  End Property

  Public Overridable Property ValidaPor_EstAp() As Byte
    Get
      Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(fields.ValidaPor_EstAp, ColumnNames.ValidaPor_EstAp))
      Return data_
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(fields.ValidaPor_EstAp, ColumnNames.ValidaPor_EstAp), Value)
    End Set
  End Property


#End Region	' Properties


#Region "String Properties"   

  ''' <summary>
  ''' String views of the typed properties. A null column reads as String.Empty, and assigning
  ''' String.Empty makes the column null. Null and empty text therefore round-trip: a null Num_EstAp
  ''' reads "", and writing "" back sets it null again.
  ''' </summary>
  Public Overridable Property s_Num_EstAp As String
    Get
      ' The null check runs first, so the typed getter is never reached on a null column.
      If MyBase.IsColumnNull(ColumnNames.Num_EstAp) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_EstAp, ColumnNames.Num_EstAp))
      End If
    End Get
    Set(ByVal Value As String)
      ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing also sets
      ' the column null.
      If String.Empty = value Then
        MyBase.SetColumnNull(ColumnNames.Num_EstAp)
      Else
        ' Non-empty text is converted by the base SetIntegerAsString and then stored through the
        ' typed property, so it follows the same path as a direct typed assignment.
        Me.Num_EstAp = MyBase.SetIntegerAsString(value)
      End If
    End Set
  End Property


  Public Overridable Property s_Descricao_EstAp As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Descricao_EstAp) Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_EstAp, ColumnNames.Descricao_EstAp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        MyBase.SetColumnNull(ColumnNames.Descricao_EstAp)
      Else
        Me.Descricao_EstAp = MyBase.SetStringAsString(value)
      End If
    End Set
  End Property


  ''' <summary>
  ''' The byte columns read back through GetByteAsString and write through SetByteAsString, the same
  ''' pattern as the integer column.
  ''' </summary>
  Public Overridable Property s_Anexos_EstAp As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Anexos_EstAp) Then
        Return String.Empty
      Else
        Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_EstAp, ColumnNames.Anexos_EstAp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        MyBase.SetColumnNull(ColumnNames.Anexos_EstAp)
      Else
        Me.Anexos_EstAp = MyBase.SetByteAsString(value)
      End If
    End Set
  End Property


  Public Overridable Property s_QuemCad_EstAp As String
    Get
      If MyBase.IsColumnNull(ColumnNames.QuemCad_EstAp) Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.QuemCad_EstAp, ColumnNames.QuemCad_EstAp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        MyBase.SetColumnNull(ColumnNames.QuemCad_EstAp)
      Else
        Me.QuemCad_EstAp = MyBase.SetStringAsString(value)
      End If
    End Set
  End Property


  Public Overridable Property s_Atlnat_EstAp As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Atlnat_EstAp) Then
        Return String.Empty
      Else
        Return MyBase.GetByteAsString(MyBase.GetField(fields.Atlnat_EstAp, ColumnNames.Atlnat_EstAp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        MyBase.SetColumnNull(ColumnNames.Atlnat_EstAp)
      Else
        Me.Atlnat_EstAp = MyBase.SetByteAsString(value)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Date text is turned into a DateTime by SetDateTimeAsString; how the text is parsed depends on
  ''' that base method.
  ''' </summary>
  Public Overridable Property s_DataCad_EstAp As String
    Get
      If MyBase.IsColumnNull(ColumnNames.DataCad_EstAp) Then
        Return String.Empty
      Else
        Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_EstAp, ColumnNames.DataCad_EstAp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        MyBase.SetColumnNull(ColumnNames.DataCad_EstAp)
      Else
        Me.DataCad_EstAp = MyBase.SetDateTimeAsString(value)
      End If
    End Set
  End Property


  Public Overridable Property s_DataAlt_EstAp As String
    Get
      If MyBase.IsColumnNull(ColumnNames.DataAlt_EstAp) Then
        Return String.Empty
      Else
        Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_EstAp, ColumnNames.DataAlt_EstAp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        MyBase.SetColumnNull(ColumnNames.DataAlt_EstAp)
      Else
        Me.DataAlt_EstAp = MyBase.SetDateTimeAsString(value)
      End If
    End Set
  End Property


  Public Overridable Property s_UsrAlt_EstAp As String
    Get
      If MyBase.IsColumnNull(ColumnNames.UsrAlt_EstAp) Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_EstAp, ColumnNames.UsrAlt_EstAp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        MyBase.SetColumnNull(ColumnNames.UsrAlt_EstAp)
      Else
        Me.UsrAlt_EstAp = MyBase.SetStringAsString(value)
      End If
    End Set
  End Property


  Public Overridable Property s_ValidaPor_EstAp As String
    Get
      If MyBase.IsColumnNull(ColumnNames.ValidaPor_EstAp) Then
        Return String.Empty
      Else
        Return MyBase.GetByteAsString(MyBase.GetField(fields.ValidaPor_EstAp, ColumnNames.ValidaPor_EstAp))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        MyBase.SetColumnNull(ColumnNames.ValidaPor_EstAp)
      Else
        Me.ValidaPor_EstAp = MyBase.SetByteAsString(value)
      End If
    End Set
  End Property


#End Region  ' String Properties

#End Region	' PopulateObjectFeatures

#Region "Query Logic"
  
  ''' <summary>
  ''' Builds the INSERT for the current row. All columns except Num_EstAp are inserted, and the new
  ''' identity is returned through Num_EstAp as an output parameter filled by SCOPE_IDENTITY().
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass()
    
    Dim strSQLUAUADODBInsert As StringBuilder = New StringBuilder()
    Dim strSQLUAUADODBValues As StringBuilder = New StringBuilder()

    cmd.CommandType =  UAUADODB.CommandTypeEnum.adCmdText  '//One query.
    ' CreateParameters appends Num_EstAp last. The loop below skips it and the "?" at the end of
    ' the text binds to it, so it must stay the last parameter.
    CreateParameters(cmd)

    Dim parameter As UAUADODB.Parameter
    For Each parameter In cmd.Parameters
      ' Compares names against a newly read Num_EstAp parameter. Every other parameter adds
      ' "[Column]," to the column list and "?," to the values list.
      If Not parameter.Name = _EstruturaAprovacao.Parameters.Num_EstAp.Name Then
        strSQLUAUADODBInsert.Append("[")
        strSQLUAUADODBInsert.Append(parameter.Name.Replace("@", ""))
        strSQLUAUADODBInsert.Append("],")
        strSQLUAUADODBValues.Append("?,")
      End If
    Next

    ' Switching the key to output lets the final "SELECT ? = SCOPE_IDENTITY()" hand back the new
    ' identity value through this parameter.
    cmd.Parameters.Item(_EstruturaAprovacao.Parameters.Num_EstAp.Name).Direction    =  UAUADODB.ParameterDirectionEnum.adParamOutput
    ' ToString(0, Length - 1) drops the trailing comma. With the eight non-key columns, the values
    ' list "?,?,?,?,?,?,?,?," becomes eight placeholders, and the ninth "?" binds to Num_EstAp by
    ' position. If no non-key parameter were present, Length - 1 would be -1 and ToString would
    ' throw.
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object(){ Me.QuerySource, strSQLUAUADODBInsert.ToString(0, strSQLUAUADODBInsert.Length - 1), strSQLUAUADODBValues.ToString(0, strSQLUAUADODBValues.Length - 1), "?"}) 

    Return cmd
  End Function	
    
  
  ''' <summary>
  ''' The update text comes from the base GetSQLUpdate, built from the same ordered parameter list
  ''' used for inserts.
  ''' </summary>
  Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass()
    
    cmd.CommandType =  UAUADODB.CommandTypeEnum.adCmdText  '//One query.
    CreateParameters(cmd)
    ' The parameters are appended before the text is built, so GetSQLUpdate can read their names
    ' from cmd.Parameters.
    cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)    


    Return cmd
  End Function	
  
  ''' <summary>
  ''' The delete needs only the key. It uses one parameter, a declaration prefix and a WHERE on the
  ''' primary key.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

    Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass()
    
    cmd.CommandType =  UAUADODB.CommandTypeEnum.adCmdText  '//One query.

    ' The only parameter is Num_EstAp, matching GetPrimaryKeyFields.
    cmd.Parameters.Append(_EstruturaAprovacao.Parameters.Num_EstAp)
    ' Assigns, rather than appends, the declaration text. The DELETE statement is added after it
    ' on the next line.
    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

    ' The bracketed table name and the base key condition mirror LoadByPrimaryKey.
    cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey() 
    
    
    Return cmd

  End Function	

  ''' <summary>
  ''' Fixes the parameter order shared by the insert and update commands. The insert depends on
  ''' Num_EstAp coming last, because the final "?" binds by position.
  ''' </summary>
  Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)


    
    cmd.Parameters.Append(_EstruturaAprovacao.Parameters.Descricao_EstAp)
    
    cmd.Parameters.Append(_EstruturaAprovacao.Parameters.Anexos_EstAp)
    
    cmd.Parameters.Append(_EstruturaAprovacao.Parameters.QuemCad_EstAp)
    
    cmd.Parameters.Append(_EstruturaAprovacao.Parameters.Atlnat_EstAp)
    
    cmd.Parameters.Append(_EstruturaAprovacao.Parameters.DataCad_EstAp)
    
    cmd.Parameters.Append(_EstruturaAprovacao.Parameters.DataAlt_EstAp)
    
    cmd.Parameters.Append(_EstruturaAprovacao.Parameters.UsrAlt_EstAp)
    
    cmd.Parameters.Append(_EstruturaAprovacao.Parameters.ValidaPor_EstAp)
    
    ' Must remain the final append, as GetInsertCommand relies on this position for its output
    ' placeholder.
    cmd.Parameters.Append(_EstruturaAprovacao.Parameters.Num_EstAp)
    
  End Sub
  
  ''' <summary>
  ''' A one-element array: Num_EstAp is the sole key column used by the base key lookups and WHERE
  ''' conditions.
  ''' </summary>
  Protected overrides Function GetPrimaryKeyFields() As String()
  Dim pk(0) As String
    pk(0) = ColumnNames.Num_EstAp
  
    Return pk
  End Function  
  
  ''' <summary>
  ''' Names the identity column as a string literal that must match ColumnNames.Num_EstAp.
  ''' </summary>
  Protected overrides Function GetIdentityField() As String
    Return "Num_EstAp"
  End Function  
  
#End Region	

#Region "Business Logic"

  ''' <summary>
  ''' Entry point for validating an info object before AddNew, Insert and Alter. It runs the
  ''' not-null checks, and any failure propagates to the caller.
  ''' </summary>
  Private Sub ValidaDados(ByVal objEstruturaAprovacaoInfo As EstruturaAprovacaoInfo)
    Try
      ValidaDadosNotNull(objEstruturaAprovacaoInfo)
    Catch ex As Exception
      ' Throw with no operand rethrows the caught exception with its original stack trace.
      Throw
    End Try
  End Sub

  Private Sub ValidaDELETE(ByVal Num_EstAp As Integer)
  End Sub

  ''' <summary>
  ''' Collects the names of every missing required value before throwing, so a single exception
  ''' reports all of them at once.
  ''' </summary>
  Private Sub ValidaDadosNotNull(ByVal objEstruturaAprovacaoInfo As EstruturaAprovacaoInfo)
    Dim camposInvalidos As String = ""
    Try
      ' Is Nothing is a reference check, so an empty Descricao_EstAp string passes; only Nothing
      ' counts as missing.
      If objEstruturaAprovacaoInfo.Descricao_EstAp Is Nothing Then
        camposInvalidos += "Descricao_EstAp,"
      End If
      If objEstruturaAprovacaoInfo.QuemCad_EstAp Is Nothing Then
        camposInvalidos += "QuemCad_EstAp,"
      End If
      ' The date counts as missing when it equals the date parsed from this literal. Any other
      ' date passes, whatever its value.
      If objEstruturaAprovacaoInfo.DataCad_EstAp = CDate("#12:00:00 AM#") Then
        camposInvalidos += "DataCad_EstAp,"
      End If
      ' The list keeps its trailing comma. With Descricao_EstAp and QuemCad_EstAp both missing,
      ' the exception gets "Descricao_EstAp,QuemCad_EstAp,".
      If camposInvalidos <> "" Then
        Throw New ExceptionValoresInvalidos("", camposInvalidos)
      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Adds the info object's values to the loaded rows, or writes them onto the matching row if one
  ''' is already loaded. Validation runs first, so invalid input never adds a row.
  ''' </summary>
  Public Overloads Sub AddNew(ByVal objEstruturaAprovacaoInfo As EstruturaAprovacaoInfo)
    Try
      ValidaDados(objEstruturaAprovacaoInfo)
      ' With no rows loaded there is nothing to search, so a new row is added directly.
      If MyBase.RowCount <> 0 Then
        MyBase.FindByPrimaryKey(objEstruturaAprovacaoInfo)
        ' FindByPrimaryKey leaves the view at EOF when the key is not loaded, and only then is a
        ' new row added. Otherwise the assignments below overwrite the row that was found. The
        ' cast throws if DefaultView is not a RecordsetClass.
        If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
          MyBase.AddNew()
        End If
      Else
        MyBase.AddNew()
      End If

      ' Num_EstAp is never assigned here, because it is the identity column filled on insert.
      Me.Descricao_EstAp = objEstruturaAprovacaoInfo.Descricao_EstAp
      ' Anexos_EstAp, DataAlt_EstAp and UsrAlt_EstAp are copied null-aware: a null on the info
      ' object becomes a null column, not a default value.
      If objEstruturaAprovacaoInfo.IsColumnNull(objEstruturaAprovacaoInfo.ColumnNames().Anexos_EstAp) Then
        MyBase.SetColumnNull(objEstruturaAprovacaoInfo.ColumnNames().Anexos_EstAp)
      Else
        Me.Anexos_EstAp = objEstruturaAprovacaoInfo.Anexos_EstAp
      End If
      Me.QuemCad_EstAp = objEstruturaAprovacaoInfo.QuemCad_EstAp
      ' Atlnat_EstAp and ValidaPor_EstAp are copied straight from the info object with no null
      ' check.
      Me.Atlnat_EstAp = objEstruturaAprovacaoInfo.Atlnat_EstAp
      Me.DataCad_EstAp = objEstruturaAprovacaoInfo.DataCad_EstAp
      If objEstruturaAprovacaoInfo.IsColumnNull(objEstruturaAprovacaoInfo.ColumnNames().DataAlt_EstAp) Then
        MyBase.SetColumnNull(objEstruturaAprovacaoInfo.ColumnNames().DataAlt_EstAp)
      Else
        Me.DataAlt_EstAp = objEstruturaAprovacaoInfo.DataAlt_EstAp
      End If
      If objEstruturaAprovacaoInfo.IsColumnNull(objEstruturaAprovacaoInfo.ColumnNames().UsrAlt_EstAp) Then
        MyBase.SetColumnNull(objEstruturaAprovacaoInfo.ColumnNames().UsrAlt_EstAp)
      Else
        Me.UsrAlt_EstAp = objEstruturaAprovacaoInfo.UsrAlt_EstAp
      End If
      Me.ValidaPor_EstAp = objEstruturaAprovacaoInfo.ValidaPor_EstAp
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Validates the info object, then lets the base class run the insert.
  ''' </summary>
  Public Overloads Function Insert(ByVal objEstruturaAprovacaoInfo As EstruturaAprovacaoInfo) As Integer
    Try
      ValidaDados(objEstruturaAprovacaoInfo)
      MyBase.Insert(objEstruturaAprovacaoInfo)
      ' Returns the Num_EstAp the info object holds after the base Insert. This method never
      ' assigns it itself.
      Return objEstruturaAprovacaoInfo.Num_EstAp
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Same validation as Insert before the base update. No key check is made here.
  ''' </summary>
  Public Overloads Sub Alter(ByVal objEstruturaAprovacaoInfo As EstruturaAprovacaoInfo)
    Try
      ValidaDados(objEstruturaAprovacaoInfo)
      MyBase.Alter(objEstruturaAprovacaoInfo)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Deletes by key alone. It wraps the key in a new info object whose other fields keep their
  ''' defaults, then uses the info-object overload.
  ''' </summary>
  Public Overloads Sub Delete(ByVal Num_EstAp As Integer)
    Try
      ValidaDELETE(Num_EstAp)
      Dim objEstruturaAprovacaoInfo As New EstruturaAprovacaoInfo()
      objEstruturaAprovacaoInfo.Num_EstAp = Num_EstAp
      Delete(objEstruturaAprovacaoInfo)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Deletes the row in the database through the base class, then removes the same row from the
  ''' loaded recordset so the entity's local data stays in step.
  ''' </summary>
  Public Overloads Sub Delete(ByVal objEstruturaAprovacaoInfo As EstruturaAprovacaoInfo)
    Try
      ValidaDELETE(objEstruturaAprovacaoInfo.Num_EstAp)
      MyBase.Delete(objEstruturaAprovacaoInfo)
      ' Local cleanup runs only when rows are loaded; with none loaded, only the database delete
      ' happens.
      If MyBase.RowCount <> 0 Then
        ' Saves the cursor position and filter before the key search moves the cursor, so they can
        ' be restored after the local delete.
        MyBase.ArmazenarPosicaoEFiltro()
        Dim objInfoChave As New EstruturaAprovacaoInfo()
        objInfoChave.Num_EstAp = objEstruturaAprovacaoInfo.Num_EstAp
        ' Searches with a new info object that carries only the key, so no other field of the
        ' caller's object affects the lookup.
        MyBase.FindByPrimaryKey(objInfoChave)
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
          ' Removes only the current row, which is the one just found. AcceptChanges then commits
          ' that removal locally, so no later update pass sends it to the database a second time.
          CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
          Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
        End If
        ' Runs whether or not the row was found, so the caller always gets back the saved position
        ' and filter.
        MyBase.RestaurarPosicaoFiltro()
      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Copies the current row into a new info object, so the data can be passed around without the
  ''' entity and its cursor.
  ''' </summary>
  Public Function GetInfoData() As EstruturaAprovacaoInfo
    Dim objEstruturaAprovacaoInfo As New EstruturaAprovacaoInfo()

    ' The condition fails when BOF or EOF is set, where there is no current row. In that case
    ' the info object is returned with its defaults.
    If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
      objEstruturaAprovacaoInfo.Num_EstAp = Me.Num_EstAp
      objEstruturaAprovacaoInfo.Descricao_EstAp = Me.Descricao_EstAp
      ' Null columns are skipped, so the info object keeps its own default for them instead of a
      ' value from the base getters.
      If Not MyBase.IsColumnNull(ColumnNames.Anexos_EstAp) Then
        objEstruturaAprovacaoInfo.Anexos_EstAp = Me.Anexos_EstAp
      End If
      objEstruturaAprovacaoInfo.QuemCad_EstAp = Me.QuemCad_EstAp
      objEstruturaAprovacaoInfo.Atlnat_EstAp = Me.Atlnat_EstAp
      objEstruturaAprovacaoInfo.DataCad_EstAp = Me.DataCad_EstAp
      If Not MyBase.IsColumnNull(ColumnNames.DataAlt_EstAp) Then
        objEstruturaAprovacaoInfo.DataAlt_EstAp = Me.DataAlt_EstAp
      End If
      If Not MyBase.IsColumnNull(ColumnNames.UsrAlt_EstAp) Then
        objEstruturaAprovacaoInfo.UsrAlt_EstAp = Me.UsrAlt_EstAp
      End If
      ' ValidaPor_EstAp, like Atlnat_EstAp, is copied without a null check.
      objEstruturaAprovacaoInfo.ValidaPor_EstAp = Me.ValidaPor_EstAp
    End If

    Return objEstruturaAprovacaoInfo
  End Function

#End Region	' Business Logic

End Class
