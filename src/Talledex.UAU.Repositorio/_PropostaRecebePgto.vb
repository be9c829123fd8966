' Maps one table to a typed entity. The where, aggregate and join builders add column conditions
' to the entity's query. Typed and string properties read and write the fields of the current row.
' Insert, update and delete are built as ADODB text commands with positional parameters. The
' Parameters class is the one source of names, SQL types and sizes for every builder and command,
' and CreateParameters fixes the parameter order that insert and update depend on, with the
' identity column last. The Info-based methods validate first, then copy values into the row or
' hand off to the base class.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Entity for the PropostaRecebePgto table, keyed by the identity column Num_prpg. The class is
''' MustInherit, so a derived class is what gets instantiated.
''' </summary>
Public MustInherit Class _PropostaRecebePgto
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Builds equality conditions on this table's columns into the entity's query. Cached
	''' conditions stay in place until WhereClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' The uncached builders behind the cached properties of the clause.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			''' <summary>
			''' The owning clause is kept so each property can reach the clause's entity, its Query
			''' and its QuerySource. The clause passes itself in from its TearOff property, so each
			''' clause has at most one tear-off.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Equality condition on the identity column, bound through the BigInt parameter from
			''' Parameters.Num_prpg.
			''' </summary>
			Public ReadOnly Property Num_prpg() As WhereParameter
				Get
					' Every read of a tear-off property builds and registers a new condition,
					' so two reads add the column twice. This is how one column can be
					' filtered more than once, for example to express a range.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_prpg, Parameters.Num_prpg, WhereParameter.Operand.Equal)
					' The column text comes from ColumnNames and the SQL type from Parameters, so
					' both are fixed in those two classes. QuerySource, the table name set in the
					' entity constructor, goes in with every condition. Only Equal is used at this
					' level.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Returned so the caller can go on to set up the condition it has just
					' registered.
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on NumCont_prpg, bound as SmallInt, on every read.
			''' </summary>
			Public ReadOnly Property NumCont_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCont_prpg, Parameters.NumCont_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on Tipo_prpg, bound as VarChar of size 1, on every read.
			''' </summary>
			Public ReadOnly Property Tipo_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_prpg, Parameters.Tipo_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on NumReceb_prpg, bound as Int, on every read.
			''' </summary>
			Public ReadOnly Property NumReceb_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReceb_prpg, Parameters.NumReceb_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on BancoChq_prpg, bound as SmallInt, on every read.
			''' </summary>
			Public ReadOnly Property BancoChq_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.BancoChq_prpg, Parameters.BancoChq_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on AgenciaChq_prpg, bound as VarChar of size 20, on every
			''' read.
			''' </summary>
			Public ReadOnly Property AgenciaChq_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AgenciaChq_prpg, Parameters.AgenciaChq_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on ContaChq_prpg, bound as VarChar of size 20, on every
			''' read.
			''' </summary>
			Public ReadOnly Property ContaChq_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaChq_prpg, Parameters.ContaChq_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on ProrrogaChq_prpg, bound as DateTime, on every read.
			''' </summary>
			Public ReadOnly Property ProrrogaChq_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProrrogaChq_prpg, Parameters.ProrrogaChq_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on Cheque_prpg, bound as VarChar of size 15, on every
			''' read.
			''' </summary>
			Public ReadOnly Property Cheque_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cheque_prpg, Parameters.Cheque_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on DataCad_prpg, bound as DateTime, on every read.
			''' </summary>
			Public ReadOnly Property DataCad_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_prpg, Parameters.DataCad_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on Valor_prpg, bound through the adDouble parameter, on
			''' every read.
			''' </summary>
			Public ReadOnly Property Valor_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_prpg, Parameters.Valor_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on DescTit_prpg, bound as Text, on every read.
			''' </summary>
			Public ReadOnly Property DescTit_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescTit_prpg, Parameters.DescTit_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on UserResp_prpg, bound as VarChar of size 8, on every
			''' read.
			''' </summary>
			Public ReadOnly Property UserResp_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UserResp_prpg, Parameters.UserResp_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on User_prpg, bound as VarChar of size 8, on every read.
			''' </summary>
			Public ReadOnly Property User_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.User_prpg, Parameters.User_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on Status_prpg, bound as TinyInt, on every read.
			''' </summary>
			Public ReadOnly Property Status_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_prpg, Parameters.Status_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on DataDev_prpg, bound as DateTime, on every read.
			''' </summary>
			Public ReadOnly Property DataDev_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDev_prpg, Parameters.DataDev_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on Cliente_prpg, bound as Int, on every read.
			''' </summary>
			Public ReadOnly Property Cliente_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cliente_prpg, Parameters.Cliente_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on DataConciliacao_prpg, bound as DateTime, on every
			''' read.
			''' </summary>
			Public ReadOnly Property DataConciliacao_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataConciliacao_prpg, Parameters.DataConciliacao_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on Empresa_prpg, bound as SmallInt, on every read.
			''' </summary>
			Public ReadOnly Property Empresa_prpg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_prpg, Parameters.Empresa_prpg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor. Through it every property reaches the entity that owns
			''' the query.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		Public ReadOnly Property Num_prpg() As WhereParameter
			Get
				' Cached after the first read, so Where.Num_prpg can be set up across several
				' statements while only one condition enters the query.
				If _Num_prpg_W Is Nothing Then
					' TearOff registers the condition on this first read only. Later reads return
					' the slot without calling the tear-off, so no further condition enters the
					' query for this column until WhereClauseReset sets the slot back to Nothing.
					_Num_prpg_W = TearOff.Num_prpg
				End If
				Return _Num_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached NumCont_prpg condition. Use TearOff.NumCont_prpg to add a second one on the same
		''' column.
		''' </summary>
		Public ReadOnly Property NumCont_prpg() As WhereParameter
			Get
				If _NumCont_prpg_W Is Nothing Then
					_NumCont_prpg_W = TearOff.NumCont_prpg
				End If
				Return _NumCont_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached Tipo_prpg condition. Reads after the first return the same object.
		''' </summary>
		Public ReadOnly Property Tipo_prpg() As WhereParameter
			Get
				If _Tipo_prpg_W Is Nothing Then
					_Tipo_prpg_W = TearOff.Tipo_prpg
				End If
				Return _Tipo_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached NumReceb_prpg condition, registered once per clause until reset.
		''' </summary>
		Public ReadOnly Property NumReceb_prpg() As WhereParameter
			Get
				If _NumReceb_prpg_W Is Nothing Then
					_NumReceb_prpg_W = TearOff.NumReceb_prpg
				End If
				Return _NumReceb_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached BancoChq_prpg condition, registered once per clause until reset.
		''' </summary>
		Public ReadOnly Property BancoChq_prpg() As WhereParameter
			Get
				If _BancoChq_prpg_W Is Nothing Then
					_BancoChq_prpg_W = TearOff.BancoChq_prpg
				End If
				Return _BancoChq_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached AgenciaChq_prpg condition, registered once per clause until reset.
		''' </summary>
		Public ReadOnly Property AgenciaChq_prpg() As WhereParameter
			Get
				If _AgenciaChq_prpg_W Is Nothing Then
					_AgenciaChq_prpg_W = TearOff.AgenciaChq_prpg
				End If
				Return _AgenciaChq_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached ContaChq_prpg condition, registered once per clause until reset.
		''' </summary>
		Public ReadOnly Property ContaChq_prpg() As WhereParameter
			Get
				If _ContaChq_prpg_W Is Nothing Then
					_ContaChq_prpg_W = TearOff.ContaChq_prpg
				End If
				Return _ContaChq_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached ProrrogaChq_prpg condition. For a date range, read TearOff.ProrrogaChq_prpg for
		''' the second bound.
		''' </summary>
		Public ReadOnly Property ProrrogaChq_prpg() As WhereParameter
			Get
				If _ProrrogaChq_prpg_W Is Nothing Then
					_ProrrogaChq_prpg_W = TearOff.ProrrogaChq_prpg
				End If
				Return _ProrrogaChq_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached Cheque_prpg condition, registered once per clause until reset.
		''' </summary>
		Public ReadOnly Property Cheque_prpg() As WhereParameter
			Get
				If _Cheque_prpg_W Is Nothing Then
					_Cheque_prpg_W = TearOff.Cheque_prpg
				End If
				Return _Cheque_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached DataCad_prpg condition. For a second condition on this date, go through TearOff.
		''' </summary>
		Public ReadOnly Property DataCad_prpg() As WhereParameter
			Get
				If _DataCad_prpg_W Is Nothing Then
					_DataCad_prpg_W = TearOff.DataCad_prpg
				End If
				Return _DataCad_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached Valor_prpg condition, registered once per clause until reset.
		''' </summary>
		Public ReadOnly Property Valor_prpg() As WhereParameter
			Get
				If _Valor_prpg_W Is Nothing Then
					_Valor_prpg_W = TearOff.Valor_prpg
				End If
				Return _Valor_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached DescTit_prpg condition, registered once per clause until reset.
		''' </summary>
		Public ReadOnly Property DescTit_prpg() As WhereParameter
			Get
				If _DescTit_prpg_W Is Nothing Then
					_DescTit_prpg_W = TearOff.DescTit_prpg
				End If
				Return _DescTit_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached UserResp_prpg condition, registered once per clause until reset.
		''' </summary>
		Public ReadOnly Property UserResp_prpg() As WhereParameter
			Get
				If _UserResp_prpg_W Is Nothing Then
					_UserResp_prpg_W = TearOff.UserResp_prpg
				End If
				Return _UserResp_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached User_prpg condition, registered once per clause until reset.
		''' </summary>
		Public ReadOnly Property User_prpg() As WhereParameter
			Get
				If _User_prpg_W Is Nothing Then
					_User_prpg_W = TearOff.User_prpg
				End If
				Return _User_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached Status_prpg condition, registered once per clause until reset.
		''' </summary>
		Public ReadOnly Property Status_prpg() As WhereParameter
			Get
				If _Status_prpg_W Is Nothing Then
					_Status_prpg_W = TearOff.Status_prpg
				End If
				Return _Status_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached DataDev_prpg condition, registered once per clause until reset.
		''' </summary>
		Public ReadOnly Property DataDev_prpg() As WhereParameter
			Get
				If _DataDev_prpg_W Is Nothing Then
					_DataDev_prpg_W = TearOff.DataDev_prpg
				End If
				Return _DataDev_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached Cliente_prpg condition, registered once per clause until reset.
		''' </summary>
		Public ReadOnly Property Cliente_prpg() As WhereParameter
			Get
				If _Cliente_prpg_W Is Nothing Then
					_Cliente_prpg_W = TearOff.Cliente_prpg
				End If
				Return _Cliente_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached DataConciliacao_prpg condition, registered once per clause until reset.
		''' </summary>
		Public ReadOnly Property DataConciliacao_prpg() As WhereParameter
			Get
				If _DataConciliacao_prpg_W Is Nothing Then
					_DataConciliacao_prpg_W = TearOff.DataConciliacao_prpg
				End If
				Return _DataConciliacao_prpg_W
			End Get
		End Property

		''' <summary>
		''' Cached Empresa_prpg condition, registered once per clause until reset.
		''' </summary>
		Public ReadOnly Property Empresa_prpg() As WhereParameter
			Get
				If _Empresa_prpg_W Is Nothing Then
					_Empresa_prpg_W = TearOff.Empresa_prpg
				End If
				Return _Empresa_prpg_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Each stays Nothing until its property is first read, and
		''' WhereClauseReset puts every slot back to Nothing.
		''' </summary>
		Private _Num_prpg_W As WhereParameter = Nothing
		Private _NumCont_prpg_W As WhereParameter = Nothing
		Private _Tipo_prpg_W As WhereParameter = Nothing
		Private _NumReceb_prpg_W As WhereParameter = Nothing
		Private _BancoChq_prpg_W As WhereParameter = Nothing
		Private _AgenciaChq_prpg_W As WhereParameter = Nothing
		Private _ContaChq_prpg_W As WhereParameter = Nothing
		Private _ProrrogaChq_prpg_W As WhereParameter = Nothing
		Private _Cheque_prpg_W As WhereParameter = Nothing
		Private _DataCad_prpg_W As WhereParameter = Nothing
		Private _Valor_prpg_W As WhereParameter = Nothing
		Private _DescTit_prpg_W As WhereParameter = Nothing
		Private _UserResp_prpg_W As WhereParameter = Nothing
		Private _User_prpg_W As WhereParameter = Nothing
		Private _Status_prpg_W As WhereParameter = Nothing
		Private _DataDev_prpg_W As WhereParameter = Nothing
		Private _Cliente_prpg_W As WhereParameter = Nothing
		Private _DataConciliacao_prpg_W As WhereParameter = Nothing
		Private _Empresa_prpg_W As WhereParameter = Nothing

		''' <summary>
		''' The cached parameters and the query's where list are cleared together. Clearing only
		''' the cache would leave old conditions in the query. Clearing only the query would let
		''' the cached properties hand back parameters the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_prpg_W = Nothing
		_NumCont_prpg_W = Nothing
		_Tipo_prpg_W = Nothing
		_NumReceb_prpg_W = Nothing
		_BancoChq_prpg_W = Nothing
		_AgenciaChq_prpg_W = Nothing
		_ContaChq_prpg_W = Nothing
		_ProrrogaChq_prpg_W = Nothing
		_Cheque_prpg_W = Nothing
		_DataCad_prpg_W = Nothing
		_Valor_prpg_W = Nothing
		_DescTit_prpg_W = Nothing
		_UserResp_prpg_W = Nothing
		_User_prpg_W = Nothing
		_Status_prpg_W = Nothing
		_DataDev_prpg_W = Nothing
		_Cliente_prpg_W = Nothing
		_DataConciliacao_prpg_W = Nothing
		_Empresa_prpg_W = Nothing
			' Conditions added straight through TearOff were never cached, so flushing the query's
			' list is the only step here that removes them along with the cached ones.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Set once by the constructor. Every condition built through this clause and its tear-off
		''' goes to this entity's Query.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' The entity whose Query receives every condition built through this clause.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' Only Query and QuerySource are taken from the entity, so any BusinessEntity can be
			' passed. The Where property passes the entity that owns this clause.
			Me._entity = entity
		End Sub

			''' <summary>
			''' Holds no conditions of its own, so WhereClauseReset leaves it in place.
			''' </summary>
			Private _tearOff As TearOffWhereParameter
			''' <summary>
			''' One tear-off per clause, created on first use.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						' Passes this clause so the tear-off reaches _entity through it.
						_tearOff = New TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

	End Class

