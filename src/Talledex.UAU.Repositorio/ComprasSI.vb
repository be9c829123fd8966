' Maps the ComprasSI table onto a SqlClientEntity, exposing its ten columns as typed and string
' properties over the current row of the loaded recordset. It builds the parameterized SELECT,
' INSERT, UPDATE and DELETE texts from the shared Parameters factory and the table name in
' QuerySource. Nested Where, Aggregate and Join clause classes add conditions to the entity's
' Query: a tear-off creates and registers a new parameter on every read, while the clause caches
' the first one per column until its reset clears the caches. Insert, Alter and AddNew first run
' ValidaDados, which throws listing each checked column found missing, then hand off to the base
' class. AddNew and Delete also keep the in-memory rows in step with those writes, keyed by the
' five-column composite primary key.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Must be inherited; the constructor fixes QuerySource to the ComprasSI table, and every SQL text
''' below takes the table name from it.
''' </summary>
Public MustInherit Class _ComprasSI
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the entity's Query. Each column property hands out one cached
	''' WhereParameter per clause instance, so setting a value on Where.Obra_csi twice edits one
	''' condition instead of adding a second.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Uncached factory: every property read creates a fresh WhereParameter with the Equal
		''' operand and registers it with the owning entity's Query under its QuerySource, so
		''' reading TearOff.Obra_csi twice adds two conditions.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffWhereParameter

                   ''' <summary>
                   ''' Receives the owning WhereClause; only the clause's TearOff property creates
                   ''' this object.
                   ''' </summary>
                   Public Sub New(ByVal clause As WhereClause)
                       Me._clause = clause
                   End Sub

	
			Public ReadOnly Property Sequencia_csi() As WhereParameter
				Get
					' Pairs the filter with the column name from ColumnNames and the typed
					' parameter from Parameters, the same pair the insert, update and delete
					' commands use.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_csi, Parameters.Sequencia_csi, WhereParameter.Operand.Equal)
					' Registration happens on every read, before the caller sets any value; the
					' nine properties below repeat this pattern with their own column and
					' parameter.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_csi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_csi, Parameters.Empresa_csi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_csi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_csi, Parameters.Obra_csi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_csi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_csi, Parameters.Ins_csi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlMes_csi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PlMes_csi, Parameters.PlMes_csi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPedido_csi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPedido_csi, Parameters.DataPedido_csi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataOrdCompra_csi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataOrdCompra_csi, Parameters.DataOrdCompra_csi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEntrega_csi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEntrega_csi, Parameters.DataEntrega_csi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAplic_csi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAplic_csi, Parameters.DataAplic_csi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_csi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_csi, Parameters.Valor_csi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the owning clause, used only to reach its entity's Query.
			''' </summary>
			Private _clause as WhereClause
		End Class

#End Region	

		''' <summary>
		''' Lazily caches the tear-off result: the first read creates and registers the condition,
		''' and later reads return that same object until WhereClauseReset. The nine properties that
		''' follow work the same way for their columns.
		''' </summary>
		Public ReadOnly Property Sequencia_csi() As WhereParameter 
			Get
				If _Sequencia_csi_W Is Nothing Then
					_Sequencia_csi_W = TearOff.Sequencia_csi
				End If
				Return _Sequencia_csi_W
			End Get
		End Property

		Public ReadOnly Property Empresa_csi() As WhereParameter 
			Get
				If _Empresa_csi_W Is Nothing Then
					_Empresa_csi_W = TearOff.Empresa_csi
				End If
				Return _Empresa_csi_W
			End Get
		End Property

		Public ReadOnly Property Obra_csi() As WhereParameter 
			Get
				If _Obra_csi_W Is Nothing Then
					_Obra_csi_W = TearOff.Obra_csi
				End If
				Return _Obra_csi_W
			End Get
		End Property

		Public ReadOnly Property Ins_csi() As WhereParameter 
			Get
				If _Ins_csi_W Is Nothing Then
					_Ins_csi_W = TearOff.Ins_csi
				End If
				Return _Ins_csi_W
			End Get
		End Property

		Public ReadOnly Property PlMes_csi() As WhereParameter 
			Get
				If _PlMes_csi_W Is Nothing Then
					_PlMes_csi_W = TearOff.PlMes_csi
				End If
				Return _PlMes_csi_W
			End Get
		End Property

		Public ReadOnly Property DataPedido_csi() As WhereParameter 
			Get
				If _DataPedido_csi_W Is Nothing Then
					_DataPedido_csi_W = TearOff.DataPedido_csi
				End If
				Return _DataPedido_csi_W
			End Get
		End Property

		Public ReadOnly Property DataOrdCompra_csi() As WhereParameter 
			Get
				If _DataOrdCompra_csi_W Is Nothing Then
					_DataOrdCompra_csi_W = TearOff.DataOrdCompra_csi
				End If
				Return _DataOrdCompra_csi_W
			End Get
		End Property

		Public ReadOnly Property DataEntrega_csi() As WhereParameter 
			Get
				If _DataEntrega_csi_W Is Nothing Then
					_DataEntrega_csi_W = TearOff.DataEntrega_csi
				End If
				Return _DataEntrega_csi_W
			End Get
		End Property

		Public ReadOnly Property DataAplic_csi() As WhereParameter 
			Get
				If _DataAplic_csi_W Is Nothing Then
					_DataAplic_csi_W = TearOff.DataAplic_csi
				End If
				Return _DataAplic_csi_W
			End Get
		End Property

		Public ReadOnly Property Valor_csi() As WhereParameter 
			Get
				If _Valor_csi_W Is Nothing Then
					_Valor_csi_W = TearOff.Valor_csi
				End If
				Return _Valor_csi_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches; Nothing means no condition has been registered for the column through
		''' this clause since it was created or last reset.
		''' </summary>
		Private _Sequencia_csi_W As WhereParameter = Nothing
		Private _Empresa_csi_W As WhereParameter = Nothing
		Private _Obra_csi_W As WhereParameter = Nothing
		Private _Ins_csi_W As WhereParameter = Nothing
		Private _PlMes_csi_W As WhereParameter = Nothing
		Private _DataPedido_csi_W As WhereParameter = Nothing
		Private _DataOrdCompra_csi_W As WhereParameter = Nothing
		Private _DataEntrega_csi_W As WhereParameter = Nothing
		Private _DataAplic_csi_W As WhereParameter = Nothing
		Private _Valor_csi_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached condition and then flushes the Query's where parameters, so the next
		''' read of any column property creates and registers a new one. Flushing the query alone
		''' would leave the caches returning objects that are never registered again, since a cached
		''' read skips the tear-off.
		''' </summary>
		Public Sub WhereClauseReset()

			_Sequencia_csi_W = Nothing
			_Empresa_csi_W = Nothing
			_Obra_csi_W = Nothing
			_Ins_csi_W = Nothing
			_PlMes_csi_W = Nothing
			_DataPedido_csi_W = Nothing
			_DataOrdCompra_csi_W = Nothing
			_DataEntrega_csi_W = Nothing
			_DataAplic_csi_W = Nothing
			_Valor_csi_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Entity whose Query receives the conditions; set once by the constructor, which the Where
		''' property calls with the owning _ComprasSI.
		''' </summary>
		Private _entity As BusinessEntity
           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub
						
		''' <summary>
		''' Tear-off created on first use and then reused; it keeps no state beyond its reference
		''' back to this clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter = Nothing
		Public ReadOnly Property [TearOff]() As TearOffWhereParameter 
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

	''' <summary>
	''' One WhereClause per entity, created on first access, so its caches survive across reads of
	''' Where until WhereClauseReset.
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

