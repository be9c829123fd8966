' Maps the Entrega table onto an SqlClientEntity. Typed and string properties read and write its
' nine columns, and the overridden command builders produce the INSERT, UPDATE and DELETE text for
' the base class. Queries are assembled through nested helpers: Where, Aggregate and Joins hand
' out parameter or condition objects, register them on the base Query, and cache them per column
' until the matching reset. ColumnNames and Parameters are the shared source of column names and
' typed parameters for all of these, so a column change must reach both. The EntregaInfo methods
' at the end copy values between the loaded rows and a plain info object, locating rows by the
' five-column primary key.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

Public MustInherit Class _Entrega
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot and the column name to
    ''' MyBase.GetField, so the plain and the s_ accessors of a column share the same slot.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource names the table in every SQL string built here (LoadAll, LoadByPrimaryKey,
        ' INSERT, DELETE). It is also the source passed with each where parameter, so changing it
        ' retargets all of them together.
        Me.QuerySource = "Entrega"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions for the owning entity. Each column has two routes. TearOff.X adds a
    ''' fresh equality parameter to the entity's Query on every read. The plain X property reads
    ''' through TearOff once and then returns the same cached parameter, so repeated reads of
    ''' Where.X register one condition until WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' The tear-off helper is created on first use and kept, so every tear-off read
                ' goes through one helper bound to this clause.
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
	
	
		Public ReadOnly Property Empresa_ent() As WhereParameter
			Get
				' Each read builds a new equality parameter from the shared column name and typed
				' parameter, then registers it under the entity's QuerySource. Reading this
				' property twice therefore calls AddWhereParemeter twice, with two separate
				' objects.
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_ent, Parameters.Empresa_ent, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property NumCot_ent() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumCot_ent, Parameters.NumCot_ent, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property CondPag_ent() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CondPag_ent, Parameters.CondPag_ent, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property CodForn_ent() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodForn_ent, Parameters.CodForn_ent, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property Num_ent() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_ent, Parameters.Num_ent, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property TipoComent_ent() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoComent_ent, Parameters.TipoComent_ent, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property DataEntrega_ent() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataEntrega_ent, Parameters.DataEntrega_ent, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property UsrCad_ent() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ent, Parameters.UsrCad_ent, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property DataCad_ent() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_ent, Parameters.DataCad_ent, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property


		''' <summary>
		''' Gives the tear-off access to the owning clause's _entity, and through it to Query and
		''' QuerySource.
		''' </summary>
		Private _clause As WhereClause
	End Class
