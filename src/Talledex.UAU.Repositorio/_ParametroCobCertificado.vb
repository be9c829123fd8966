' Maps the ParametroCobCertificado table onto an ADODB-backed entity built on SqlClientEntity, and
' reads and writes the current row's columns through typed properties and their string twins.
' Nested Where, Aggregate and Join clause classes create parameter objects on first access and
' register them with the entity's Query. They cache those objects until a reset clears both the
' cache and the query. The methods that take an info object check required fields through
' ValidaDados before handing off to the base Insert, Alter or Delete, or to the in-memory AddNew.
' The insert, update and delete commands all take their ADODB parameters from the shared
' Parameters factories, with Codigo_pcc as the identity key that SCOPE_IDENTITY hands back.
#Region "Includes"
Imports Talledex.UAU.DAL


#End Region
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so it is never created directly; the Delete overload that takes an info
''' object builds a ParametroCobCertificado, the derived entity. All SQL text below uses
''' QuerySource, which the constructor sets to the table name.
''' </summary>
Public MustInherit Class _ParametroCobCertificado
	Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Holds one cached WhereParameter per column. The first read of a column property builds the
    ''' parameter through the tear-off, which also registers it with the entity's Query. Later reads
    ''' return that same object, so reading a property twice never adds a second filter until
    ''' WhereClauseReset runs.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties on WhereClause, every read of a property here builds a new
		''' WhereParameter and adds it to the query. Reading Where.TearOff.NumPcb_pcc twice
		''' therefore puts two separate conditions on that column, which is the way to get more than
		''' one filter on the same column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause so the getters can reach its private _entity, which a nested
			''' class may read, and through it the entity's Query.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Codigo_pcc() As WhereParameter
				Get
					' The parameter pairs the column-name constant with a newly requested ADODB
					' parameter of the right SQL type, and it starts with the Equal operand.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Codigo_pcc, Parameters.Codigo_pcc, WhereParameter.Operand.Equal)
					' Registration happens on every read of this getter and is tied to the
					' entity's QuerySource, the same table name the entity's own SQL uses.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property EmprPcb_pcc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.EmprPcb_pcc, Parameters.EmprPcb_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumPcb_pcc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumPcb_pcc, Parameters.NumPcb_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataValidade_pcc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataValidade_pcc, Parameters.DataValidade_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Certificado_pcc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Certificado_pcc, Parameters.Certificado_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Senha_pcc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Senha_pcc, Parameters.Senha_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Tipo_pcc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Tipo_pcc, Parameters.Tipo_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataCad_pcc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_pcc, Parameters.DataCad_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrCad_pcc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pcc, Parameters.UsrCad_pcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor and never replaced, so every parameter built here lands
			''' in the same entity's query.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region
		
		''' <summary>
		''' Lazy accessor: the first read both creates and registers the parameter. Every later read
		''' returns the cached instance until WhereClauseReset sets the field back to Nothing.
		''' </summary>
		Public ReadOnly Property Codigo_pcc() As WhereParameter 
			Get
				If _Codigo_pcc_W Is Nothing Then
					_Codigo_pcc_W = TearOff.Codigo_pcc
				End If
				Return _Codigo_pcc_W
			End Get
		End Property

		''' <summary>
		''' Same get-or-create pattern as Codigo_pcc: one registered parameter per clause until a
		''' reset.
		''' </summary>
		Public ReadOnly Property EmprPcb_pcc() As WhereParameter 
			Get
				If _EmprPcb_pcc_W Is Nothing Then
					_EmprPcb_pcc_W = TearOff.EmprPcb_pcc
				End If
				Return _EmprPcb_pcc_W
			End Get
		End Property

		Public ReadOnly Property NumPcb_pcc() As WhereParameter 
			Get
				If _NumPcb_pcc_W Is Nothing Then
					_NumPcb_pcc_W = TearOff.NumPcb_pcc
				End If
				Return _NumPcb_pcc_W
			End Get
		End Property

		''' <summary>
		''' Also cached, so a caller wanting two conditions on this date column must read the second
		''' one through TearOff.
		''' </summary>
		Public ReadOnly Property DataValidade_pcc() As WhereParameter 
			Get
				If _DataValidade_pcc_W Is Nothing Then
					_DataValidade_pcc_W = TearOff.DataValidade_pcc
				End If
				Return _DataValidade_pcc_W
			End Get
		End Property

		Public ReadOnly Property Certificado_pcc() As WhereParameter 
			Get
				If _Certificado_pcc_W Is Nothing Then
					_Certificado_pcc_W = TearOff.Certificado_pcc
				End If
				Return _Certificado_pcc_W
			End Get
		End Property

		''' <summary>
		''' Gives a filter on Senha_pcc; like the other columns it is registered once per reset
		''' cycle.
		''' </summary>
		Public ReadOnly Property Senha_pcc() As WhereParameter 
			Get
				If _Senha_pcc_W Is Nothing Then
					_Senha_pcc_W = TearOff.Senha_pcc
				End If
				Return _Senha_pcc_W
			End Get
		End Property

		Public ReadOnly Property Tipo_pcc() As WhereParameter 
			Get
				If _Tipo_pcc_W Is Nothing Then
					_Tipo_pcc_W = TearOff.Tipo_pcc
				End If
				Return _Tipo_pcc_W
			End Get
		End Property

		''' <summary>
		''' Same caching rule as the other columns; the object returned is the one already added to
		''' the query.
		''' </summary>
		Public ReadOnly Property DataCad_pcc() As WhereParameter 
			Get
				If _DataCad_pcc_W Is Nothing Then
					_DataCad_pcc_W = TearOff.DataCad_pcc
				End If
				Return _DataCad_pcc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_pcc() As WhereParameter 
			Get
				If _UsrCad_pcc_W Is Nothing Then
					_UsrCad_pcc_W = TearOff.UsrCad_pcc
				End If
				Return _UsrCad_pcc_W
			End Get
		End Property

		''' <summary>
		''' Each cache field stays Nothing until its property is first read. WhereClauseReset is the
		''' only code that clears these fields again.
		''' </summary>
		Private _Codigo_pcc_W As WhereParameter = Nothing
		Private _EmprPcb_pcc_W As WhereParameter = Nothing
		Private _NumPcb_pcc_W As WhereParameter = Nothing
		Private _DataValidade_pcc_W As WhereParameter = Nothing
		Private _Certificado_pcc_W As WhereParameter = Nothing
		Private _Senha_pcc_W As WhereParameter = Nothing
		Private _Tipo_pcc_W As WhereParameter = Nothing
		Private _DataCad_pcc_W As WhereParameter = Nothing
		Private _UsrCad_pcc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the caches and the query's where parameters together. Flushing only the query
		''' would leave the caches holding parameters the query no longer has, so a later read would
		''' return one without registering it again. Clearing only the caches would leave the old
		''' filters in force.
		''' </summary>
		Public Sub WhereClauseReset()

		_Codigo_pcc_W = Nothing
		_EmprPcb_pcc_W = Nothing
		_NumPcb_pcc_W = Nothing
		_DataValidade_pcc_W = Nothing
		_Certificado_pcc_W = Nothing
		_Senha_pcc_W = Nothing
		_Tipo_pcc_W = Nothing
		_DataCad_pcc_W = Nothing
		_UsrCad_pcc_W = Nothing
				' Runs after the caches are cleared, so the next property read builds and
				' registers a fresh parameter.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query gets every parameter; WhereClauseReset also flushes through it.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
				
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' A single tear-off per clause, created on first use; the tear-off holds no per-column
		''' state of its own, so sharing it adds no filters.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

    End Class