#Region "Aggregate Clause"
	''' <summary>
	''' Mirror of WhereClause for aggregates: columns are registered through AddAggregateParameter,
	''' with no query source and no operand, and AggregateClauseReset flushes them.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

#Region "AggregateParameter TearOff's"
   ''' <summary>
   ''' Uncached factory: each read creates an AggregateParameter for the column and appends it to
   ''' the Query, so two reads add two aggregates.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(false)>
	Public class TearOffAggregateParameter

                   Public Sub New(ByVal clause As AggregateClause)
                       Me._clause = clause
                   End Sub

	
	Public ReadOnly Property Sequencia_csi() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_csi, Parameters.Sequencia_csi)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Empresa_csi() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_csi, Parameters.Empresa_csi)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Obra_csi() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_csi, Parameters.Obra_csi)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Ins_csi() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_csi, Parameters.Ins_csi)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property PlMes_csi() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PlMes_csi, Parameters.PlMes_csi)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataPedido_csi() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPedido_csi, Parameters.DataPedido_csi)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataOrdCompra_csi() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataOrdCompra_csi, Parameters.DataOrdCompra_csi)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataEntrega_csi() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEntrega_csi, Parameters.DataEntrega_csi)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAplic_csi() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAplic_csi, Parameters.DataAplic_csi)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Valor_csi() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_csi, Parameters.Valor_csi)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


			Private _clause as AggregateClause
		End Class

