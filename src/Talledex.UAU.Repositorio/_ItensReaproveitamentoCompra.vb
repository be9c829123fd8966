' Maps rows of the ItensReaproveitamentoCompra table onto a SqlClientEntity and builds its SQL
' from eleven columns, nine of which form the primary key. Typed properties read and write the
' current row through cached Field slots, and s_ string twins turn an empty string into a database
' null. The nested WhereClause, AggregateClause and JoinClause helpers register column-bound
' conditions on the base Query object, and they cache each condition so that repeated reads do not
' register it twice. The Info-based methods validate an info object, then either copy it into the
' current row or pass it to the base Insert, Alter or Delete. The Parameters class supplies the
' named, typed ADODB parameters that all the commands and key lookups use, and its order fixes how
' positional values bind.
Imports System.ComponentModel
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Base entity for the table. Its Where, Aggregate and Joins helpers all write into MyBase.Query,
''' so conditions built through any of them end up in one shared query for this entity instance.
''' </summary>
Public MustInherit Class _ItensReaproveitamentoCompra
		Inherits SqlClientEntity

		''' <summary>
		''' QuerySource is set before anything else runs, because LoadAll, LoadByPrimaryKey, the
		''' insert and delete builders, and each where registration read it to name the table.
		''' </summary>
		Public Sub New()
			Me.QuerySource = "ItensReaproveitamentoCompra"
		End Sub

		#Region "Where Clause"
		''' <summary>
		''' Entry point for equality filters. Each column property registers its WhereParameter on
		''' the entity's Query only the first time it is read, and later reads return the same
		''' object, so setting a value on it twice changes one condition instead of adding a second
		''' one.
		''' </summary>
		<ComVisible(False)> Public Class WhereClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
		
			''' <summary>
			''' Created on first use and kept for the life of this clause. Reading a column directly
			''' through TearOff adds a new condition on every read, which lets a caller put two
			''' conditions on the same column; the cached column properties below never do that.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' The first read goes through TearOff, which creates the parameter and adds it to the
			''' query; the result is stored in _Empresa_irc_W. Every other column property in this
			''' class follows the same pattern with its own cache field.
			''' </summary>
			Public ReadOnly Property Empresa_irc() As WhereParameter
				Get
					If _Empresa_irc_W Is Nothing Then
						_Empresa_irc_W = TearOff.Empresa_irc
					End If
					Return _Empresa_irc_W
				End Get
			End Property

			Public ReadOnly Property Obra_irc() As WhereParameter
				Get
					If _Obra_irc_W Is Nothing Then
						_Obra_irc_W = TearOff.Obra_irc
					End If
					Return _Obra_irc_W
				End Get
			End Property

			Public ReadOnly Property Cotacao_irc() As WhereParameter
				Get
					If _Cotacao_irc_W Is Nothing Then
						_Cotacao_irc_W = TearOff.Cotacao_irc
					End If
					Return _Cotacao_irc_W
				End Get
			End Property

			Public ReadOnly Property NumSimulacao_irc() As WhereParameter
				Get
					If _NumSimulacao_irc_W Is Nothing Then
						_NumSimulacao_irc_W = TearOff.NumSimulacao_irc
					End If
					Return _NumSimulacao_irc_W
				End Get
			End Property

			Public ReadOnly Property CodInsumo_irc() As WhereParameter
				Get
					If _CodInsumo_irc_W Is Nothing Then
						_CodInsumo_irc_W = TearOff.CodInsumo_irc
					End If
					Return _CodInsumo_irc_W
				End Get
			End Property

			Public ReadOnly Property CodFornecedor_irc() As WhereParameter
				Get
					If _CodFornecedor_irc_W Is Nothing Then
						_CodFornecedor_irc_W = TearOff.CodFornecedor_irc
					End If
					Return _CodFornecedor_irc_W
				End Get
			End Property

			Public ReadOnly Property Condicao_irc() As WhereParameter
				Get
					If _Condicao_irc_W Is Nothing Then
						_Condicao_irc_W = TearOff.Condicao_irc
					End If
					Return _Condicao_irc_W
				End Get
			End Property

			Public ReadOnly Property NumPedido_irc() As WhereParameter
				Get
					If _NumPedido_irc_W Is Nothing Then
						_NumPedido_irc_W = TearOff.NumPedido_irc
					End If
					Return _NumPedido_irc_W
				End Get
			End Property

			Public ReadOnly Property ItemPed_irc() As WhereParameter
				Get
					If _ItemPed_irc_W Is Nothing Then
						_ItemPed_irc_W = TearOff.ItemPed_irc
					End If
					Return _ItemPed_irc_W
				End Get
			End Property

			Public ReadOnly Property TipoReaprov_irc() As WhereParameter
				Get
					If _TipoReaprov_irc_W Is Nothing Then
						_TipoReaprov_irc_W = TearOff.TipoReaprov_irc
					End If
					Return _TipoReaprov_irc_W
				End Get
			End Property

			Public ReadOnly Property NumPedidoOrigem_irc() As WhereParameter
				Get
					If _NumPedidoOrigem_irc_W Is Nothing Then
						_NumPedidoOrigem_irc_W = TearOff.NumPedidoOrigem_irc
					End If
					Return _NumPedidoOrigem_irc_W
				End Get
			End Property

			''' <summary>
			''' One cache slot per column. Nothing means the column's condition has not been
			''' registered through the cached property since the last WhereClauseReset.
			''' </summary>
			Private _Empresa_irc_W As WhereParameter = Nothing
			Private _Obra_irc_W As WhereParameter = Nothing
			Private _Cotacao_irc_W As WhereParameter = Nothing
			Private _NumSimulacao_irc_W As WhereParameter = Nothing
			Private _CodInsumo_irc_W As WhereParameter = Nothing
			Private _CodFornecedor_irc_W As WhereParameter = Nothing
			Private _Condicao_irc_W As WhereParameter = Nothing
			Private _NumPedido_irc_W As WhereParameter = Nothing
			Private _ItemPed_irc_W As WhereParameter = Nothing
			Private _TipoReaprov_irc_W As WhereParameter = Nothing
			Private _NumPedidoOrigem_irc_W As WhereParameter = Nothing

			''' <summary>
			''' Resetting only the caches would leave the old conditions in the query, and flushing
			''' only the query would leave the caches pointing at parameters the query no longer
			''' holds. Doing both returns the clause to its starting state.
			''' </summary>
			Public Sub WhereClauseReset()

				_Empresa_irc_W = Nothing
				_Obra_irc_W = Nothing
				_Cotacao_irc_W = Nothing
				_NumSimulacao_irc_W = Nothing
				_CodInsumo_irc_W = Nothing
				_CodFornecedor_irc_W = Nothing
				_Condicao_irc_W = Nothing
				_NumPedido_irc_W = Nothing
				_ItemPed_irc_W = Nothing
				_TipoReaprov_irc_W = Nothing
				_NumPedidoOrigem_irc_W = Nothing
				' This must run together with the cache reset above: if it were skipped, the next
				' cached read would add a fresh parameter while the old one stayed active in the
				' query.
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Uncached factory. Each property read builds a new equality WhereParameter from the
		''' column name and its typed parameter, adds it to the query under the entity's
		''' QuerySource, and returns it so the caller can set its value.
		''' </summary>
		<ComVisible(False)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' A typical use reads Where.TearOff.Empresa_irc twice and gives the two results
			''' different values. The query then holds two Empresa_irc conditions.
			''' </summary>
			Public ReadOnly Property Empresa_irc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_irc, Parameters.Empresa_irc, WhereParameter.Operand.Equal)
					' The condition is tied to QuerySource, which is the table name set in the
					' entity constructor, so each condition refers to ItensReaproveitamentoCompra.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_irc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_irc, Parameters.Obra_irc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cotacao_irc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cotacao_irc, Parameters.Cotacao_irc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSimulacao_irc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSimulacao_irc, Parameters.NumSimulacao_irc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodInsumo_irc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodInsumo_irc, Parameters.CodInsumo_irc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFornecedor_irc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodFornecedor_irc, Parameters.CodFornecedor_irc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Condicao_irc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Condicao_irc, Parameters.Condicao_irc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPedido_irc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPedido_irc, Parameters.NumPedido_irc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemPed_irc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemPed_irc, Parameters.ItemPed_irc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoReaprov_irc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoReaprov_irc, Parameters.TipoReaprov_irc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPedidoOrigem_irc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPedidoOrigem_irc, Parameters.NumPedidoOrigem_irc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

	
			Private _clause as WhereClause
		End Class
		End Class
		#End Region	

		#Region "Aggregate Clause"
		''' <summary>
		''' Works like WhereClause, but it builds AggregateParameter objects and adds them through
		''' AddAggregateParameter. The cached column properties add each aggregate only once until
		''' AggregateClauseReset runs.
		''' </summary>
		<ComVisible(False)> Public Class AggregateClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
					
			''' <summary>
			''' Kept for the life of the clause. Each direct read of a TearOff column property adds
			''' another aggregate parameter to the query.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' The first read adds the aggregate for Empresa_irc to the query and stores it; later
			''' reads return that same stored object. The other column properties here repeat this
			''' pattern.
			''' </summary>
			Public ReadOnly Property Empresa_irc() As AggregateParameter
				Get
					If _Empresa_irc_W Is Nothing Then
						_Empresa_irc_W = TearOff.Empresa_irc
					End If
					Return _Empresa_irc_W
				End Get
			End Property

			Public ReadOnly Property Obra_irc() As AggregateParameter
				Get
					If _Obra_irc_W Is Nothing Then
						_Obra_irc_W = TearOff.Obra_irc
					End If
					Return _Obra_irc_W
				End Get
			End Property

			Public ReadOnly Property Cotacao_irc() As AggregateParameter
				Get
					If _Cotacao_irc_W Is Nothing Then
						_Cotacao_irc_W = TearOff.Cotacao_irc
					End If
					Return _Cotacao_irc_W
				End Get
			End Property

			Public ReadOnly Property NumSimulacao_irc() As AggregateParameter
				Get
					If _NumSimulacao_irc_W Is Nothing Then
						_NumSimulacao_irc_W = TearOff.NumSimulacao_irc
					End If
					Return _NumSimulacao_irc_W
				End Get
			End Property

			Public ReadOnly Property CodInsumo_irc() As AggregateParameter
				Get
					If _CodInsumo_irc_W Is Nothing Then
						_CodInsumo_irc_W = TearOff.CodInsumo_irc
					End If
					Return _CodInsumo_irc_W
				End Get
			End Property

			Public ReadOnly Property CodFornecedor_irc() As AggregateParameter
				Get
					If _CodFornecedor_irc_W Is Nothing Then
						_CodFornecedor_irc_W = TearOff.CodFornecedor_irc
					End If
					Return _CodFornecedor_irc_W
				End Get
			End Property

			Public ReadOnly Property Condicao_irc() As AggregateParameter
				Get
					If _Condicao_irc_W Is Nothing Then
						_Condicao_irc_W = TearOff.Condicao_irc
					End If
					Return _Condicao_irc_W
				End Get
			End Property

			Public ReadOnly Property NumPedido_irc() As AggregateParameter
				Get
					If _NumPedido_irc_W Is Nothing Then
						_NumPedido_irc_W = TearOff.NumPedido_irc
					End If
					Return _NumPedido_irc_W
				End Get
			End Property

			Public ReadOnly Property ItemPed_irc() As AggregateParameter
				Get
					If _ItemPed_irc_W Is Nothing Then
						_ItemPed_irc_W = TearOff.ItemPed_irc
					End If
					Return _ItemPed_irc_W
				End Get
			End Property

			Public ReadOnly Property TipoReaprov_irc() As AggregateParameter
				Get
					If _TipoReaprov_irc_W Is Nothing Then
						_TipoReaprov_irc_W = TearOff.TipoReaprov_irc
					End If
					Return _TipoReaprov_irc_W
				End Get
			End Property

			Public ReadOnly Property NumPedidoOrigem_irc() As AggregateParameter
				Get
					If _NumPedidoOrigem_irc_W Is Nothing Then
						_NumPedidoOrigem_irc_W = TearOff.NumPedidoOrigem_irc
					End If
					Return _NumPedidoOrigem_irc_W
				End Get
			End Property

			Private _Empresa_irc_W As AggregateParameter = Nothing
			Private _Obra_irc_W As AggregateParameter = Nothing
			Private _Cotacao_irc_W As AggregateParameter = Nothing
			Private _NumSimulacao_irc_W As AggregateParameter = Nothing
			Private _CodInsumo_irc_W As AggregateParameter = Nothing
			Private _CodFornecedor_irc_W As AggregateParameter = Nothing
			Private _Condicao_irc_W As AggregateParameter = Nothing
			Private _NumPedido_irc_W As AggregateParameter = Nothing
			Private _ItemPed_irc_W As AggregateParameter = Nothing
			Private _TipoReaprov_irc_W As AggregateParameter = Nothing
			Private _NumPedidoOrigem_irc_W As AggregateParameter = Nothing

			''' <summary>
			''' Clears the eleven cached aggregate parameters and then empties the query's aggregate
			''' list, so the next cached read starts a new registration.
			''' </summary>
			Public Sub AggregateClauseReset()

				_Empresa_irc_W = Nothing
				_Obra_irc_W = Nothing
				_Cotacao_irc_W = Nothing
				_NumSimulacao_irc_W = Nothing
				_CodInsumo_irc_W = Nothing
				_CodFornecedor_irc_W = Nothing
				_Condicao_irc_W = Nothing
				_NumPedido_irc_W = Nothing
				_ItemPed_irc_W = Nothing
				_TipoReaprov_irc_W = Nothing
				_NumPedidoOrigem_irc_W = Nothing
				' Paired with the cache reset above so the cached objects and the query's
				' aggregate list stay consistent.
				Me._entity.Query.FlushAggregateParameters()

			End Sub
	
			Private _entity As BusinessEntity
			Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Uncached aggregate factory. Each column property builds an AggregateParameter from the
		''' column name and typed parameter and adds it to the query on every read.
		''' </summary>
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
		''' <summary>
		''' Unlike the where factory, no QuerySource is passed when the aggregate is registered;
		''' only the parameter object itself is handed to the query.
		''' </summary>
		Public ReadOnly Property Empresa_irc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_irc, Parameters.Empresa_irc)
				' Because this runs on each read, two reads of the same TearOff property leave two
				' aggregate entries on that column in the query.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_irc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_irc, Parameters.Obra_irc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cotacao_irc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cotacao_irc, Parameters.Cotacao_irc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSimulacao_irc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSimulacao_irc, Parameters.NumSimulacao_irc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodInsumo_irc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodInsumo_irc, Parameters.CodInsumo_irc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodFornecedor_irc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodFornecedor_irc, Parameters.CodFornecedor_irc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Condicao_irc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Condicao_irc, Parameters.Condicao_irc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPedido_irc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPedido_irc, Parameters.NumPedido_irc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ItemPed_irc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemPed_irc, Parameters.ItemPed_irc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoReaprov_irc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoReaprov_irc, Parameters.TipoReaprov_irc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPedidoOrigem_irc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPedidoOrigem_irc, Parameters.NumPedidoOrigem_irc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		End Class
		#End Region	

		#Region "JoinClause"
			''' <summary>
			''' Wraps one JoinParameter, which is one joined table, and exposes its columns as join
			''' conditions. The actual conditions live in the JoinParameter's JoinConditions
			''' dictionary, while this wrapper only caches references to them in the _J fields.
			''' </summary>
			<ComVisible(False)> Public Class JoinClause

			#Region "TearOff's JoinParameter"
			''' <summary>
			''' Unlike the where and aggregate tear-offs, this one looks up the JoinParameter
			''' dictionary before creating anything, so each column name gets at most one condition
			''' per joined table.
			''' </summary>
			<ComVisible(False)> Public class TearOffJoinParameter

							Public Sub New(ByVal clause As JoinParameter)
								Me._clause = clause
							End Sub
														
		
				Public ReadOnly Property Empresa_irc() As JoinCondition
						Get
							Dim where As JoinCondition = Nothing
							' The condition is created and stored only when the key is absent. The
							' table name passed in ties it to ItensReaproveitamentoCompra.
							If Not (Me._clause.JoinConditions.ContainsKey("Empresa_irc")) Then

								where = New JoinCondition("Empresa_irc", Parameters.Empresa_irc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoCompra")
								Me._clause.AddJoinCondition(where)
							Else
								' When the key is already present, the stored entry is returned,
								' so any value or operand set on it earlier is kept.
								where = DirectCast(Me._clause.JoinConditions("Empresa_irc"), JoinCondition)
							End If	

							Return where
						End Get
				End Property

				Public ReadOnly Property Obra_irc() As JoinCondition
						Get
							Dim where As JoinCondition = Nothing
							If Not (Me._clause.JoinConditions.ContainsKey("Obra_irc")) Then

								where = New JoinCondition("Obra_irc", Parameters.Obra_irc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoCompra")
								Me._clause.AddJoinCondition(where)
							Else
								where = DirectCast(Me._clause.JoinConditions("Obra_irc"), JoinCondition)
							End If	

							Return where
						End Get
				End Property

				Public ReadOnly Property Cotacao_irc() As JoinCondition
						Get
							Dim where As JoinCondition = Nothing
							If Not (Me._clause.JoinConditions.ContainsKey("Cotacao_irc")) Then

								where = New JoinCondition("Cotacao_irc", Parameters.Cotacao_irc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoCompra")
								Me._clause.AddJoinCondition(where)
							Else
								where = DirectCast(Me._clause.JoinConditions("Cotacao_irc"), JoinCondition)
							End If	

							Return where
						End Get
				End Property

				Public ReadOnly Property NumSimulacao_irc() As JoinCondition
						Get
							Dim where As JoinCondition = Nothing
							If Not (Me._clause.JoinConditions.ContainsKey("NumSimulacao_irc")) Then

								where = New JoinCondition("NumSimulacao_irc", Parameters.NumSimulacao_irc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoCompra")
								Me._clause.AddJoinCondition(where)
							Else
								where = DirectCast(Me._clause.JoinConditions("NumSimulacao_irc"), JoinCondition)
							End If	

							Return where
						End Get
				End Property

				Public ReadOnly Property CodInsumo_irc() As JoinCondition
						Get
							Dim where As JoinCondition = Nothing
							If Not (Me._clause.JoinConditions.ContainsKey("CodInsumo_irc")) Then

								where = New JoinCondition("CodInsumo_irc", Parameters.CodInsumo_irc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoCompra")
								Me._clause.AddJoinCondition(where)
							Else
								where = DirectCast(Me._clause.JoinConditions("CodInsumo_irc"), JoinCondition)
							End If	

							Return where
						End Get
				End Property

				Public ReadOnly Property CodFornecedor_irc() As JoinCondition
						Get
							Dim where As JoinCondition = Nothing
							If Not (Me._clause.JoinConditions.ContainsKey("CodFornecedor_irc")) Then

								where = New JoinCondition("CodFornecedor_irc", Parameters.CodFornecedor_irc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoCompra")
								Me._clause.AddJoinCondition(where)
							Else
								where = DirectCast(Me._clause.JoinConditions("CodFornecedor_irc"), JoinCondition)
							End If	

							Return where
						End Get
				End Property

				Public ReadOnly Property Condicao_irc() As JoinCondition
						Get
							Dim where As JoinCondition = Nothing
							If Not (Me._clause.JoinConditions.ContainsKey("Condicao_irc")) Then

								where = New JoinCondition("Condicao_irc", Parameters.Condicao_irc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoCompra")
								Me._clause.AddJoinCondition(where)
							Else
								where = DirectCast(Me._clause.JoinConditions("Condicao_irc"), JoinCondition)
							End If	

							Return where
						End Get
				End Property

				Public ReadOnly Property NumPedido_irc() As JoinCondition
						Get
							Dim where As JoinCondition = Nothing
							If Not (Me._clause.JoinConditions.ContainsKey("NumPedido_irc")) Then

								where = New JoinCondition("NumPedido_irc", Parameters.NumPedido_irc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoCompra")
								Me._clause.AddJoinCondition(where)
							Else
								where = DirectCast(Me._clause.JoinConditions("NumPedido_irc"), JoinCondition)
							End If	

							Return where
						End Get
				End Property

				Public ReadOnly Property ItemPed_irc() As JoinCondition
						Get
							Dim where As JoinCondition = Nothing
							If Not (Me._clause.JoinConditions.ContainsKey("ItemPed_irc")) Then

								where = New JoinCondition("ItemPed_irc", Parameters.ItemPed_irc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoCompra")
								Me._clause.AddJoinCondition(where)
							Else
								where = DirectCast(Me._clause.JoinConditions("ItemPed_irc"), JoinCondition)
							End If	

							Return where
						End Get
				End Property

				Public ReadOnly Property TipoReaprov_irc() As JoinCondition
						Get
							Dim where As JoinCondition = Nothing
							If Not (Me._clause.JoinConditions.ContainsKey("TipoReaprov_irc")) Then

								where = New JoinCondition("TipoReaprov_irc", Parameters.TipoReaprov_irc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoCompra")
								Me._clause.AddJoinCondition(where)
							Else
								where = DirectCast(Me._clause.JoinConditions("TipoReaprov_irc"), JoinCondition)
							End If	

							Return where
						End Get
				End Property

				Public ReadOnly Property NumPedidoOrigem_irc() As JoinCondition
						Get
							Dim where As JoinCondition = Nothing
							If Not (Me._clause.JoinConditions.ContainsKey("NumPedidoOrigem_irc")) Then

								where = New JoinCondition("NumPedidoOrigem_irc", Parameters.NumPedidoOrigem_irc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoCompra")
								Me._clause.AddJoinCondition(where)
							Else
								where = DirectCast(Me._clause.JoinConditions("NumPedidoOrigem_irc"), JoinCondition)
							End If	

							Return where
						End Get
				End Property


						Private _clause as JoinParameter
				End Class
			#End Region	

				''' <summary>
				''' Built lazily around the same JoinParameter this clause wraps, so the tear-off
				''' and the clause always read and write one dictionary.
				''' </summary>
				Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					End If

							Return _tearOff
					End Get
				End Property
					
				''' <summary>
				''' The column is added to the joined table's result columns, so it is returned with
				''' the results rather than only being used to match rows.
				''' </summary>
				Public Sub AddResultColumn(ByVal ColumnName As String)
					Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
				End Sub
				''' <summary>
				''' Empties the joined table's result-column list. Join conditions are not touched.
				''' </summary>
				Public Sub ClearResultColumn()
					Me._joinparameter.ClearResultColumnFromJoinedTable()
				End Sub
				''' <summary>
				''' The JoinParameter dictionary is cleared and the cached _J fields are set
				''' back to Nothing.
				''' </summary>
				Protected Sub ClearJoinConditions()
					Me._joinparameter.JoinConditions.Clear()
					Me._Empresa_irc_J = Nothing
					Me._Obra_irc_J = Nothing
					Me._Cotacao_irc_J = Nothing
					Me._NumSimulacao_irc_J = Nothing
					Me._CodInsumo_irc_J = Nothing
					Me._CodFornecedor_irc_J = Nothing
					Me._Condicao_irc_J = Nothing
					Me._NumPedido_irc_J = Nothing
					Me._ItemPed_irc_J = Nothing
					Me._TipoReaprov_irc_J = Nothing
					Me._NumPedidoOrigem_irc_J = Nothing
				End Sub
						
				Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

					' Cria um Join Adicional caso seja from para uma tabela diferente daquela que já fez a query inicial
					Dim key As String
					' A null FromJoinClause gives the bare column name, which is the same key the
					' TearOff column properties use.
					If FromJoinClause Is Nothing Then
						key = ColumnParameter.Name.Replace("@", "")
					Else
						key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
					End If

					Dim join As JoinCondition
					' A repeated key returns the existing condition. The Operand argument of the
					' later call is then ignored, so the first caller's operand stays in force.
					If Me._joinparameter.JoinConditions.ContainsKey(key) Then
						join = Me._joinparameter.JoinConditions(key)
					Else
						' New conditions created here carry no table name, unlike the TearOff
						' ones, which name ItensReaproveitamentoCompra.
						join = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
						Me._joinparameter.AddJoinCondition(join)
					End If
						
					Return join
				End Function
				
					''' <summary>
					''' Per-wrapper caches for the column properties below. ClearJoinConditions sets
					''' them back to Nothing together with the dictionary, so a cached reference
					''' never outlives its dictionary entry.
					''' </summary>
					Private _Empresa_irc_J As JoinCondition = Nothing
					Private _Obra_irc_J As JoinCondition = Nothing
					Private _Cotacao_irc_J As JoinCondition = Nothing
					Private _NumSimulacao_irc_J As JoinCondition = Nothing
					Private _CodInsumo_irc_J As JoinCondition = Nothing
					Private _CodFornecedor_irc_J As JoinCondition = Nothing
					Private _Condicao_irc_J As JoinCondition = Nothing
					Private _NumPedido_irc_J As JoinCondition = Nothing
					Private _ItemPed_irc_J As JoinCondition = Nothing
					Private _TipoReaprov_irc_J As JoinCondition = Nothing
					Private _NumPedidoOrigem_irc_J As JoinCondition = Nothing
							
			''' <summary>
			''' The first read calls TearOff.Empresa_irc, which creates the condition or finds an
			''' existing one. Later reads on this same JoinClause instance return the cached
			''' reference. The other column properties follow the same pattern.
			''' </summary>
			Public ReadOnly Property Empresa_irc() As JoinCondition
			  Get
					If _Empresa_irc_J Is Nothing Then
						_Empresa_irc_J = TearOff.Empresa_irc
					End If
					Return _Empresa_irc_J
			  End Get
			End Property


			Public ReadOnly Property Obra_irc() As JoinCondition
			  Get
					If _Obra_irc_J Is Nothing Then
						_Obra_irc_J = TearOff.Obra_irc
					End If
					Return _Obra_irc_J
			  End Get
			End Property


			Public ReadOnly Property Cotacao_irc() As JoinCondition
			  Get
					If _Cotacao_irc_J Is Nothing Then
						_Cotacao_irc_J = TearOff.Cotacao_irc
					End If
					Return _Cotacao_irc_J
			  End Get
			End Property


			Public ReadOnly Property NumSimulacao_irc() As JoinCondition
			  Get
					If _NumSimulacao_irc_J Is Nothing Then
						_NumSimulacao_irc_J = TearOff.NumSimulacao_irc
					End If
					Return _NumSimulacao_irc_J
			  End Get
			End Property


			Public ReadOnly Property CodInsumo_irc() As JoinCondition
			  Get
					If _CodInsumo_irc_J Is Nothing Then
						_CodInsumo_irc_J = TearOff.CodInsumo_irc
					End If
					Return _CodInsumo_irc_J
			  End Get
			End Property


			Public ReadOnly Property CodFornecedor_irc() As JoinCondition
			  Get
					If _CodFornecedor_irc_J Is Nothing Then
						_CodFornecedor_irc_J = TearOff.CodFornecedor_irc
					End If
					Return _CodFornecedor_irc_J
			  End Get
			End Property


			Public ReadOnly Property Condicao_irc() As JoinCondition
			  Get
					If _Condicao_irc_J Is Nothing Then
						_Condicao_irc_J = TearOff.Condicao_irc
					End If
					Return _Condicao_irc_J
			  End Get
			End Property


			Public ReadOnly Property NumPedido_irc() As JoinCondition
			  Get
					If _NumPedido_irc_J Is Nothing Then
						_NumPedido_irc_J = TearOff.NumPedido_irc
					End If
					Return _NumPedido_irc_J
			  End Get
			End Property


			Public ReadOnly Property ItemPed_irc() As JoinCondition
			  Get
					If _ItemPed_irc_J Is Nothing Then
						_ItemPed_irc_J = TearOff.ItemPed_irc
					End If
					Return _ItemPed_irc_J
			  End Get
			End Property


			Public ReadOnly Property TipoReaprov_irc() As JoinCondition
			  Get
					If _TipoReaprov_irc_J Is Nothing Then
						_TipoReaprov_irc_J = TearOff.TipoReaprov_irc
					End If
					Return _TipoReaprov_irc_J
			  End Get
			End Property


			Public ReadOnly Property NumPedidoOrigem_irc() As JoinCondition
			  Get
					If _NumPedidoOrigem_irc_J Is Nothing Then
						_NumPedidoOrigem_irc_J = TearOff.NumPedidoOrigem_irc
					End If
					Return _NumPedidoOrigem_irc_J
			  End Get
			End Property


			''' <summary>
			''' The JoinParameter passed in becomes the shared store for every condition and result
			''' column that this wrapper touches.
			''' </summary>
			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub
		
				Private _joinparameter As JoinParameter
				Private _tearOff As TearOffJoinParameter

				End Class

		''' <summary>
		''' Typed view over the query's join list. It is registered on the query once, through the
		''' Joins property of the entity.
		''' </summary>
		<ComVisible(False)> Public Class JoinsProxy
			Inherits ListJoinsParameter

				''' <summary>
				''' Each lookup by alias builds a new JoinClause around the stored JoinParameter, so
				''' the _J caches are not shared between two lookups. Conditions persist anyway,
				''' because they live in the JoinParameter's dictionary. An unknown alias returns
				''' Nothing.
				''' </summary>
				Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
					Get
						If MyBase.Contains(JoinedAlias) Then
							' Calling MyBase.Contains first keeps MyBase.Item from being asked for
							' an alias that is not in the list.
							Return New JoinClause(MyBase.Item(JoinedAlias))
						Else
							Return Nothing
						End If				
					End Get
				End Property

		End Class
	#End Region	

		Public Overrides Sub AddNew() 
			MyBase.AddNew()
	
		End Sub
	
		''' <summary>
		''' Reads every row and column of the table. The parameter dictionary is left as Nothing
		''' because the SQL carries no placeholders. The Boolean result is whatever LoadFromSql
		''' returns.
		''' </summary>
		Public Function LoadAll() As Boolean
	
			Dim parms As ListDictionary = Nothing

			' The table name is not bracketed here, unlike the other statements in this class,
			' which wrap QuerySource in square brackets.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms)
		
		End Function

		''' <summary>
		''' The arguments are in alphabetical column order, the same order as GetPrimaryKeyFields,
		''' while parms is filled in table order from Empresa_irc to ItemPed_irc. Callers must pass
		''' values by the signature order. TipoReaprov_irc and NumPedidoOrigem_irc are not part of
		''' the key.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal CodFornecedor_irc As Integer, ByVal CodInsumo_irc As String, ByVal Condicao_irc As Byte, ByVal Cotacao_irc As Integer, ByVal Empresa_irc As Short, ByVal ItemPed_irc As Short, ByVal NumPedido_irc As Integer, ByVal NumSimulacao_irc As Short, ByVal Obra_irc As String) As Boolean
			' Each key value is stored under its typed Parameter object, nine entries in all, so
			' that CriaDeclaracaoParametros and LoadFromSql receive the same set.
			Dim parms As New ListDictionary()
			Dim wp As String = ""
			parms.Add(_ItensReaproveitamentoCompra.Parameters.Empresa_irc, Empresa_irc)
			
			parms.Add(_ItensReaproveitamentoCompra.Parameters.Obra_irc, Obra_irc)
			
			parms.Add(_ItensReaproveitamentoCompra.Parameters.Cotacao_irc, Cotacao_irc)
			
			parms.Add(_ItensReaproveitamentoCompra.Parameters.NumSimulacao_irc, NumSimulacao_irc)
			
			parms.Add(_ItensReaproveitamentoCompra.Parameters.CodInsumo_irc, CodInsumo_irc)
			
			parms.Add(_ItensReaproveitamentoCompra.Parameters.CodFornecedor_irc, CodFornecedor_irc)
			
			parms.Add(_ItensReaproveitamentoCompra.Parameters.Condicao_irc, Condicao_irc)
			
			parms.Add(_ItensReaproveitamentoCompra.Parameters.NumPedido_irc, NumPedido_irc)
			
			parms.Add(_ItensReaproveitamentoCompra.Parameters.ItemPed_irc, ItemPed_irc)
				' The command starts with the text built from the nine parameters, and the SELECT
				' follows it in the same batch.
				Dim str_cmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
				str_cmd = str_cmd + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wp
				' wp is still empty when it is appended on the line above. The key predicate
				' itself comes from GetWherePrimaryKey and is added only in the final LoadFromSql
				' call, so the full text is the declaration, then SELECT * FROM
				' [ItensReaproveitamentoCompra] WHERE, then the predicate.
				wp = MyBase.GetWherePrimaryKey()
				Return MyBase.LoadFromSql(str_cmd + wp, parms)
		End Function


		''' <summary>
		''' Returns one ItensReaproveitamentoCompraColumnNames per entity, created on first call and
		''' stored in zp. That class is marked ComClass, so COM callers can read the column names
		''' even though ColumnNames itself is hidden from COM.
		''' </summary>
		Public Function ColumnNamesCOM() As ItensReaproveitamentoCompraColumnNames
			If zp Is Nothing Then
				zp = New ItensReaproveitamentoCompraColumnNames()
			End If
			Return zp
		End Function	

		#Region "Where Methods"
			''' <summary>
			''' Created on first access and then reused, so every caller shares one set of cached
			''' where conditions for this entity.
			''' </summary>
			Public ReadOnly Property Where() As WhereClause
				Get
	  				If _whereClause Is Nothing Then
		   				_whereClause = New WhereClause(Me)
	  				End If

	  				Return _whereClause
				End Get
			End Property
			''' <summary>
			''' Lazily created and reused like Where, so cached aggregate parameters are shared by
			''' every caller of this entity.
			''' </summary>
			Public ReadOnly Property Aggregate() As AggregateClause
				Get
	  				If _aggregateClause Is Nothing Then
		   				_aggregateClause = New AggregateClause(Me)
	  				End If

	  				Return _aggregateClause
				End Get
			End Property

			Private _whereClause As WhereClause = Nothing
			Private _aggregateClause As AggregateClause = Nothing
			#End Region	
					
			''' <summary>
			''' Every typed property passes its own Field slot from fields and its column name to
			''' GetField, then converts through the typed base helper for its type: GetShort and
			''' SetShort here, GetString for Obra_irc, GetByte for Condicao_irc, and so on.
			''' </summary>
			Public Overridable Property Empresa_irc As Short
				Get
					' Reads the current row. The value depends on where the cursor stands after
					' Item, FindByPrimaryKey or the loads.
					Return Me.GetShort(Me.GetField(fields.Empresa_irc, ColumnNames.Empresa_irc))
				End Get
				Set
					Me.SetShort(Me.GetField(fields.Empresa_irc, ColumnNames.Empresa_irc), Value)
				End Set
			End Property
				
			Public Overridable Property Obra_irc As String
				Get
					Return Me.GetString(Me.GetField(fields.Obra_irc, ColumnNames.Obra_irc))
				End Get
				Set
					Me.SetString(Me.GetField(fields.Obra_irc, ColumnNames.Obra_irc), Value)
				End Set
			End Property
				
			Public Overridable Property Cotacao_irc As Integer
				Get
					Return Me.GetInteger(Me.GetField(fields.Cotacao_irc, ColumnNames.Cotacao_irc))
				End Get
				Set
					Me.SetInteger(Me.GetField(fields.Cotacao_irc, ColumnNames.Cotacao_irc), Value)
				End Set
			End Property
				
			Public Overridable Property NumSimulacao_irc As Short
				Get
					Return Me.GetShort(Me.GetField(fields.NumSimulacao_irc, ColumnNames.NumSimulacao_irc))
				End Get
				Set
					Me.SetShort(Me.GetField(fields.NumSimulacao_irc, ColumnNames.NumSimulacao_irc), Value)
				End Set
			End Property
				
			Public Overridable Property CodInsumo_irc As String
				Get
					Return Me.GetString(Me.GetField(fields.CodInsumo_irc, ColumnNames.CodInsumo_irc))
				End Get
				Set
					Me.SetString(Me.GetField(fields.CodInsumo_irc, ColumnNames.CodInsumo_irc), Value)
				End Set
			End Property
				
			Public Overridable Property CodFornecedor_irc As Integer
				Get
					Return Me.GetInteger(Me.GetField(fields.CodFornecedor_irc, ColumnNames.CodFornecedor_irc))
				End Get
				Set
					Me.SetInteger(Me.GetField(fields.CodFornecedor_irc, ColumnNames.CodFornecedor_irc), Value)
				End Set
			End Property
				
			Public Overridable Property Condicao_irc As Byte
				Get
					Return Me.GetByte(Me.GetField(fields.Condicao_irc, ColumnNames.Condicao_irc))
				End Get
				Set
					Me.SetByte(Me.GetField(fields.Condicao_irc, ColumnNames.Condicao_irc), Value)
				End Set
			End Property
				
			Public Overridable Property NumPedido_irc As Integer
				Get
					Return Me.GetInteger(Me.GetField(fields.NumPedido_irc, ColumnNames.NumPedido_irc))
				End Get
				Set
					Me.SetInteger(Me.GetField(fields.NumPedido_irc, ColumnNames.NumPedido_irc), Value)
				End Set
			End Property
				
			Public Overridable Property ItemPed_irc As Short
				Get
					Return Me.GetShort(Me.GetField(fields.ItemPed_irc, ColumnNames.ItemPed_irc))
				End Get
				Set
					Me.SetShort(Me.GetField(fields.ItemPed_irc, ColumnNames.ItemPed_irc), Value)
				End Set
			End Property
				
			Public Overridable Property TipoReaprov_irc As Byte
				Get
					Return Me.GetByte(Me.GetField(fields.TipoReaprov_irc, ColumnNames.TipoReaprov_irc))
				End Get
				Set
					Me.SetByte(Me.GetField(fields.TipoReaprov_irc, ColumnNames.TipoReaprov_irc), Value)
				End Set
			End Property
				
			Public Overridable Property NumPedidoOrigem_irc As Integer
				Get
					Return Me.GetInteger(Me.GetField(fields.NumPedidoOrigem_irc, ColumnNames.NumPedidoOrigem_irc))
				End Get
				Set
					Me.SetInteger(Me.GetField(fields.NumPedidoOrigem_irc, ColumnNames.NumPedidoOrigem_irc), Value)
				End Set
			End Property
				
		
		''' <summary>
		''' Text twin of Empresa_irc. A null column reads as String.Empty instead of going through
		''' the typed getter.
		''' </summary>
		Public Overridable Property s_Empresa_irc As String
			Get
				If Me.IsColumnNull(ColumnNames.Empresa_irc) then
					Return String.Empty
				Else
					Return Me.GetShortAsString(Me.GetField(fields.Empresa_irc, ColumnNames.Empresa_irc))
				End If
			End Get
			Set
				' An empty string stores a database null. Any other text is converted by
				' SetShortAsString and then passed to the typed setter, so s_Empresa_irc = "3"
				' ends up setting Empresa_irc to 3. The other s_ properties use the same rule with
				' the helper for their own type.
				If String.Empty = value Then
					me.SetColumnNull(ColumnNames.Empresa_irc)
				Else
					Me.Empresa_irc = Me.SetShortAsString(value)
				End If
			End Set
		End Property	

		Public Overridable Property s_Obra_irc As String
			Get
				If Me.IsColumnNull(ColumnNames.Obra_irc) then
					Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(fields.Obra_irc, ColumnNames.Obra_irc))
				End If
			End Get
			Set
				If String.Empty = value Then
					me.SetColumnNull(ColumnNames.Obra_irc)
				Else
					Me.Obra_irc = Me.SetStringAsString(value)
				End If
			End Set
		End Property	

		Public Overridable Property s_Cotacao_irc As String
			Get
				If Me.IsColumnNull(ColumnNames.Cotacao_irc) then
					Return String.Empty
				Else
					Return Me.GetIntegerAsString(Me.GetField(fields.Cotacao_irc, ColumnNames.Cotacao_irc))
				End If
			End Get
			Set
				If String.Empty = value Then
					me.SetColumnNull(ColumnNames.Cotacao_irc)
				Else
					Me.Cotacao_irc = Me.SetIntegerAsString(value)
				End If
			End Set
		End Property	

		Public Overridable Property s_NumSimulacao_irc As String
			Get
				If Me.IsColumnNull(ColumnNames.NumSimulacao_irc) then
					Return String.Empty
				Else
					Return Me.GetShortAsString(Me.GetField(fields.NumSimulacao_irc, ColumnNames.NumSimulacao_irc))
				End If
			End Get
			Set
				If String.Empty = value Then
					me.SetColumnNull(ColumnNames.NumSimulacao_irc)
				Else
					Me.NumSimulacao_irc = Me.SetShortAsString(value)
				End If
			End Set
		End Property	

		Public Overridable Property s_CodInsumo_irc As String
			Get
				If Me.IsColumnNull(ColumnNames.CodInsumo_irc) then
					Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(fields.CodInsumo_irc, ColumnNames.CodInsumo_irc))
				End If
			End Get
			Set
				If String.Empty = value Then
					me.SetColumnNull(ColumnNames.CodInsumo_irc)
				Else
					Me.CodInsumo_irc = Me.SetStringAsString(value)
				End If
			End Set
		End Property	

		Public Overridable Property s_CodFornecedor_irc As String
			Get
				If Me.IsColumnNull(ColumnNames.CodFornecedor_irc) then
					Return String.Empty
				Else
					Return Me.GetIntegerAsString(Me.GetField(fields.CodFornecedor_irc, ColumnNames.CodFornecedor_irc))
				End If
			End Get
			Set
				If String.Empty = value Then
					me.SetColumnNull(ColumnNames.CodFornecedor_irc)
				Else
					Me.CodFornecedor_irc = Me.SetIntegerAsString(value)
				End If
			End Set
		End Property	

		Public Overridable Property s_Condicao_irc As String
			Get
				If Me.IsColumnNull(ColumnNames.Condicao_irc) then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.Condicao_irc, ColumnNames.Condicao_irc))
				End If
			End Get
			Set
				If String.Empty = value Then
					me.SetColumnNull(ColumnNames.Condicao_irc)
				Else
					Me.Condicao_irc = Me.SetByteAsString(value)
				End If
			End Set
		End Property	

		Public Overridable Property s_NumPedido_irc As String
			Get
				If Me.IsColumnNull(ColumnNames.NumPedido_irc) then
					Return String.Empty
				Else
					Return Me.GetIntegerAsString(Me.GetField(fields.NumPedido_irc, ColumnNames.NumPedido_irc))
				End If
			End Get
			Set
				If String.Empty = value Then
					me.SetColumnNull(ColumnNames.NumPedido_irc)
				Else
					Me.NumPedido_irc = Me.SetIntegerAsString(value)
				End If
			End Set
		End Property	

		Public Overridable Property s_ItemPed_irc As String
			Get
				If Me.IsColumnNull(ColumnNames.ItemPed_irc) then
					Return String.Empty
				Else
					Return Me.GetShortAsString(Me.GetField(fields.ItemPed_irc, ColumnNames.ItemPed_irc))
				End If
			End Get
			Set
				If String.Empty = value Then
					me.SetColumnNull(ColumnNames.ItemPed_irc)
				Else
					Me.ItemPed_irc = Me.SetShortAsString(value)
				End If
			End Set
		End Property	

		Public Overridable Property s_TipoReaprov_irc As String
			Get
				If Me.IsColumnNull(ColumnNames.TipoReaprov_irc) then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.TipoReaprov_irc, ColumnNames.TipoReaprov_irc))
				End If
			End Get
			Set
				If String.Empty = value Then
					me.SetColumnNull(ColumnNames.TipoReaprov_irc)
				Else
					Me.TipoReaprov_irc = Me.SetByteAsString(value)
				End If
			End Set
		End Property	

		Public Overridable Property s_NumPedidoOrigem_irc As String
			Get
				If Me.IsColumnNull(ColumnNames.NumPedidoOrigem_irc) then
					Return String.Empty
				Else
					Return Me.GetIntegerAsString(Me.GetField(fields.NumPedidoOrigem_irc, ColumnNames.NumPedidoOrigem_irc))
				End If
			End Get
			Set
				If String.Empty = value Then
					me.SetColumnNull(ColumnNames.NumPedidoOrigem_irc)
				Else
					Me.NumPedidoOrigem_irc = Me.SetIntegerAsString(value)
				End If
			End Set
		End Property	

		#Region "Comandos"
		''' <summary>
		''' Builds a positional INSERT over all eleven columns. Column names are taken from the
		''' parameter names without the @, so the list and the parameters always line up.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command
			Dim cmd As Command = New CommandClass()
			Dim columns As New StringBuilder()
			Dim values As New StringBuilder()
			cmd.CommandType = CommandTypeEnum.adCmdText
			' CreateParameters must run first, because the loop below reads the column list from
			' cmd.Parameters.
			CreateParameters(cmd)
			' Each parameter adds one bracketed name and one ? placeholder, so eleven parameters
			' give [Empresa_irc],...,[NumPedidoOrigem_irc] and eleven question marks in the same
			' order as the parameters.
			For Each param As Parameter In cmd.Parameters
				columns.Append("[")
				columns.Append(param.Name.Replace("@", ""))
				columns.Append("],")
				values.Append("?,")
			Next
			' ToString(0, Length - 1) drops the trailing comma from both lists. The lists are
			' never empty here, because CreateParameters always appends eleven parameters.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
			Return cmd
		End Function

		''' <summary>
		''' The same eleven parameters as the insert are appended, and the base GetSQLUpdate builds
		''' the statement text from that collection.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command
			Dim cmd As Command = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText
			CreateParameters(cmd)
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
			Return cmd
		End Function

		''' <summary>
		''' Only the nine key parameters are appended; TipoReaprov_irc and NumPedidoOrigem_irc play
		''' no part in choosing the row.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command
			Dim cmd As Command = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText
			' The append order follows the table columns, not the alphabetical order of
			' GetPrimaryKeyFields.
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.Empresa_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.Obra_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.Cotacao_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.NumSimulacao_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.CodInsumo_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.CodFornecedor_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.Condicao_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.NumPedido_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.ItemPed_irc)
			' The parameter declaration text comes first, and the DELETE with the key predicate
			' from GetWherePrimaryKey is appended after it.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
			Return cmd
		End Function

		''' <summary>
		''' The single source of the parameter order for insert and update. The insert's ?
		''' placeholders bind by position, so reordering these lines changes which value lands in
		''' which column.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.Empresa_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.Obra_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.Cotacao_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.NumSimulacao_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.CodInsumo_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.CodFornecedor_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.Condicao_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.NumPedido_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.ItemPed_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.TipoReaprov_irc)
			cmd.Parameters.Append(_ItensReaproveitamentoCompra.Parameters.NumPedidoOrigem_irc)
		End Sub

		''' <summary>
		''' Nine key column names in alphabetical order, the same order as the LoadByPrimaryKey and
		''' Delete signatures.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
			Return New String() {"CodFornecedor_irc", "CodInsumo_irc", "Condicao_irc", "Cotacao_irc", "Empresa_irc", "ItemPed_irc", "NumPedido_irc", "NumSimulacao_irc", "Obra_irc"}
		End Function
		#End Region

		#Region "Buscar dados"
		''' <summary>
		''' 	Indexador dos itens da classe
		''' </summary>
		''' <param name="Index">índice para o qual se deseja navegar</param>
		Public Sub Item ( ByVal Index As Integer )
			' An index at or past RowCount walks every row from the start and leaves the cursor on
			' the last row. For example, with RowCount 3 and Index 5 there are two MoveNext calls,
			' so the last row is current afterwards.
			If (Index >= RowCount) Then
				Rewind
				Dim i As Integer
				For i = 0 To RowCount - 2
					MoveNext()
				Next i

				Return
			End If
			' Zero or a negative Index moves to the first row and stops there.
			If (Index <= 0) Then
				Rewind
				Return
			End If
			' Otherwise the cursor is rewound and then moved Index times, so the Index is
			' zero-based. For example, Index 2 makes two MoveNext calls and leaves the third row
			' current.
			Rewind
			Dim x As Integer
			For x = 0 To Index - 1
				MoveNext()
			Next x
		End Sub

	    #Region "Classe de alta performance para junções dinâmicas"
			Private _joins As JoinsProxy = Nothing
			''' <summary>
			''' The JoinsProxy is created on first access and handed to Query.SetJoins only then, so
			''' the query keeps one join list for the whole life of the entity.
			''' </summary>
			Public ReadOnly Property Joins() As JoinsProxy
							Get
								If _joins Is Nothing Then
									_joins = new JoinsProxy
									' This registration happens once. Later reads return the same
									' proxy without calling SetJoins again.
									MyBase.Query.SetJoins(_joins)
								End If
								Return _joins 
							End Get
						End Property
		#End Region	

		#End Region	

		#Region "Data_Methods"
		''' <summary>
		''' Single validation step shared by AddNew, Insert and Alter. The catch uses a bare Throw,
		''' so the original exception reaches the caller unchanged.
		''' </summary>
		Private Sub ValidaDados ( ByVal objItensReaproveitamentoCompraInfo As ItensReaproveitamentoCompraInfo )
			Try
				ValidaDadosNotNull(objItensReaproveitamentoCompraInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		Private Sub ValidaDELETE(
				ByVal CodFornecedor_irc As Integer,
				ByVal CodInsumo_irc As String,
				ByVal Condicao_irc As Byte,
				ByVal Cotacao_irc As Integer,
				ByVal Empresa_irc As Short,
				ByVal ItemPed_irc As Short,
				ByVal NumPedido_irc As Integer,
				ByVal NumSimulacao_irc As Short,
				ByVal Obra_irc As String		)
		End Sub

		''' <summary>
		''' Only the two String key columns are checked, because the numeric keys are value types
		''' and cannot be Nothing. Each missing column name is appended with a comma after it.
		''' </summary>
		Private Sub ValidaDadosNotNull ( ByVal objItensReaproveitamentoCompraInfo As ItensReaproveitamentoCompraInfo )
			Dim message As String = ""
			Try
				If objItensReaproveitamentoCompraInfo.Obra_irc Is Nothing Then _
					message += "Obra_irc,"
				If objItensReaproveitamentoCompraInfo.CodInsumo_irc Is Nothing Then _
					message += "CodInsumo_irc,"
				' With both strings missing, the message is "Obra_irc,CodInsumo_irc," including
				' the trailing comma. ExceptionValoresInvalidos is raised only when at least one
				' column is missing.
				If Not (message = "" ) Then
					Throw New ExceptionValoresInvalidos("", message)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub
		#End Region		

		#Region "_Methods"
		''' <summary>
		''' Works like an upsert on the loaded rows: when a row with the same nine key values is
		''' already in memory, that row is overwritten; otherwise a new row is added. All eleven
		''' columns are then copied from the info object.
		''' </summary>
		Public Overloads Sub AddNew ( ByVal objItensReaproveitamentoCompraInfo As ItensReaproveitamentoCompraInfo )
			Try
				ValidaDados(objItensReaproveitamentoCompraInfo)
				' When no rows are loaded there is nothing to search, so a new row is added
				' straight away.
				If Me.RowCount <> 0 Then
					Me.FindByPrimaryKey(objItensReaproveitamentoCompraInfo)
					' After FindByPrimaryKey, EOF means no loaded row has this key. When a match
					' is found, the cursor stays on it and the assignments below overwrite it.
					If Me.DefaultView.EOF Then
						MyBase.AddNew()
					End If
				Else 
					MyBase.AddNew()
				End If 
				' The assignments use the typed setters, so they write into whichever row the
				' cursor is on at this point, either the new row or the match.
				Empresa_irc = objItensReaproveitamentoCompraInfo.Empresa_irc
				Obra_irc = objItensReaproveitamentoCompraInfo.Obra_irc
				Cotacao_irc = objItensReaproveitamentoCompraInfo.Cotacao_irc
				NumSimulacao_irc = objItensReaproveitamentoCompraInfo.NumSimulacao_irc
				CodInsumo_irc = objItensReaproveitamentoCompraInfo.CodInsumo_irc
				CodFornecedor_irc = objItensReaproveitamentoCompraInfo.CodFornecedor_irc
				Condicao_irc = objItensReaproveitamentoCompraInfo.Condicao_irc
				NumPedido_irc = objItensReaproveitamentoCompraInfo.NumPedido_irc
				ItemPed_irc = objItensReaproveitamentoCompraInfo.ItemPed_irc
				TipoReaprov_irc = objItensReaproveitamentoCompraInfo.TipoReaprov_irc
				' A null NumPedidoOrigem_irc in the info object stays null in the row rather than
				' being copied through the typed property.
				If objItensReaproveitamentoCompraInfo.IsColumnNull(objItensReaproveitamentoCompraInfo.ColumnNames().NumPedidoOrigem_irc) Then
					SetColumnNull(objItensReaproveitamentoCompraInfo.ColumnNames().NumPedidoOrigem_irc)
				Else 
					NumPedidoOrigem_irc = objItensReaproveitamentoCompraInfo.NumPedidoOrigem_irc
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub
	
		''' <summary>
		''' Validates first, so a null Obra_irc or CodInsumo_irc stops the call before the base
		''' Insert runs.
		''' </summary>
		Public Overloads Sub Insert ( ByVal objItensReaproveitamentoCompraInfo As ItensReaproveitamentoCompraInfo )
			Try
				ValidaDados(objItensReaproveitamentoCompraInfo)
				MyBase.Insert(objItensReaproveitamentoCompraInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub
	
		''' <summary>
		''' Uses the same validation as Insert before handing the info object to the base Alter.
		''' </summary>
		Public Overloads Sub Alter ( ByVal objItensReaproveitamentoCompraInfo As ItensReaproveitamentoCompraInfo )
			Try
				ValidaDados(objItensReaproveitamentoCompraInfo)
				MyBase.Alter(objItensReaproveitamentoCompraInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub
	
		''' <summary>
		''' Builds an info object from the nine key values and sends it through Delete(info), so
		''' both overloads follow the same path.
		''' </summary>
		Public Overloads Sub Delete (
			ByVal CodFornecedor_irc As Integer,
			ByVal CodInsumo_irc As String,
			ByVal Condicao_irc As Byte,
			ByVal Cotacao_irc As Integer,
			ByVal Empresa_irc As Short,
			ByVal ItemPed_irc As Short,
			ByVal NumPedido_irc As Integer,
			ByVal NumSimulacao_irc As Short,
			ByVal Obra_irc As String 	)
			Try
				ValidaDELETE(CodFornecedor_irc,
						CodInsumo_irc,
						Condicao_irc,
						Cotacao_irc,
						Empresa_irc,
						ItemPed_irc,
						NumPedido_irc,
						NumSimulacao_irc,
						Obra_irc)
				' Only the key columns are filled. TipoReaprov_irc and NumPedidoOrigem_irc keep
				' the defaults of a new info object.
				Dim objItensReaproveitamentoCompraInfo As New ItensReaproveitamentoCompraInfo
				objItensReaproveitamentoCompraInfo.Empresa_irc = Empresa_irc
				objItensReaproveitamentoCompraInfo.Obra_irc = Obra_irc
				objItensReaproveitamentoCompraInfo.Cotacao_irc = Cotacao_irc
				objItensReaproveitamentoCompraInfo.NumSimulacao_irc = NumSimulacao_irc
				objItensReaproveitamentoCompraInfo.CodInsumo_irc = CodInsumo_irc
				objItensReaproveitamentoCompraInfo.CodFornecedor_irc = CodFornecedor_irc
				objItensReaproveitamentoCompraInfo.Condicao_irc = Condicao_irc
				objItensReaproveitamentoCompraInfo.NumPedido_irc = NumPedido_irc
				objItensReaproveitamentoCompraInfo.ItemPed_irc = ItemPed_irc
				Delete(objItensReaproveitamentoCompraInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub
	
		''' <summary>
		''' Deletes the row through the base class and then also removes the matching row from the
		''' loaded set, so the in-memory data and the table stay in step.
		''' </summary>
		Public Overloads Sub Delete ( ByVal objItensReaproveitamentoCompraInfo As ItensReaproveitamentoCompraInfo )
			Try
				ValidaDELETE(objItensReaproveitamentoCompraInfo.CodFornecedor_irc,
						objItensReaproveitamentoCompraInfo.CodInsumo_irc,
						objItensReaproveitamentoCompraInfo.Condicao_irc,
						objItensReaproveitamentoCompraInfo.Cotacao_irc,
						objItensReaproveitamentoCompraInfo.Empresa_irc,
						objItensReaproveitamentoCompraInfo.ItemPed_irc,
						objItensReaproveitamentoCompraInfo.NumPedido_irc,
						objItensReaproveitamentoCompraInfo.NumSimulacao_irc,
						objItensReaproveitamentoCompraInfo.Obra_irc)
				' The database delete runs first. If it throws, the loaded rows are left
				' unchanged.
				MyBase.Delete(objItensReaproveitamentoCompraInfo)
				' With no loaded rows there is nothing to remove locally.
				If Me.RowCount <> 0 Then
					' The search below moves the cursor and may change the view, so the current
					' position and filter are saved first and restored at the end.
					ArmazenarPosicaoEFiltro()
					Dim objItensReaproveitamentoCompraInfo_i As New ItensReaproveitamentoCompraInfo
					objItensReaproveitamentoCompraInfo_i.Empresa_irc = objItensReaproveitamentoCompraInfo.Empresa_irc
					objItensReaproveitamentoCompraInfo_i.Obra_irc = objItensReaproveitamentoCompraInfo.Obra_irc
					objItensReaproveitamentoCompraInfo_i.Cotacao_irc = objItensReaproveitamentoCompraInfo.Cotacao_irc
					objItensReaproveitamentoCompraInfo_i.NumSimulacao_irc = objItensReaproveitamentoCompraInfo.NumSimulacao_irc
					objItensReaproveitamentoCompraInfo_i.CodInsumo_irc = objItensReaproveitamentoCompraInfo.CodInsumo_irc
					objItensReaproveitamentoCompraInfo_i.CodFornecedor_irc = objItensReaproveitamentoCompraInfo.CodFornecedor_irc
					objItensReaproveitamentoCompraInfo_i.Condicao_irc = objItensReaproveitamentoCompraInfo.Condicao_irc
					objItensReaproveitamentoCompraInfo_i.NumPedido_irc = objItensReaproveitamentoCompraInfo.NumPedido_irc
					objItensReaproveitamentoCompraInfo_i.ItemPed_irc = objItensReaproveitamentoCompraInfo.ItemPed_irc
					' A fresh info object holding only the nine key values is used for the lookup
					' in the loaded rows.
					Me.FindByPrimaryKey(objItensReaproveitamentoCompraInfo_i)
					If Not Me.DefaultView.EOF() Then
						Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
						' The removal is accepted straight away for the current row only, so the
						' removed row does not stay in the loaded set as a pending change.
						AcceptChanges(AffectEnum.adAffectCurrent)
					End If
					' Runs whether or not a match was found, returning the cursor and filter to
					' their state before the search.
					RestaurarPosicaoFiltro()
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub
	
		''' <summary>
		''' When there is no current row, with EOF or BOF true, an info object with default
		''' values is returned.
		''' </summary>
		Public Function GetInfoData() As ItensReaproveitamentoCompraInfo
			Dim objItensReaproveitamentoCompraInfo As New ItensReaproveitamentoCompraInfo()
			If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
				objItensReaproveitamentoCompraInfo.Empresa_irc = Me.Empresa_irc
				objItensReaproveitamentoCompraInfo.Obra_irc = Me.Obra_irc
				objItensReaproveitamentoCompraInfo.Cotacao_irc = Me.Cotacao_irc
				objItensReaproveitamentoCompraInfo.NumSimulacao_irc = Me.NumSimulacao_irc
				objItensReaproveitamentoCompraInfo.CodInsumo_irc = Me.CodInsumo_irc
				objItensReaproveitamentoCompraInfo.CodFornecedor_irc = Me.CodFornecedor_irc
				objItensReaproveitamentoCompraInfo.Condicao_irc = Me.Condicao_irc
				objItensReaproveitamentoCompraInfo.NumPedido_irc = Me.NumPedido_irc
				objItensReaproveitamentoCompraInfo.ItemPed_irc = Me.ItemPed_irc
				objItensReaproveitamentoCompraInfo.TipoReaprov_irc = Me.TipoReaprov_irc
				' When the column is null, NumPedidoOrigem_irc keeps the default of the new info
				' object.
				If Not Me.IsColumnNull(ColumnNames.NumPedidoOrigem_irc) Then
					objItensReaproveitamentoCompraInfo.NumPedidoOrigem_irc = Me.NumPedidoOrigem_irc
				End If
			End If   
			Return objItensReaproveitamentoCompraInfo
		End Function
		#End Region		

	#Region "Parameters"
		''' <summary>
		''' Parameter factories used by the commands, key lookups and condition builders. Each name
		''' is the column name prefixed with @, which is what the insert builder and
		''' AddJoinCondition strip back off. Each read calls CriaADODBAParameter again.
		''' </summary>
		<ComVisible(false)> Public Class Parameters 
			
		Public Shared ReadOnly Property Empresa_irc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_irc", SqlDbType.SmallInt, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property Obra_irc As Parameter
			Get
				' VarChar with size 5. The numeric parameters pass 0 as the size.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_irc", SqlDbType.VarChar, 5)
			End Get
		End Property
				
		Public Shared ReadOnly Property Cotacao_irc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cotacao_irc", SqlDbType.Int, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property NumSimulacao_irc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSimulacao_irc", SqlDbType.SmallInt, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property CodInsumo_irc As Parameter
			Get
				' VarChar with size 10, the only other sized parameter besides Obra_irc.
				Return UAUADODBUtil.CriaADODBAParameter("@CodInsumo_irc", SqlDbType.VarChar, 10)
			End Get
		End Property
				
		Public Shared ReadOnly Property CodFornecedor_irc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodFornecedor_irc", SqlDbType.Int, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property Condicao_irc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Condicao_irc", SqlDbType.TinyInt, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property NumPedido_irc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPedido_irc", SqlDbType.Int, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property ItemPed_irc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemPed_irc", SqlDbType.SmallInt, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property TipoReaprov_irc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoReaprov_irc", SqlDbType.TinyInt, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property NumPedidoOrigem_irc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPedidoOrigem_irc", SqlDbType.Int, 0)
			End Get
		End Property

	End Class
	#End Region	
	
	#Region "ColumnNames"
		''' <summary>
		''' Compile-time column names. These are used for GetField, the null checks and the where
		''' and aggregate parameters. The strings must match the table's column names.
		''' </summary>
		<ComVisible(False)> Public class ColumnNames
		
		Public Const Empresa_irc As String = "Empresa_irc"
		Public Const Obra_irc As String = "Obra_irc"
		Public Const Cotacao_irc As String = "Cotacao_irc"
		Public Const NumSimulacao_irc As String = "NumSimulacao_irc"
		Public Const CodInsumo_irc As String = "CodInsumo_irc"
		Public Const CodFornecedor_irc As String = "CodFornecedor_irc"
		Public Const Condicao_irc As String = "Condicao_irc"
		Public Const NumPedido_irc As String = "NumPedido_irc"
		Public Const ItemPed_irc As String = "ItemPed_irc"
		Public Const TipoReaprov_irc As String = "TipoReaprov_irc"
		Public Const NumPedidoOrigem_irc As String = "NumPedidoOrigem_irc"

		End Class
	#End Region	

	''' <summary>
	''' A COM-visible copy of ColumnNames, exposed as instance properties because COM clients cannot
	''' read the Const members. It is reached through ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class ItensReaproveitamentoCompraColumnNames

		Public ReadOnly Property Empresa_irc As String
			Get
				Return "Empresa_irc"
			End Get
		End Property
		
		Public ReadOnly Property Obra_irc As String
			Get
				Return "Obra_irc"
			End Get
		End Property
		
		Public ReadOnly Property Cotacao_irc As String
			Get
				Return "Cotacao_irc"
			End Get
		End Property
		
		Public ReadOnly Property NumSimulacao_irc As String
			Get
				Return "NumSimulacao_irc"
			End Get
		End Property
		
		Public ReadOnly Property CodInsumo_irc As String
			Get
				Return "CodInsumo_irc"
			End Get
		End Property
		
		Public ReadOnly Property CodFornecedor_irc As String
			Get
				Return "CodFornecedor_irc"
			End Get
		End Property
		
		Public ReadOnly Property Condicao_irc As String
			Get
				Return "Condicao_irc"
			End Get
		End Property
		
		Public ReadOnly Property NumPedido_irc As String
			Get
				Return "NumPedido_irc"
			End Get
		End Property
		
		Public ReadOnly Property ItemPed_irc As String
			Get
				Return "ItemPed_irc"
			End Get
		End Property
		
		Public ReadOnly Property TipoReaprov_irc As String
			Get
				Return "TipoReaprov_irc"
			End Get
		End Property
		
		Public ReadOnly Property NumPedidoOrigem_irc As String
			Get
				Return "NumPedidoOrigem_irc"
			End Get
		End Property
		
	End Class	

	''' <summary>
	''' Holds one Field per column. GetField receives these slots together with the column name
	''' whenever a typed property reads or writes a value.
	''' </summary>
	Private Class MyFields
		
		Private _Empresa_irc As Field
		
		Private _Obra_irc As Field
		
		Private _Cotacao_irc As Field
		
		Private _NumSimulacao_irc As Field
		
		Private _CodInsumo_irc As Field
		
		Private _CodFornecedor_irc As Field
		
		Private _Condicao_irc As Field
		
		Private _NumPedido_irc As Field
		
		Private _ItemPed_irc As Field
		
		Private _TipoReaprov_irc As Field
		
		Private _NumPedidoOrigem_irc As Field
		
		Public Property Empresa_irc As Field
			Get
				Return Me._Empresa_irc
			End Get
			Set
				Me._Empresa_irc = Value
			End Set
		End Property
		
		Public Property Obra_irc As Field
			Get
				Return Me._Obra_irc
			End Get
			Set
				Me._Obra_irc = Value
			End Set
		End Property
		
		Public Property Cotacao_irc As Field
			Get
				Return Me._Cotacao_irc
			End Get
			Set
				Me._Cotacao_irc = Value
			End Set
		End Property
		
		Public Property NumSimulacao_irc As Field
			Get
				Return Me._NumSimulacao_irc
			End Get
			Set
				Me._NumSimulacao_irc = Value
			End Set
		End Property
		
		Public Property CodInsumo_irc As Field
			Get
				Return Me._CodInsumo_irc
			End Get
			Set
				Me._CodInsumo_irc = Value
			End Set
		End Property
		
		Public Property CodFornecedor_irc As Field
			Get
				Return Me._CodFornecedor_irc
			End Get
			Set
				Me._CodFornecedor_irc = Value
			End Set
		End Property
		
		Public Property Condicao_irc As Field
			Get
				Return Me._Condicao_irc
			End Get
			Set
				Me._Condicao_irc = Value
			End Set
		End Property
		
		Public Property NumPedido_irc As Field
			Get
				Return Me._NumPedido_irc
			End Get
			Set
				Me._NumPedido_irc = Value
			End Set
		End Property
		
		Public Property ItemPed_irc As Field
			Get
				Return Me._ItemPed_irc
			End Get
			Set
				Me._ItemPed_irc = Value
			End Set
		End Property
		
		Public Property TipoReaprov_irc As Field
			Get
				Return Me._TipoReaprov_irc
			End Get
			Set
				Me._TipoReaprov_irc = Value
			End Set
		End Property
		
		Public Property NumPedidoOrigem_irc As Field
			Get
				Return Me._NumPedidoOrigem_irc
			End Get
			Set
				Me._NumPedidoOrigem_irc = Value
			End Set
		End Property
		
	End Class	
	
	''' <summary>
	''' One MyFields per entity instance, so field slots are never shared between entities.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Lazily filled by ColumnNamesCOM and then returned on every later call.
	''' </summary>
	Private zp As ItensReaproveitamentoCompraColumnNames
End Class