#End Region	

		Public ReadOnly Property Empresa_ent() As WhereParameter 
			Get
				' The first tear-off result is kept, so the Query receives this column's condition
				' once however often the property is read. WhereClauseReset empties the cache.
				If _Empresa_ent_W Is Nothing Then
					_Empresa_ent_W = TearOff.Empresa_ent
				End If
				Return _Empresa_ent_W
			End Get
		End Property

		Public ReadOnly Property NumCot_ent() As WhereParameter 
			Get
				If _NumCot_ent_W Is Nothing Then
					_NumCot_ent_W = TearOff.NumCot_ent
				End If
				Return _NumCot_ent_W
			End Get
		End Property

		Public ReadOnly Property CondPag_ent() As WhereParameter 
			Get
				If _CondPag_ent_W Is Nothing Then
					_CondPag_ent_W = TearOff.CondPag_ent
				End If
				Return _CondPag_ent_W
			End Get
		End Property

		Public ReadOnly Property CodForn_ent() As WhereParameter 
			Get
				If _CodForn_ent_W Is Nothing Then
					_CodForn_ent_W = TearOff.CodForn_ent
				End If
				Return _CodForn_ent_W
			End Get
		End Property

		Public ReadOnly Property Num_ent() As WhereParameter 
			Get
				If _Num_ent_W Is Nothing Then
					_Num_ent_W = TearOff.Num_ent
				End If
				Return _Num_ent_W
			End Get
		End Property

		Public ReadOnly Property TipoComent_ent() As WhereParameter 
			Get
				If _TipoComent_ent_W Is Nothing Then
					_TipoComent_ent_W = TearOff.TipoComent_ent
				End If
				Return _TipoComent_ent_W
			End Get
		End Property

		Public ReadOnly Property DataEntrega_ent() As WhereParameter 
			Get
				If _DataEntrega_ent_W Is Nothing Then
					_DataEntrega_ent_W = TearOff.DataEntrega_ent
				End If
				Return _DataEntrega_ent_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ent() As WhereParameter 
			Get
				If _UsrCad_ent_W Is Nothing Then
					_UsrCad_ent_W = TearOff.UsrCad_ent
				End If
				Return _UsrCad_ent_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ent() As WhereParameter 
			Get
				If _DataCad_ent_W Is Nothing Then
					_DataCad_ent_W = TearOff.DataCad_ent
				End If
				Return _DataCad_ent_W
			End Get
		End Property

		''' <summary>
		''' One cache per column. Each is filled on the first read of the matching property, and all
		''' are cleared together in WhereClauseReset.
		''' </summary>
		Private _Empresa_ent_W As WhereParameter = Nothing
		Private _NumCot_ent_W As WhereParameter = Nothing
		Private _CondPag_ent_W As WhereParameter = Nothing
		Private _CodForn_ent_W As WhereParameter = Nothing
		Private _Num_ent_W As WhereParameter = Nothing
		Private _TipoComent_ent_W As WhereParameter = Nothing
		Private _DataEntrega_ent_W As WhereParameter = Nothing
		Private _UsrCad_ent_W As WhereParameter = Nothing
		Private _DataCad_ent_W As WhereParameter = Nothing

			''' <summary>
			''' Both halves of this reset are needed. Flushing the Query alone would leave these
			''' caches holding parameters that are no longer in the query, and the next property
			''' read would return one without registering it again. Clearing only the caches would
			''' leave the old conditions in the query beside the new ones.
			''' </summary>
			Public Sub WhereClauseReset()

			_Empresa_ent_W = Nothing
			_NumCot_ent_W = Nothing
			_CondPag_ent_W = Nothing
			_CodForn_ent_W = Nothing
			_Num_ent_W = Nothing
			_TipoComent_ent_W = Nothing
			_DataEntrega_ent_W = Nothing
			_UsrCad_ent_W = Nothing
			_DataCad_ent_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		''' <summary>
		''' The entity whose Query receives the conditions. It is set once in the constructor and
		''' read by the tear-off through _clause.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	


    Public ReadOnly Property Where() As WhereClause
		Get
			' One WhereClause per entity, created on first access and reused, so its column caches
			' persist across reads until WhereClauseReset.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	   		Return _whereClause
		End Get
	End Property
	
	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. TearOff.X registers a new AggregateParameter for the
    ''' column on every read, and the plain X properties cache the first one until
    ''' AggregateClauseReset.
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

#Region "AggregateParameter TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property Empresa_ent() As AggregateParameter
			Get
				' Unlike the where tear-off, no operand is given here, and AddAggregateParameter
				' takes no query source.
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ent, Parameters.Empresa_ent)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property NumCot_ent() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_ent, Parameters.NumCot_ent)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property CondPag_ent() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CondPag_ent, Parameters.CondPag_ent)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property CodForn_ent() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_ent, Parameters.CodForn_ent)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property Num_ent() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_ent, Parameters.Num_ent)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property TipoComent_ent() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoComent_ent, Parameters.TipoComent_ent)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property DataEntrega_ent() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataEntrega_ent, Parameters.DataEntrega_ent)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property UsrCad_ent() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ent, Parameters.UsrCad_ent)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property DataCad_ent() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ent, Parameters.DataCad_ent)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property


		Private _clause As AggregateClause
	End Class
#End Region	

		Public ReadOnly Property Empresa_ent() As AggregateParameter 
			Get
				' Kept after the first read, so Aggregate.Empresa_ent registers one aggregate
				' parameter per reset cycle.
				If _Empresa_ent_W Is Nothing Then
					_Empresa_ent_W = TearOff.Empresa_ent
				End If
				Return _Empresa_ent_W
			End Get
		End Property

		Public ReadOnly Property NumCot_ent() As AggregateParameter 
			Get
				If _NumCot_ent_W Is Nothing Then
					_NumCot_ent_W = TearOff.NumCot_ent
				End If
				Return _NumCot_ent_W
			End Get
		End Property

		Public ReadOnly Property CondPag_ent() As AggregateParameter 
			Get
				If _CondPag_ent_W Is Nothing Then
					_CondPag_ent_W = TearOff.CondPag_ent
				End If
				Return _CondPag_ent_W
			End Get
		End Property

		Public ReadOnly Property CodForn_ent() As AggregateParameter 
			Get
				If _CodForn_ent_W Is Nothing Then
					_CodForn_ent_W = TearOff.CodForn_ent
				End If
				Return _CodForn_ent_W
			End Get
		End Property

		Public ReadOnly Property Num_ent() As AggregateParameter 
			Get
				If _Num_ent_W Is Nothing Then
					_Num_ent_W = TearOff.Num_ent
				End If
				Return _Num_ent_W
			End Get
		End Property

		Public ReadOnly Property TipoComent_ent() As AggregateParameter 
			Get
				If _TipoComent_ent_W Is Nothing Then
					_TipoComent_ent_W = TearOff.TipoComent_ent
				End If
				Return _TipoComent_ent_W
			End Get
		End Property

		Public ReadOnly Property DataEntrega_ent() As AggregateParameter 
			Get
				If _DataEntrega_ent_W Is Nothing Then
					_DataEntrega_ent_W = TearOff.DataEntrega_ent
				End If
				Return _DataEntrega_ent_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ent() As AggregateParameter 
			Get
				If _UsrCad_ent_W Is Nothing Then
					_UsrCad_ent_W = TearOff.UsrCad_ent
				End If
				Return _UsrCad_ent_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ent() As AggregateParameter 
			Get
				If _DataCad_ent_W Is Nothing Then
					_DataCad_ent_W = TearOff.DataCad_ent
				End If
				Return _DataCad_ent_W
			End Get
		End Property

		Private _Empresa_ent_W As AggregateParameter = Nothing
		Private _NumCot_ent_W As AggregateParameter = Nothing
		Private _CondPag_ent_W As AggregateParameter = Nothing
		Private _CodForn_ent_W As AggregateParameter = Nothing
		Private _Num_ent_W As AggregateParameter = Nothing
		Private _TipoComent_ent_W As AggregateParameter = Nothing
		Private _DataEntrega_ent_W As AggregateParameter = Nothing
		Private _UsrCad_ent_W As AggregateParameter = Nothing
		Private _DataCad_ent_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the column caches and flushes the Query's aggregate list in one step, for the
		''' same reason as WhereClauseReset. A cached parameter must never be returned once it has
		''' left the query.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_ent_W = Nothing
		_NumCot_ent_W = Nothing
		_CondPag_ent_W = Nothing
		_CodForn_ent_W = Nothing
		_Num_ent_W = Nothing
		_TipoComent_ent_W = Nothing
		_DataEntrega_ent_W = Nothing
		_UsrCad_ent_W = Nothing
		_DataCad_ent_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	


    Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Created on first access and kept for the entity's lifetime.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	   		Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Dynamic Query Joins"
	
	''' <summary>
	''' Wraps one JoinParameter from the joins list and builds ON conditions for it. Conditions live
	''' in the JoinParameter's JoinConditions dictionary, keyed by column text. A second request for
	''' the same column returns the existing condition instead of adding another.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

#Region "JoinClause JoinParameter TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class TearOffJoinParameter

		''' <summary>
		''' Despite its name, _clause here is the JoinParameter itself, not a JoinClause, so lookups
		''' go straight to its JoinConditions dictionary.
		''' </summary>
		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property Empresa_ent() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				' The bare column name is looked up first. Only when it is absent is a new
				' equality condition created, tagged with the literal table name Entrega, and
				' added. For example, the first read of Empresa_ent adds the key "Empresa_ent",
				' and a second read finds that key and returns the stored condition.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ent) Then
					joinCond = Me._clause.JoinConditions(ColumnNames.Empresa_ent)
				Else
					joinCond = New JoinCondition(ColumnNames.Empresa_ent, Parameters.Empresa_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrega")
					Me._clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property 

		Public ReadOnly Property NumCot_ent() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCot_ent) Then
					joinCond = Me._clause.JoinConditions(ColumnNames.NumCot_ent)
				Else
					joinCond = New JoinCondition(ColumnNames.NumCot_ent, Parameters.NumCot_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrega")
					Me._clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property 

		Public ReadOnly Property CondPag_ent() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CondPag_ent) Then
					joinCond = Me._clause.JoinConditions(ColumnNames.CondPag_ent)
				Else
					joinCond = New JoinCondition(ColumnNames.CondPag_ent, Parameters.CondPag_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrega")
					Me._clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property 

		Public ReadOnly Property CodForn_ent() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodForn_ent) Then
					joinCond = Me._clause.JoinConditions(ColumnNames.CodForn_ent)
				Else
					joinCond = New JoinCondition(ColumnNames.CodForn_ent, Parameters.CodForn_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrega")
					Me._clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property 

		Public ReadOnly Property Num_ent() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ent) Then
					joinCond = Me._clause.JoinConditions(ColumnNames.Num_ent)
				Else
					joinCond = New JoinCondition(ColumnNames.Num_ent, Parameters.Num_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrega")
					Me._clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property 

		Public ReadOnly Property TipoComent_ent() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoComent_ent) Then
					joinCond = Me._clause.JoinConditions(ColumnNames.TipoComent_ent)
				Else
					joinCond = New JoinCondition(ColumnNames.TipoComent_ent, Parameters.TipoComent_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrega")
					Me._clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property 

		Public ReadOnly Property DataEntrega_ent() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataEntrega_ent) Then
					joinCond = Me._clause.JoinConditions(ColumnNames.DataEntrega_ent)
				Else
					joinCond = New JoinCondition(ColumnNames.DataEntrega_ent, Parameters.DataEntrega_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrega")
					Me._clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property 

		Public ReadOnly Property UsrCad_ent() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ent) Then
					joinCond = Me._clause.JoinConditions(ColumnNames.UsrCad_ent)
				Else
					joinCond = New JoinCondition(ColumnNames.UsrCad_ent, Parameters.UsrCad_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrega")
					Me._clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property 

		Public ReadOnly Property DataCad_ent() As JoinCondition
			Get
				Dim joinCond As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ent) Then
					joinCond = Me._clause.JoinConditions(ColumnNames.DataCad_ent)
				Else
					joinCond = New JoinCondition(ColumnNames.DataCad_ent, Parameters.DataCad_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrega")
					Me._clause.AddJoinCondition(joinCond)
				End If
				Return joinCond
			End Get
		End Property 


		Private _clause As JoinParameter
	End Class
#End Region	

        Public ReadOnly Property Empresa_ent() As JoinCondition 
			Get
				' This cache lives only as long as this JoinClause instance. JoinsProxy builds a
				' new JoinClause on each indexer read, so reuse across reads comes from the
				' dictionary lookup in the tear-off.
				If _Empresa_ent_J Is Nothing Then
					_Empresa_ent_J = TearOff.Empresa_ent
				End If
				Return _Empresa_ent_J
			End Get
		End Property

        Public ReadOnly Property NumCot_ent() As JoinCondition 
			Get
				If _NumCot_ent_J Is Nothing Then
					_NumCot_ent_J = TearOff.NumCot_ent
				End If
				Return _NumCot_ent_J
			End Get
		End Property

        Public ReadOnly Property CondPag_ent() As JoinCondition 
			Get
				If _CondPag_ent_J Is Nothing Then
					_CondPag_ent_J = TearOff.CondPag_ent
				End If
				Return _CondPag_ent_J
			End Get
		End Property

        Public ReadOnly Property CodForn_ent() As JoinCondition 
			Get
				If _CodForn_ent_J Is Nothing Then
					_CodForn_ent_J = TearOff.CodForn_ent
				End If
				Return _CodForn_ent_J
			End Get
		End Property

        Public ReadOnly Property Num_ent() As JoinCondition 
			Get
				If _Num_ent_J Is Nothing Then
					_Num_ent_J = TearOff.Num_ent
				End If
				Return _Num_ent_J
			End Get
		End Property

        Public ReadOnly Property TipoComent_ent() As JoinCondition 
			Get
				If _TipoComent_ent_J Is Nothing Then
					_TipoComent_ent_J = TearOff.TipoComent_ent
				End If
				Return _TipoComent_ent_J
			End Get
		End Property

        Public ReadOnly Property DataEntrega_ent() As JoinCondition 
			Get
				If _DataEntrega_ent_J Is Nothing Then
					_DataEntrega_ent_J = TearOff.DataEntrega_ent
				End If
				Return _DataEntrega_ent_J
			End Get
		End Property

        Public ReadOnly Property UsrCad_ent() As JoinCondition 
			Get
				If _UsrCad_ent_J Is Nothing Then
					_UsrCad_ent_J = TearOff.UsrCad_ent
				End If
				Return _UsrCad_ent_J
			End Get
		End Property

        Public ReadOnly Property DataCad_ent() As JoinCondition 
			Get
				If _DataCad_ent_J Is Nothing Then
					_DataCad_ent_J = TearOff.DataCad_ent
				End If
				Return _DataCad_ent_J
			End Get
		End Property

		''' <summary>
		''' Cleared by ClearJoinConditions together with the dictionary they point into.
		''' </summary>
		Private _Empresa_ent_J As JoinCondition = Nothing
		Private _NumCot_ent_J As JoinCondition = Nothing
		Private _CondPag_ent_J As JoinCondition = Nothing
		Private _CodForn_ent_J As JoinCondition = Nothing
		Private _Num_ent_J As JoinCondition = Nothing
		Private _TipoComent_ent_J As JoinCondition = Nothing
		Private _DataEntrega_ent_J As JoinCondition = Nothing
		Private _UsrCad_ent_J As JoinCondition = Nothing
		Private _DataCad_ent_J As JoinCondition = Nothing

    
        Public Sub New(ByVal JParameter As JoinParameter)
            ' The wrapped JoinParameter is the only state shared with the query, and every member
            ' here works through it.
            _joinparameter = JParameter
        End Sub
        
        Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' Built from the JoinParameter rather than from this JoinClause, so any
					' JoinClause wrapping the same JoinParameter finds the same conditions.
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Forwards to the JoinParameter, which keeps the columns taken from the joined table.
            ' ClearResultColumn below empties that list.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' Empties the dictionary and every cached condition together. If the caches survived,
            ' the next property read would return a condition that is no longer in JoinConditions,
            ' and it would not take part in the join.
            _joinparameter.JoinConditions.Clear()
            _Empresa_ent_J = Nothing
            _NumCot_ent_J = Nothing
            _CondPag_ent_J = Nothing
            _CodForn_ent_J = Nothing
            _Num_ent_J = Nothing
            _TipoComent_ent_J = Nothing
            _DataEntrega_ent_J = Nothing
            _UsrCad_ent_J = Nothing
            _DataCad_ent_J = Nothing
        End Sub
		
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JoinCondition As JoinCondition
            Dim colName As String

            If (FromJoinClause Is Nothing) Then
                colName = ColumnParameter.Name.Replace("@", "")
            Else
                colName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' An existing condition under this key is returned unchanged. The Operand argument
            ' therefore only takes effect when the condition is first created.
            If (_joinparameter.JoinConditions.ContainsKey(colName)) Then
                JoinCondition = _joinparameter.JoinConditions(colName)
            Else
                ' Unlike the tear-off properties, the last constructor argument here is Nothing
                ' rather than "Entrega".
                JoinCondition = New JoinCondition(colName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JoinCondition)
            End If
            Return JoinCondition
        End Function
        

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Exposes the base joins list by alias. Each indexer read wraps the stored JoinParameter in a
    ''' new JoinClause, and an alias that is not in the list yields Nothing, so callers must check
    ''' the result before using it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    Item = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Item = Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
	''' Dynamic Query Joins
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created once and handed to the Query in the same step, so the Query and
			' this entity share one joins list. Later reads return the proxy without registering
			' it again.
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return (_joins)
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing
	
#End Region

#Region "Class Method ColumnNamesCOM"
	''' <summary>
	''' COM-visible mirror of the ColumnNames constants, which are hidden from COM. Each property
	''' returns the matching constant.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class EntregaColumnNames

        Public ReadOnly Property Empresa_ent() As String
            Get
                Return ColumnNames.Empresa_ent
            End Get
        End Property

        Public ReadOnly Property NumCot_ent() As String
            Get
                Return ColumnNames.NumCot_ent
            End Get
        End Property

        Public ReadOnly Property CondPag_ent() As String
            Get
                Return ColumnNames.CondPag_ent
            End Get
        End Property

        Public ReadOnly Property CodForn_ent() As String
            Get
                Return ColumnNames.CodForn_ent
            End Get
        End Property

        Public ReadOnly Property Num_ent() As String
            Get
                Return ColumnNames.Num_ent
            End Get
        End Property

        Public ReadOnly Property TipoComent_ent() As String
            Get
                Return ColumnNames.TipoComent_ent
            End Get
        End Property

        Public ReadOnly Property DataEntrega_ent() As String
            Get
                Return ColumnNames.DataEntrega_ent
            End Get
        End Property

        Public ReadOnly Property UsrCad_ent() As String
            Get
                Return ColumnNames.UsrCad_ent
            End Get
        End Property

        Public ReadOnly Property DataCad_ent() As String
            Get
                Return ColumnNames.DataCad_ent
            End Get
        End Property

	End Class
	Private qo As EntregaColumnNames = Nothing
	Public Overloads Function ColumnNamesCOM() As EntregaColumnNames
		' One EntregaColumnNames per entity, built on the first call and returned thereafter.
		If (qo Is Nothing) Then
			qo = New EntregaColumnNames()
		End If
		Return qo
	End Function	