#End Region	

	''' <summary>
	''' Caches the first aggregate per column and reuses it until AggregateClauseReset; the
	''' remaining column properties repeat this.
	''' </summary>
	Public ReadOnly Property Sequencia_csi() As AggregateParameter 
		Get
			If _Sequencia_csi_W Is Nothing Then
				_Sequencia_csi_W = TearOff.Sequencia_csi
			End If
			Return _Sequencia_csi_W
		End Get
	End Property

	Public ReadOnly Property Empresa_csi() As AggregateParameter 
		Get
			If _Empresa_csi_W Is Nothing Then
				_Empresa_csi_W = TearOff.Empresa_csi
			End If
			Return _Empresa_csi_W
		End Get
	End Property

	Public ReadOnly Property Obra_csi() As AggregateParameter 
		Get
			If _Obra_csi_W Is Nothing Then
				_Obra_csi_W = TearOff.Obra_csi
			End If
			Return _Obra_csi_W
		End Get
	End Property

	Public ReadOnly Property Ins_csi() As AggregateParameter 
		Get
			If _Ins_csi_W Is Nothing Then
				_Ins_csi_W = TearOff.Ins_csi
			End If
			Return _Ins_csi_W
		End Get
	End Property

	Public ReadOnly Property PlMes_csi() As AggregateParameter 
		Get
			If _PlMes_csi_W Is Nothing Then
				_PlMes_csi_W = TearOff.PlMes_csi
			End If
			Return _PlMes_csi_W
		End Get
	End Property

	Public ReadOnly Property DataPedido_csi() As AggregateParameter 
		Get
			If _DataPedido_csi_W Is Nothing Then
				_DataPedido_csi_W = TearOff.DataPedido_csi
			End If
			Return _DataPedido_csi_W
		End Get
	End Property

	Public ReadOnly Property DataOrdCompra_csi() As AggregateParameter 
		Get
			If _DataOrdCompra_csi_W Is Nothing Then
				_DataOrdCompra_csi_W = TearOff.DataOrdCompra_csi
			End If
			Return _DataOrdCompra_csi_W
		End Get
	End Property

	Public ReadOnly Property DataEntrega_csi() As AggregateParameter 
		Get
			If _DataEntrega_csi_W Is Nothing Then
				_DataEntrega_csi_W = TearOff.DataEntrega_csi
			End If
			Return _DataEntrega_csi_W
		End Get
	End Property

	Public ReadOnly Property DataAplic_csi() As AggregateParameter 
		Get
			If _DataAplic_csi_W Is Nothing Then
				_DataAplic_csi_W = TearOff.DataAplic_csi
			End If
			Return _DataAplic_csi_W
		End Get
	End Property

	Public ReadOnly Property Valor_csi() As AggregateParameter 
		Get
			If _Valor_csi_W Is Nothing Then
				_Valor_csi_W = TearOff.Valor_csi
			End If
			Return _Valor_csi_W
		End Get
	End Property

	Private _Sequencia_csi_W As AggregateParameter = Nothing
	Private _Empresa_csi_W As AggregateParameter = Nothing
	Private _Obra_csi_W As AggregateParameter = Nothing
	Private _Ins_csi_W As AggregateParameter = Nothing
	Private _PlMes_csi_W As AggregateParameter = Nothing
	Private _DataPedido_csi_W As AggregateParameter = Nothing
	Private _DataOrdCompra_csi_W As AggregateParameter = Nothing
	Private _DataEntrega_csi_W As AggregateParameter = Nothing
	Private _DataAplic_csi_W As AggregateParameter = Nothing
	Private _Valor_csi_W As AggregateParameter = Nothing

	''' <summary>
	''' Same contract as WhereClauseReset but for aggregates only: the ten caches are cleared and
	''' the query's aggregate list is flushed, while where conditions stay in place.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Sequencia_csi_W = Nothing
	_Empresa_csi_W = Nothing
	_Obra_csi_W = Nothing
	_Ins_csi_W = Nothing
	_PlMes_csi_W = Nothing
	_DataPedido_csi_W = Nothing
	_DataOrdCompra_csi_W = Nothing
	_DataEntrega_csi_W = Nothing
	_DataAplic_csi_W = Nothing
	_Valor_csi_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As BusinessEntity
       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
		
	''' <summary>
	''' Tear-off created on first use and kept for the life of the clause.
	''' </summary>
	Private _tearOff As TearOffAggregateParameter = Nothing
	Public ReadOnly Property [TearOff]() As TearOffAggregateParameter 
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	End Class

	''' <summary>
	''' One AggregateClause per entity, lazily created and independent of the Where clause.
	''' </summary>
	Private _aggregateClause as AggregateClause = Nothing 
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

#End Region	

#Region "Where Clause Join"
	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy to add result columns and join conditions.
	''' JoinsProxy builds a new JoinClause on every index, so the per-column caches below last only
	''' as long as the caller keeps this instance; the conditions themselves live in the
	''' JoinParameter.
	''' </summary>
	<ComVisible(False)>
	Public class JoinClause

                   Public Sub New(ByVal JParameter As JoinParameter)
                       Me._joinparameter = JParameter
                   End Sub

                   ''' <summary>
                   ''' Adds a column of the joined table to the result set, passed unchanged to the
                   ''' JoinParameter.
                   ''' </summary>
                   Public Sub AddResultColumn(ByVal ColumnName As String)
                       Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
                   End Sub

                   Public Sub ClearResultColumn()
                       Me._joinparameter.ClearResultColumnFromJoinedTable()
                   End Sub

                   ''' <summary>
                   ''' Empties the JoinParameter's conditions and the ten caches together; a cache
                   ''' left set would hand back a condition no longer held in JoinConditions.
                   ''' Protected, so only derived classes can call it.
                   ''' </summary>
                   Protected Sub ClearJoinConditions()
                       Me._joinparameter.JoinConditions.Clear()
                       Me._Sequencia_csi_J = Nothing
                       Me._Empresa_csi_J = Nothing
                       Me._Obra_csi_J = Nothing
                       Me._Ins_csi_J = Nothing
                       Me._PlMes_csi_J = Nothing
                       Me._DataPedido_csi_J = Nothing
                       Me._DataOrdCompra_csi_J = Nothing
                       Me._DataEntrega_csi_J = Nothing
                       Me._DataAplic_csi_J = Nothing
                       Me._Valor_csi_J = Nothing
                   End Sub

                   Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

                       Dim jc As JoinCondition
                       Dim fromCol_Str As String

                       If FromJoinClause Is Nothing Then
                           fromCol_Str = ColumnParameter.Name.Replace("@", "")
                       Else
                           fromCol_Str = String.Concat("[", FromJoinClause._joinparameter.JoinedAlias, "].[", ColumnParameter.Name.Replace("@", ""), "]")
                       End If

                       ' A second call with the same column and source alias finds this key and
                       ' returns the first condition, so this method never adds a duplicate.
                       If Me._joinparameter.JoinConditions.ContainsKey(fromCol_Str) Then
                           jc = Me._joinparameter.JoinConditions(fromCol_Str)
                       Else
                           ' Conditions made here carry an empty value and no table name, whereas
                           ' the tear-off's conditions name ComprasSI.
                           jc = New JoinCondition(fromCol_Str, ColumnParameter, "", Operand, False, Nothing, Nothing)
                           Me._joinparameter.AddJoinCondition(jc)
                       End If										

                       Return jc

                   End Function

	
					
	''' <summary>
	''' Cached per JoinClause instance; the first read goes through the tear-off, which itself
	''' reuses any condition already stored under the column name. The other nine column properties
	''' follow the same pattern.
	''' </summary>
	Public ReadOnly Property Sequencia_csi() As JoinCondition
		Get
			If _Sequencia_csi_J Is Nothing Then
				_Sequencia_csi_J = TearOff.Sequencia_csi
			End If
			Return _Sequencia_csi_J
		End Get
	End Property
	
	Public ReadOnly Property Empresa_csi() As JoinCondition
		Get
			If _Empresa_csi_J Is Nothing Then
				_Empresa_csi_J = TearOff.Empresa_csi
			End If
			Return _Empresa_csi_J
		End Get
	End Property
	
	Public ReadOnly Property Obra_csi() As JoinCondition
		Get
			If _Obra_csi_J Is Nothing Then
				_Obra_csi_J = TearOff.Obra_csi
			End If
			Return _Obra_csi_J
		End Get
	End Property
	
	Public ReadOnly Property Ins_csi() As JoinCondition
		Get
			If _Ins_csi_J Is Nothing Then
				_Ins_csi_J = TearOff.Ins_csi
			End If
			Return _Ins_csi_J
		End Get
	End Property
	
	Public ReadOnly Property PlMes_csi() As JoinCondition
		Get
			If _PlMes_csi_J Is Nothing Then
				_PlMes_csi_J = TearOff.PlMes_csi
			End If
			Return _PlMes_csi_J
		End Get
	End Property
	
	Public ReadOnly Property DataPedido_csi() As JoinCondition
		Get
			If _DataPedido_csi_J Is Nothing Then
				_DataPedido_csi_J = TearOff.DataPedido_csi
			End If
			Return _DataPedido_csi_J
		End Get
	End Property
	
	Public ReadOnly Property DataOrdCompra_csi() As JoinCondition
		Get
			If _DataOrdCompra_csi_J Is Nothing Then
				_DataOrdCompra_csi_J = TearOff.DataOrdCompra_csi
			End If
			Return _DataOrdCompra_csi_J
		End Get
	End Property
	
	Public ReadOnly Property DataEntrega_csi() As JoinCondition
		Get
			If _DataEntrega_csi_J Is Nothing Then
				_DataEntrega_csi_J = TearOff.DataEntrega_csi
			End If
			Return _DataEntrega_csi_J
		End Get
	End Property
	
	Public ReadOnly Property DataAplic_csi() As JoinCondition
		Get
			If _DataAplic_csi_J Is Nothing Then
				_DataAplic_csi_J = TearOff.DataAplic_csi
			End If
			Return _DataAplic_csi_J
		End Get
	End Property
	
	Public ReadOnly Property Valor_csi() As JoinCondition
		Get
			If _Valor_csi_J Is Nothing Then
				_Valor_csi_J = TearOff.Valor_csi
			End If
			Return _Valor_csi_J
		End Get
	End Property

			
			
	''' <summary>
	''' Cleared only by ClearJoinConditions; a new JoinClause starts with all of them Nothing.
	''' </summary>
	Private _Sequencia_csi_J As JoinCondition = Nothing
	Private _Empresa_csi_J As JoinCondition = Nothing
	Private _Obra_csi_J As JoinCondition = Nothing
	Private _Ins_csi_J As JoinCondition = Nothing
	Private _PlMes_csi_J As JoinCondition = Nothing
	Private _DataPedido_csi_J As JoinCondition = Nothing
	Private _DataOrdCompra_csi_J As JoinCondition = Nothing
	Private _DataEntrega_csi_J As JoinCondition = Nothing
	Private _DataAplic_csi_J As JoinCondition = Nothing
	Private _Valor_csi_J As JoinCondition = Nothing

       ''' <summary>
       ''' Join parameter supplied by JoinsProxy; it holds the conditions and result columns this
       ''' clause edits.
       ''' </summary>
       Private _joinparameter As JoinParameter
	

       ''' <summary>
       ''' Find-or-create over the JoinParameter's conditions, keyed by bare column name: an
       ''' existing entry is returned, otherwise an Equal condition naming the ComprasSI table is
       ''' created and added. Unlike the where tear-off, repeated reads never create duplicates.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)>
       Public class TearOffJoinParameter

           Public Sub New(ByVal clause As JoinParameter)
               Me._clause = clause
           End Sub

           Public ReadOnly Property Sequencia_csi() As JoinCondition
               Get
                   Dim jc As JoinCondition

                   ' Looks up the ColumnNames constant, the same text AddJoinCondition uses as its
                   ' key when no source clause is given, e.g. Sequencia_csi from @Sequencia_csi.
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.Sequencia_csi) Then
                       jc = Me._clause.JoinConditions(ColumnNames.Sequencia_csi)
                   Else
                       ' Empty value, Equal operand and the ComprasSI table name; the remaining
                       ' nine properties differ only in column and parameter.
                       jc = New JoinCondition(ColumnNames.Sequencia_csi, Parameters.Sequencia_csi, "", WhereParameter.Operand.Equal, False, Nothing, "ComprasSI")
                       Me._clause.AddJoinCondition(jc)
                   End If

                   Return jc

               End Get
           End Property

           Public ReadOnly Property Empresa_csi() As JoinCondition
               Get
                   Dim jc As JoinCondition

                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_csi) Then
                       jc = Me._clause.JoinConditions(ColumnNames.Empresa_csi)
                   Else
                       jc = New JoinCondition(ColumnNames.Empresa_csi, Parameters.Empresa_csi, "", WhereParameter.Operand.Equal, False, Nothing, "ComprasSI")
                       Me._clause.AddJoinCondition(jc)
                   End If

                   Return jc

               End Get
           End Property

           Public ReadOnly Property Obra_csi() As JoinCondition
               Get
                   Dim jc As JoinCondition

                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_csi) Then
                       jc = Me._clause.JoinConditions(ColumnNames.Obra_csi)
                   Else
                       jc = New JoinCondition(ColumnNames.Obra_csi, Parameters.Obra_csi, "", WhereParameter.Operand.Equal, False, Nothing, "ComprasSI")
                       Me._clause.AddJoinCondition(jc)
                   End If

                   Return jc

               End Get
           End Property

           Public ReadOnly Property Ins_csi() As JoinCondition
               Get
                   Dim jc As JoinCondition

                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ins_csi) Then
                       jc = Me._clause.JoinConditions(ColumnNames.Ins_csi)
                   Else
                       jc = New JoinCondition(ColumnNames.Ins_csi, Parameters.Ins_csi, "", WhereParameter.Operand.Equal, False, Nothing, "ComprasSI")
                       Me._clause.AddJoinCondition(jc)
                   End If

                   Return jc

               End Get
           End Property

           Public ReadOnly Property PlMes_csi() As JoinCondition
               Get
                   Dim jc As JoinCondition

                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.PlMes_csi) Then
                       jc = Me._clause.JoinConditions(ColumnNames.PlMes_csi)
                   Else
                       jc = New JoinCondition(ColumnNames.PlMes_csi, Parameters.PlMes_csi, "", WhereParameter.Operand.Equal, False, Nothing, "ComprasSI")
                       Me._clause.AddJoinCondition(jc)
                   End If

                   Return jc

               End Get
           End Property

           Public ReadOnly Property DataPedido_csi() As JoinCondition
               Get
                   Dim jc As JoinCondition

                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataPedido_csi) Then
                       jc = Me._clause.JoinConditions(ColumnNames.DataPedido_csi)
                   Else
                       jc = New JoinCondition(ColumnNames.DataPedido_csi, Parameters.DataPedido_csi, "", WhereParameter.Operand.Equal, False, Nothing, "ComprasSI")
                       Me._clause.AddJoinCondition(jc)
                   End If

                   Return jc

               End Get
           End Property

           Public ReadOnly Property DataOrdCompra_csi() As JoinCondition
               Get
                   Dim jc As JoinCondition

                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataOrdCompra_csi) Then
                       jc = Me._clause.JoinConditions(ColumnNames.DataOrdCompra_csi)
                   Else
                       jc = New JoinCondition(ColumnNames.DataOrdCompra_csi, Parameters.DataOrdCompra_csi, "", WhereParameter.Operand.Equal, False, Nothing, "ComprasSI")
                       Me._clause.AddJoinCondition(jc)
                   End If

                   Return jc

               End Get
           End Property

           Public ReadOnly Property DataEntrega_csi() As JoinCondition
               Get
                   Dim jc As JoinCondition

                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataEntrega_csi) Then
                       jc = Me._clause.JoinConditions(ColumnNames.DataEntrega_csi)
                   Else
                       jc = New JoinCondition(ColumnNames.DataEntrega_csi, Parameters.DataEntrega_csi, "", WhereParameter.Operand.Equal, False, Nothing, "ComprasSI")
                       Me._clause.AddJoinCondition(jc)
                   End If

                   Return jc

               End Get
           End Property

           Public ReadOnly Property DataAplic_csi() As JoinCondition
               Get
                   Dim jc As JoinCondition

                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAplic_csi) Then
                       jc = Me._clause.JoinConditions(ColumnNames.DataAplic_csi)
                   Else
                       jc = New JoinCondition(ColumnNames.DataAplic_csi, Parameters.DataAplic_csi, "", WhereParameter.Operand.Equal, False, Nothing, "ComprasSI")
                       Me._clause.AddJoinCondition(jc)
                   End If

                   Return jc

               End Get
           End Property

           Public ReadOnly Property Valor_csi() As JoinCondition
               Get
                   Dim jc As JoinCondition

                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_csi) Then
                       jc = Me._clause.JoinConditions(ColumnNames.Valor_csi)
                   Else
                       jc = New JoinCondition(ColumnNames.Valor_csi, Parameters.Valor_csi, "", WhereParameter.Operand.Equal, False, Nothing, "ComprasSI")
                       Me._clause.AddJoinCondition(jc)
                   End If

                   Return jc

               End Get
           End Property


           Private _clause As JoinParameter
       End Class
       Private _tearOff As TearOffJoinParameter = Nothing
       ''' <summary>
       ''' Created lazily over the same JoinParameter this clause wraps and reused afterwards.
       ''' </summary>
       Public ReadOnly Property [TearOff]() As TearOffJoinParameter
           Get
               If _tearOff Is Nothing Then
                   _tearOff = New TearOffJoinParameter(Me._joinparameter)
               End If

               Return _tearOff
           End Get
       End Property

	End Class
	
#End Region

#Region "Fields Collection"
	 ''' <summary>
	 ''' Per-column Field slots that the typed properties hand to GetField together with the column
	 ''' name.
	 ''' </summary>
	 Private class MyFields

	Public Property Sequencia_csi As Field
	Public Property Empresa_csi As Field
	Public Property Obra_csi As Field
	Public Property Ins_csi As Field
	Public Property PlMes_csi As Field
	Public Property DataPedido_csi As Field
	Public Property DataOrdCompra_csi As Field
	Public Property DataEntrega_csi As Field
	Public Property DataAplic_csi As Field
	Public Property Valor_csi As Field

	End Class

#End Region	

	''' <summary>
	''' One instance per entity, shared by all the typed and string property accessors.
	''' </summary>
	Private fields As MyFields = New MyFields
	
	''' <summary>
	''' Must run before any load or command is built, since LoadAll, LoadByPrimaryKey and the
	''' insert, update and delete texts all read the table name from QuerySource.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "ComprasSI"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
				
       ''' <summary>
       ''' Reads the whole table in one text command; parametros stays Nothing because the statement
       ''' has no placeholders.
       ''' </summary>
       Public Function LoadAll() As Boolean

		Dim parametros As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + MyBase.QuerySource, parametros, CommandTypeEnum.adCmdText)

       End Function

	''' <summary>
	''' Loads the single row matching the five-part key. Parameters are added in the order
	''' Sequencia, Empresa, Obra, Ins, PlMes, and the SQL is built in two parts: text for those
	''' parameters, then the SELECT whose WHERE predicate comes from the base class.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_csi As Int16, ByVal Ins_csi As String, ByVal Obra_csi As String, ByVal PlMes_csi As DateTime, ByVal Sequencia_csi As Int32) As Boolean

		 Dim parametros As ListDictionary = New ListDictionary()
		 Dim __whereClause As String = ""
			parametros.Add(_ComprasSI.Parameters.Sequencia_csi, Sequencia_csi)  
			parametros.Add(_ComprasSI.Parameters.Empresa_csi, Empresa_csi)  
			parametros.Add(_ComprasSI.Parameters.Obra_csi, Obra_csi)  
			parametros.Add(_ComprasSI.Parameters.Ins_csi, Ins_csi)  
			parametros.Add(_ComprasSI.Parameters.PlMes_csi, PlMes_csi)  


		 ' The text CriaDeclaracaoParametros builds from the five parameters comes first; the
		 ' SELECT is appended after it.
		 Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' __whereClause is still empty at this point, so the text ends at WHERE followed by a
		' space; the predicate is appended on the next two lines.
		sql += "SELECT * FROM [" + MyBase.QuerySource + "] WHERE " + __whereClause
		' GetWherePrimaryKey supplies the key predicate, and the full text goes with parametros to
		' LoadFromSql as a text command.
		__whereClause = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql + __whereClause, parametros, CommandTypeEnum.adCmdText)

	End Function

       Private _columnNamesCOM As ComprasSIColumnNames

       ''' <summary>
       ''' Created on first call and reused, giving COM clients the column names that the non-COM
       ''' ColumnNames constants hold.
       ''' </summary>
       Public Function ColumnNamesCOM() As ComprasSIColumnNames
           If _columnNamesCOM Is Nothing Then
               _columnNamesCOM = New ComprasSIColumnNames
           End If
           Return _columnNamesCOM
       End Function

	''' <summary>
	''' Typed accessors read and write the current row through GetField; the nine that follow differ
	''' only in column and base accessor type (Short, String, DateTime, Double).
	''' </summary>
	Public Overridable Property Sequencia_csi() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Sequencia_csi, ColumnNames.Sequencia_csi))
		End Get

		Set(ByVal value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Sequencia_csi, ColumnNames.Sequencia_csi), value)
		End Set
	End Property

	Public Overridable Property Empresa_csi() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_csi, ColumnNames.Empresa_csi))
		End Get

		Set(ByVal value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_csi, ColumnNames.Empresa_csi), value)
		End Set
	End Property

	Public Overridable Property Obra_csi() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_csi, ColumnNames.Obra_csi))
		End Get

		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_csi, ColumnNames.Obra_csi), value)
		End Set
	End Property

	Public Overridable Property Ins_csi() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Ins_csi, ColumnNames.Ins_csi))
		End Get

		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Ins_csi, ColumnNames.Ins_csi), value)
		End Set
	End Property

	Public Overridable Property PlMes_csi() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.PlMes_csi, ColumnNames.PlMes_csi))
		End Get

		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.PlMes_csi, ColumnNames.PlMes_csi), value)
		End Set
	End Property

	Public Overridable Property DataPedido_csi() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataPedido_csi, ColumnNames.DataPedido_csi))
		End Get

		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataPedido_csi, ColumnNames.DataPedido_csi), value)
		End Set
	End Property

	Public Overridable Property DataOrdCompra_csi() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataOrdCompra_csi, ColumnNames.DataOrdCompra_csi))
		End Get

		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataOrdCompra_csi, ColumnNames.DataOrdCompra_csi), value)
		End Set
	End Property

	Public Overridable Property DataEntrega_csi() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataEntrega_csi, ColumnNames.DataEntrega_csi))
		End Get

		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataEntrega_csi, ColumnNames.DataEntrega_csi), value)
		End Set
	End Property

	Public Overridable Property DataAplic_csi() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAplic_csi, ColumnNames.DataAplic_csi))
		End Get

		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAplic_csi, ColumnNames.DataAplic_csi), value)
		End Set
	End Property

	Public Overridable Property Valor_csi() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_csi, ColumnNames.Valor_csi))
		End Get

		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_csi, ColumnNames.Valor_csi), value)
		End Set
	End Property


	''' <summary>
	''' String view of the column: a null column reads as an empty string, and writing an empty
	''' string sets the column null. Any other text is parsed by SetIntegerAsString and stored
	''' through the typed setter. The other s_ properties behave the same with their own
	''' conversions.
	''' </summary>
	Public Overridable Property s_Sequencia_csi() As String
		Get
				If MyBase.IsColumnNull(ColumnNames.Sequencia_csi) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Sequencia_csi, ColumnNames.Sequencia_csi))
				End If
		End Get
		Set(ByVal value As String)
			' Only empty text maps to null; VB's = treats Nothing as equal to an empty string, so
			' assigning Nothing nulls the column too, while text such as a single space goes to
			' the parser.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Sequencia_csi)
			Else
				Me.Sequencia_csi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_csi() As String
		Get
				If MyBase.IsColumnNull(ColumnNames.Empresa_csi) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_csi, ColumnNames.Empresa_csi))
				End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_csi)
			Else
				Me.Empresa_csi = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_csi() As String
		Get
				If MyBase.IsColumnNull(ColumnNames.Obra_csi) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_csi, ColumnNames.Obra_csi))
				End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_csi)
			Else
				Me.Obra_csi = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ins_csi() As String
		Get
				If MyBase.IsColumnNull(ColumnNames.Ins_csi) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Ins_csi, ColumnNames.Ins_csi))
				End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Ins_csi)
			Else
				Me.Ins_csi = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PlMes_csi() As String
		Get
				If MyBase.IsColumnNull(ColumnNames.PlMes_csi) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.PlMes_csi, ColumnNames.PlMes_csi))
				End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.PlMes_csi)
			Else
				Me.PlMes_csi = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataPedido_csi() As String
		Get
				If MyBase.IsColumnNull(ColumnNames.DataPedido_csi) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataPedido_csi, ColumnNames.DataPedido_csi))
				End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataPedido_csi)
			Else
				Me.DataPedido_csi = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataOrdCompra_csi() As String
		Get
				If MyBase.IsColumnNull(ColumnNames.DataOrdCompra_csi) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataOrdCompra_csi, ColumnNames.DataOrdCompra_csi))
				End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataOrdCompra_csi)
			Else
				Me.DataOrdCompra_csi = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataEntrega_csi() As String
		Get
				If MyBase.IsColumnNull(ColumnNames.DataEntrega_csi) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataEntrega_csi, ColumnNames.DataEntrega_csi))
				End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataEntrega_csi)
			Else
				Me.DataEntrega_csi = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAplic_csi() As String
		Get
				If MyBase.IsColumnNull(ColumnNames.DataAplic_csi) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAplic_csi, ColumnNames.DataAplic_csi))
				End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataAplic_csi)
			Else
				Me.DataAplic_csi = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_csi() As String
		Get
				If MyBase.IsColumnNull(ColumnNames.Valor_csi) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_csi, ColumnNames.Valor_csi))
				End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Valor_csi)
			Else
				Me.Valor_csi = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Builds an INSERT listing all ten columns in CreateParameters order with one ? placeholder
	''' each. The loop yields [Sequencia_csi],[Empresa_csi],… and ?,?,… each ending in a comma that
	''' ToString(0, Length - 1) drops; CreateParameters always appends ten parameters, so neither
	''' builder is empty when trimmed.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command
		Dim fields As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim values As System.Text.StringBuilder = New System.Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		
		Dim p As Parameter
		For Each p In cmd.Parameters
			fields.Append("[")
			' Parameter names carry a leading @, removed here to get the column name.
			fields.Append(p.Name.Replace("@", ""))
			fields.Append("],")
			values.Append("?,")
		Next

		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", MyBase.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd

	End Function
	
	''' <summary>
	''' Binds the same ten parameters as the insert; the UPDATE text itself is produced by the base
	''' class from them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function
	
	''' <summary>
	''' Binds only the five key parameters, in the order Sequencia, Empresa, Obra, Ins, PlMes; the
	''' command is the text from CriaDeclaracaoParametros followed by a DELETE filtered by the base
	''' class's key predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim wherePK As New System.Text.StringBuilder
		Dim cmd As Command = New Command
	
		cmd.CommandType = CommandTypeEnum.adCmdText
	
		cmd.Parameters.Append(Parameters.Sequencia_csi)
		cmd.Parameters.Append(Parameters.Empresa_csi)
		cmd.Parameters.Append(Parameters.Obra_csi)
		cmd.Parameters.Append(Parameters.Ins_csi)
		cmd.Parameters.Append(Parameters.PlMes_csi)
	
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + MyBase.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
	
		Return cmd
	
	End Function
	
	''' <summary>
	''' Shared by the insert and update commands; the order here fixes both the column order and the
	''' placeholder order of the insert.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(Parameters.Sequencia_csi)
		cmd.Parameters.Append(Parameters.Empresa_csi)
		cmd.Parameters.Append(Parameters.Obra_csi)
		cmd.Parameters.Append(Parameters.Ins_csi)
		cmd.Parameters.Append(Parameters.PlMes_csi)
		cmd.Parameters.Append(Parameters.DataPedido_csi)
		cmd.Parameters.Append(Parameters.DataOrdCompra_csi)
		cmd.Parameters.Append(Parameters.DataEntrega_csi)
		cmd.Parameters.Append(Parameters.DataAplic_csi)
		cmd.Parameters.Append(Parameters.Valor_csi)
	
	End Sub

	''' <summary>
	''' Five-column composite key, in the same order as the parameters of LoadByPrimaryKey and
	''' Delete.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String(){"Empresa_csi", "Ins_csi", "Obra_csi", "PlMes_csi", "Sequencia_csi"}

	End Function

	''' <summary>
	''' Positions the cursor by zero-based index: Index 2 rewinds and moves twice to reach the
	''' third row. Zero or a negative index stays where Rewind leaves it. An index at or past
	''' RowCount moves once per row after the first, so with 3 rows and Index 5 the cursor ends
	''' two moves from the start, to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		Dim iRow As Integer

		' With an empty recordset RowCount is 0, so any Index of 0 or more takes this branch:
		' Rewind runs and the loop from 0 to -2 makes no moves.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For iRow = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For iRow = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If

	End Sub

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created once; the first access also registers the proxy with Query.SetJoins so joins added
	''' through it reach the query, and later reads return the same proxy without registering again.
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
	
	''' <summary>
	''' Validation entry point for Insert, Alter and AddNew; it runs the not-null check and rethrows
	''' with a bare Throw, which keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objComprasSIInfo As ComprasSIInfo)
	
		Try
		
			ValidaDadosNotNull(objComprasSIInfo)

		Catch ex As Exception
		
			Throw
			
		Finally
		
		End Try
	
	End Sub
	
	Private Sub ValidaDELETE(ByVal Empresa_csi As Int16, ByVal Ins_csi As String, ByVal Obra_csi As String, ByVal PlMes_csi As DateTime, ByVal Sequencia_csi As Int32)
	
		Try
		
		Finally
		
		
		End Try

	End Sub
	
	''' <summary>
	''' Collects every checked column that is missing and throws one ExceptionValoresInvalidos
	''' naming them all, rather than stopping at the first. Strings count as missing when Nothing,
	''' and dates when equal to the midnight value from CDate; Sequencia_csi, Empresa_csi and
	''' Valor_csi are not checked. For example, Obra_csi Nothing and PlMes_csi at that value give
	''' campos Obra_csi,PlMes_csi with a trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(byval objComprasSIInfo As ComprasSIInfo)
	
		Dim campos As String = ""
		Try
		
			' An empty string is not Nothing, so it passes this check.
			If objComprasSIInfo.Obra_csi Is Nothing Then
				campos += "Obra_csi,"
			End If
			
			If objComprasSIInfo.Ins_csi Is Nothing Then
				campos += "Ins_csi,"
			End If
			
			' Each of the five date columns is compared with this same CDate value.
			If objComprasSIInfo.PlMes_csi = CDate("#12:00:00 AM#") Then
				campos += "PlMes_csi,"
			End If
			
			If objComprasSIInfo.DataPedido_csi = CDate("#12:00:00 AM#") Then
				campos += "DataPedido_csi,"
			End If
			
			If objComprasSIInfo.DataOrdCompra_csi = CDate("#12:00:00 AM#") Then
				campos += "DataOrdCompra_csi,"
			End If
			
			If objComprasSIInfo.DataEntrega_csi = CDate("#12:00:00 AM#") Then
				campos += "DataEntrega_csi,"
			End If
			
			If objComprasSIInfo.DataAplic_csi = CDate("#12:00:00 AM#") Then
				campos += "DataAplic_csi,"
			End If
			
			' When campos stays empty nothing is thrown and the call returns normally.
			If campos <> "" Then