#End Region

#Region "Where Methods"
    ''' <summary>
    ''' One WhereClause per entity instance, so cached filters carry over from one load to the next
    ''' until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Stays Nothing until Where is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing 
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works the same way as WhereClause for aggregate parameters: lazily cached per column,
    ''' registered through its tear-off, and cleared with AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

		Private _tearOff As TearOffAggregateParameter
		''' <summary>
		''' Created once per clause; its getters do the actual registration with the query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' The first read registers an aggregate on Codigo_pcc, and later reads reuse it until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Codigo_pcc() As AggregateParameter
			Get
				If _Codigo_pcc_W Is Nothing Then
					_Codigo_pcc_W = TearOff.Codigo_pcc
				End If
				Return _Codigo_pcc_W
			End Get
		End Property

		Public ReadOnly Property EmprPcb_pcc() As AggregateParameter
			Get
				If _EmprPcb_pcc_W Is Nothing Then
					_EmprPcb_pcc_W = TearOff.EmprPcb_pcc
				End If
				Return _EmprPcb_pcc_W
			End Get
		End Property

		Public ReadOnly Property NumPcb_pcc() As AggregateParameter
			Get
				If _NumPcb_pcc_W Is Nothing Then
					_NumPcb_pcc_W = TearOff.NumPcb_pcc
				End If
				Return _NumPcb_pcc_W
			End Get
		End Property

		''' <summary>
		''' Cached like the others, so reading it again does not stack a second aggregate on the
		''' same column.
		''' </summary>
		Public ReadOnly Property DataValidade_pcc() As AggregateParameter
			Get
				If _DataValidade_pcc_W Is Nothing Then
					_DataValidade_pcc_W = TearOff.DataValidade_pcc
				End If
				Return _DataValidade_pcc_W
			End Get
		End Property

		Public ReadOnly Property Certificado_pcc() As AggregateParameter
			Get
				If _Certificado_pcc_W Is Nothing Then
					_Certificado_pcc_W = TearOff.Certificado_pcc
				End If
				Return _Certificado_pcc_W
			End Get
		End Property

		Public ReadOnly Property Senha_pcc() As AggregateParameter
			Get
				If _Senha_pcc_W Is Nothing Then
					_Senha_pcc_W = TearOff.Senha_pcc
				End If
				Return _Senha_pcc_W
			End Get
		End Property

		Public ReadOnly Property Tipo_pcc() As AggregateParameter
			Get
				If _Tipo_pcc_W Is Nothing Then
					_Tipo_pcc_W = TearOff.Tipo_pcc
				End If
				Return _Tipo_pcc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_pcc() As AggregateParameter
			Get
				If _DataCad_pcc_W Is Nothing Then
					_DataCad_pcc_W = TearOff.DataCad_pcc
				End If
				Return _DataCad_pcc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_pcc() As AggregateParameter
			Get
				If _UsrCad_pcc_W Is Nothing Then
					_UsrCad_pcc_W = TearOff.UsrCad_pcc
				End If
				Return _UsrCad_pcc_W
			End Get
		End Property

		''' <summary>
		''' Cache fields; a Nothing value means the column has no aggregate registered through this
		''' clause since the last reset.
		''' </summary>
		Private _Codigo_pcc_W As AggregateParameter = Nothing
		Private _EmprPcb_pcc_W As AggregateParameter = Nothing
		Private _NumPcb_pcc_W As AggregateParameter = Nothing
		Private _DataValidade_pcc_W As AggregateParameter = Nothing
		Private _Certificado_pcc_W As AggregateParameter = Nothing
		Private _Senha_pcc_W As AggregateParameter = Nothing
		Private _Tipo_pcc_W As AggregateParameter = Nothing
		Private _DataCad_pcc_W As AggregateParameter = Nothing
		Private _UsrCad_pcc_W As AggregateParameter = Nothing

		''' <summary>
		''' As with WhereClauseReset, the caches and the query's aggregate list are cleared together
		''' so the two cannot drift apart.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_pcc_W = Nothing
		_EmprPcb_pcc_W = Nothing
		_NumPcb_pcc_W = Nothing
		_DataValidade_pcc_W = Nothing
		_Certificado_pcc_W = Nothing
		_Senha_pcc_W = Nothing
		_Tipo_pcc_W = Nothing
		_DataCad_pcc_W = Nothing
		_UsrCad_pcc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Assigned by the constructor from the entity passed to it, and read by the tear-off
		''' through its _clause back-reference.
		''' </summary>
		Private _entity As BusinessEntity
		
		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every read of a property builds a new AggregateParameter and adds it to the query. No
		''' operand is involved, and unlike the where tear-off it does not pass QuerySource when
		''' registering.
		''' </summary>
		<ComVisible(False)> Public class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
		
		Public ReadOnly Property Codigo_pcc() As AggregateParameter
			Get
				' The parameter pairs the column-name constant with a newly requested ADODB
				' parameter for that column.
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_pcc, Parameters.Codigo_pcc)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property EmprPcb_pcc() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.EmprPcb_pcc, Parameters.EmprPcb_pcc)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property NumPcb_pcc() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumPcb_pcc, Parameters.NumPcb_pcc)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property DataValidade_pcc() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataValidade_pcc, Parameters.DataValidade_pcc)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property Certificado_pcc() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Certificado_pcc, Parameters.Certificado_pcc)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property Senha_pcc() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Senha_pcc, Parameters.Senha_pcc)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property Tipo_pcc() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_pcc, Parameters.Tipo_pcc)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property DataCad_pcc() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pcc, Parameters.DataCad_pcc)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property UsrCad_pcc() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pcc, Parameters.UsrCad_pcc)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property


			''' <summary>
			''' Back-reference to the owning clause, used only to reach its entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

    End Class

	''' <summary>
	''' One AggregateClause per entity, created on first read and kept for the entity's lifetime.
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
#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from the entity's join list. JoinsProxy.Item builds a new
    ''' JoinClause on every lookup, so the per-column caches here last only as long as the caller
    ''' keeps this instance. Duplicates are still avoided, because the tear-off checks the
    ''' JoinConditions dictionary before adding.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

		''' <summary>
		''' The wrapped join; every condition and result column is stored on it, not on this clause.
		''' </summary>
		Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Built once per JoinClause around the same JoinParameter, so tear-off conditions and
		''' AddJoinCondition share one dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the result set; the name is passed through
		''' unchanged.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the join's condition dictionary and the cached conditions at the same time.
		''' Otherwise the cached properties would keep returning conditions that are no longer part
		''' of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Codigo_pcc_J = Nothing
			Me._EmprPcb_pcc_J = Nothing
			Me._NumPcb_pcc_J = Nothing
			Me._DataValidade_pcc_J = Nothing
			Me._Certificado_pcc_J = Nothing
			Me._Senha_pcc_J = Nothing
			Me._Tipo_pcc_J = Nothing
			Me._DataCad_pcc_J = Nothing
			Me._UsrCad_pcc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnName As String
			If FromJoinClause Is Nothing Then
				' Replace strips every "@" in the name, not only the leading one. With a Nothing
				' FromJoinClause the key matches the form the tear-off uses, so
				' AddJoinCondition(Nothing, Parameters.Codigo_pcc) and TearOff.Codigo_pcc return
				' the same condition.
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = Me._joinparameter.JoinConditions(columnName)
			Else
				' The new condition passes Nothing as its last argument, where the tear-off's
				' conditions pass the table name "ParametroCobCertificado".
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If
			Return condition
		End Function

		''' <summary>
		''' Cached per JoinClause instance; the tear-off underneath also reuses any condition
		''' already stored under "Codigo_pcc".
		''' </summary>
		Public ReadOnly Property Codigo_pcc() As JoinCondition
			Get
				If _Codigo_pcc_J Is Nothing Then
					_Codigo_pcc_J = TearOff.Codigo_pcc
				End If
				Return _Codigo_pcc_J
			End Get
		End Property

		Public ReadOnly Property EmprPcb_pcc() As JoinCondition
			Get
				If _EmprPcb_pcc_J Is Nothing Then
					_EmprPcb_pcc_J = TearOff.EmprPcb_pcc
				End If
				Return _EmprPcb_pcc_J
			End Get
		End Property

		Public ReadOnly Property NumPcb_pcc() As JoinCondition
			Get
				If _NumPcb_pcc_J Is Nothing Then
					_NumPcb_pcc_J = TearOff.NumPcb_pcc
				End If
				Return _NumPcb_pcc_J
			End Get
		End Property

		''' <summary>
		''' Same get-or-create path as the other columns, keyed by "DataValidade_pcc" in the join's
		''' dictionary.
		''' </summary>
		Public ReadOnly Property DataValidade_pcc() As JoinCondition
			Get
				If _DataValidade_pcc_J Is Nothing Then
					_DataValidade_pcc_J = TearOff.DataValidade_pcc
				End If
				Return _DataValidade_pcc_J
			End Get
		End Property

		Public ReadOnly Property Certificado_pcc() As JoinCondition
			Get
				If _Certificado_pcc_J Is Nothing Then
					_Certificado_pcc_J = TearOff.Certificado_pcc
				End If
				Return _Certificado_pcc_J
			End Get
		End Property

		Public ReadOnly Property Senha_pcc() As JoinCondition
			Get
				If _Senha_pcc_J Is Nothing Then
					_Senha_pcc_J = TearOff.Senha_pcc
				End If
				Return _Senha_pcc_J
			End Get
		End Property

		Public ReadOnly Property Tipo_pcc() As JoinCondition
			Get
				If _Tipo_pcc_J Is Nothing Then
					_Tipo_pcc_J = TearOff.Tipo_pcc
				End If
				Return _Tipo_pcc_J
			End Get
		End Property

		Public ReadOnly Property DataCad_pcc() As JoinCondition
			Get
				If _DataCad_pcc_J Is Nothing Then
					_DataCad_pcc_J = TearOff.DataCad_pcc
				End If
				Return _DataCad_pcc_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_pcc() As JoinCondition
			Get
				If _UsrCad_pcc_J Is Nothing Then
					_UsrCad_pcc_J = TearOff.UsrCad_pcc
				End If
				Return _UsrCad_pcc_J
			End Get
		End Property

		''' <summary>
		''' Cache fields cleared only by ClearJoinConditions; a new JoinClause from JoinsProxy
		''' starts with all of them at Nothing.
		''' </summary>
		Private _Codigo_pcc_J As JoinCondition = Nothing
		Private _EmprPcb_pcc_J As JoinCondition = Nothing
		Private _NumPcb_pcc_J As JoinCondition = Nothing
		Private _DataValidade_pcc_J As JoinCondition = Nothing
		Private _Certificado_pcc_J As JoinCondition = Nothing
		Private _Senha_pcc_J As JoinCondition = Nothing
		Private _Tipo_pcc_J As JoinCondition = Nothing
		Private _DataCad_pcc_J As JoinCondition = Nothing
		Private _UsrCad_pcc_J As JoinCondition = Nothing

		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Each getter first looks the bare column name up in the JoinParameter's JoinConditions
		''' dictionary. It creates and adds an Equal condition only when that key is absent, so
		''' repeated reads, even from different JoinClause wrappers, share one condition.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Codigo_pcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Codigo_pcc") Then
						condition = Me._clause.JoinConditions("Codigo_pcc")
					Else
						' The new condition gets a newly requested Codigo_pcc parameter, the Equal
						' operand and the table name as its last argument before it is added to
						' the join.
						condition = New JoinCondition("Codigo_pcc", Parameters.Codigo_pcc, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobCertificado")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property EmprPcb_pcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("EmprPcb_pcc") Then
						condition = Me._clause.JoinConditions("EmprPcb_pcc")
					Else
						condition = New JoinCondition("EmprPcb_pcc", Parameters.EmprPcb_pcc, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobCertificado")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumPcb_pcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumPcb_pcc") Then
						condition = Me._clause.JoinConditions("NumPcb_pcc")
					Else
						condition = New JoinCondition("NumPcb_pcc", Parameters.NumPcb_pcc, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobCertificado")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataValidade_pcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataValidade_pcc") Then
						condition = Me._clause.JoinConditions("DataValidade_pcc")
					Else
						condition = New JoinCondition("DataValidade_pcc", Parameters.DataValidade_pcc, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobCertificado")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Certificado_pcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Certificado_pcc") Then
						condition = Me._clause.JoinConditions("Certificado_pcc")
					Else
						condition = New JoinCondition("Certificado_pcc", Parameters.Certificado_pcc, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobCertificado")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Senha_pcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Senha_pcc") Then
						condition = Me._clause.JoinConditions("Senha_pcc")
					Else
						condition = New JoinCondition("Senha_pcc", Parameters.Senha_pcc, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobCertificado")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Tipo_pcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Tipo_pcc") Then
						condition = Me._clause.JoinConditions("Tipo_pcc")
					Else
						condition = New JoinCondition("Tipo_pcc", Parameters.Tipo_pcc, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobCertificado")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataCad_pcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataCad_pcc") Then
						condition = Me._clause.JoinConditions("DataCad_pcc")
					Else
						condition = New JoinCondition("DataCad_pcc", Parameters.DataCad_pcc, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobCertificado")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UsrCad_pcc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrCad_pcc") Then
						condition = Me._clause.JoinConditions("UsrCad_pcc")
					Else
						condition = New JoinCondition("UsrCad_pcc", Parameters.UsrCad_pcc, "", WhereParameter.Operand.Equal, False, Nothing, "ParametroCobCertificado")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			''' <summary>
			''' Holds the JoinParameter itself, not a clause, despite the field name.
			''' </summary>
			Private _clause As JoinParameter
		End Class
		#End Region

    End Class

    ''' <summary>
    ''' Narrows the base join list so that indexing by alias returns a JoinClause wrapper instead of
    ''' the raw JoinParameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias the list does not contain, so callers must check before
        ''' using the result. A found alias gives a new wrapper on every call, around the same
        ''' underlying JoinParameter.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property
    End Class
#End Region

	''' <summary>
	''' Builds a parameterised INSERT whose placeholders are positional, so the parameter order from
	''' CreateParameters must match the text. The eight non-key columns give
	''' "[EmprPcb_pcc],...,[UsrCad_pcc]" and eight "?" placeholders. Codigo_pcc, appended last,
	''' fills the ninth "?" in the trailing SELECT that assigns SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim _Command as UAUADODB.Command
		_Command =  New UAUADODB.CommandClass
		Dim strColumns As New StringBuilder
		Dim strValues As New StringBuilder
		_Command.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(_Command)

		For Each objParameter As UAUADODB.Parameter In _Command.Parameters
			' Skips the identity key so that the database generates it rather than taking a value
			' from the row.
			If objParameter.Name <> Parameters.Codigo_pcc.Name Then
				strColumns.Append("[")
				strColumns.Append(objParameter.Name.Replace("@",""))
				strColumns.Append("],")
				strValues.Append("?,")
			End If
		Next

		Dim IdentityParameter as UAUADODB.ParameterClass
		IdentityParameter = new UAUADODB.ParameterClass
		' Making the key an output parameter lets the value assigned from SCOPE_IDENTITY(), the
		' identity created in this scope, flow back to the caller.
		_Command.Parameters(Parameters.Codigo_pcc.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' Each ToString(0, Length - 1) drops the trailing comma. The lists are never empty,
		' because CreateParameters always appends eight columns besides the key. The fourth format
		' argument is the literal "?" bound to the output key.
		_Command.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY() " & " ", Me.QuerySource,strColumns.ToString(0,strColumns.Length -1),strValues.ToString(0,strValues.Length - 1),"?")
		return _Command
	End Function

	''' <summary>
	''' Uses the same parameter set and order as the insert, with Codigo_pcc last; the base
	''' GetSQLUpdate turns that collection into the UPDATE text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim _Command As UAUADODB.Command
		_Command =  New UAUADODB.CommandClass
		_Command.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(_Command)
		_Command.CommandText = MyBase.GetSQLUpdate(_Command.Parameters)
		Return _Command
	End Function

	''' <summary>
	''' Needs only the key parameter. The text starts with whatever
	''' UAUADODBUtil.CriaDeclaracaoParametros produces for the command's parameters, followed by the
	''' DELETE limited by the base class's primary-key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strWhere As StringBuilder = new StringBuilder
		Dim _Command As UAUADODB.Command
		_Command =  New UAUADODB.CommandClass
		_Command.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		_Command.Parameters.Append(Parameters.Codigo_pcc)
		_Command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(_Command)
		_Command.CommandText += "DELETE FROM [" & Me.QuerySource & "] " & "WHERE " & MyBase.GetWherePrimaryKey()
		Return _Command
	End Function
   
    ''' <summary>
    ''' The append order is fixed: the eight data columns first and Codigo_pcc last.
    ''' GetInsertCommand depends on this because its final "?" must line up with the key. Each
    ''' Parameters getter calls CriaADODBAParameter again on every read.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.EmprPcb_pcc)
		cmd.Parameters.Append(Parameters.NumPcb_pcc)
		cmd.Parameters.Append(Parameters.DataValidade_pcc)
		cmd.Parameters.Append(Parameters.Certificado_pcc)
		cmd.Parameters.Append(Parameters.Senha_pcc)
		cmd.Parameters.Append(Parameters.Tipo_pcc)
		cmd.Parameters.Append(Parameters.DataCad_pcc)
		cmd.Parameters.Append(Parameters.UsrCad_pcc)
		cmd.Parameters.Append(Parameters.Codigo_pcc)
    End Sub
			
	 ''' <summary>
	 ''' The key is the single column Codigo_pcc; GetIdentityField names the same column, so the key
	 ''' is the generated identity.
	 ''' </summary>
	 Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim strColumns(0) As String
        strColumns(0) = "Codigo_pcc"
        Return strColumns
    End Function
    
    Protected Overrides Function GetIdentityField() As String
		return "Codigo_pcc"
    End Function

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward, so each
    ''' call costs Index moves. For example, Index 3 rewinds and calls MoveNext three times. With no
    ''' rows loaded, the first branch rewinds and its loop does not run.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        
        ' An index at or past RowCount leaves the cursor on the last row, because it moves
        ' forward RowCount - 1 times from the first.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            
        ElseIf Index <= 0 Then
            Me.Rewind()
            
        Else
        
	        Me.Rewind()
	        For i As Integer = 0 To Index - 1
	            Me.MoveNext()
	        Next
	        
        End If
        
    End Sub