#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Builds aggregate parameters on this table's columns into the entity's query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

#Region "AggregateParameter TearOff's"
	''' <summary>
	''' The uncached aggregate builders. Each read adds a parameter made from the column name and
	''' its ADODB parameter. There is no operand and no table name, unlike the where tear-off.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffAggregateParameter

		''' <summary>
		''' The owning aggregate clause is kept so each property can reach its entity's Query.
		''' </summary>
		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

		''' <summary>
		''' As with the where tear-offs, every read adds a new aggregate parameter to the query.
		''' </summary>
		Public ReadOnly Property Num_prpg() As AggregateParameter
			Get
				' No operand is passed here, unlike the where builders, and AddAggregateParameter
				' gets no QuerySource.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_prpg, Parameters.Num_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on NumCont_prpg, SmallInt, on every read.
		''' </summary>
		Public ReadOnly Property NumCont_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCont_prpg, Parameters.NumCont_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on Tipo_prpg, VarChar of size 1, on every read.
		''' </summary>
		Public ReadOnly Property Tipo_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_prpg, Parameters.Tipo_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on NumReceb_prpg, Int, on every read.
		''' </summary>
		Public ReadOnly Property NumReceb_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReceb_prpg, Parameters.NumReceb_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on BancoChq_prpg, SmallInt, on every read.
		''' </summary>
		Public ReadOnly Property BancoChq_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BancoChq_prpg, Parameters.BancoChq_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on AgenciaChq_prpg, VarChar of size 20, on every read.
		''' </summary>
		Public ReadOnly Property AgenciaChq_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AgenciaChq_prpg, Parameters.AgenciaChq_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on ContaChq_prpg, VarChar of size 20, on every read.
		''' </summary>
		Public ReadOnly Property ContaChq_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaChq_prpg, Parameters.ContaChq_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on ProrrogaChq_prpg, DateTime, on every read.
		''' </summary>
		Public ReadOnly Property ProrrogaChq_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProrrogaChq_prpg, Parameters.ProrrogaChq_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on Cheque_prpg, VarChar of size 15, on every read.
		''' </summary>
		Public ReadOnly Property Cheque_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cheque_prpg, Parameters.Cheque_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on DataCad_prpg, DateTime, on every read.
		''' </summary>
		Public ReadOnly Property DataCad_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_prpg, Parameters.DataCad_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on Valor_prpg, through the adDouble parameter, on every
		''' read.
		''' </summary>
		Public ReadOnly Property Valor_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_prpg, Parameters.Valor_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on DescTit_prpg, Text, on every read.
		''' </summary>
		Public ReadOnly Property DescTit_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescTit_prpg, Parameters.DescTit_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on UserResp_prpg, VarChar of size 8, on every read.
		''' </summary>
		Public ReadOnly Property UserResp_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UserResp_prpg, Parameters.UserResp_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on User_prpg, VarChar of size 8, on every read.
		''' </summary>
		Public ReadOnly Property User_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.User_prpg, Parameters.User_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on Status_prpg, TinyInt, on every read.
		''' </summary>
		Public ReadOnly Property Status_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_prpg, Parameters.Status_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on DataDev_prpg, DateTime, on every read.
		''' </summary>
		Public ReadOnly Property DataDev_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDev_prpg, Parameters.DataDev_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on Cliente_prpg, Int, on every read.
		''' </summary>
		Public ReadOnly Property Cliente_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cliente_prpg, Parameters.Cliente_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on DataConciliacao_prpg, DateTime, on every read.
		''' </summary>
		Public ReadOnly Property DataConciliacao_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataConciliacao_prpg, Parameters.DataConciliacao_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Adds an aggregate parameter on Empresa_prpg, SmallInt, on every read.
		''' </summary>
		Public ReadOnly Property Empresa_prpg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_prpg, Parameters.Empresa_prpg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Set once in the constructor. Through it every property reaches the entity's Query.
		''' </summary>
		Private _clause As AggregateClause
	End Class
#End Region

   Public ReadOnly Property Num_prpg() As AggregateParameter
		Get
			' Cached, so repeated reads refer to one aggregate parameter.
			If _Num_prpg_W Is Nothing Then
				' The first read registers the parameter through the tear-off. After that the slot
				' is returned until AggregateClauseReset clears it.
				_Num_prpg_W = TearOff.Num_prpg
			End If
			Return _Num_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on NumCont_prpg. TearOff.NumCont_prpg adds another one.
   ''' </summary>
   Public ReadOnly Property NumCont_prpg() As AggregateParameter
		Get
			If _NumCont_prpg_W Is Nothing Then
				_NumCont_prpg_W = TearOff.NumCont_prpg
			End If
			Return _NumCont_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on Tipo_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property Tipo_prpg() As AggregateParameter
		Get
			If _Tipo_prpg_W Is Nothing Then
				_Tipo_prpg_W = TearOff.Tipo_prpg
			End If
			Return _Tipo_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on NumReceb_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property NumReceb_prpg() As AggregateParameter
		Get
			If _NumReceb_prpg_W Is Nothing Then
				_NumReceb_prpg_W = TearOff.NumReceb_prpg
			End If
			Return _NumReceb_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on BancoChq_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property BancoChq_prpg() As AggregateParameter
		Get
			If _BancoChq_prpg_W Is Nothing Then
				_BancoChq_prpg_W = TearOff.BancoChq_prpg
			End If
			Return _BancoChq_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on AgenciaChq_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property AgenciaChq_prpg() As AggregateParameter
		Get
			If _AgenciaChq_prpg_W Is Nothing Then
				_AgenciaChq_prpg_W = TearOff.AgenciaChq_prpg
			End If
			Return _AgenciaChq_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on ContaChq_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property ContaChq_prpg() As AggregateParameter
		Get
			If _ContaChq_prpg_W Is Nothing Then
				_ContaChq_prpg_W = TearOff.ContaChq_prpg
			End If
			Return _ContaChq_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on ProrrogaChq_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property ProrrogaChq_prpg() As AggregateParameter
		Get
			If _ProrrogaChq_prpg_W Is Nothing Then
				_ProrrogaChq_prpg_W = TearOff.ProrrogaChq_prpg
			End If
			Return _ProrrogaChq_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on Cheque_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property Cheque_prpg() As AggregateParameter
		Get
			If _Cheque_prpg_W Is Nothing Then
				_Cheque_prpg_W = TearOff.Cheque_prpg
			End If
			Return _Cheque_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on DataCad_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property DataCad_prpg() As AggregateParameter
		Get
			If _DataCad_prpg_W Is Nothing Then
				_DataCad_prpg_W = TearOff.DataCad_prpg
			End If
			Return _DataCad_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on Valor_prpg. A second aggregate on this column needs TearOff.Valor_prpg.
   ''' </summary>
   Public ReadOnly Property Valor_prpg() As AggregateParameter
		Get
			If _Valor_prpg_W Is Nothing Then
				_Valor_prpg_W = TearOff.Valor_prpg
			End If
			Return _Valor_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on DescTit_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property DescTit_prpg() As AggregateParameter
		Get
			If _DescTit_prpg_W Is Nothing Then
				_DescTit_prpg_W = TearOff.DescTit_prpg
			End If
			Return _DescTit_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on UserResp_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property UserResp_prpg() As AggregateParameter
		Get
			If _UserResp_prpg_W Is Nothing Then
				_UserResp_prpg_W = TearOff.UserResp_prpg
			End If
			Return _UserResp_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on User_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property User_prpg() As AggregateParameter
		Get
			If _User_prpg_W Is Nothing Then
				_User_prpg_W = TearOff.User_prpg
			End If
			Return _User_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on Status_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property Status_prpg() As AggregateParameter
		Get
			If _Status_prpg_W Is Nothing Then
				_Status_prpg_W = TearOff.Status_prpg
			End If
			Return _Status_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on DataDev_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property DataDev_prpg() As AggregateParameter
		Get
			If _DataDev_prpg_W Is Nothing Then
				_DataDev_prpg_W = TearOff.DataDev_prpg
			End If
			Return _DataDev_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on Cliente_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property Cliente_prpg() As AggregateParameter
		Get
			If _Cliente_prpg_W Is Nothing Then
				_Cliente_prpg_W = TearOff.Cliente_prpg
			End If
			Return _Cliente_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on DataConciliacao_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property DataConciliacao_prpg() As AggregateParameter
		Get
			If _DataConciliacao_prpg_W Is Nothing Then
				_DataConciliacao_prpg_W = TearOff.DataConciliacao_prpg
			End If
			Return _DataConciliacao_prpg_W
		End Get
	End Property

   ''' <summary>
   ''' Cached aggregate on Empresa_prpg, registered once until reset.
   ''' </summary>
   Public ReadOnly Property Empresa_prpg() As AggregateParameter
		Get
			If _Empresa_prpg_W Is Nothing Then
				_Empresa_prpg_W = TearOff.Empresa_prpg
			End If
			Return _Empresa_prpg_W
		End Get
	End Property

   	''' <summary>
   	''' These slots belong to the aggregate clause alone. They share names with the where clause's
   	''' slots, but each class holds its own, so resetting one leaves the other's cache intact.
   	''' </summary>
   	Private _Num_prpg_W As AggregateParameter = Nothing
   	Private _NumCont_prpg_W As AggregateParameter = Nothing
   	Private _Tipo_prpg_W As AggregateParameter = Nothing
   	Private _NumReceb_prpg_W As AggregateParameter = Nothing
   	Private _BancoChq_prpg_W As AggregateParameter = Nothing
   	Private _AgenciaChq_prpg_W As AggregateParameter = Nothing
   	Private _ContaChq_prpg_W As AggregateParameter = Nothing
   	Private _ProrrogaChq_prpg_W As AggregateParameter = Nothing
   	Private _Cheque_prpg_W As AggregateParameter = Nothing
   	Private _DataCad_prpg_W As AggregateParameter = Nothing
   	Private _Valor_prpg_W As AggregateParameter = Nothing
   	Private _DescTit_prpg_W As AggregateParameter = Nothing
   	Private _UserResp_prpg_W As AggregateParameter = Nothing
   	Private _User_prpg_W As AggregateParameter = Nothing
   	Private _Status_prpg_W As AggregateParameter = Nothing
   	Private _DataDev_prpg_W As AggregateParameter = Nothing
   	Private _Cliente_prpg_W As AggregateParameter = Nothing
   	Private _DataConciliacao_prpg_W As AggregateParameter = Nothing
   	Private _Empresa_prpg_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the cache and the query's aggregate list together, for the same reason as
	''' WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Num_prpg_W = Nothing
	_NumCont_prpg_W = Nothing
	_Tipo_prpg_W = Nothing
	_NumReceb_prpg_W = Nothing
	_BancoChq_prpg_W = Nothing
	_AgenciaChq_prpg_W = Nothing
	_ContaChq_prpg_W = Nothing
	_ProrrogaChq_prpg_W = Nothing
	_Cheque_prpg_W = Nothing
	_DataCad_prpg_W = Nothing
	_Valor_prpg_W = Nothing
	_DescTit_prpg_W = Nothing
	_UserResp_prpg_W = Nothing
	_User_prpg_W = Nothing
	_Status_prpg_W = Nothing
	_DataDev_prpg_W = Nothing
	_Cliente_prpg_W = Nothing
	_DataConciliacao_prpg_W = Nothing
	_Empresa_prpg_W = Nothing
		' Flushing the query also removes aggregates added straight through TearOff, which were
		' never held in the slots above.
		Me._entity.Query.FlushAggregateParameters()

	End Sub

   	''' <summary>
   	''' Set once by the constructor, which the Aggregate property calls with the owning entity.
   	''' </summary>
   	Private _entity As BusinessEntity
   	Public Sub New(ByVal entity As BusinessEntity)
       	Me._entity = entity
   	End Sub

		''' <summary>
		''' Created on first use and kept for the life of the clause, since it holds no parameters
		''' of its own.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					' Passes this clause so the tear-off reaches _entity through it.
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

#End Region

#Region "JoinClause"
	''' <summary>
	''' Builds join conditions and result columns for one joined table.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
   	Public Class JoinClause

#Region "TearOffJoinParameter"
		''' <summary>
		''' Works on a JoinParameter instead of the entity's Query, so its conditions belong to one
		''' join only. Each condition is tagged with this table's name.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			''' <summary>
			''' The JoinClause passes its own JoinParameter here, so this tear-off and the clause
			''' share one JoinConditions dictionary.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


		Public ReadOnly Property Num_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				' Keyed by column name: reading the same column twice returns the existing
				' condition instead of adding a second one.
				If (Not _clause.JoinConditions.ContainsKey("Num_prpg")) Then
				    ' The operand is always Equal here, and the last argument names this table
				    ' for the condition.
				    where = New JoinCondition("Num_prpg", Parameters.Num_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					' Once added, the condition is what the Else branch finds on later reads, for
					' this wrapper and for any other JoinClause over the same JoinParameter.
					_clause.AddJoinCondition(where)
		        Else
			        ' May return a condition added earlier by a different JoinClause wrapping the
			        ' same join, since JoinsProxy creates a new wrapper per lookup.
			        where = _clause.JoinConditions("Num_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the NumCont_prpg condition, bound as SmallInt.
		''' </summary>
		Public ReadOnly Property NumCont_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("NumCont_prpg")) Then
				    where = New JoinCondition("NumCont_prpg", Parameters.NumCont_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("NumCont_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the Tipo_prpg condition, bound as VarChar of size 1.
		''' </summary>
		Public ReadOnly Property Tipo_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("Tipo_prpg")) Then
				    where = New JoinCondition("Tipo_prpg", Parameters.Tipo_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("Tipo_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the NumReceb_prpg condition, bound as Int.
		''' </summary>
		Public ReadOnly Property NumReceb_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("NumReceb_prpg")) Then
				    where = New JoinCondition("NumReceb_prpg", Parameters.NumReceb_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("NumReceb_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the BancoChq_prpg condition, bound as SmallInt.
		''' </summary>
		Public ReadOnly Property BancoChq_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("BancoChq_prpg")) Then
				    where = New JoinCondition("BancoChq_prpg", Parameters.BancoChq_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("BancoChq_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the AgenciaChq_prpg condition, bound as VarChar of size 20.
		''' </summary>
		Public ReadOnly Property AgenciaChq_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("AgenciaChq_prpg")) Then
				    where = New JoinCondition("AgenciaChq_prpg", Parameters.AgenciaChq_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("AgenciaChq_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the ContaChq_prpg condition, bound as VarChar of size 20.
		''' </summary>
		Public ReadOnly Property ContaChq_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("ContaChq_prpg")) Then
				    where = New JoinCondition("ContaChq_prpg", Parameters.ContaChq_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("ContaChq_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the ProrrogaChq_prpg condition, bound as DateTime.
		''' </summary>
		Public ReadOnly Property ProrrogaChq_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("ProrrogaChq_prpg")) Then
				    where = New JoinCondition("ProrrogaChq_prpg", Parameters.ProrrogaChq_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("ProrrogaChq_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the Cheque_prpg condition, bound as VarChar of size 15.
		''' </summary>
		Public ReadOnly Property Cheque_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("Cheque_prpg")) Then
				    where = New JoinCondition("Cheque_prpg", Parameters.Cheque_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("Cheque_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the DataCad_prpg condition, bound as DateTime.
		''' </summary>
		Public ReadOnly Property DataCad_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("DataCad_prpg")) Then
				    where = New JoinCondition("DataCad_prpg", Parameters.DataCad_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("DataCad_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the Valor_prpg condition, bound through the adDouble parameter.
		''' </summary>
		Public ReadOnly Property Valor_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("Valor_prpg")) Then
				    where = New JoinCondition("Valor_prpg", Parameters.Valor_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("Valor_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the DescTit_prpg condition, bound as Text.
		''' </summary>
		Public ReadOnly Property DescTit_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("DescTit_prpg")) Then
				    where = New JoinCondition("DescTit_prpg", Parameters.DescTit_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("DescTit_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the UserResp_prpg condition, bound as VarChar of size 8.
		''' </summary>
		Public ReadOnly Property UserResp_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("UserResp_prpg")) Then
				    where = New JoinCondition("UserResp_prpg", Parameters.UserResp_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("UserResp_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the User_prpg condition, bound as VarChar of size 8.
		''' </summary>
		Public ReadOnly Property User_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("User_prpg")) Then
				    where = New JoinCondition("User_prpg", Parameters.User_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("User_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the Status_prpg condition, bound as TinyInt.
		''' </summary>
		Public ReadOnly Property Status_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("Status_prpg")) Then
				    where = New JoinCondition("Status_prpg", Parameters.Status_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("Status_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the DataDev_prpg condition, bound as DateTime.
		''' </summary>
		Public ReadOnly Property DataDev_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("DataDev_prpg")) Then
				    where = New JoinCondition("DataDev_prpg", Parameters.DataDev_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("DataDev_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the Cliente_prpg condition, bound as Int.
		''' </summary>
		Public ReadOnly Property Cliente_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("Cliente_prpg")) Then
				    where = New JoinCondition("Cliente_prpg", Parameters.Cliente_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("Cliente_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the DataConciliacao_prpg condition, bound as DateTime.
		''' </summary>
		Public ReadOnly Property DataConciliacao_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("DataConciliacao_prpg")) Then
				    where = New JoinCondition("DataConciliacao_prpg", Parameters.DataConciliacao_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("DataConciliacao_prpg")
				End If

				Return where
			End Get
		End Property

		''' <summary>
		''' Looks up or adds the Empresa_prpg condition, bound as SmallInt.
		''' </summary>
		Public ReadOnly Property Empresa_prpg() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Not _clause.JoinConditions.ContainsKey("Empresa_prpg")) Then
				    where = New JoinCondition("Empresa_prpg", Parameters.Empresa_prpg, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgto")
					_clause.AddJoinCondition(where)
		        Else
			        where = _clause.JoinConditions("Empresa_prpg")
				End If

				Return where
			End Get
		End Property


			''' <summary>
			''' The join this tear-off writes to. It is set once in the constructor.
			''' </summary>
			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' Wraps one join. Every condition and result column added here goes into this
		''' JoinParameter.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			' The same JoinParameter may be wrapped by several JoinClause instances, since
			' JoinsProxy creates one per lookup. All of them write to the same conditions and
			' result columns.
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Dim in a class body makes this field Private. AddJoinCondition still reads it from
		''' another JoinClause instance, which Private access within the same class allows.
		''' </summary>
		Dim _joinparameter As JoinParameter

		''' <summary>
		''' Created on first read of TearOff and never replaced. ClearJoinConditions keeps it, since
		''' it holds no conditions itself.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' Built around the JoinParameter, not around this wrapper, so the tear-off
					' reads and writes the join's dictionary directly.
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column of the joined table to the result set.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' The cached join conditions are left alone here; ClearJoinConditions handles those.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes every condition of this join at once.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Both the dictionary and every slot must be cleared. Clearing only the slots would
			' let the tear-off find the old conditions by name and return them again. Clearing
			' only the dictionary would let the cached properties hand back conditions that are no
			' longer in the join.
			_joinparameter.JoinConditions.Clear()
			_Num_prpg_J = Nothing
			_NumCont_prpg_J = Nothing
			_Tipo_prpg_J = Nothing
			_NumReceb_prpg_J = Nothing
			_BancoChq_prpg_J = Nothing
			_AgenciaChq_prpg_J = Nothing
			_ContaChq_prpg_J = Nothing
			_ProrrogaChq_prpg_J = Nothing
			_Cheque_prpg_J = Nothing
			_DataCad_prpg_J = Nothing
			_Valor_prpg_J = Nothing
			_DescTit_prpg_J = Nothing
			_UserResp_prpg_J = Nothing
			_User_prpg_J = Nothing
			_Status_prpg_J = Nothing
			_DataDev_prpg_J = Nothing
			_Cliente_prpg_J = Nothing
			_DataConciliacao_prpg_J = Nothing
			_Empresa_prpg_J = Nothing
		End Sub

		''' <summary>
		''' Adds or reuses a condition for the given parameter's column, optionally qualified by
		''' another join's alias. Unlike the tear-off conditions, no table name is attached, since
		''' the last constructor argument is Nothing, and the operand is chosen by the caller,
		''' defaulting to Equal.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ColumnName As String
			Dim where As JoinCondition
			If FromJoinClause Is Nothing Then
				' Without a source clause the bare column name is used, so "@Cliente_prpg"
				' becomes "Cliente_prpg".
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' The column is qualified with the other join's alias: alias "P" and parameter
				' "@Cliente_prpg" give "[P].[Cliente_prpg]". This text is also the dictionary
				' key, so the same column taken from two aliases yields two separate
				' conditions.
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' An existing condition with the same column text is returned instead of being
			' added again.
			If (Not _joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
			    ' The text built above is both the dictionary key and the condition's column.
			    ' Operand is used only when the condition is created: a later call for the same
			    ' column with a different Operand gets the first condition back unchanged.
			    where = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(where)
   		    Else
	   		   where = _joinparameter.JoinConditions(ColumnName)
			End If

			Return where
		End Function

	    Public ReadOnly Property Num_prpg() As JoinCondition
			Get
				' Cached per JoinClause instance only; a new instance from Joins(alias) starts
				' empty and relies on the dictionary check in the tear-off.
				If _Num_prpg_J Is Nothing Then
					' Once filled, the slot is returned without consulting JoinConditions, so only
					' ClearJoinConditions on this same instance empties it.
					_Num_prpg_J = TearOff.Num_prpg
				End If
				Return _Num_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on NumCont_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property NumCont_prpg() As JoinCondition
			Get
				If _NumCont_prpg_J Is Nothing Then
					_NumCont_prpg_J = TearOff.NumCont_prpg
				End If
				Return _NumCont_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on Tipo_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property Tipo_prpg() As JoinCondition
			Get
				If _Tipo_prpg_J Is Nothing Then
					_Tipo_prpg_J = TearOff.Tipo_prpg
				End If
				Return _Tipo_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on NumReceb_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property NumReceb_prpg() As JoinCondition
			Get
				If _NumReceb_prpg_J Is Nothing Then
					_NumReceb_prpg_J = TearOff.NumReceb_prpg
				End If
				Return _NumReceb_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on BancoChq_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property BancoChq_prpg() As JoinCondition
			Get
				If _BancoChq_prpg_J Is Nothing Then
					_BancoChq_prpg_J = TearOff.BancoChq_prpg
				End If
				Return _BancoChq_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on AgenciaChq_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property AgenciaChq_prpg() As JoinCondition
			Get
				If _AgenciaChq_prpg_J Is Nothing Then
					_AgenciaChq_prpg_J = TearOff.AgenciaChq_prpg
				End If
				Return _AgenciaChq_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on ContaChq_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property ContaChq_prpg() As JoinCondition
			Get
				If _ContaChq_prpg_J Is Nothing Then
					_ContaChq_prpg_J = TearOff.ContaChq_prpg
				End If
				Return _ContaChq_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on ProrrogaChq_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property ProrrogaChq_prpg() As JoinCondition
			Get
				If _ProrrogaChq_prpg_J Is Nothing Then
					_ProrrogaChq_prpg_J = TearOff.ProrrogaChq_prpg
				End If
				Return _ProrrogaChq_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on Cheque_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property Cheque_prpg() As JoinCondition
			Get
				If _Cheque_prpg_J Is Nothing Then
					_Cheque_prpg_J = TearOff.Cheque_prpg
				End If
				Return _Cheque_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on DataCad_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property DataCad_prpg() As JoinCondition
			Get
				If _DataCad_prpg_J Is Nothing Then
					_DataCad_prpg_J = TearOff.DataCad_prpg
				End If
				Return _DataCad_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on Valor_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property Valor_prpg() As JoinCondition
			Get
				If _Valor_prpg_J Is Nothing Then
					_Valor_prpg_J = TearOff.Valor_prpg
				End If
				Return _Valor_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on DescTit_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property DescTit_prpg() As JoinCondition
			Get
				If _DescTit_prpg_J Is Nothing Then
					_DescTit_prpg_J = TearOff.DescTit_prpg
				End If
				Return _DescTit_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on UserResp_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property UserResp_prpg() As JoinCondition
			Get
				If _UserResp_prpg_J Is Nothing Then
					_UserResp_prpg_J = TearOff.UserResp_prpg
				End If
				Return _UserResp_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on User_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property User_prpg() As JoinCondition
			Get
				If _User_prpg_J Is Nothing Then
					_User_prpg_J = TearOff.User_prpg
				End If
				Return _User_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on Status_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property Status_prpg() As JoinCondition
			Get
				If _Status_prpg_J Is Nothing Then
					_Status_prpg_J = TearOff.Status_prpg
				End If
				Return _Status_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on DataDev_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property DataDev_prpg() As JoinCondition
			Get
				If _DataDev_prpg_J Is Nothing Then
					_DataDev_prpg_J = TearOff.DataDev_prpg
				End If
				Return _DataDev_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on Cliente_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property Cliente_prpg() As JoinCondition
			Get
				If _Cliente_prpg_J Is Nothing Then
					_Cliente_prpg_J = TearOff.Cliente_prpg
				End If
				Return _Cliente_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on DataConciliacao_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property DataConciliacao_prpg() As JoinCondition
			Get
				If _DataConciliacao_prpg_J Is Nothing Then
					_DataConciliacao_prpg_J = TearOff.DataConciliacao_prpg
				End If
				Return _DataConciliacao_prpg_J
			End Get
		End Property

		''' <summary>
		''' Cached join condition on Empresa_prpg for this wrapper.
		''' </summary>
		Public ReadOnly Property Empresa_prpg() As JoinCondition
			Get
				If _Empresa_prpg_J Is Nothing Then
					_Empresa_prpg_J = TearOff.Empresa_prpg
				End If
				Return _Empresa_prpg_J
			End Get
		End Property


			''' <summary>
			''' Cache slots for the join properties. Only ClearJoinConditions clears them, all
			''' together.
			''' </summary>
			Private _Num_prpg_J As JoinCondition = Nothing
			Private _NumCont_prpg_J As JoinCondition = Nothing
			Private _Tipo_prpg_J As JoinCondition = Nothing
			Private _NumReceb_prpg_J As JoinCondition = Nothing
			Private _BancoChq_prpg_J As JoinCondition = Nothing
			Private _AgenciaChq_prpg_J As JoinCondition = Nothing
			Private _ContaChq_prpg_J As JoinCondition = Nothing
			Private _ProrrogaChq_prpg_J As JoinCondition = Nothing
			Private _Cheque_prpg_J As JoinCondition = Nothing
			Private _DataCad_prpg_J As JoinCondition = Nothing
			Private _Valor_prpg_J As JoinCondition = Nothing
			Private _DescTit_prpg_J As JoinCondition = Nothing
			Private _UserResp_prpg_J As JoinCondition = Nothing
			Private _User_prpg_J As JoinCondition = Nothing
			Private _Status_prpg_J As JoinCondition = Nothing
			Private _DataDev_prpg_J As JoinCondition = Nothing
			Private _Cliente_prpg_J As JoinCondition = Nothing
			Private _DataConciliacao_prpg_J As JoinCondition = Nothing
			Private _Empresa_prpg_J As JoinCondition = Nothing

	End Class

#End Region

	''' <summary>
	''' The list of joins keyed by alias. Its indexer hands out JoinClause wrappers instead of the
	''' JoinParameter objects stored in the base list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy : Inherits ListJoinsParameter

		''' <summary>
		''' Each lookup wraps the stored JoinParameter in a new JoinClause, so its cached
		''' conditions do not survive between lookups. Duplicates are still avoided because
		''' TearOffJoinParameter checks JoinConditions by column name. An unknown alias returns
		''' Nothing.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get

				' Contains guards the base indexer, so that indexer is called only for aliases
				' already in the list.
				If MyBase.Contains(JoinedAlias) Then
					' To reuse the cached properties across several statements, keep a reference
					' to this wrapper instead of indexing again.
					Dim joinItem As New JoinClause(MyBase.Item(JoinedAlias))
					Return joinItem
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	''' <summary>
	''' Stays Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Reading this property is what attaches the join list to the query. An entity that never
	''' reads Joins never calls SetJoins.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				' The list is created once and registered with the query on first access, so
				' later join changes go through that same list.
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#Region "Stored Procedure Parameters"

''' <summary>
''' Supplies the ADODB parameter for each column to every builder, to the insert, update and delete
''' commands and to LoadByPrimaryKey. Each name is the column name with an "@" in front.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class Parameters

	''' <summary>
	''' The factory is called on every read, and nothing is cached here. The name, SQL type and
	''' size set here decide how values bind in every command of this class.
	''' </summary>
	Public Shared ReadOnly Property Num_prpg() As UAUADODB.Parameter
		Get
			' BigInt matches the Long type of the Num_prpg property and of LoadByPrimaryKey's
			' argument. Size 0 is passed for every fixed-size type in this class.
			Return  UAUADODBUtil.CriaADODBAParameter("@Num_prpg", SqlDbType.BigInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumCont_prpg() As UAUADODB.Parameter
		Get
			' SmallInt, paired with the Short property NumCont_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@NumCont_prpg", SqlDbType.SmallInt, 0)
		End Get
	End Property

	''' <summary>
	''' VarChar, paired with the String property Tipo_prpg.
	''' </summary>
	Public Shared ReadOnly Property Tipo_prpg() As UAUADODB.Parameter
		Get
			' Size 1: Tipo_prpg holds a single character.
			Return  UAUADODBUtil.CriaADODBAParameter("@Tipo_prpg", SqlDbType.VarChar, 1)
		End Get
	End Property

	Public Shared ReadOnly Property NumReceb_prpg() As UAUADODB.Parameter
		Get
			' Int, paired with the Integer property NumReceb_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@NumReceb_prpg", SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property BancoChq_prpg() As UAUADODB.Parameter
		Get
			' SmallInt, paired with the Short property BancoChq_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@BancoChq_prpg", SqlDbType.SmallInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property AgenciaChq_prpg() As UAUADODB.Parameter
		Get
			' VarChar of size 20, paired with the String property AgenciaChq_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@AgenciaChq_prpg", SqlDbType.VarChar, 20)
		End Get
	End Property

	Public Shared ReadOnly Property ContaChq_prpg() As UAUADODB.Parameter
		Get
			' VarChar of size 20, the same as AgenciaChq_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@ContaChq_prpg", SqlDbType.VarChar, 20)
		End Get
	End Property

	Public Shared ReadOnly Property ProrrogaChq_prpg() As UAUADODB.Parameter
		Get
			' DateTime, paired with the DateTime property ProrrogaChq_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@ProrrogaChq_prpg", SqlDbType.DateTime, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Cheque_prpg() As UAUADODB.Parameter
		Get
			' VarChar of size 15, paired with the String property Cheque_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@Cheque_prpg", SqlDbType.VarChar, 15)
		End Get
	End Property

	Public Shared ReadOnly Property DataCad_prpg() As UAUADODB.Parameter
		Get
			' DateTime, paired with the DateTime property DataCad_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@DataCad_prpg", SqlDbType.DateTime, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Valor_prpg() As UAUADODB.Parameter
		Get
			' This is the only parameter created from an ADODB data type, adDouble, instead of a
			' SqlDbType, through the overload that takes a fourth argument. It pairs with the
			' Double property Valor_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@Valor_prpg", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
		End Get
	End Property

	''' <summary>
	''' Text, paired with the String property DescTit_prpg.
	''' </summary>
	Public Shared ReadOnly Property DescTit_prpg() As UAUADODB.Parameter
		Get
			' Size 2147483647 is Int32.MaxValue, used for the Text type.
			Return  UAUADODBUtil.CriaADODBAParameter("@DescTit_prpg", SqlDbType.Text, 2147483647)
		End Get
	End Property

	Public Shared ReadOnly Property UserResp_prpg() As UAUADODB.Parameter
		Get
			' VarChar of size 8, paired with the String property UserResp_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@UserResp_prpg", SqlDbType.VarChar, 8)
		End Get
	End Property

	Public Shared ReadOnly Property User_prpg() As UAUADODB.Parameter
		Get
			' VarChar of size 8, the same as UserResp_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@User_prpg", SqlDbType.VarChar, 8)
		End Get
	End Property

	Public Shared ReadOnly Property Status_prpg() As UAUADODB.Parameter
		Get
			' TinyInt, matching the Byte property, so values range from 0 to 255.
			Return  UAUADODBUtil.CriaADODBAParameter("@Status_prpg", SqlDbType.TinyInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property DataDev_prpg() As UAUADODB.Parameter
		Get
			' DateTime, paired with the DateTime property DataDev_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@DataDev_prpg", SqlDbType.DateTime, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Cliente_prpg() As UAUADODB.Parameter
		Get
			' Int, paired with the Integer property Cliente_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@Cliente_prpg", SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property DataConciliacao_prpg() As UAUADODB.Parameter
		Get
			' DateTime, paired with the DateTime property DataConciliacao_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@DataConciliacao_prpg", SqlDbType.DateTime, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Empresa_prpg() As UAUADODB.Parameter
		Get
			' SmallInt, paired with the Short property Empresa_prpg.
			Return  UAUADODBUtil.CriaADODBAParameter("@Empresa_prpg", SqlDbType.SmallInt, 0)
		End Get
	End Property

End Class

''' <summary>
''' Exposes the column names as instance properties for COM clients, since ColumnNames is hidden
''' from COM. Keep both lists identical.
''' </summary>
<ComClass()> _
Public Class PropostaRecebePgtoColumnNames

		''' <summary>
		''' Nothing is stored per instance; each property returns its literal. This is why
		''' ColumnNamesCOM can hand every caller one shared instance.
		''' </summary>
		Public ReadOnly Property Num_prpg() As String
			Get
				Return "Num_prpg"
			End Get
		End Property

		Public ReadOnly Property NumCont_prpg() As String
			Get
				Return "NumCont_prpg"
			End Get
		End Property

		Public ReadOnly Property Tipo_prpg() As String
			Get
				Return "Tipo_prpg"
			End Get
		End Property

		Public ReadOnly Property NumReceb_prpg() As String
			Get
				Return "NumReceb_prpg"
			End Get
		End Property

		Public ReadOnly Property BancoChq_prpg() As String
			Get
				Return "BancoChq_prpg"
			End Get
		End Property

		Public ReadOnly Property AgenciaChq_prpg() As String
			Get
				Return "AgenciaChq_prpg"
			End Get
		End Property

		Public ReadOnly Property ContaChq_prpg() As String
			Get
				Return "ContaChq_prpg"
			End Get
		End Property

		Public ReadOnly Property ProrrogaChq_prpg() As String
			Get
				Return "ProrrogaChq_prpg"
			End Get
		End Property

		Public ReadOnly Property Cheque_prpg() As String
			Get
				Return "Cheque_prpg"
			End Get
		End Property

		Public ReadOnly Property DataCad_prpg() As String
			Get
				Return "DataCad_prpg"
			End Get
		End Property

		Public ReadOnly Property Valor_prpg() As String
			Get
				Return "Valor_prpg"
			End Get
		End Property

		Public ReadOnly Property DescTit_prpg() As String
			Get
				Return "DescTit_prpg"
			End Get
		End Property

		Public ReadOnly Property UserResp_prpg() As String
			Get
				Return "UserResp_prpg"
			End Get
		End Property

		Public ReadOnly Property User_prpg() As String
			Get
				Return "User_prpg"
			End Get
		End Property

		Public ReadOnly Property Status_prpg() As String
			Get
				Return "Status_prpg"
			End Get
		End Property

		Public ReadOnly Property DataDev_prpg() As String
			Get
				Return "DataDev_prpg"
			End Get
		End Property

		Public ReadOnly Property Cliente_prpg() As String
			Get
				Return "Cliente_prpg"
			End Get
		End Property

		Public ReadOnly Property DataConciliacao_prpg() As String
			Get
				Return "DataConciliacao_prpg"
			End Get
		End Property

		Public ReadOnly Property Empresa_prpg() As String
			Get
				Return "Empresa_prpg"
			End Get
		End Property

End Class

''' <summary>
''' Names used by the where, aggregate and join builders. Each must match a table column and its
''' parameter name without "@".
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ColumnNames

	''' <summary>
	''' Const values are compiled into each caller. Code in other assemblies sees a renamed column
	''' only after it is rebuilt.
	''' </summary>
	Public Const Num_prpg As String = "Num_prpg"
	Public Const NumCont_prpg As String = "NumCont_prpg"
	Public Const Tipo_prpg As String = "Tipo_prpg"
	Public Const NumReceb_prpg As String = "NumReceb_prpg"
	Public Const BancoChq_prpg As String = "BancoChq_prpg"
	Public Const AgenciaChq_prpg As String = "AgenciaChq_prpg"
	Public Const ContaChq_prpg As String = "ContaChq_prpg"
	Public Const ProrrogaChq_prpg As String = "ProrrogaChq_prpg"
	Public Const Cheque_prpg As String = "Cheque_prpg"
	Public Const DataCad_prpg As String = "DataCad_prpg"
	Public Const Valor_prpg As String = "Valor_prpg"
	Public Const DescTit_prpg As String = "DescTit_prpg"
	Public Const UserResp_prpg As String = "UserResp_prpg"
	Public Const User_prpg As String = "User_prpg"
	Public Const Status_prpg As String = "Status_prpg"
	Public Const DataDev_prpg As String = "DataDev_prpg"
	Public Const Cliente_prpg As String = "Cliente_prpg"
	Public Const DataConciliacao_prpg As String = "DataConciliacao_prpg"
	Public Const Empresa_prpg As String = "Empresa_prpg"
End Class
#End Region

	''' <summary>
	''' Holds one ADODB Field per column, passed to GetField together with the column name.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Every typed and string property of the entity passes this slot, together with the column
		''' name, to GetField.
		''' </summary>
		Public Property Num_prpg() As UAUADODB.Field
			Get
				Return _Num_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Num_prpg = value
			End Set
		End Property

		Private _Num_prpg As UAUADODB.Field
		Public Property NumCont_prpg() As UAUADODB.Field
			Get
				Return _NumCont_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumCont_prpg = value
			End Set
		End Property

		Private _NumCont_prpg As UAUADODB.Field
		Public Property Tipo_prpg() As UAUADODB.Field
			Get
				Return _Tipo_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Tipo_prpg = value
			End Set
		End Property

		Private _Tipo_prpg As UAUADODB.Field
		Public Property NumReceb_prpg() As UAUADODB.Field
			Get
				Return _NumReceb_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumReceb_prpg = value
			End Set
		End Property

		Private _NumReceb_prpg As UAUADODB.Field
		Public Property BancoChq_prpg() As UAUADODB.Field
			Get
				Return _BancoChq_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_BancoChq_prpg = value
			End Set
		End Property

		Private _BancoChq_prpg As UAUADODB.Field
		Public Property AgenciaChq_prpg() As UAUADODB.Field
			Get
				Return _AgenciaChq_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_AgenciaChq_prpg = value
			End Set
		End Property

		Private _AgenciaChq_prpg As UAUADODB.Field
		Public Property ContaChq_prpg() As UAUADODB.Field
			Get
				Return _ContaChq_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ContaChq_prpg = value
			End Set
		End Property

		Private _ContaChq_prpg As UAUADODB.Field
		Public Property ProrrogaChq_prpg() As UAUADODB.Field
			Get
				Return _ProrrogaChq_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ProrrogaChq_prpg = value
			End Set
		End Property

		Private _ProrrogaChq_prpg As UAUADODB.Field
		Public Property Cheque_prpg() As UAUADODB.Field
			Get
				Return _Cheque_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Cheque_prpg = value
			End Set
		End Property

		Private _Cheque_prpg As UAUADODB.Field
		Public Property DataCad_prpg() As UAUADODB.Field
			Get
				Return _DataCad_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataCad_prpg = value
			End Set
		End Property

		Private _DataCad_prpg As UAUADODB.Field
		Public Property Valor_prpg() As UAUADODB.Field
			Get
				Return _Valor_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Valor_prpg = value
			End Set
		End Property

		Private _Valor_prpg As UAUADODB.Field
		Public Property DescTit_prpg() As UAUADODB.Field
			Get
				Return _DescTit_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DescTit_prpg = value
			End Set
		End Property

		Private _DescTit_prpg As UAUADODB.Field
		Public Property UserResp_prpg() As UAUADODB.Field
			Get
				Return _UserResp_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UserResp_prpg = value
			End Set
		End Property

		Private _UserResp_prpg As UAUADODB.Field
		Public Property User_prpg() As UAUADODB.Field
			Get
				Return _User_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_User_prpg = value
			End Set
		End Property

		Private _User_prpg As UAUADODB.Field
		Public Property Status_prpg() As UAUADODB.Field
			Get
				Return _Status_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Status_prpg = value
			End Set
		End Property

		Private _Status_prpg As UAUADODB.Field
		Public Property DataDev_prpg() As UAUADODB.Field
			Get
				Return _DataDev_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataDev_prpg = value
			End Set
		End Property

		Private _DataDev_prpg As UAUADODB.Field
		Public Property Cliente_prpg() As UAUADODB.Field
			Get
				Return _Cliente_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Cliente_prpg = value
			End Set
		End Property

		Private _Cliente_prpg As UAUADODB.Field
		Public Property DataConciliacao_prpg() As UAUADODB.Field
			Get
				Return _DataConciliacao_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataConciliacao_prpg = value
			End Set
		End Property

		Private _DataConciliacao_prpg As UAUADODB.Field
		Public Property Empresa_prpg() As UAUADODB.Field
			Get
				Return _Empresa_prpg
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Empresa_prpg = value
			End Set
		End Property

		Private _Empresa_prpg As UAUADODB.Field

	End Class

	''' <summary>
	''' One MyFields per entity, created with it. The typed and string property of the same column
	''' go through the same slot.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Created on the first read of Where and kept for the life of the entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate and kept for the life of the entity.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Filled on the first call to ColumnNamesCOM.
	''' </summary>
	Private _columnNamesCOM As PropostaRecebePgtoColumnNames

	''' <summary>
	''' QuerySource names the table for every statement built here: LoadAll, LoadByPrimaryKey,
	''' insert and delete.
	''' </summary>
	Public Sub New()
           ' Besides the statements named above, the where tear-off passes this value with every
           ' condition it registers.
           Me.QuerySource = "PropostaRecebePgto"
	End Sub

	''' <summary>
	''' Only calls the base. The Info overload further down calls MyBase.AddNew directly, not this
	''' override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Returns whatever LoadFromSql returns. The SQL text is complete here and does not read the
	''' Where or Aggregate clauses. The table name is not wrapped in brackets, unlike in
	''' LoadByPrimaryKey and the delete command.
	''' </summary>
	Public Function LoadAll() As Boolean
		' Nothing is passed as the parameter list because the statement has no markers.
		Dim paramList As ListDictionary = Nothing

		' Passes no parameters and reads every row of the table.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns the result of LoadFromSql. The key is bound as a BigInt parameter.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_prpg As Long) As Boolean

		' Keyed by the UAUADODB.Parameter object from Parameters.Num_prpg, with the Long key as
		' its value. CriaDeclaracaoParametros and LoadFromSql both read this list.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		' The key travels as a named parameter and is not concatenated into the SQL text.
		parameters.Add(_PropostaRecebePgto.Parameters.Num_prpg, Num_prpg)

		' Parameter declaration text goes first, then the SELECT.
		Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' wherePrimaryKey is still empty here. The real condition is appended in the return
		' below, after GetWherePrimaryKey runs, so the two lines together give "... WHERE <key
		' condition>".
		sqlAccess += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

		' The key condition text comes from the base class. The only parameter supplied for it is
		' the Num_prpg entry added above.
		wherePrimaryKey = Me.GetWherePrimaryKey()
           ' adCmdText, because the command is plain SQL text that starts with the parameter
           ' declarations.
           Return MyBase.LoadFromSql(sqlAccess + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Created once and reused for every COM caller of this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As PropostaRecebePgtoColumnNames
		' The first call creates the instance; later calls return the same one.
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New PropostaRecebePgtoColumnNames()
		End If
		Return _columnNamesCOM
	End Function

#Region "Properties"
	''' <summary>
	''' Every typed accessor follows one pattern. GetField resolves the column's ADODB Field from
	''' the cached slot and the column name, and the typed Get or Set helper converts between the
	''' Field and the .NET type. Long matches the BigInt parameter. AddNew and GetInfoData check
	''' IsColumnNull before they use most of the optional columns.
	''' </summary>
	Public Overridable Property Num_prpg() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.Num_prpg, "Num_prpg"))
		End Get
		Set(ByVal value As Long)
			MyBase.SetLong(MyBase.GetField(fields.Num_prpg, "Num_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' Short matches the SmallInt parameter, so values range from -32768 to 32767.
	''' </summary>
	Public Overridable Property NumCont_prpg() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumCont_prpg, "NumCont_prpg"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumCont_prpg, "NumCont_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' String, paired with the VarChar parameter of size 1.
	''' </summary>
	Public Overridable Property Tipo_prpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_prpg, "Tipo_prpg"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_prpg, "Tipo_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' Integer, paired with the Int parameter.
	''' </summary>
	Public Overridable Property NumReceb_prpg() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumReceb_prpg, "NumReceb_prpg"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumReceb_prpg, "NumReceb_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' Short, paired with the SmallInt parameter, so values range from -32768 to 32767.
	''' </summary>
	Public Overridable Property BancoChq_prpg() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.BancoChq_prpg, "BancoChq_prpg"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.BancoChq_prpg, "BancoChq_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' String, paired with the VarChar parameter of size 20.
	''' </summary>
	Public Overridable Property AgenciaChq_prpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.AgenciaChq_prpg, "AgenciaChq_prpg"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.AgenciaChq_prpg, "AgenciaChq_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' String, paired with the VarChar parameter of size 20.
	''' </summary>
	Public Overridable Property ContaChq_prpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ContaChq_prpg, "ContaChq_prpg"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.ContaChq_prpg, "ContaChq_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' DateTime, paired with the DateTime parameter. GetInfoData reads it only when the column is
	''' not null.
	''' </summary>
	Public Overridable Property ProrrogaChq_prpg() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.ProrrogaChq_prpg, "ProrrogaChq_prpg"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.ProrrogaChq_prpg, "ProrrogaChq_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' String, paired with the VarChar parameter of size 15.
	''' </summary>
	Public Overridable Property Cheque_prpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cheque_prpg, "Cheque_prpg"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Cheque_prpg, "Cheque_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' DateTime, paired with the DateTime parameter. GetInfoData reads it only when the column is
	''' not null.
	''' </summary>
	Public Overridable Property DataCad_prpg() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_prpg, "DataCad_prpg"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_prpg, "DataCad_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' Double, paired with the adDouble parameter.
	''' </summary>
	Public Overridable Property Valor_prpg() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_prpg, "Valor_prpg"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_prpg, "Valor_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' String, paired with the Text parameter.
	''' </summary>
	Public Overridable Property DescTit_prpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescTit_prpg, "DescTit_prpg"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.DescTit_prpg, "DescTit_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' String, paired with the VarChar parameter of size 8.
	''' </summary>
	Public Overridable Property UserResp_prpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UserResp_prpg, "UserResp_prpg"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UserResp_prpg, "UserResp_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' String, paired with the VarChar parameter of size 8.
	''' </summary>
	Public Overridable Property User_prpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.User_prpg, "User_prpg"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.User_prpg, "User_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter.
	''' </summary>
	Public Overridable Property Status_prpg() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Status_prpg, "Status_prpg"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Status_prpg, "Status_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' DateTime, paired with the DateTime parameter. GetInfoData reads it only when the column is
	''' not null.
	''' </summary>
	Public Overridable Property DataDev_prpg() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataDev_prpg, "DataDev_prpg"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataDev_prpg, "DataDev_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' Integer, paired with the Int parameter.
	''' </summary>
	Public Overridable Property Cliente_prpg() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cliente_prpg, "Cliente_prpg"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Cliente_prpg, "Cliente_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' DateTime, paired with the DateTime parameter. GetInfoData reads it only when the column is
	''' not null.
	''' </summary>
	Public Overridable Property DataConciliacao_prpg() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataConciliacao_prpg, "DataConciliacao_prpg"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataConciliacao_prpg, "DataConciliacao_prpg"), value)
		End Set
	End Property

	''' <summary>
	''' Short, paired with the SmallInt parameter. AddNew and GetInfoData copy it without a null
	''' check.
	''' </summary>
	Public Overridable Property Empresa_prpg() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_prpg, "Empresa_prpg"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_prpg, "Empresa_prpg"), value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' The string forms map null to "" in both directions. A null column reads as "", and
	''' setting "" stores null, so an empty string cannot be stored through these properties.
	''' Any other text is converted before assignment.
	''' </summary>
	Public Overridable Property s_Num_prpg() As String
		Get
			' IsColumnNull is checked before GetField, so the typed conversion runs only on a
			' value that is not null.
			If MyBase.IsColumnNull("Num_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_prpg, "Num_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			' String.Empty = value is also True when value is Nothing, because VB's = on strings
			' treats Nothing as empty. Passing Nothing therefore stores null as well.
			If String.Empty = value Then
				MyBase.SetColumnNull("Num_prpg")
			Else
				' The value goes through the typed property, so SetLongAsString parses the text
				' and SetLong writes it. Me. lets an override of Num_prpg in a derived class take
				' part.
				Me.Num_prpg = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCont_prpg() As String
		Get
			If MyBase.IsColumnNull("NumCont_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumCont_prpg, "NumCont_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumCont_prpg")
			Else
				' The text is parsed by SetShortAsString, then written through the Short property.
				Me.NumCont_prpg = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_prpg() As String
		Get
			If MyBase.IsColumnNull("Tipo_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_prpg, "Tipo_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			' Only the exact empty string becomes null; " " is stored as a space.
			If String.Empty = value Then
				MyBase.SetColumnNull("Tipo_prpg")
			Else
				' SetStringAsString passes the text to the String property. Only the exact empty
				' string is turned into null above.
				Me.Tipo_prpg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumReceb_prpg() As String
		Get
			If MyBase.IsColumnNull("NumReceb_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumReceb_prpg, "NumReceb_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumReceb_prpg")
			Else
				' The text is parsed by SetIntegerAsString, then written through the Integer
				' property.
				Me.NumReceb_prpg = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_BancoChq_prpg() As String
		Get
			If MyBase.IsColumnNull("BancoChq_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.BancoChq_prpg, "BancoChq_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("BancoChq_prpg")
			Else
				' The text is parsed by SetShortAsString, then written through the Short property.
				Me.BancoChq_prpg = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_AgenciaChq_prpg() As String
		Get
			If MyBase.IsColumnNull("AgenciaChq_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.AgenciaChq_prpg, "AgenciaChq_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("AgenciaChq_prpg")
			Else
				' Non-empty text is written through the String property.
				Me.AgenciaChq_prpg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ContaChq_prpg() As String
		Get
			If MyBase.IsColumnNull("ContaChq_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaChq_prpg, "ContaChq_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ContaChq_prpg")
			Else
				' Non-empty text is written through the String property.
				Me.ContaChq_prpg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ProrrogaChq_prpg() As String
		Get
			If MyBase.IsColumnNull("ProrrogaChq_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.ProrrogaChq_prpg, "ProrrogaChq_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ProrrogaChq_prpg")
			Else
				' SetDateTimeAsString turns the text into a DateTime before assignment. Which
				' formats it accepts is decided there.
				Me.ProrrogaChq_prpg = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cheque_prpg() As String
		Get
			If MyBase.IsColumnNull("Cheque_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Cheque_prpg, "Cheque_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Cheque_prpg")
			Else
				' Non-empty text is written through the String property.
				Me.Cheque_prpg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_prpg() As String
		Get
			If MyBase.IsColumnNull("DataCad_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_prpg, "DataCad_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataCad_prpg")
			Else
				' SetDateTimeAsString turns the text into a DateTime before assignment.
				Me.DataCad_prpg = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_prpg() As String
		Get
			If MyBase.IsColumnNull("Valor_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_prpg, "Valor_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Valor_prpg")
			Else
				' SetDoubleAsString turns the text into a Double. How it reads decimal separators
				' is decided there.
				Me.Valor_prpg = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DescTit_prpg() As String
		Get
			If MyBase.IsColumnNull("DescTit_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescTit_prpg, "DescTit_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DescTit_prpg")
			Else
				' Non-empty text is written through the String property.
				Me.DescTit_prpg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UserResp_prpg() As String
		Get
			If MyBase.IsColumnNull("UserResp_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UserResp_prpg, "UserResp_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("UserResp_prpg")
			Else
				' Non-empty text is written through the String property.
				Me.UserResp_prpg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_User_prpg() As String
		Get
			If MyBase.IsColumnNull("User_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.User_prpg, "User_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("User_prpg")
			Else
				' Non-empty text is written through the String property.
				Me.User_prpg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Status_prpg() As String
		Get
			If MyBase.IsColumnNull("Status_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_prpg, "Status_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Status_prpg")
			Else
				' SetByteAsString turns the text into the value written through the Byte property.
				Me.Status_prpg = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataDev_prpg() As String
		Get
			If MyBase.IsColumnNull("DataDev_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataDev_prpg, "DataDev_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataDev_prpg")
			Else
				' SetDateTimeAsString turns the text into a DateTime before assignment.
				Me.DataDev_prpg = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cliente_prpg() As String
		Get
			If MyBase.IsColumnNull("Cliente_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cliente_prpg, "Cliente_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Cliente_prpg")
			Else
				' The text is parsed by SetIntegerAsString, then written through the Integer
				' property.
				Me.Cliente_prpg = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataConciliacao_prpg() As String
		Get
			If MyBase.IsColumnNull("DataConciliacao_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataConciliacao_prpg, "DataConciliacao_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataConciliacao_prpg")
			Else
				' SetDateTimeAsString turns the text into a DateTime before assignment.
				Me.DataConciliacao_prpg = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_prpg() As String
		Get
			If MyBase.IsColumnNull("Empresa_prpg") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_prpg, "Empresa_prpg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_prpg")
			Else
				' The text is parsed by SetShortAsString, then written through the Short property.
				Me.Empresa_prpg = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
#End Region

	''' <summary>
	''' Created once per entity, so cached conditions persist across calls until reset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' Passes Me, so the clause adds its conditions to this entity's Query.
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created once per entity, like Where.
	''' </summary>
	Public ReadOnly Property [Aggregate]() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' Passes Me, so the aggregate parameters go to this entity's Query.
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

#Region "Insert"
   	''' <summary>
   	''' The column list and the markers are generated by walking the parameters that
   	''' CreateParameters appends, so the INSERT text always follows that method's order.
   	''' </summary>
   	Protected Overrides Function GetInsertCommand As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim LstFields As StringBuilder = New StringBuilder()
		Dim LstValues As StringBuilder = New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The parameters must be in place before the loop below, which reads them to write the
		' column list.
		Me.CreateParameters(cmd)

       For Each iParam As UAUADODB.Parameter In cmd.Parameters
           ' The identity column is left out of the INSERT list. The database assigns it, and the
           ' value comes back through the output parameter.
           If iParam.Name = _PropostaRecebePgto.Parameters.Num_prpg.Name Then
              Continue For
	    End If
           ' Each name is taken from the parameter with its "@" removed and placed in brackets:
           ' "@Tipo_prpg" becomes "[Tipo_prpg],". Each column also adds one "?," to the values
           ' list.
           LstFields.Append("[")
	    LstFields.Append(iParam.Name.Replace("@", ""))
	    LstFields.Append("],")
	    LstValues.Append("?,")
       Next

		' The lookup on the next line is what iParamIdentity ends up referring to. Changing its
		' Direction changes the parameter held in cmd.Parameters.
		Dim iParamIdentity As UAUADODB.Parameter = New UAUADODB.ParameterClass()
   		' Parameters.Num_prpg builds a new parameter only to supply its name, "@Num_prpg", for the
   		' lookup by name.
   		iParamIdentity = cmd.Parameters.Item(_PropostaRecebePgto.Parameters.Num_prpg.Name)
		' Output direction lets SCOPE_IDENTITY() travel back in this parameter after
		' execution. SCOPE_IDENTITY() returns the identity created in the same scope, so
		' inserts made by triggers into other tables do not change it.
		iParamIdentity.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' Markers bind in append order: 18 "?" in VALUES for the 18 columns, then one more "?"
		' that receives SCOPE_IDENTITY(). ToString(0, Length - 1) drops the trailing comma, so
		' "[NumCont_prpg],[Tipo_prpg]," becomes "[NumCont_prpg],[Tipo_prpg]".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", New Object() { Me.QuerySource, LstFields.ToString(0, LstFields.Length - 1), LstValues.ToString(0, LstValues.Length - 1), "?"})

		' The caller runs the command. The identity comes back in the Num_prpg parameter, the last
		' one in the collection.
		Return cmd
	End Function

  	  ''' <summary>
  	  ''' Insert and update share this method, so the order here defines the parameter layout of
  	  ''' both commands.
  	  ''' </summary>
  	  Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' NumCont_prpg is appended first, so it becomes the first column of the INSERT list and
		' binds to its first "?".
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.NumCont_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.Tipo_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.NumReceb_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.BancoChq_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.AgenciaChq_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.ContaChq_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.ProrrogaChq_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.Cheque_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.DataCad_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.Valor_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.DescTit_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.UserResp_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.User_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.Status_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.DataDev_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.Cliente_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.DataConciliacao_prpg)
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.Empresa_prpg)
		' Num_prpg must stay the last parameter appended. GetInsertCommand leaves it out of
		' the column list and binds it to the final "?" after SCOPE_IDENTITY(). ADODB binds
		' "?" markers by position, so moving it would shift every value into the wrong column.
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.Num_prpg)
	End Sub

#End Region

#Region "Update"
   	''' <summary>
   	''' Uses the same parameter set and order as the insert. Here Num_prpg keeps its default
   	''' direction, since only GetInsertCommand marks it as output.
   	''' </summary>
   	Protected Overrides Function GetUpdateCommand As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Fills cmd.Parameters in the order CreateParameters sets, Num_prpg last, before
		' GetSQLUpdate reads them.
		Me.CreateParameters(cmd)

		' The update text is built from the same parameter collection, including Num_prpg, so
		' it follows the order set in CreateParameters.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function
#End Region

#Region "Delete"
   	''' <summary>
   	''' Only Num_prpg is bound, so the WHERE text from GetWherePrimaryKey can use no other
   	''' value.
   	''' </summary>
   	Protected Overrides Function GetDeleteCommand As UAUADODB.Command
		Dim SqlAccess As New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Only Num_prpg is appended, and its value is not set in this method.
		cmd.Parameters.Append(_PropostaRecebePgto.Parameters.Num_prpg)

		' Parameter declarations come before the DELETE text, the same layout as
		' LoadByPrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The brackets around QuerySource match the SELECT in LoadByPrimaryKey. The key condition
		' text comes from the base method.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
	End Function
#End Region


#Region "Helper Methods"
	''' <summary>
	''' Num_prpg is both the only key column and the identity. GetInsertCommand skips Num_prpg
	''' by its parameter name, so changing the identity here does not change the insert.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A new one-element array on every call, naming only Num_prpg.
		Return New String() { "Num_prpg" }
	End Function

	Protected Overrides Function GetIdentityField() As String
		' This name has to match the parameter GetInsertCommand turns into the output parameter,
		' which that method finds through Parameters.Num_prpg.
		Return "Num_prpg"
	End Function
#End Region

#Region "Rewind"
	''' <summary>
	''' Positions the cursor by zero-based index. For example, Index 2 rewinds and calls
	''' MoveNext twice, landing on the third row. An Index at or past RowCount moves to the
	''' last row; zero or a negative Index lands on the first row.
	''' </summary>
	Public Sub Item(Index As Integer)
	    ' RowCount - 1 calls to MoveNext from the first row leave the cursor on the last row.
	    If Index >= MyBase.RowCount Then
			' Example: with RowCount 5 and Index 7, the loop runs for i = 0 to 3, four MoveNext
			' calls from the first row, and ends on the fifth row. With RowCount 0 the range 0 To
			' -2 is empty, so only Rewind runs.
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount -2
				 MyBase.MoveNext()
			Next

			Return
	    End If

			' Index 0 needs no MoveNext, and a negative Index is treated the same way.
			If(Index <= 0) Then
					MyBase.Rewind()
				Return
			End If

			MyBase.Rewind()
			' Index calls to MoveNext from the first row reach the row at that zero-based
			' position. The first branch has already ensured Index is below RowCount, so the loop
			' stays within the rows.
			For i As Integer = 0 To Index -1
				MyBase.MoveNext()
			Next i
	End Sub
#End Region

#Region "Validation"
	''' <summary>
	''' Called by AddNew, Insert and Alter before any row or database change.
	''' </summary>
	Private Sub ValidaDados(objPropostaRecebePgtoInfo As PropostaRecebePgtoInfo)
	Try
		' The not-null check is the only rule, so a failure here surfaces as
		' ExceptionValoresInvalidos.
		ValidaDadosNotNull(objPropostaRecebePgtoInfo)
	Catch ex As Exception
		' Throw without an argument rethrows and keeps the original stack trace.
		Throw
	End Try
End Sub

Private Sub ValidaDELETE(Num_prpg As Long)
End Sub

''' <summary>
''' Only Tipo_prpg is required. Missing names accumulate as a comma-terminated list, for example
''' "Tipo_prpg,", which is passed to ExceptionValoresInvalidos.
''' </summary>
Private Sub ValidaDadosNotNull(objPropostaRecebePgtoInfo As PropostaRecebePgtoInfo)
	' Names are appended as checks fail. A new required column needs one more If block that adds
	' its name and a comma.
	Dim strCamposNotNull As String = ""

	Try
		' Only Nothing fails this check; an empty string passes.
		If objPropostaRecebePgtoInfo.Tipo_prpg Is Nothing Then
			strCamposNotNull &= "Tipo_prpg,"
		End If

		If strCamposNotNull <> "" Then
			' Thrown only when at least one name was collected, with the list as the second
			' argument.
			Throw New ExceptionValoresInvalidos("", strCamposNotNull)
		End If
	Catch ex As Exception
		' Rethrows unchanged, so callers receive ExceptionValoresInvalidos itself, not a wrapper.
		Throw
	End Try
End Sub

#End Region

#Region "InsertAtAll"
	''' <summary>
	''' Validates, places the cursor on the row to fill, then copies every column except Num_prpg
	''' from the Info into that row.
	''' </summary>
	Public Overloads Sub AddNew(objPropostaRecebePgtoInfo As PropostaRecebePgtoInfo)
		Try
			' Runs before any row is found or added, so an Info missing Tipo_prpg leaves the
			' recordset as it was.
			ValidaDados(objPropostaRecebePgtoInfo)

			' When rows are loaded, a row with the same primary key is edited in place instead
			' of appended. With no rows, or no match, a new row is added. Either way the
			' cursor ends on the row that the assignments below write to.
			If Me.RowCount <> 0 Then
				' Looks for the Info's key among the loaded rows. EOF afterwards means there was
				' no match.
				MyBase.FindByPrimaryKey(objPropostaRecebePgtoInfo)
				If Me.DefaultView.EOF Then
					' MyBase.AddNew is called directly, so an override of AddNew in this class or
					' a derived one is not invoked here.
					MyBase.AddNew()
				End If
			Else

				MyBase.AddNew()
			End If


			' Num_prpg is never copied; it is the identity and the database assigns it on
			' insert. NumCont_prpg, Tipo_prpg and NumReceb_prpg are copied without a null
			' check, unlike the optional columns below.
			Me.NumCont_prpg = objPropostaRecebePgtoInfo.NumCont_prpg

			' Tipo_prpg has already passed the not-null validation, so this assignment receives a
			' string that is not Nothing.
			Me.Tipo_prpg = objPropostaRecebePgtoInfo.Tipo_prpg

			' NumReceb_prpg is copied as an Integer even if the Info's column is null; only the
			' optional columns below are checked.
			Me.NumReceb_prpg = objPropostaRecebePgtoInfo.NumReceb_prpg

			' A null in the source stays null in the row, so the typed property of a null
			' column is never read.
			If objPropostaRecebePgtoInfo.IsColumnNull(objPropostaRecebePgtoInfo.ColumnNames().BancoChq_prpg) Then
				' The column name comes from the Info's ColumnNames(), so it must match this
				' entity's column name for SetColumnNull to clear the right column.
				MyBase.SetColumnNull(objPropostaRecebePgtoInfo.ColumnNames().BancoChq_prpg)
			Else
				Me.BancoChq_prpg = objPropostaRecebePgtoInfo.BancoChq_prpg
			End If

			If objPropostaRecebePgtoInfo.IsColumnNull(objPropostaRecebePgtoInfo.ColumnNames().AgenciaChq_prpg) Then
				MyBase.SetColumnNull(objPropostaRecebePgtoInfo.ColumnNames().AgenciaChq_prpg)
			Else
				Me.AgenciaChq_prpg = objPropostaRecebePgtoInfo.AgenciaChq_prpg
			End If

			If objPropostaRecebePgtoInfo.IsColumnNull(objPropostaRecebePgtoInfo.ColumnNames().ContaChq_prpg) Then
				MyBase.SetColumnNull(objPropostaRecebePgtoInfo.ColumnNames().ContaChq_prpg)
			Else
				Me.ContaChq_prpg = objPropostaRecebePgtoInfo.ContaChq_prpg
			End If

			If objPropostaRecebePgtoInfo.IsColumnNull(objPropostaRecebePgtoInfo.ColumnNames().ProrrogaChq_prpg) Then
				MyBase.SetColumnNull(objPropostaRecebePgtoInfo.ColumnNames().ProrrogaChq_prpg)
			Else
				' A date is copied only when the source column holds one. A null source date
				' leaves the row's column null.
				Me.ProrrogaChq_prpg = objPropostaRecebePgtoInfo.ProrrogaChq_prpg
			End If

			If objPropostaRecebePgtoInfo.IsColumnNull(objPropostaRecebePgtoInfo.ColumnNames().Cheque_prpg) Then
				MyBase.SetColumnNull(objPropostaRecebePgtoInfo.ColumnNames().Cheque_prpg)
			Else
				Me.Cheque_prpg = objPropostaRecebePgtoInfo.Cheque_prpg
			End If

			If objPropostaRecebePgtoInfo.IsColumnNull(objPropostaRecebePgtoInfo.ColumnNames().DataCad_prpg) Then
				MyBase.SetColumnNull(objPropostaRecebePgtoInfo.ColumnNames().DataCad_prpg)
			Else
				Me.DataCad_prpg = objPropostaRecebePgtoInfo.DataCad_prpg
			End If

			If objPropostaRecebePgtoInfo.IsColumnNull(objPropostaRecebePgtoInfo.ColumnNames().Valor_prpg) Then
				MyBase.SetColumnNull(objPropostaRecebePgtoInfo.ColumnNames().Valor_prpg)
			Else
				' A null Valor_prpg stays null in the row instead of becoming a Double read from
				' the Info.
				Me.Valor_prpg = objPropostaRecebePgtoInfo.Valor_prpg
			End If

			If objPropostaRecebePgtoInfo.IsColumnNull(objPropostaRecebePgtoInfo.ColumnNames().DescTit_prpg) Then
				MyBase.SetColumnNull(objPropostaRecebePgtoInfo.ColumnNames().DescTit_prpg)
			Else
				Me.DescTit_prpg = objPropostaRecebePgtoInfo.DescTit_prpg
			End If

			If objPropostaRecebePgtoInfo.IsColumnNull(objPropostaRecebePgtoInfo.ColumnNames().UserResp_prpg) Then
				MyBase.SetColumnNull(objPropostaRecebePgtoInfo.ColumnNames().UserResp_prpg)
			Else
				Me.UserResp_prpg = objPropostaRecebePgtoInfo.UserResp_prpg
			End If

			If objPropostaRecebePgtoInfo.IsColumnNull(objPropostaRecebePgtoInfo.ColumnNames().User_prpg) Then
				MyBase.SetColumnNull(objPropostaRecebePgtoInfo.ColumnNames().User_prpg)
			Else
				Me.User_prpg = objPropostaRecebePgtoInfo.User_prpg
			End If

			If objPropostaRecebePgtoInfo.IsColumnNull(objPropostaRecebePgtoInfo.ColumnNames().Status_prpg) Then
				MyBase.SetColumnNull(objPropostaRecebePgtoInfo.ColumnNames().Status_prpg)
			Else
				Me.Status_prpg = objPropostaRecebePgtoInfo.Status_prpg
			End If

			If objPropostaRecebePgtoInfo.IsColumnNull(objPropostaRecebePgtoInfo.ColumnNames().DataDev_prpg) Then
				MyBase.SetColumnNull(objPropostaRecebePgtoInfo.ColumnNames().DataDev_prpg)
			Else
				Me.DataDev_prpg = objPropostaRecebePgtoInfo.DataDev_prpg
			End If

			If objPropostaRecebePgtoInfo.IsColumnNull(objPropostaRecebePgtoInfo.ColumnNames().Cliente_prpg) Then
				MyBase.SetColumnNull(objPropostaRecebePgtoInfo.ColumnNames().Cliente_prpg)
			Else
				Me.Cliente_prpg = objPropostaRecebePgtoInfo.Cliente_prpg
			End If

			If objPropostaRecebePgtoInfo.IsColumnNull(objPropostaRecebePgtoInfo.ColumnNames().DataConciliacao_prpg) Then
				MyBase.SetColumnNull(objPropostaRecebePgtoInfo.ColumnNames().DataConciliacao_prpg)
			Else
				Me.DataConciliacao_prpg = objPropostaRecebePgtoInfo.DataConciliacao_prpg
			End If

				' Empresa_prpg is copied without a null check, like the first three columns.
				Me.Empresa_prpg = objPropostaRecebePgtoInfo.Empresa_prpg

		Catch ex As Exception
			' Rethrows unchanged, so a validation failure reaches the caller as its own exception
			' type.
			Throw
		End Try
	End Sub
#End Region

#Region "SaveAtAll"
	''' <summary>
	''' Returns the Info's Num_prpg as read once MyBase.Insert has returned. Validation failures
	''' propagate as exceptions, not as a return value.
	''' </summary>
	Public Function Insert(objPropostaRecebePgtoInfo As PropostaRecebePgtoInfo) As Integer
		Try
			ValidaDados(objPropostaRecebePgtoInfo)
			' Validation runs first, so a missing Tipo_prpg throws before any database call.
			MyBase.Insert(objPropostaRecebePgtoInfo)
			' Num_prpg is a Long but is returned as Integer. CInt throws OverflowException
			' once the identity exceeds 2,147,483,647.
			Return CInt(objPropostaRecebePgtoInfo.Num_prpg)
		Catch ex As Exception
			' Rethrows unchanged, keeping the original stack trace.
			Throw
		End Try
	End Function
#End Region

#Region "UpdateAtAll"
	''' <summary>
	''' Validates, then hands the Info to the base Alter.
	''' </summary>
	Public Sub Alter(objPropostaRecebePgtoInfo As PropostaRecebePgtoInfo)
		Try
			' Validation runs before the base update, so a missing Tipo_prpg leaves the row in
			' the database untouched.
			ValidaDados(objPropostaRecebePgtoInfo)
			MyBase.Alter(objPropostaRecebePgtoInfo)
		Catch ex As Exception
			' Rethrows unchanged, keeping the original stack trace.
			Throw
		End Try
	End Sub
#End Region

#Region "DeleteAtAll(PrimaryKey)"
	Public Sub Delete(ByVal Num_prpg As Long)
		Try
			ValidaDELETE(Num_prpg)

			' Only Num_prpg is set on this Info. The overload it is passed to reads only the key.
			Dim objPropostaRecebePgtoDelInfo As PropostaRecebePgtoInfo = New PropostaRecebePgtoInfo()
			objPropostaRecebePgtoDelInfo.Num_prpg = Num_prpg
			' Builds an Info holding only the key and delegates to the other overload, so both
			' paths share the database delete and the local cleanup.
			Delete(objPropostaRecebePgtoDelInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes by the Info's key in the database, then removes the matching loaded row if there is
	''' one.
	''' </summary>
	Public Sub Delete(ByVal objPropostaRecebePgtoInfo As PropostaRecebePgtoInfo)
		Dim objPropostaRecebePgto As PropostaRecebePgto = New PropostaRecebePgto()
		Try
			ValidaDELETE(objPropostaRecebePgtoInfo.Num_prpg)

			' The row is removed from the database first. The block below only keeps the rows
			' already loaded in this entity in step with the table.
			MyBase.Delete(objPropostaRecebePgtoInfo)
			' With no rows loaded there is nothing to keep in step, and the cursor is neither
			' saved nor moved.
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor, so the position and filter are saved
				' first. Restoring them afterwards leaves the caller's current row unchanged.
				MyBase.ArmazenarPosicaoEFiltro()
				' A separate Info holding only the key is searched for, so the caller's other
				' values play no part in the lookup.
				Dim pkData As New PropostaRecebePgtoInfo()
				pkData.Num_prpg = objPropostaRecebePgtoInfo.Num_prpg

				MyBase.FindByPrimaryKey(pkData)
				' A key that is not among the loaded rows is skipped without error; the
				' database delete has already happened by then.
				If Not Me.DefaultView.EOF Then
					' adAffectCurrent limits the delete to the row FindByPrimaryKey landed on.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Confirms the local removal for the current row only, so other pending
					' edits in the recordset are not touched.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Restored on both outcomes of the EOF check, so a key that was not found still
				' returns the cursor and filter to where the caller had them.
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "GetInfoData"
	''' <summary>
	''' Copies the current row into a new Info. Num_prpg, NumCont_prpg, Tipo_prpg, NumReceb_prpg and
	''' Empresa_prpg are copied without a null check; the others only when they are not null.
	''' </summary>
	Public Function GetInfoData() As PropostaRecebePgtoInfo
		Dim objPropostaRecebePgtoInfo As PropostaRecebePgtoInfo = New PropostaRecebePgtoInfo()

		' EOF or BOF true means there is no current row. In that case the returned Info keeps
		' its default values.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			' Num_prpg is copied here, unlike in AddNew, so an Info from this method carries the
			' key that Delete(Info) looks up.
			objPropostaRecebePgtoInfo.Num_prpg = Me.Num_prpg
			objPropostaRecebePgtoInfo.NumCont_prpg = Me.NumCont_prpg
			objPropostaRecebePgtoInfo.Tipo_prpg = Me.Tipo_prpg
			objPropostaRecebePgtoInfo.NumReceb_prpg = Me.NumReceb_prpg
			' A null column is left at the Info's default value instead of being read through the
			' typed property.
			If Not MyBase.IsColumnNull("BancoChq_prpg") Then
				objPropostaRecebePgtoInfo.BancoChq_prpg = Me.BancoChq_prpg
			End If
			If Not MyBase.IsColumnNull("AgenciaChq_prpg") Then
				objPropostaRecebePgtoInfo.AgenciaChq_prpg = Me.AgenciaChq_prpg
			End If
			If Not MyBase.IsColumnNull("ContaChq_prpg") Then
				objPropostaRecebePgtoInfo.ContaChq_prpg = Me.ContaChq_prpg
			End If
			If Not MyBase.IsColumnNull("ProrrogaChq_prpg") Then
				objPropostaRecebePgtoInfo.ProrrogaChq_prpg = Me.ProrrogaChq_prpg
			End If
			If Not MyBase.IsColumnNull("Cheque_prpg") Then
				objPropostaRecebePgtoInfo.Cheque_prpg = Me.Cheque_prpg
			End If
			If Not MyBase.IsColumnNull("DataCad_prpg") Then
				objPropostaRecebePgtoInfo.DataCad_prpg = Me.DataCad_prpg
			End If
			If Not MyBase.IsColumnNull("Valor_prpg") Then
				objPropostaRecebePgtoInfo.Valor_prpg = Me.Valor_prpg
			End If
			If Not MyBase.IsColumnNull("DescTit_prpg") Then
				objPropostaRecebePgtoInfo.DescTit_prpg = Me.DescTit_prpg
			End If
			If Not MyBase.IsColumnNull("UserResp_prpg") Then
				objPropostaRecebePgtoInfo.UserResp_prpg = Me.UserResp_prpg
			End If
			If Not MyBase.IsColumnNull("User_prpg") Then
				objPropostaRecebePgtoInfo.User_prpg = Me.User_prpg
			End If
			If Not MyBase.IsColumnNull("Status_prpg") Then
				objPropostaRecebePgtoInfo.Status_prpg = Me.Status_prpg
			End If
			If Not MyBase.IsColumnNull("DataDev_prpg") Then
				objPropostaRecebePgtoInfo.DataDev_prpg = Me.DataDev_prpg
			End If
			If Not MyBase.IsColumnNull("Cliente_prpg") Then
				objPropostaRecebePgtoInfo.Cliente_prpg = Me.Cliente_prpg
			End If
			If Not MyBase.IsColumnNull("DataConciliacao_prpg") Then
				objPropostaRecebePgtoInfo.DataConciliacao_prpg = Me.DataConciliacao_prpg
			End If
				' Copied without a null check, like the first four columns.
				objPropostaRecebePgtoInfo.Empresa_prpg = Me.Empresa_prpg
		End If

		' Returned even when there is no current row, so the result alone does not tell a caller
		' whether a row was read.
		Return objPropostaRecebePgtoInfo
	End Function
#End Region

End Class