#End Region

#Region "Predefined SQL Enumerations"
	
	#Region "Parameters Class"
    ''' <summary>
    ''' Typed parameter factory for every column. Nothing is cached: each read calls
    ''' CriaADODBAParameter again, so each command built below receives the result of a separate
    ''' call. Types pair with the property types: SmallInt with Short, TinyInt with Byte, Int with
    ''' Integer, DateTime with DateTime, and VarChar of size 8 with String.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters
   
        Public Shared ReadOnly Property Empresa_ent As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the fixed-size types. Only UsrCad_ent carries a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ent", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCot_ent As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCot_ent", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CondPag_ent As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CondPag_ent", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodForn_ent As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodForn_ent", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_ent As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ent", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoComent_ent As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoComent_ent", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataEntrega_ent As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataEntrega_ent", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ent As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ent", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ent As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ent", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class	
    #End Region	

    #Region "ColumnNames Class"
    ''' <summary>
    ''' Column names shared by the where, aggregate and join builders, the field lookups and
    ''' GetPrimaryKeyFields. Each parameter name in Parameters is one of these with an @ prefix, and
    ''' GetInsertCommand depends on that when it strips the @ to recover column names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
        
        Public Const Empresa_ent As String = "Empresa_ent"
        Public Const NumCot_ent As String = "NumCot_ent"
        Public Const CondPag_ent As String = "CondPag_ent"
        Public Const CodForn_ent As String = "CodForn_ent"
        Public Const Num_ent As String = "Num_ent"
        Public Const TipoComent_ent As String = "TipoComent_ent"
        Public Const DataEntrega_ent As String = "DataEntrega_ent"
        Public Const UsrCad_ent As String = "UsrCad_ent"
        Public Const DataCad_ent As String = "DataCad_ent"

    End Class	
    #End Region	

    Private Class MyFields
        Public Property Empresa_ent As UAUADODB.Field
        Public Property NumCot_ent As UAUADODB.Field
        Public Property CondPag_ent As UAUADODB.Field
        Public Property CodForn_ent As UAUADODB.Field
        Public Property Num_ent As UAUADODB.Field
        Public Property TipoComent_ent As UAUADODB.Field
        Public Property DataEntrega_ent As UAUADODB.Field
        Public Property UsrCad_ent As UAUADODB.Field
        Public Property DataCad_ent As UAUADODB.Field
    End Class
	
	''' <summary>
	''' Overloads Overrides keeps the parameterless base AddNew available beside the EntregaInfo
	''' overload below. It adds nothing of its own.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
	
		' Nothing is passed as the parameter list because this SELECT has no placeholders. The
		' Boolean result comes straight from LoadFromSql.
		Dim paramList As ListDictionary = Nothing
		
    
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The arguments arrive in the alphabetical order of GetPrimaryKeyFields. paramList, however,
	''' is filled in column order (Empresa_ent, NumCot_ent, CondPag_ent, CodForn_ent, Num_ent), and
	''' each entry pairs a named parameter with its value.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodForn_ent As Integer, CondPag_ent As Byte, Empresa_ent As Short, NumCot_ent As Integer, Num_ent As Integer) As Boolean

		Dim paramList As ListDictionary = New ListDictionary()
		Dim whereSql As String = ""
		
		paramList.Add(Parameters.Empresa_ent, Empresa_ent)
		paramList.Add(Parameters.NumCot_ent, NumCot_ent)
		paramList.Add(Parameters.CondPag_ent, CondPag_ent)
		paramList.Add(Parameters.CodForn_ent, CodForn_ent)
		paramList.Add(Parameters.Num_ent, Num_ent)

    ' At this point sqlAni ends in "WHERE " because whereSql is still empty. The primary-key
    ' condition from GetWherePrimaryKey is appended only in the final LoadFromSql call, giving the
    ' declarations, then the SELECT, then that condition.
    Dim sqlAni As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
    sqlAni &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
    whereSql = MyBase.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(sqlAni & whereSql, paramList, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

    

#Region "Properties"
	''' <summary>
	''' Every typed property reads and writes through MyBase.GetField with this column's slot and
	''' name. A Short holds -32768 through 32767, matching the SmallInt parameter.
	''' </summary>
	Public Overridable Property Empresa_ent As Short
		Get	
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ent, ColumnNames.Empresa_ent))
		End Get
		Set
            MyBase.SetShort(MyBase.GetField(fields.Empresa_ent, ColumnNames.Empresa_ent), value)
		End Set
	End Property

	Public Overridable Property NumCot_ent As Integer
		Get	
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_ent, ColumnNames.NumCot_ent))
		End Get
		Set
            MyBase.SetInteger(MyBase.GetField(fields.NumCot_ent, ColumnNames.NumCot_ent), value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter, so only 0 through 255 fit. The s_CondPag_ent setter
	''' converts text through SetByteAsString before assigning here.
	''' </summary>
	Public Overridable Property CondPag_ent As Byte
		Get	
			Return MyBase.GetByte(MyBase.GetField(fields.CondPag_ent, ColumnNames.CondPag_ent))
		End Get
		Set
            MyBase.SetByte(MyBase.GetField(fields.CondPag_ent, ColumnNames.CondPag_ent), value)
		End Set
	End Property

	Public Overridable Property CodForn_ent As Integer
		Get	
			Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_ent, ColumnNames.CodForn_ent))
		End Get
		Set
            MyBase.SetInteger(MyBase.GetField(fields.CodForn_ent, ColumnNames.CodForn_ent), value)
		End Set
	End Property

	Public Overridable Property Num_ent As Integer
		Get	
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_ent, ColumnNames.Num_ent))
		End Get
		Set
            MyBase.SetInteger(MyBase.GetField(fields.Num_ent, ColumnNames.Num_ent), value)
		End Set
	End Property

	Public Overridable Property TipoComent_ent As Byte
		Get	
			Return MyBase.GetByte(MyBase.GetField(fields.TipoComent_ent, ColumnNames.TipoComent_ent))
		End Get
		Set
            MyBase.SetByte(MyBase.GetField(fields.TipoComent_ent, ColumnNames.TipoComent_ent), value)
		End Set
	End Property

	Public Overridable Property DataEntrega_ent As DateTime
		Get	
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataEntrega_ent, ColumnNames.DataEntrega_ent))
		End Get
		Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataEntrega_ent, ColumnNames.DataEntrega_ent), value)
		End Set
	End Property

	''' <summary>
	''' Pairs with the VarChar parameter of size 8.
	''' </summary>
	Public Overridable Property UsrCad_ent As String
		Get	
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ent, ColumnNames.UsrCad_ent))
		End Get
		Set
            MyBase.SetString(MyBase.GetField(fields.UsrCad_ent, ColumnNames.UsrCad_ent), value)
		End Set
	End Property

	Public Overridable Property DataCad_ent As DateTime
		Get	
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ent, ColumnNames.DataCad_ent))
		End Get
		Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ent, ColumnNames.DataCad_ent), value)
		End Set
	End Property

#End Region	

#Region "String Properties" 

	''' <summary>
	''' String form of the column. A NULL column reads as String.Empty. Writing String.Empty sets
	''' the column NULL, and so does Nothing, since Visual Basic's = treats it as equal to the empty
	''' string. Any other text is converted by SetShortAsString and stored through the typed
	''' property, so through this property an empty value and NULL cannot be told apart.
	''' </summary>
	Public Overridable Property s_Empresa_ent As String
		Get
			If (Me.IsColumnNull(ColumnNames.Empresa_ent)) Then
			Return String.Empty
			Else
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ent, ColumnNames.Empresa_ent))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.Empresa_ent)
			Else
                Me.Empresa_ent = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCot_ent As String
		Get
			If (Me.IsColumnNull(ColumnNames.NumCot_ent)) Then
			Return String.Empty
			Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_ent, ColumnNames.NumCot_ent))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.NumCot_ent)
			Else
                Me.NumCot_ent = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CondPag_ent As String
		Get
			If (Me.IsColumnNull(ColumnNames.CondPag_ent)) Then
			Return String.Empty
			Else
            Return MyBase.GetByteAsString(MyBase.GetField(fields.CondPag_ent, ColumnNames.CondPag_ent))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CondPag_ent)
			Else
                Me.CondPag_ent = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodForn_ent As String
		Get
			If (Me.IsColumnNull(ColumnNames.CodForn_ent)) Then
			Return String.Empty
			Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_ent, ColumnNames.CodForn_ent))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.CodForn_ent)
			Else
                Me.CodForn_ent = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_ent As String
		Get
			If (Me.IsColumnNull(ColumnNames.Num_ent)) Then
			Return String.Empty
			Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ent, ColumnNames.Num_ent))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.Num_ent)
			Else
                Me.Num_ent = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoComent_ent As String
		Get
			If (Me.IsColumnNull(ColumnNames.TipoComent_ent)) Then
			Return String.Empty
			Else
            Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoComent_ent, ColumnNames.TipoComent_ent))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.TipoComent_ent)
			Else
                Me.TipoComent_ent = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataEntrega_ent As String
		Get
			If (Me.IsColumnNull(ColumnNames.DataEntrega_ent)) Then
			Return String.Empty
			Else
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEntrega_ent, ColumnNames.DataEntrega_ent))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.DataEntrega_ent)
			Else
                Me.DataEntrega_ent = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_ent As String
		Get
			If (Me.IsColumnNull(ColumnNames.UsrCad_ent)) Then
			Return String.Empty
			Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ent, ColumnNames.UsrCad_ent))
			End If
		End Get
		Set
			' Because empty text means NULL here, this setter cannot store an empty non-NULL
			' string. Only the typed UsrCad_ent property passes "" on to SetString.
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.UsrCad_ent)
			Else
                Me.UsrCad_ent = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_ent As String
		Get
			If (Me.IsColumnNull(ColumnNames.DataCad_ent)) Then
			Return String.Empty
			Else
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ent, ColumnNames.DataCad_ent))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.DataCad_ent)
			Else
                Me.DataCad_ent = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


#End Region	
	
	''' <summary>
	''' Builds the column list from the names of the parameters CreateParameters appends, in that
	''' order. With nine parameters, names becomes "[Empresa_ent],[NumCot_ent],...,[DataCad_ent],"
	''' and values becomes nine "?," entries. The "?" placeholders bind by position, so the
	''' parameter order is the column order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim names As StringBuilder = New StringBuilder
		Dim values As StringBuilder = New StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		Dim param As UAUADODB.Parameter
		For Each param In cmd.Parameters
			names.Append("[")
			names.Append(param.Name.Replace("@", ""))
			names.Append("],")
			values.Append("?,")
		Next
        ' ToString(0, Length - 1) drops the trailing comma from each builder. This needs at least
        ' one parameter, since with none Length - 1 would be -1, and CreateParameters appends
        ' nine.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1))
		Return cmd
   	End Function
	
	
	''' <summary>
	''' Appends all nine parameters, including the key columns, and has the base build the UPDATE
	''' text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd) 
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd   
	End Function
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command  
		Dim names As StringBuilder = New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		' Only the five key parameters are appended, the same columns GetPrimaryKeyFields lists.
		' The text is the declarations generated from this command, followed by a DELETE whose
		' WHERE comes from GetWherePrimaryKey.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_ent)
        cmd.Parameters.Append(Parameters.NumCot_ent)
        cmd.Parameters.Append(Parameters.CondPag_ent)
        cmd.Parameters.Append(Parameters.CodForn_ent)
        cmd.Parameters.Append(Parameters.Num_ent)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function
	
	''' <summary>
	''' Fixes the parameter order shared by the INSERT column list and the UPDATE text. Adding a
	''' column means adding it here, in Parameters and in ColumnNames.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Empresa_ent)
		cmd.Parameters.Append(Parameters.NumCot_ent)
		cmd.Parameters.Append(Parameters.CondPag_ent)
		cmd.Parameters.Append(Parameters.CodForn_ent)
		cmd.Parameters.Append(Parameters.Num_ent)
		cmd.Parameters.Append(Parameters.TipoComent_ent)
		cmd.Parameters.Append(Parameters.DataEntrega_ent)
		cmd.Parameters.Append(Parameters.UsrCad_ent)
		cmd.Parameters.Append(Parameters.DataCad_ent)
	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The key columns in alphabetical order, the same five that the delete command and
        ' LoadByPrimaryKey bind.
        Return New String() {ColumnNames.CodForn_ent, ColumnNames.CondPag_ent, ColumnNames.Empresa_ent, ColumnNames.NumCot_ent, ColumnNames.Num_ent}
	End Function