#Region "Helper Methods"
    ''' <summary>
    ''' The proxy is created once and handed to the query through SetJoins on that first read only.
    ''' Later reads return the same list, so joins added through it stay attached to this entity's
    ''' query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get

    End Property
	
	Private _joins As JoinsProxy = Nothing		

    ''' <summary>
    ''' Runs the required-field check. The bare Throw rethrows the same exception with its stack
    ''' intact, so the Try block does not change behaviour.
    ''' </summary>
    Private Sub ValidaDados(ByVal objParametroCobCertificadoInfo As ParametroCobCertificadoInfo)
        Try
            ValidaDadosNotNull(objParametroCobCertificadoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_pcc As Integer)
    End Sub
   
    ''' <summary>
    ''' Collects the name of every missing required field before throwing once. If both
    ''' Certificado_pcc and UsrCad_pcc are Nothing, the message argument is
    ''' "Certificado_pcc,UsrCad_pcc," with a trailing comma. EmprPcb_pcc, NumPcb_pcc, Tipo_pcc and
    ''' Senha_pcc are not checked, so zero or null values in them pass.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objParametroCobCertificadoInfo As ParametroCobCertificadoInfo)
        Dim StrErro As String = ""
        Try
            ' The time-only literal converts to midnight of 1/1/0001, the value of a Date that was
            ' never assigned, so a date left at its default counts as missing.
            If objParametroCobCertificadoInfo.DataValidade_pcc = CDate("#12:00:00 AM#") Then
                StrErro += "DataValidade_pcc,"
            end if
            If objParametroCobCertificadoInfo.Certificado_pcc Is Nothing Then
                StrErro += "Certificado_pcc,"
            end if
            If objParametroCobCertificadoInfo.DataCad_pcc = CDate("#12:00:00 AM#") Then
                StrErro += "DataCad_pcc,"
            end if
            If objParametroCobCertificadoInfo.UsrCad_pcc Is Nothing Then
                StrErro += "UsrCad_pcc,"
            end if
            ' The exception is thrown only when at least one name was collected; the caught
            ' exception is then rethrown unchanged.
            If StrErro <> "" Then Throw New ExceptionValoresInvalidos("", StrErro)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then picks a target row. If rows are loaded, it searches for the info's key and
    ''' overwrites the matching row in memory, or appends a new row when the search ends at EOF. If
    ''' nothing is loaded, it always appends. Codigo_pcc is never copied, so an appended row gets
    ''' its key only from the database identity.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objParametroCobCertificadoInfo As ParametroCobCertificadoInfo)
        Try
            ValidaDados(objParametroCobCertificadoInfo)

            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the DefaultView cursor; landing on EOF is what the next
                ' test reads as not found.
                Me.FindByPrimaryKey(objParametroCobCertificadoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
        
            Me.EmprPcb_pcc = objParametroCobCertificadoInfo.EmprPcb_pcc
            Me.NumPcb_pcc = objParametroCobCertificadoInfo.NumPcb_pcc
            Me.DataValidade_pcc = objParametroCobCertificadoInfo.DataValidade_pcc
            Me.Certificado_pcc = objParametroCobCertificadoInfo.Certificado_pcc
            ' A null Senha_pcc in the info is carried over as a null column rather than as an
            ' empty or Nothing string.
            If objParametroCobCertificadoInfo.IsColumnNull(objParametroCobCertificadoInfo.ColumnNames().Senha_pcc) Then
	            Me.SetColumnNull(objParametroCobCertificadoInfo.ColumnNames().Senha_pcc)
            Else
                Me.Senha_pcc = objParametroCobCertificadoInfo.Senha_pcc
            end if
            Me.Tipo_pcc = objParametroCobCertificadoInfo.Tipo_pcc
            Me.DataCad_pcc = objParametroCobCertificadoInfo.DataCad_pcc
            Me.UsrCad_pcc = objParametroCobCertificadoInfo.UsrCad_pcc
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and lets the base class insert the info. The value returned is read from the info
    ''' afterwards, so it is the new identity only if MyBase.Insert writes Codigo_pcc back into that
    ''' object.
    ''' </summary>
    Public Function Insert(ByVal objParametroCobCertificadoInfo As ParametroCobCertificadoInfo) As Integer
        Try
            ValidaDados(objParametroCobCertificadoInfo)

            MyBase.Insert(objParametroCobCertificadoInfo)
            Return objParametroCobCertificadoInfo.Codigo_pcc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same required-field check as Insert before the base class updates the row for
    ''' this info.
    ''' </summary>
    Public Sub Alter(ByVal objParametroCobCertificadoInfo As ParametroCobCertificadoInfo)
        Try
            ValidaDados(objParametroCobCertificadoInfo)
            
            MyBase.Alter(objParametroCobCertificadoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a new info whose other fields keep their defaults, then uses the overload
    ''' that takes an info object. Only Codigo_pcc matters for the delete.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_pcc As Integer)
        Try
            ValidaDELETE(Codigo_pcc)

			Dim obj = new ParametroCobCertificadoInfo
			obj.Codigo_pcc = Codigo_pcc
            Delete(obj)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the same row from the rows loaded in
    ''' memory, if any, so the loaded set matches the table without a reload.
    ''' </summary>
    Public Sub Delete(ByVal objParametroCobCertificadoInfo As ParametroCobCertificadoInfo)
        Dim objParametroCobCertificado As New ParametroCobCertificado
        Try
            ValidaDELETE(objParametroCobCertificadoInfo.Codigo_pcc)

            MyBase.Delete(objParametroCobCertificadoInfo)

            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, so the current position and filter are saved
                ' first and restored at the end. The caller's position is left as it was.
                Me.ArmazenarPosicaoEFiltro()

				Dim objinfo As ParametroCobCertificadoInfo = new ParametroCobCertificadoInfo
				objinfo.Codigo_pcc = objParametroCobCertificadoInfo.Codigo_pcc
				Me.FindByPrimaryKey(objinfo)
				
                ' EOF means the deleted key was not among the loaded rows, in which case nothing
                ' is removed locally.
                If Not Me.DefaultView.EOF Then
                    ' Removes only the current record, then accepts that change for the current
                    ' record alone so that the rest of the pending edits are untouched.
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
    ''' Copies the current row into a new info object. Senha_pcc is copied only when the column is
    ''' not null, so a null password leaves the info's own default.
    ''' </summary>
    Public Function GetInfoData() As ParametroCobCertificadoInfo
        Dim objinfo As New ParametroCobCertificadoInfo
        With objinfo
        ' With no current row, where EOF or BOF is true, a blank info comes back with every
        ' field at its default.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
        
			.Codigo_pcc = Me.Codigo_pcc 
			.EmprPcb_pcc = Me.EmprPcb_pcc 
			.NumPcb_pcc = Me.NumPcb_pcc 
			.DataValidade_pcc = Me.DataValidade_pcc 
			.Certificado_pcc = Me.Certificado_pcc 
            If Not Me.IsColumnNull("Senha_pcc") Then
			.Senha_pcc = Me.Senha_pcc 
            End If
			.Tipo_pcc = Me.Tipo_pcc 
			.DataCad_pcc = Me.DataCad_pcc 
			.UsrCad_pcc = Me.UsrCad_pcc 
		End If
        End With
        Return objinfo
    End Function
#End Region

	#Region "Parameters"
		''' <summary>
		''' Factory getters for the ADODB parameters, one per column, each giving a name with "@", a
		''' SQL type and a size. Sizes are 0 for fixed-width types, 25 for Senha_pcc, 8 for
		''' UsrCad_pcc and 2147483647, the largest Int32, for the Text column. Column names
		''' elsewhere come from these names with "@" removed, so a name change here also changes the
		''' INSERT column list and the join keys.
		''' </summary>
		<ComVisible(False)> Public class Parameters 
		
			Public Shared ReadOnly Property Codigo_pcc As UAUADODB.Parameter 
				Get
					' Called on every read, so each use gets the result of a new
					' CriaADODBAParameter call rather than a shared field.
					Return UAUADODBUtil.CriaADODBAParameter("@Codigo_pcc", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property EmprPcb_pcc As UAUADODB.Parameter 
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@EmprPcb_pcc", SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumPcb_pcc As UAUADODB.Parameter 
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumPcb_pcc", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DataValidade_pcc As UAUADODB.Parameter 
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataValidade_pcc", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Certificado_pcc As UAUADODB.Parameter 
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Certificado_pcc", SqlDbType.Text, 2147483647)
				End Get
			End Property

			Public Shared ReadOnly Property Senha_pcc As UAUADODB.Parameter 
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Senha_pcc", SqlDbType.VarChar, 25)
				End Get
			End Property

			Public Shared ReadOnly Property Tipo_pcc As UAUADODB.Parameter 
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Tipo_pcc", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DataCad_pcc As UAUADODB.Parameter 
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pcc", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property UsrCad_pcc As UAUADODB.Parameter 
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pcc", SqlDbType.VarChar, 8)
				End Get
			End Property


		End Class
	#End Region	

	#Region "ColumnNames"
    	''' <summary>
    	''' Offers the same column names as ColumnNames, but as read-only instance properties on a
    	''' class that the ComClass attribute exposes to COM. ColumnNamesCOM hands out this class.
    	''' </summary>
    	<Global.Microsoft.VisualBasic.ComClass()> Public Class ParametroCobCertificadoColumnNames 

			''' <summary>
			''' A public constructor with no parameters is required for a class marked with
			''' ComClass.
			''' </summary>
			Public Sub New()
				MyBase.New()
			End Sub

			Public ReadOnly Property Codigo_pcc() As String
				Get
					Return "Codigo_pcc"
				End Get
			End Property

			Public ReadOnly Property EmprPcb_pcc() As String
				Get
					Return "EmprPcb_pcc"
				End Get
			End Property

			Public ReadOnly Property NumPcb_pcc() As String
				Get
					Return "NumPcb_pcc"
				End Get
			End Property

			Public ReadOnly Property DataValidade_pcc() As String
				Get
					Return "DataValidade_pcc"
				End Get
			End Property

			Public ReadOnly Property Certificado_pcc() As String
				Get
					Return "Certificado_pcc"
				End Get
			End Property

			Public ReadOnly Property Senha_pcc() As String
				Get
					Return "Senha_pcc"
				End Get
			End Property

			Public ReadOnly Property Tipo_pcc() As String
				Get
					Return "Tipo_pcc"
				End Get
			End Property

			Public ReadOnly Property DataCad_pcc() As String
				Get
					Return "DataCad_pcc"
				End Get
			End Property

			Public ReadOnly Property UsrCad_pcc() As String
				Get
					Return "UsrCad_pcc"
				End Get
			End Property

		End Class

    ''' <summary>
    ''' Compile-time constants used by the where and aggregate tear-offs; each value equals the
    ''' matching Parameters name without "@".
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        
        Public Const Codigo_pcc As String =  "Codigo_pcc" 

        Public Const EmprPcb_pcc As String =  "EmprPcb_pcc" 

        Public Const NumPcb_pcc As String =  "NumPcb_pcc" 

        Public Const DataValidade_pcc As String =  "DataValidade_pcc" 

        Public Const Certificado_pcc As String =  "Certificado_pcc" 

        Public Const Senha_pcc As String =  "Senha_pcc" 

        Public Const Tipo_pcc As String =  "Tipo_pcc" 

        Public Const DataCad_pcc As String =  "DataCad_pcc" 

        Public Const UsrCad_pcc As String =  "UsrCad_pcc" 
    End Class
	#End Region	

#Region "Propriedades"
   
	''' <summary>
	''' Holds one ADODB Field reference per column. The typed properties pass each one, together
	''' with its column name, to MyBase.GetField whenever they read or write the row.
	''' </summary>
	Private Class MyFields
	
		Public Property Codigo_pcc() As UAUADODB.Field
			Get 
				Return _Codigo_pcc
			End Get
			Set
				_Codigo_pcc = Value
			End Set
		End Property
		Private _Codigo_pcc As UAUADODB.Field
		
		Public Property EmprPcb_pcc() As UAUADODB.Field
			Get 
				Return _EmprPcb_pcc
			End Get
			Set
				_EmprPcb_pcc = Value
			End Set
		End Property
		Private _EmprPcb_pcc As UAUADODB.Field
		
		Public Property NumPcb_pcc() As UAUADODB.Field
			Get 
				Return _NumPcb_pcc
			End Get
			Set
				_NumPcb_pcc = Value
			End Set
		End Property
		Private _NumPcb_pcc As UAUADODB.Field
		
		Public Property DataValidade_pcc() As UAUADODB.Field
			Get 
				Return _DataValidade_pcc
			End Get
			Set
				_DataValidade_pcc = Value
			End Set
		End Property
		Private _DataValidade_pcc As UAUADODB.Field
		
		Public Property Certificado_pcc() As UAUADODB.Field
			Get 
				Return _Certificado_pcc
			End Get
			Set
				_Certificado_pcc = Value
			End Set
		End Property
		Private _Certificado_pcc As UAUADODB.Field
		
		Public Property Senha_pcc() As UAUADODB.Field
			Get 
				Return _Senha_pcc
			End Get
			Set
				_Senha_pcc = Value
			End Set
		End Property
		Private _Senha_pcc As UAUADODB.Field
		
		Public Property Tipo_pcc() As UAUADODB.Field
			Get 
				Return _Tipo_pcc
			End Get
			Set
				_Tipo_pcc = Value
			End Set
		End Property
		Private _Tipo_pcc As UAUADODB.Field
		
		Public Property DataCad_pcc() As UAUADODB.Field
			Get 
				Return _DataCad_pcc
			End Get
			Set
				_DataCad_pcc = Value
			End Set
		End Property
		Private _DataCad_pcc As UAUADODB.Field
		
		Public Property UsrCad_pcc() As UAUADODB.Field
			Get 
				Return _UsrCad_pcc
			End Get
			Set
				_UsrCad_pcc = Value
			End Set
		End Property
		Private _UsrCad_pcc As UAUADODB.Field
		
	End Class
	
#End Region

	''' <summary>
	''' One field holder per entity, created with the entity and never replaced.
	''' </summary>
	Private fields As MyFields = new MyFields
	''' <summary>
	''' QuerySource supplies the table name for every generated statement, load and where
	''' registration in this class.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "ParametroCobCertificado"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row. The parameter list is Nothing because the statement has no placeholders,
	''' and the table name is not bracketed here, unlike in the other statements.
	''' </summary>
	Public function LoadAll() As Boolean
		
		Dim listParameters As System.Collections.Specialized.ListDictionary = nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row whose Codigo_pcc matches. The SQL is the text generated for the parameter
	''' list, then "SELECT * FROM [ParametroCobCertificado] WHERE ", then the base primary-key
	''' condition.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_pcc as Integer) As Boolean

		Dim listParameters As System.Collections.Specialized.ListDictionary = new System.Collections.Specialized.ListDictionary()
		Dim _whereSql As String = ""
		' The key of this entry is the ADODB parameter object itself; the value is the integer to
		' bind to it.
		listParameters.Add(_ParametroCobCertificado.Parameters.Codigo_pcc, Codigo_pcc)
		Dim strSQL as String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		' _whereSql is still empty at this point, so the WHERE clause gets its condition only from
		' the concatenation in the return statement. Moving the next assignment above this line
		' without removing that concatenation would put the condition in twice.
		strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _whereSql
		_whereSql = MyBase.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(strSQL & _whereSql, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function
				        
#Region "ColumnNames"
	''' <summary>
	''' Builds the COM-visible names object on first call and returns the same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ParametroCobCertificadoColumnNames
		If _columnNamesClass Is Nothing Then
			_columnNamesClass = new ParametroCobCertificadoColumnNames
		End If

		Return _columnNamesClass
	End Function

	Private _columnNamesClass As ParametroCobCertificadoColumnNames
#End Region	

#Region "Properties" 

    ''' <summary>
    ''' Reads and writes the current row only; each access goes through MyBase.GetField with the
    ''' cached Field and the column name.
    ''' </summary>
    Public Overridable Property Codigo_pcc As Integer
		Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Codigo_pcc, "Codigo_pcc"))
		End Get
		Set 
			MyBase.SetInteger(MyBase.GetField(fields.Codigo_pcc, "Codigo_pcc"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps the column to a Short, matching the SmallInt type of its parameter.
	''' </summary>
	Public Overridable Property EmprPcb_pcc As Short
		Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmprPcb_pcc, "EmprPcb_pcc"))
		End Get
		Set 
			MyBase.SetShort(MyBase.GetField(fields.EmprPcb_pcc, "EmprPcb_pcc"), Value)
		End Set
	End Property

	Public Overridable Property NumPcb_pcc As Integer
		Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPcb_pcc, "NumPcb_pcc"))
		End Get
		Set 
			MyBase.SetInteger(MyBase.GetField(fields.NumPcb_pcc, "NumPcb_pcc"), Value)
		End Set
	End Property

	Public Overridable Property DataValidade_pcc As DateTime
		Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataValidade_pcc, "DataValidade_pcc"))
		End Get
		Set 
			MyBase.SetDateTime(MyBase.GetField(fields.DataValidade_pcc, "DataValidade_pcc"), Value)
		End Set
	End Property

	''' <summary>
	''' Holds the Text column's value; ValidaDadosNotNull rejects Nothing here before an insert or
	''' alter.
	''' </summary>
	Public Overridable Property Certificado_pcc As String
		Get
            Return MyBase.GetString(MyBase.GetField(fields.Certificado_pcc, "Certificado_pcc"))
		End Get
		Set 
			MyBase.SetString(MyBase.GetField(fields.Certificado_pcc, "Certificado_pcc"), Value)
		End Set
	End Property

	''' <summary>
	''' The only column that GetInfoData and AddNew check for null before reading or writing.
	''' </summary>
	Public Overridable Property Senha_pcc As String
		Get
            Return MyBase.GetString(MyBase.GetField(fields.Senha_pcc, "Senha_pcc"))
		End Get
		Set 
			MyBase.SetString(MyBase.GetField(fields.Senha_pcc, "Senha_pcc"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps the TinyInt column to a Byte.
	''' </summary>
	Public Overridable Property Tipo_pcc As Byte
		Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_pcc, "Tipo_pcc"))
		End Get
		Set 
			MyBase.SetByte(MyBase.GetField(fields.Tipo_pcc, "Tipo_pcc"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_pcc As DateTime
		Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pcc, "DataCad_pcc"))
		End Get
		Set 
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pcc, "DataCad_pcc"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_pcc As String
		Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pcc, "UsrCad_pcc"))
		End Get
		Set 
			MyBase.SetString(MyBase.GetField(fields.UsrCad_pcc, "UsrCad_pcc"), Value)
		End Set
	End Property