Throw New ExceptionValoresInvalidos("", campos)
			End If
		
		Catch ex As Exception
		
			Throw
			
		Finally
		
		End Try
	
	End Sub
	
	''' <summary>
	''' Validates, then positions on or creates the row to fill. With rows loaded, FindByPrimaryKey
	''' searches for the key and a new row is added only when the search ends at EOF; otherwise the
	''' found row is overwritten. With no rows loaded a new row is always added. All ten columns are
	''' then copied from the info object.
	''' </summary>
	Public Overloads Sub AddNew(byval objComprasSIInfo As ComprasSIInfo)

		Try

			' Runs first, so invalid input throws before any row is added or changed.
			ValidaDados(objComprasSIInfo)

				' RowCount 0 means there are no loaded rows to search, so the key lookup is
				' skipped.
				If MyBase.RowCount <> 0 Then

					MyBase.FindByPrimaryKey(objComprasSIInfo)

					If Me.DefaultView.EOF Then
						MyBase.AddNew()
					End If

				Else

					MyBase.AddNew()

				End If

				' The values go to whichever row is current after the branch above.
				Sequencia_csi = objComprasSIInfo.Sequencia_csi
				Empresa_csi = objComprasSIInfo.Empresa_csi
				Obra_csi = objComprasSIInfo.Obra_csi
				Ins_csi = objComprasSIInfo.Ins_csi
				PlMes_csi = objComprasSIInfo.PlMes_csi
				DataPedido_csi = objComprasSIInfo.DataPedido_csi
				DataOrdCompra_csi = objComprasSIInfo.DataOrdCompra_csi
				DataEntrega_csi = objComprasSIInfo.DataEntrega_csi
				DataAplic_csi = objComprasSIInfo.DataAplic_csi
				Valor_csi = objComprasSIInfo.Valor_csi

		Catch ex As Exception

			Throw

		Finally

		End Try

	End Sub

	''' <summary>
	''' Validates, then passes the same info object to the base Insert.
	''' </summary>
	Public Sub Insert(byval objComprasSIInfo As ComprasSIInfo)

		Try

			ValidaDados(objComprasSIInfo)

			MyBase.Insert(objComprasSIInfo)

		Catch ex As Exception

			Throw

		Finally

		End Try

	End Sub

	''' <summary>
	''' Same flow as Insert, handing off to the base Alter.
	''' </summary>
	Public Sub Alter(byval objComprasSIInfo As ComprasSIInfo)

		Try

			ValidaDados(objComprasSIInfo)

			MyBase.Alter(objComprasSIInfo)

		Catch ex As Exception

			Throw

		Finally

		End Try

	End Sub

	''' <summary>
	''' Key-only delete: builds a ComprasSIInfo holding just the five key columns and passes it to
	''' the overload below, so the non-key fields stay at their defaults.
	''' </summary>
	Public Sub Delete(ByVal Empresa_csi As Int16, ByVal Ins_csi As String, ByVal Obra_csi As String, ByVal PlMes_csi As DateTime, ByVal Sequencia_csi As Int32)

		Try

			ValidaDELETE(Empresa_csi, Ins_csi, Obra_csi, PlMes_csi, Sequencia_csi)

			 Dim objComprasSIInfoDel As New ComprasSIInfo
			objComprasSIInfoDel.Sequencia_csi = Sequencia_csi
			objComprasSIInfoDel.Empresa_csi = Empresa_csi
			objComprasSIInfoDel.Obra_csi = Obra_csi
			objComprasSIInfoDel.Ins_csi = Ins_csi
			objComprasSIInfoDel.PlMes_csi = PlMes_csi

			Delete(objComprasSIInfoDel)

		Catch ex As Exception

			Throw

		Finally


		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class, then removes the matching row from the loaded recordset as
	''' well. The position and filter are saved before the search and restored after it; with no
	''' rows loaded this in-memory step is skipped.
	''' </summary>
	Public Sub Delete(byval objComprasSIInfo As ComprasSIInfo)

		 Dim objComprasSI As New ComprasSI

		Try

			ValidaDELETE(objComprasSIInfo.Empresa_csi, objComprasSIInfo.Ins_csi, objComprasSIInfo.Obra_csi, objComprasSIInfo.PlMes_csi, objComprasSIInfo.Sequencia_csi)

			' The in-memory cleanup below runs only if this base call returns without throwing.
			MyBase.Delete(objComprasSIInfo)

			If MyBase.RowCount <> 0 Then

				MyBase.ArmazenarPosicaoEFiltro()

					Dim objComprasSIInfoDel As New ComprasSIInfo
					objComprasSIInfoDel.Sequencia_csi = objComprasSIInfo.Sequencia_csi
					objComprasSIInfoDel.Empresa_csi = objComprasSIInfo.Empresa_csi
					objComprasSIInfoDel.Obra_csi = objComprasSIInfo.Obra_csi
					objComprasSIInfoDel.Ins_csi = objComprasSIInfo.Ins_csi
					objComprasSIInfoDel.PlMes_csi = objComprasSIInfo.PlMes_csi
					' The search uses a fresh info object carrying only the key columns.
					MyBase.FindByPrimaryKey(objComprasSIInfoDel)

					' EOF after the search means the row is not in the loaded set, so nothing is
					' removed.
					If Not Me.DefaultView.EOF Then

						' Removes only the current row and accepts that single change.
						Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
						Me.AcceptChanges(AffectEnum.adAffectCurrent)

					End If

					MyBase.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception

			Throw

		Finally

		End Try

	End Sub

	''' <summary>
	''' Counterpart of AddNew(info): copies the ten columns of the current row into a new
	''' ComprasSIInfo.
	''' </summary>
	Public Function GetInfoData() As ComprasSIInfo

		Dim objComprasSIInfoData As New ComprasSIInfo
		' Fields are copied unless EOF or BOF is true, which in ADO means there is no
		' current row. Then the returned object carries only default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objComprasSIInfoData.Sequencia_csi = Me.Sequencia_csi
			objComprasSIInfoData.Empresa_csi = Me.Empresa_csi
			objComprasSIInfoData.Obra_csi = Me.Obra_csi
			objComprasSIInfoData.Ins_csi = Me.Ins_csi
			objComprasSIInfoData.PlMes_csi = Me.PlMes_csi
			objComprasSIInfoData.DataPedido_csi = Me.DataPedido_csi
			objComprasSIInfoData.DataOrdCompra_csi = Me.DataOrdCompra_csi
			objComprasSIInfoData.DataEntrega_csi = Me.DataEntrega_csi
			objComprasSIInfoData.DataAplic_csi = Me.DataAplic_csi
			objComprasSIInfoData.Valor_csi = Me.Valor_csi
		End If

		return objComprasSIInfoData

	End Function

	#Region "Columns Names"
	''' <summary>
	''' Column names as constants for .NET callers; ComVisible false keeps them off the COM surface,
	''' where ComprasSIColumnNames offers the same strings.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class ColumnNames

	Public Const	Sequencia_csi As String = "Sequencia_csi"
	Public Const	Empresa_csi As String = "Empresa_csi"
	Public Const	Obra_csi As String = "Obra_csi"
	Public Const	Ins_csi As String = "Ins_csi"
	Public Const	PlMes_csi As String = "PlMes_csi"
	Public Const	DataPedido_csi As String = "DataPedido_csi"
	Public Const	DataOrdCompra_csi As String = "DataOrdCompra_csi"
	Public Const	DataEntrega_csi As String = "DataEntrega_csi"
	Public Const	DataAplic_csi As String = "DataAplic_csi"
	Public Const	Valor_csi As String = "Valor_csi"

	End Class