#End Region

#Region "Helper Properties and Functions"
	''' <summary>
	''' Positions the cursor by counting MoveNext calls from the first row, so the cost grows with
	''' Index. Index 0 or below gives the first row, and Index 2 gives the third row after two
	''' moves. Any Index at or beyond RowCount moves RowCount - 1 times from the first row, which
	''' leaves the cursor on the last row. For example, RowCount 3 and Index 5 make two moves.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	' With RowCount 0, any Index of 0 or more lands in this branch. The loop bound of -2 then runs
	' no moves, leaving only the Rewind.
	If (Index >= MyBase.RowCount) Then
		MyBase.Rewind()
		Dim i As Integer
		For i = 0 To MyBase.RowCount - 2
		  MyBase.MoveNext()
		Next
	ElseIf (Index <= 0) Then
		MyBase.Rewind()
	Else
		MyBase.Rewind()
		Dim i As Integer
		For i = 0 To Index - 1
		  MyBase.MoveNext()
		Next
	End If
	End Sub
#End Region

#Region "CRUD only Skinny methods"
    ''' <summary>
    ''' The single validation entry used by AddNew, Insert and Alter. The bare Throw rethrows the
    ''' original exception with its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEntregaInfo As EntregaInfo)
        Try
            ValidaDadosNotNull(objEntregaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called by both Delete overloads before any key object is built or any deletion starts.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal CodForn_ent As Integer, ByVal CondPag_ent As Byte, ByVal Empresa_ent As Short, ByVal NumCot_ent As Integer, ByVal Num_ent As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objEntregaInfo As EntregaInfo)
        Dim ValorInvalido As String = ""
        Try
            If (ValorInvalido <> "") Then
                Throw New ExceptionValoresInvalidos("", ValorInvalido)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Acts as an upsert on the loaded rows. When rows are loaded and FindByPrimaryKey lands on a
    ''' match, the assignments below overwrite that row. When the search ends at EOF, or nothing is
    ''' loaded, a new row is added first. For example, with three rows loaded and the info key equal
    ''' to the second row's key, no row is added and row two is overwritten.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEntregaInfo As EntregaInfo)
        Try
            ValidaDados(objEntregaInfo)
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objEntregaInfo)
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The five key columns and TipoComent_ent are copied without a NULL check. The three
            ' optional columns below copy NULL across with SetColumnNull instead of reading an
            ' unset value.
            Me.Empresa_ent = objEntregaInfo.Empresa_ent
            Me.NumCot_ent = objEntregaInfo.NumCot_ent
            Me.CondPag_ent = objEntregaInfo.CondPag_ent
            Me.CodForn_ent = objEntregaInfo.CodForn_ent
            Me.Num_ent = objEntregaInfo.Num_ent
            Me.TipoComent_ent = objEntregaInfo.TipoComent_ent
            If objEntregaInfo.IsColumnNull(objEntregaInfo.ColumnNames.DataEntrega_ent) Then
                Me.SetColumnNull(objEntregaInfo.ColumnNames.DataEntrega_ent)
            Else
                Me.DataEntrega_ent = objEntregaInfo.DataEntrega_ent
            End If
            If objEntregaInfo.IsColumnNull(objEntregaInfo.ColumnNames.UsrCad_ent) Then
                Me.SetColumnNull(objEntregaInfo.ColumnNames.UsrCad_ent)
            Else
                Me.UsrCad_ent = objEntregaInfo.UsrCad_ent
            End If
            If objEntregaInfo.IsColumnNull(objEntregaInfo.ColumnNames.DataCad_ent) Then
                Me.SetColumnNull(objEntregaInfo.ColumnNames.DataCad_ent)
            Else
                Me.DataCad_ent = objEntregaInfo.DataCad_ent
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the info object to the base Insert. Nothing in this method changes the
    ''' loaded rows itself.
    ''' </summary>
    Public Sub Insert(ByVal objEntregaInfo As EntregaInfo)
        Try
            ValidaDados(objEntregaInfo)
            MyBase.Insert(objEntregaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation runs first, so a validation exception stops the base Alter
    ''' from being reached.
    ''' </summary>
    Public Sub Alter(ByVal objEntregaInfo As EntregaInfo)
        Try
            ValidaDados(objEntregaInfo)
            MyBase.Alter(objEntregaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal CodForn_ent As Integer, ByVal CondPag_ent As Byte, ByVal Empresa_ent As Short, ByVal NumCot_ent As Integer, ByVal Num_ent As Integer)
        Try
            ValidaDELETE(CodForn_ent, CondPag_ent, Empresa_ent, NumCot_ent, Num_ent)
            ' Builds an info object holding only the five key values and passes it to the overload
            ' below, so both routes share one deletion path.
            Dim objEntregaInfo As EntregaInfo = New EntregaInfo
            objEntregaInfo.Empresa_ent = Empresa_ent
            objEntregaInfo.NumCot_ent = NumCot_ent
            objEntregaInfo.CondPag_ent = CondPag_ent
            objEntregaInfo.CodForn_ent = CodForn_ent
            objEntregaInfo.Num_ent = Num_ent

            Delete(objEntregaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objEntregaInfo As EntregaInfo)
        Dim objRep As Entrega = New Entrega
        Try
            ValidaDELETE(objEntregaInfo.CodForn_ent, objEntregaInfo.CondPag_ent, objEntregaInfo.Empresa_ent, objEntregaInfo.NumCot_ent, objEntregaInfo.Num_ent)
            ' After the base Delete, the matching loaded row is removed as well. The position and
            ' filter are saved first because the search below moves the cursor, and they are
            ' restored at the end so the caller's view is left where it was.
            MyBase.Delete(objEntregaInfo)
            If Me.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh key object carries only the five key values into the search.
                Dim key As EntregaInfo = New EntregaInfo
                key.Empresa_ent = objEntregaInfo.Empresa_ent
                key.NumCot_ent = objEntregaInfo.NumCot_ent
                key.CondPag_ent = objEntregaInfo.CondPag_ent
                key.CodForn_ent = objEntregaInfo.CodForn_ent
                key.Num_ent = objEntregaInfo.Num_ent
                MyBase.FindByPrimaryKey(key)
                ' EOF means no loaded row has this key, so there is nothing to remove locally.
                ' Otherwise the current record is deleted and accepted at once, each call
                ' affecting only that record.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As EntregaInfo
        ' Reads the current row into a new EntregaInfo. Optional columns that are NULL are left
        ' unset on the info object, and AddNew above tests the same three columns with
        ' IsColumnNull on the info it receives.
        Dim objInfo As EntregaInfo = New EntregaInfo
        ' This is false when the cursor is at BOF or EOF, where there is no current row. In that
        ' case a blank EntregaInfo is returned with no fields set.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objInfo.Empresa_ent = Empresa_ent
            objInfo.NumCot_ent = NumCot_ent
            objInfo.CondPag_ent = CondPag_ent
            objInfo.CodForn_ent = CodForn_ent
            objInfo.Num_ent = Num_ent
            objInfo.TipoComent_ent = TipoComent_ent()
            If Not Me.IsColumnNull(ColumnNames.DataEntrega_ent) Then
                objInfo.DataEntrega_ent = DataEntrega_ent
            End If
            If Not Me.IsColumnNull(ColumnNames.UsrCad_ent) Then
                objInfo.UsrCad_ent = UsrCad_ent
            End If
            If Not Me.IsColumnNull(ColumnNames.DataCad_ent) Then
                objInfo.DataCad_ent = DataCad_ent
            End If
        End If

        Return objInfo
    End Function
#End Region

End Class