#End Region  

#Region "String Properties" 

    ''' <summary>
    ''' An empty string stands for a null column in both directions: the getter returns "" for a
    ''' null, and the setter stores null for "". Because VB's string = treats Nothing as empty,
    ''' assigning Nothing stores null too. Any other text goes through SetIntegerAsString and then
    ''' the typed setter.
    ''' </summary>
    Public Overridable Property s_Codigo_pcc As String
		Get
			If Me.IsColumnNull("Codigo_pcc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Codigo_pcc, "Codigo_pcc"))
			End If
		End Get
		Set
			If String.Empty = value Then
                    MyBase.SetColumnNull("Codigo_pcc")
			Else
				' Conversion uses this entity's SetIntegerAsString, so a value that cannot be
				' converted fails there, before the column is touched.
				Me.Codigo_pcc = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-means-null rule, with the text parsed as a Short on the way in.
	''' </summary>
	Public Overridable Property s_EmprPcb_pcc As String
		Get
			If Me.IsColumnNull("EmprPcb_pcc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmprPcb_pcc, "EmprPcb_pcc"))
			End If
		End Get
		Set
			If String.Empty = value Then
                    MyBase.SetColumnNull("EmprPcb_pcc")
			Else
				Me.EmprPcb_pcc = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPcb_pcc As String
		Get
			If Me.IsColumnNull("NumPcb_pcc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPcb_pcc, "NumPcb_pcc"))
			End If
		End Get
		Set
			If String.Empty = value Then
                    MyBase.SetColumnNull("NumPcb_pcc")
			Else
				Me.NumPcb_pcc = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' A date read back through this property comes from GetDateTimeAsString, and "" on the way in
	''' clears the date to null instead of setting a default date.
	''' </summary>
	Public Overridable Property s_DataValidade_pcc As String
		Get
			If Me.IsColumnNull("DataValidade_pcc") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataValidade_pcc, "DataValidade_pcc"))
			End If
		End Get
		Set
			If String.Empty = value Then
                    MyBase.SetColumnNull("DataValidade_pcc")
			Else
				Me.DataValidade_pcc = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns the rule makes an empty value impossible to store: setting "" writes
	''' null, and a null reads back as "".
	''' </summary>
	Public Overridable Property s_Certificado_pcc As String
		Get
			If Me.IsColumnNull("Certificado_pcc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Certificado_pcc, "Certificado_pcc"))
			End If
		End Get
		Set
			If String.Empty = value Then
                    MyBase.SetColumnNull("Certificado_pcc")
			Else
				Me.Certificado_pcc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Setting "" stores a null password, which GetInfoData then leaves at the info's default.
	''' </summary>
	Public Overridable Property s_Senha_pcc As String
		Get
			If Me.IsColumnNull("Senha_pcc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Senha_pcc, "Senha_pcc"))
			End If
		End Get
		Set
			If String.Empty = value Then
                    MyBase.SetColumnNull("Senha_pcc")
			Else
				Me.Senha_pcc = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text is converted with SetByteAsString before reaching the Byte setter, and an empty string
	''' stores null.
	''' </summary>
	Public Overridable Property s_Tipo_pcc As String
		Get
			If Me.IsColumnNull("Tipo_pcc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_pcc, "Tipo_pcc"))
			End If
		End Get
		Set
			If String.Empty = value Then
                    MyBase.SetColumnNull("Tipo_pcc")
			Else
				Me.Tipo_pcc = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' As with DataValidade_pcc, an empty string stores null, not a default date.
	''' </summary>
	Public Overridable Property s_DataCad_pcc As String
		Get
			If Me.IsColumnNull("DataCad_pcc") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pcc, "DataCad_pcc"))
			End If
		End Get
		Set
			If String.Empty = value Then
                    MyBase.SetColumnNull("DataCad_pcc")
			Else
				Me.DataCad_pcc = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' An empty or Nothing user name is stored as null, which ValidaDadosNotNull would reject if it
	''' reached the info object as Nothing.
	''' </summary>
	Public Overridable Property s_UsrCad_pcc As String
		Get
			If Me.IsColumnNull("UsrCad_pcc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pcc, "UsrCad_pcc"))
			End If
		End Get
		Set
			If String.Empty = value Then
                    MyBase.SetColumnNull("UsrCad_pcc")
			Else
				Me.UsrCad_pcc = Me.SetStringAsString(value)
			End If
		End Set
	End Property


#End Region

End Class