''' <summary>
''' COM-visible copy of the names, one read-only property per column returning the same text as the
''' matching ColumnNames constant; ColumnNamesCOM hands out an instance.
''' </summary>
<ComClass()>
Public Class ComprasSIColumnNames

   Public ReadOnly Property Sequencia_csi() As String
       Get
           Return "Sequencia_csi"
       End Get
   End Property

   Public ReadOnly Property Empresa_csi() As String
       Get
           Return "Empresa_csi"
       End Get
   End Property

   Public ReadOnly Property Obra_csi() As String
       Get
           Return "Obra_csi"
       End Get
   End Property

   Public ReadOnly Property Ins_csi() As String
       Get
           Return "Ins_csi"
       End Get
   End Property

   Public ReadOnly Property PlMes_csi() As String
       Get
           Return "PlMes_csi"
       End Get
   End Property

   Public ReadOnly Property DataPedido_csi() As String
       Get
           Return "DataPedido_csi"
       End Get
   End Property

   Public ReadOnly Property DataOrdCompra_csi() As String
       Get
           Return "DataOrdCompra_csi"
       End Get
   End Property

   Public ReadOnly Property DataEntrega_csi() As String
       Get
           Return "DataEntrega_csi"
       End Get
   End Property

   Public ReadOnly Property DataAplic_csi() As String
       Get
           Return "DataAplic_csi"
       End Get
   End Property

   Public ReadOnly Property Valor_csi() As String
       Get
           Return "Valor_csi"
       End Get
   End Property

End Class
	#End Region	

	#Region "Parameters"
	''' <summary>
	''' Each read calls CriaADODBAParameter with the @-prefixed column name, type and size. The
	''' names must stay in step with ColumnNames, because the insert and join code strip the @ to
	''' get column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class Parameters 

		Public Shared ReadOnly Property Sequencia_csi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Sequencia_csi", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_csi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_csi", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_csi As Parameter
			Get
				' Varchar sizes are 5 here and 10 for Ins_csi; the integer and date parameters
				' pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_csi", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Ins_csi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ins_csi", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property PlMes_csi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PlMes_csi", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataPedido_csi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPedido_csi", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataOrdCompra_csi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataOrdCompra_csi", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataEntrega_csi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataEntrega_csi", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAplic_csi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAplic_csi", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_csi As Parameter
			Get
				' Valor_csi alone uses DataTypeEnum and passes an extra argument.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_csi", DataTypeEnum.adDouble, 18,  6)
			End Get
		End Property

	End Class

	#End Region	

''' <summary>
''' Join list that the Joins property registers with the Query. Its indexer wraps the stored
''' JoinParameter for a known alias and returns Nothing for an unknown one, so callers must check
''' the result before use.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)>
public class JoinsProxy
	Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

	Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
                   ' A new wrapper on each read means JoinClause caches do not carry over between
                   ' two reads of the same alias; the conditions do, since they live in the
                   ' JoinParameter.
                   Return New JoinClause(MyBase.Item(JoinedAlias))
               Else
                   Return Nothing
			End If
		End Get
	End Property
End Class

End Class	
	
