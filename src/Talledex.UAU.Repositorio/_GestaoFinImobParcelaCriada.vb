' Maps rows of the GestaoFinImobParcelaCriada table onto an entity built on SqlClientEntity. Typed
' and string properties read and write the current row's fields through GetField. Nested clause
' classes register where, aggregate and join conditions on the inherited Query, tagged with the
' table name that the constructor stores in QuerySource. The Parameters and ColumnNames classes
' supply the ADO parameter definitions and column strings that the where, join, insert, delete and
' key code all rely on. Writes go through AddNew, Insert, Alter and Delete, and each validates the
' info before the base class runs. Insert depends on CreateParameters keeping ID_gfpc last.
#Region " Imports "

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports System.Data.SqlDbType
Imports UAUADODBUtil = Talledex.UAU.DAL.UAUADODBUtil
Imports System.Data
Imports System
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices


#End Region


''' <summary>
''' Base entity for the GestaoFinImobParcelaCriada table. It provides typed and string accessors for
''' each column, builders for where, aggregate and join clauses, and the insert, update and delete
''' commands. Being MustInherit, it is only used through a derived class.
''' </summary>
Public MustInherit Class _GestaoFinImobParcelaCriada

    Inherits SqlClientEntity


#Region " Where Clause "

    ''' <summary>
    ''' Stays Nothing until Where is first read, then holds a single WhereClause for the life of
    ''' this entity. That clause keeps its per-column parameter caches, so conditions set before one
    ''' load are still attached when the entity runs its next query, unless WhereClauseReset is
    ''' called between the two.
    ''' </summary>
    Private _whereClause As _GestaoFinImobParcelaCriada.WhereClause = Nothing

    ''' <summary>
    ''' Created on first use and then reused. Conditions set through Where accumulate on the same
    ''' query until WhereClauseReset clears them.
    ''' </summary>
    Public ReadOnly Property Where() As _GestaoFinImobParcelaCriada.WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Passing Me gives the clause this entity's Query and QuerySource. Every where
                ' parameter the clause creates is registered on that query, under the table name
                ' set in the constructor.
                _whereClause = New _GestaoFinImobParcelaCriada.WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property


    ''' <summary>
    ''' Binds column conditions to the owning entity, so each one is registered on its Query under
    ''' QuerySource.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept as a BusinessEntity, and the clause uses only its Query and
        ''' QuerySource members. The column names and parameter definitions come from this table's
        ''' nested classes, so the clause is written for an entity of this table, although the
        ''' parameter type does not enforce that.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        Private _entity As BusinessEntity


        ''' <summary>
        ''' Created on the first read and then kept, so every cached column property below goes
        ''' through the same tear-off. The tear-off holds only a reference back to this clause and
        ''' has no cache of its own. That is why each of its properties creates a new parameter on
        ''' every read.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        <ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning clause so that the getters can reach the clause's private _entity
            ''' field. A nested class may read private members of its containing class, and this is
            ''' how each new parameter reaches the entity's Query.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Private _clause As WhereClause

            ''' <summary>
            ''' Every read adds a new parameter to the query. This is how two conditions on one
            ''' column are made, e.g. a lower and an upper bound on Vencimento_gfpc.
            ''' </summary>
            Public ReadOnly Property ID_gfpc() As WhereParameter
                Get
                    ' The WhereParameter pairs the column name constant with the parameter
                    ' definition from Parameters, so the column and its ADO type, BigInt here,
                    ' travel together. If a column is renamed in the table, it must be changed in
                    ' both ColumnNames and Parameters, or the condition and its parameter will
                    ' name different columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ID_gfpc, Parameters.ID_gfpc)
                    ' Registration happens inside the getter, so any read of this property adds
                    ' one more parameter to the query's where list, even if no value or operator
                    ' is assigned afterwards. QuerySource is passed along, which ties the
                    ' condition to this table's name.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_gfpc, Parameters.Empresa_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_gfpc, Parameters.Obra_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVen_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_gfpc, Parameters.NumVen_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_gfpc, Parameters.TipoPar_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_gfpc, Parameters.NumParc_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_gfpc, Parameters.NumParcGer_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_gfpc, Parameters.DataCad_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_gfpc, Parameters.UsrCad_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTotal_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTotal_gfpc, Parameters.ValorTotal_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorPrincipal_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorPrincipal_gfpc, Parameters.ValorPrincipal_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorJuros_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorJuros_gfpc, Parameters.ValorJuros_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorCorrecao_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorCorrecao_gfpc, Parameters.ValorCorrecao_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Vencimento_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Vencimento_gfpc, Parameters.Vencimento_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCalculo_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCalculo_gfpc, Parameters.DataCalculo_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesReferencia_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesReferencia_gfpc, Parameters.MesReferencia_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_gfpc, Parameters.Status_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FinanciamentoQuitado_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FinanciamentoQuitado_gfpc, Parameters.FinanciamentoQuitado_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoInativacao_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoInativacao_gfpc, Parameters.TipoInativacao_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrInativacao_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrInativacao_gfpc, Parameters.UsrInativacao_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInativacao_gfpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInativacao_gfpc, Parameters.DataInativacao_gfpc)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class

        ''' <summary>
        ''' Cached after the first read. The first access registers one parameter with the query,
        ''' and later accesses return that same parameter. Setting a value twice therefore changes
        ''' one condition rather than adding two. Use TearOff for a second, independent condition on
        ''' the same column.
        ''' </summary>
        Public ReadOnly Property ID_gfpc() As WhereParameter
            Get
                ' Only the cached field is checked, not the query's where list. Clearing that list
                ' must therefore go through WhereClauseReset, which empties both, before this
                ' property will register a parameter again.
                If _ID_gfpc_W Is Nothing Then
                    _ID_gfpc_W = TearOff.ID_gfpc
                End If
                Return _ID_gfpc_W
            End Get

        End Property

        Public ReadOnly Property Empresa_gfpc() As WhereParameter
            Get
                If _Empresa_gfpc_W Is Nothing Then
                    _Empresa_gfpc_W = TearOff.Empresa_gfpc
                End If
                Return _Empresa_gfpc_W
            End Get

        End Property

        Public ReadOnly Property Obra_gfpc() As WhereParameter
            Get
                If _Obra_gfpc_W Is Nothing Then
                    _Obra_gfpc_W = TearOff.Obra_gfpc
                End If
                Return _Obra_gfpc_W
            End Get

        End Property

        Public ReadOnly Property NumVen_gfpc() As WhereParameter
            Get
                If _NumVen_gfpc_W Is Nothing Then
                    _NumVen_gfpc_W = TearOff.NumVen_gfpc
                End If
                Return _NumVen_gfpc_W
            End Get

        End Property

        Public ReadOnly Property TipoPar_gfpc() As WhereParameter
            Get
                If _TipoPar_gfpc_W Is Nothing Then
                    _TipoPar_gfpc_W = TearOff.TipoPar_gfpc
                End If
                Return _TipoPar_gfpc_W
            End Get

        End Property

        Public ReadOnly Property NumParc_gfpc() As WhereParameter
            Get
                If _NumParc_gfpc_W Is Nothing Then
                    _NumParc_gfpc_W = TearOff.NumParc_gfpc
                End If
                Return _NumParc_gfpc_W
            End Get

        End Property

        Public ReadOnly Property NumParcGer_gfpc() As WhereParameter
            Get
                If _NumParcGer_gfpc_W Is Nothing Then
                    _NumParcGer_gfpc_W = TearOff.NumParcGer_gfpc
                End If
                Return _NumParcGer_gfpc_W
            End Get

        End Property

        Public ReadOnly Property DataCad_gfpc() As WhereParameter
            Get
                If _DataCad_gfpc_W Is Nothing Then
                    _DataCad_gfpc_W = TearOff.DataCad_gfpc
                End If
                Return _DataCad_gfpc_W
            End Get

        End Property

        Public ReadOnly Property UsrCad_gfpc() As WhereParameter
            Get
                If _UsrCad_gfpc_W Is Nothing Then
                    _UsrCad_gfpc_W = TearOff.UsrCad_gfpc
                End If
                Return _UsrCad_gfpc_W
            End Get

        End Property

        Public ReadOnly Property ValorTotal_gfpc() As WhereParameter
            Get
                If _ValorTotal_gfpc_W Is Nothing Then
                    _ValorTotal_gfpc_W = TearOff.ValorTotal_gfpc
                End If
                Return _ValorTotal_gfpc_W
            End Get

        End Property

        Public ReadOnly Property ValorPrincipal_gfpc() As WhereParameter
            Get
                If _ValorPrincipal_gfpc_W Is Nothing Then
                    _ValorPrincipal_gfpc_W = TearOff.ValorPrincipal_gfpc
                End If
                Return _ValorPrincipal_gfpc_W
            End Get

        End Property

        Public ReadOnly Property ValorJuros_gfpc() As WhereParameter
            Get
                If _ValorJuros_gfpc_W Is Nothing Then
                    _ValorJuros_gfpc_W = TearOff.ValorJuros_gfpc
                End If
                Return _ValorJuros_gfpc_W
            End Get

        End Property

        Public ReadOnly Property ValorCorrecao_gfpc() As WhereParameter
            Get
                If _ValorCorrecao_gfpc_W Is Nothing Then
                    _ValorCorrecao_gfpc_W = TearOff.ValorCorrecao_gfpc
                End If
                Return _ValorCorrecao_gfpc_W
            End Get

        End Property

        ''' <summary>
        ''' When the cached property and TearOff are mixed, for example Where.Vencimento_gfpc as the
        ''' lower bound and Where.TearOff.Vencimento_gfpc as the upper, the query holds two
        ''' parameters on the column. Only the first can be reached again through this property. The
        ''' second must be kept by the caller if it is to be changed later.
        ''' </summary>
        Public ReadOnly Property Vencimento_gfpc() As WhereParameter
            Get
                If _Vencimento_gfpc_W Is Nothing Then
                    _Vencimento_gfpc_W = TearOff.Vencimento_gfpc
                End If
                Return _Vencimento_gfpc_W
            End Get

        End Property

        Public ReadOnly Property DataCalculo_gfpc() As WhereParameter
            Get
                If _DataCalculo_gfpc_W Is Nothing Then
                    _DataCalculo_gfpc_W = TearOff.DataCalculo_gfpc
                End If
                Return _DataCalculo_gfpc_W
            End Get

        End Property

        Public ReadOnly Property MesReferencia_gfpc() As WhereParameter
            Get
                If _MesReferencia_gfpc_W Is Nothing Then
                    _MesReferencia_gfpc_W = TearOff.MesReferencia_gfpc
                End If
                Return _MesReferencia_gfpc_W
            End Get

        End Property

        Public ReadOnly Property Status_gfpc() As WhereParameter
            Get
                If _Status_gfpc_W Is Nothing Then
                    _Status_gfpc_W = TearOff.Status_gfpc
                End If
                Return _Status_gfpc_W
            End Get

        End Property

        Public ReadOnly Property FinanciamentoQuitado_gfpc() As WhereParameter
            Get
                If _FinanciamentoQuitado_gfpc_W Is Nothing Then
                    _FinanciamentoQuitado_gfpc_W = TearOff.FinanciamentoQuitado_gfpc
                End If
                Return _FinanciamentoQuitado_gfpc_W
            End Get

        End Property

        Public ReadOnly Property TipoInativacao_gfpc() As WhereParameter
            Get
                If _TipoInativacao_gfpc_W Is Nothing Then
                    _TipoInativacao_gfpc_W = TearOff.TipoInativacao_gfpc
                End If
                Return _TipoInativacao_gfpc_W
            End Get

        End Property

        Public ReadOnly Property UsrInativacao_gfpc() As WhereParameter
            Get
                If _UsrInativacao_gfpc_W Is Nothing Then
                    _UsrInativacao_gfpc_W = TearOff.UsrInativacao_gfpc
                End If
                Return _UsrInativacao_gfpc_W
            End Get

        End Property

        Public ReadOnly Property DataInativacao_gfpc() As WhereParameter
            Get
                If _DataInativacao_gfpc_W Is Nothing Then
                    _DataInativacao_gfpc_W = TearOff.DataInativacao_gfpc
                End If
                Return _DataInativacao_gfpc_W
            End Get

        End Property

        ''' <summary>
        ''' One cache field per column, each paired with the property of the same name.
        ''' WhereClauseReset sets each one back to Nothing. A column added to this class therefore
        ''' needs a field here, a property above, a tear-off property and a line in the reset.
        ''' </summary>
        Private _ID_gfpc_W As WhereParameter = Nothing
        Private _Empresa_gfpc_W As WhereParameter = Nothing
        Private _Obra_gfpc_W As WhereParameter = Nothing
        Private _NumVen_gfpc_W As WhereParameter = Nothing
        Private _TipoPar_gfpc_W As WhereParameter = Nothing
        Private _NumParc_gfpc_W As WhereParameter = Nothing
        Private _NumParcGer_gfpc_W As WhereParameter = Nothing
        Private _DataCad_gfpc_W As WhereParameter = Nothing
        Private _UsrCad_gfpc_W As WhereParameter = Nothing
        Private _ValorTotal_gfpc_W As WhereParameter = Nothing
        Private _ValorPrincipal_gfpc_W As WhereParameter = Nothing
        Private _ValorJuros_gfpc_W As WhereParameter = Nothing
        Private _ValorCorrecao_gfpc_W As WhereParameter = Nothing
        Private _Vencimento_gfpc_W As WhereParameter = Nothing
        Private _DataCalculo_gfpc_W As WhereParameter = Nothing
        Private _MesReferencia_gfpc_W As WhereParameter = Nothing
        Private _Status_gfpc_W As WhereParameter = Nothing
        Private _FinanciamentoQuitado_gfpc_W As WhereParameter = Nothing
        Private _TipoInativacao_gfpc_W As WhereParameter = Nothing
        Private _UsrInativacao_gfpc_W As WhereParameter = Nothing
        Private _DataInativacao_gfpc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both the cached parameters and the query's where list, and both steps are needed.
		''' Without clearing the cache, the properties would keep returning parameters created
		''' before the flush instead of registering new ones.
		''' </summary>
		Public Sub WhereClauseReset()

			_ID_gfpc_W = Nothing
			_Empresa_gfpc_W = Nothing
			_Obra_gfpc_W = Nothing
			_NumVen_gfpc_W = Nothing
			_TipoPar_gfpc_W = Nothing
			_NumParc_gfpc_W = Nothing
			_NumParcGer_gfpc_W = Nothing
			_DataCad_gfpc_W = Nothing
			_UsrCad_gfpc_W = Nothing
			_ValorTotal_gfpc_W = Nothing
			_ValorPrincipal_gfpc_W = Nothing
			_ValorJuros_gfpc_W = Nothing
			_ValorCorrecao_gfpc_W = Nothing
			_Vencimento_gfpc_W = Nothing
			_DataCalculo_gfpc_W = Nothing
			_MesReferencia_gfpc_W = Nothing
			_Status_gfpc_W = Nothing
			_FinanciamentoQuitado_gfpc_W = Nothing
			_TipoInativacao_gfpc_W = Nothing
			_UsrInativacao_gfpc_W = Nothing
			_DataInativacao_gfpc_W = Nothing
			' The flush is called on the same Query that the tear-off getters add to. After this
			' call the caches and the registered list are both empty, and the next property read
			' starts a new set of conditions.
			Me._entity.Query.FlushWhereParameters()

		End Sub

	End Class


#End Region

#Region " Aggregate Clause "

	''' <summary>
	''' Created lazily like _whereClause and kept for the entity's lifetime. Aggregate parameters
	''' set for one query therefore stay attached until AggregateClauseReset is called.
	''' </summary>
	Private _aggregateClause As _GestaoFinImobParcelaCriada.AggregateClause = Nothing

	Public ReadOnly Property Aggregate() As _GestaoFinImobParcelaCriada.AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New _GestaoFinImobParcelaCriada.AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Aggregate counterpart of WhereClause. Its parameters go to the query's aggregate list
	''' instead of the where list.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class AggregateClause

		''' <summary>
		''' Stores the entity as a BusinessEntity and uses only its Query. Unlike the where code,
		''' aggregate registration passes no QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _entity As BusinessEntity

		''' <summary>
		''' Kept after the first read. Like its where counterpart, the tear-off holds no cache, so
		''' each of its properties adds a new aggregate on every read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		<ComVisibleAttribute(False)> _
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning AggregateClause so the getters can reach that clause's private
			''' _entity and, through it, the Query that receives each aggregate.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Private _clause As AggregateClause


		''' <summary>
		''' Each read registers a new aggregate parameter on the query, so reading it twice yields
		''' two aggregates on this column.
		''' </summary>
		Public ReadOnly Property ID_gfpc() As AggregateParameter
			Get
				' AddAggregateParameter receives only the parameter and no table name, in contrast
				' to AddWhereParemeter, which also takes QuerySource. The column name and the
				' parameter definition are the same ones the where code uses for this column.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ID_gfpc, Parameters.ID_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property Empresa_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_gfpc, Parameters.Empresa_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property Obra_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_gfpc, Parameters.Obra_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property NumVen_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_gfpc, Parameters.NumVen_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property TipoPar_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_gfpc, Parameters.TipoPar_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property NumParc_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_gfpc, Parameters.NumParc_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property NumParcGer_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_gfpc, Parameters.NumParcGer_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property DataCad_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_gfpc, Parameters.DataCad_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property UsrCad_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_gfpc, Parameters.UsrCad_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property ValorTotal_gfpc() As AggregateParameter
			Get
				' ValorTotal_gfpc uses the adDouble parameter definition from Parameters, so an
				' aggregate built here carries that type along with the column name, the same as
				' the other three amount columns.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTotal_gfpc, Parameters.ValorTotal_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property ValorPrincipal_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorPrincipal_gfpc, Parameters.ValorPrincipal_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property ValorJuros_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorJuros_gfpc, Parameters.ValorJuros_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property ValorCorrecao_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorCorrecao_gfpc, Parameters.ValorCorrecao_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property Vencimento_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Vencimento_gfpc, Parameters.Vencimento_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property DataCalculo_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCalculo_gfpc, Parameters.DataCalculo_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property MesReferencia_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesReferencia_gfpc, Parameters.MesReferencia_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property Status_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_gfpc, Parameters.Status_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property FinanciamentoQuitado_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FinanciamentoQuitado_gfpc, Parameters.FinanciamentoQuitado_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property TipoInativacao_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoInativacao_gfpc, Parameters.TipoInativacao_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property UsrInativacao_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrInativacao_gfpc, Parameters.UsrInativacao_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property DataInativacao_gfpc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInativacao_gfpc, Parameters.DataInativacao_gfpc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			End Class

		''' <summary>
		''' Cached like the Where properties: one aggregate parameter per column until
		''' AggregateClauseReset. TearOff adds another one on every read.
		''' </summary>
		Public ReadOnly Property ID_gfpc() As AggregateParameter
			Get
				' As in WhereClause, only the cached field is checked, not the query's aggregate
				' list. Clearing that list any other way than through AggregateClauseReset leaves
				' this property returning a parameter that the query no longer holds.
				If _ID_gfpc_W Is Nothing Then
					_ID_gfpc_W = TearOff.ID_gfpc
				End If
				Return _ID_gfpc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_gfpc() As AggregateParameter
			Get
				If _Empresa_gfpc_W Is Nothing Then
					_Empresa_gfpc_W = TearOff.Empresa_gfpc
				End If
				Return _Empresa_gfpc_W
			End Get
		End Property

		Public ReadOnly Property Obra_gfpc() As AggregateParameter
			Get
				If _Obra_gfpc_W Is Nothing Then
					_Obra_gfpc_W = TearOff.Obra_gfpc
				End If
				Return _Obra_gfpc_W
			End Get
		End Property

		Public ReadOnly Property NumVen_gfpc() As AggregateParameter
			Get
				If _NumVen_gfpc_W Is Nothing Then
					_NumVen_gfpc_W = TearOff.NumVen_gfpc
				End If
				Return _NumVen_gfpc_W
			End Get
		End Property

		Public ReadOnly Property TipoPar_gfpc() As AggregateParameter
			Get
				If _TipoPar_gfpc_W Is Nothing Then
					_TipoPar_gfpc_W = TearOff.TipoPar_gfpc
				End If
				Return _TipoPar_gfpc_W
			End Get
		End Property

		Public ReadOnly Property NumParc_gfpc() As AggregateParameter
			Get
				If _NumParc_gfpc_W Is Nothing Then
					_NumParc_gfpc_W = TearOff.NumParc_gfpc
				End If
				Return _NumParc_gfpc_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_gfpc() As AggregateParameter
			Get
				If _NumParcGer_gfpc_W Is Nothing Then
					_NumParcGer_gfpc_W = TearOff.NumParcGer_gfpc
				End If
				Return _NumParcGer_gfpc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_gfpc() As AggregateParameter
			Get
				If _DataCad_gfpc_W Is Nothing Then
					_DataCad_gfpc_W = TearOff.DataCad_gfpc
				End If
				Return _DataCad_gfpc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_gfpc() As AggregateParameter
			Get
				If _UsrCad_gfpc_W Is Nothing Then
					_UsrCad_gfpc_W = TearOff.UsrCad_gfpc
				End If
				Return _UsrCad_gfpc_W
			End Get
		End Property

		Public ReadOnly Property ValorTotal_gfpc() As AggregateParameter
			Get
				If _ValorTotal_gfpc_W Is Nothing Then
					_ValorTotal_gfpc_W = TearOff.ValorTotal_gfpc
				End If
				Return _ValorTotal_gfpc_W
			End Get
		End Property

		Public ReadOnly Property ValorPrincipal_gfpc() As AggregateParameter
			Get
				If _ValorPrincipal_gfpc_W Is Nothing Then
					_ValorPrincipal_gfpc_W = TearOff.ValorPrincipal_gfpc
				End If
				Return _ValorPrincipal_gfpc_W
			End Get
		End Property

		Public ReadOnly Property ValorJuros_gfpc() As AggregateParameter
			Get
				If _ValorJuros_gfpc_W Is Nothing Then
					_ValorJuros_gfpc_W = TearOff.ValorJuros_gfpc
				End If
				Return _ValorJuros_gfpc_W
			End Get
		End Property

		Public ReadOnly Property ValorCorrecao_gfpc() As AggregateParameter
			Get
				If _ValorCorrecao_gfpc_W Is Nothing Then
					_ValorCorrecao_gfpc_W = TearOff.ValorCorrecao_gfpc
				End If
				Return _ValorCorrecao_gfpc_W
			End Get
		End Property

		Public ReadOnly Property Vencimento_gfpc() As AggregateParameter
			Get
				If _Vencimento_gfpc_W Is Nothing Then
					_Vencimento_gfpc_W = TearOff.Vencimento_gfpc
				End If
				Return _Vencimento_gfpc_W
			End Get
		End Property

		Public ReadOnly Property DataCalculo_gfpc() As AggregateParameter
			Get
				If _DataCalculo_gfpc_W Is Nothing Then
					_DataCalculo_gfpc_W = TearOff.DataCalculo_gfpc
				End If
				Return _DataCalculo_gfpc_W
			End Get
		End Property

		Public ReadOnly Property MesReferencia_gfpc() As AggregateParameter
			Get
				If _MesReferencia_gfpc_W Is Nothing Then
					_MesReferencia_gfpc_W = TearOff.MesReferencia_gfpc
				End If
				Return _MesReferencia_gfpc_W
			End Get
		End Property

		Public ReadOnly Property Status_gfpc() As AggregateParameter
			Get
				If _Status_gfpc_W Is Nothing Then
					_Status_gfpc_W = TearOff.Status_gfpc
				End If
				Return _Status_gfpc_W
			End Get
		End Property

		Public ReadOnly Property FinanciamentoQuitado_gfpc() As AggregateParameter
			Get
				If _FinanciamentoQuitado_gfpc_W Is Nothing Then
					_FinanciamentoQuitado_gfpc_W = TearOff.FinanciamentoQuitado_gfpc
				End If
				Return _FinanciamentoQuitado_gfpc_W
			End Get
		End Property

		Public ReadOnly Property TipoInativacao_gfpc() As AggregateParameter
			Get
				If _TipoInativacao_gfpc_W Is Nothing Then
					_TipoInativacao_gfpc_W = TearOff.TipoInativacao_gfpc
				End If
				Return _TipoInativacao_gfpc_W
			End Get
		End Property

		Public ReadOnly Property UsrInativacao_gfpc() As AggregateParameter
			Get
				If _UsrInativacao_gfpc_W Is Nothing Then
					_UsrInativacao_gfpc_W = TearOff.UsrInativacao_gfpc
				End If
				Return _UsrInativacao_gfpc_W
			End Get
		End Property

		Public ReadOnly Property DataInativacao_gfpc() As AggregateParameter
			Get
				If _DataInativacao_gfpc_W Is Nothing Then
					_DataInativacao_gfpc_W = TearOff.DataInativacao_gfpc
				End If
				Return _DataInativacao_gfpc_W
			End Get
		End Property


		''' <summary>
		''' These caches have the same names as the where caches but belong to AggregateClause, so
		''' clearing one set never touches the other. Each is set back to Nothing in
		''' AggregateClauseReset.
		''' </summary>
		Private _ID_gfpc_W As AggregateParameter = Nothing
		Private _Empresa_gfpc_W As AggregateParameter = Nothing
		Private _Obra_gfpc_W As AggregateParameter = Nothing
		Private _NumVen_gfpc_W As AggregateParameter = Nothing
		Private _TipoPar_gfpc_W As AggregateParameter = Nothing
		Private _NumParc_gfpc_W As AggregateParameter = Nothing
		Private _NumParcGer_gfpc_W As AggregateParameter = Nothing
		Private _DataCad_gfpc_W As AggregateParameter = Nothing
		Private _UsrCad_gfpc_W As AggregateParameter = Nothing
		Private _ValorTotal_gfpc_W As AggregateParameter = Nothing
		Private _ValorPrincipal_gfpc_W As AggregateParameter = Nothing
		Private _ValorJuros_gfpc_W As AggregateParameter = Nothing
		Private _ValorCorrecao_gfpc_W As AggregateParameter = Nothing
		Private _Vencimento_gfpc_W As AggregateParameter = Nothing
		Private _DataCalculo_gfpc_W As AggregateParameter = Nothing
		Private _MesReferencia_gfpc_W As AggregateParameter = Nothing
		Private _Status_gfpc_W As AggregateParameter = Nothing
		Private _FinanciamentoQuitado_gfpc_W As AggregateParameter = Nothing
		Private _TipoInativacao_gfpc_W As AggregateParameter = Nothing
		Private _UsrInativacao_gfpc_W As AggregateParameter = Nothing
		Private _DataInativacao_gfpc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and the query's aggregate list together, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_ID_gfpc_W = Nothing
		_Empresa_gfpc_W = Nothing
		_Obra_gfpc_W = Nothing
		_NumVen_gfpc_W = Nothing
		_TipoPar_gfpc_W = Nothing
		_NumParc_gfpc_W = Nothing
		_NumParcGer_gfpc_W = Nothing
		_DataCad_gfpc_W = Nothing
		_UsrCad_gfpc_W = Nothing
		_ValorTotal_gfpc_W = Nothing
		_ValorPrincipal_gfpc_W = Nothing
		_ValorJuros_gfpc_W = Nothing
		_ValorCorrecao_gfpc_W = Nothing
		_Vencimento_gfpc_W = Nothing
		_DataCalculo_gfpc_W = Nothing
		_MesReferencia_gfpc_W = Nothing
		_Status_gfpc_W = Nothing
		_FinanciamentoQuitado_gfpc_W = Nothing
		_TipoInativacao_gfpc_W = Nothing
		_UsrInativacao_gfpc_W = Nothing
		_DataInativacao_gfpc_W = Nothing
			' Called on the same Query that TearOffAggregateParameter adds to. Once it runs, the
			' cleared caches and the emptied aggregate list agree, and the next property read
			' registers a new aggregate.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	End Class


#End Region

#Region " Join Clause "

    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins proxy and exposes this table's columns as
    ''' conditions on it. The state that the query uses lives on that JoinParameter. The wrapper
    ''' adds only a per-instance cache of conditions and a tear-off.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            ' The field is assigned here and nowhere else, so this wrapper always works on the
            ' JoinParameter it was built over.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Result columns added here come from the joined table, not from
        ''' GestaoFinImobParcelaCriada.
        ''' </summary>
        Public Sub AddResultColumn(ByVal [ColumnName] As String)
            ' Forwards the name as given. Nothing in this method checks it against the joined
            ' table's columns.
            Me._joinparameter.AddResultColumnFromJoinedTable([ColumnName])
        End Sub

        Public Sub ClearResultColumn()
            ' This call touches only the result columns. The join conditions and this wrapper's
            ' condition caches stay as they were.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition of this join, including those added through other JoinClause
        ''' wrappers for the same alias, since they all share one JoinParameter.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is emptied first and then this wrapper's caches, so the column
            ' properties stop returning conditions that are gone from the dictionary. Caches on
            ' other JoinClause wrappers over the same JoinParameter are not reset by this call.
            ' Being Protected, the method can only be called from a derived class.
            Me._joinparameter.JoinConditions.Clear()
            Me._ID_gfpc_J = Nothing
            Me._Empresa_gfpc_J = Nothing
            Me._Obra_gfpc_J = Nothing
            Me._NumVen_gfpc_J = Nothing
            Me._TipoPar_gfpc_J = Nothing
            Me._NumParc_gfpc_J = Nothing
            Me._NumParcGer_gfpc_J = Nothing
            Me._DataCad_gfpc_J = Nothing
            Me._UsrCad_gfpc_J = Nothing
            Me._ValorTotal_gfpc_J = Nothing
            Me._ValorPrincipal_gfpc_J = Nothing
            Me._ValorJuros_gfpc_J = Nothing
            Me._ValorCorrecao_gfpc_J = Nothing
            Me._Vencimento_gfpc_J = Nothing
            Me._DataCalculo_gfpc_J = Nothing
            Me._MesReferencia_gfpc_J = Nothing
            Me._Status_gfpc_J = Nothing
            Me._FinanciamentoQuitado_gfpc_J = Nothing
            Me._TipoInativacao_gfpc_J = Nothing
            Me._UsrInativacao_gfpc_J = Nothing
            Me._DataInativacao_gfpc_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a condition, or reuses one, keyed by the column text built below. A second call
        ''' with the same key returns the first condition as it was, so a different Operand passed
        ''' the second time is not applied. When Operand is left out it defaults to Equal.
        ''' </summary>
        Public Function AddJoinCondition([FromJoinClause] As JoinClause, ByVal [ColumnParameter] As UAUADODB.Parameter, Optional [Operand] As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            ' Starts empty and is always overwritten by one of the two branches below before it is
            ' used as a key.
            Dim columnname As String = String.Empty
            ' With no FromJoinClause the bare column name is used, so the condition refers to the
            ' column unqualified.
            If [FromJoinClause] Is Nothing Then
                ' Replace strips the "@" from the parameter name. Parameters.Obra_gfpc is named
                ' "@Obra_gfpc", so the key becomes "Obra_gfpc", the same text as
                ' ColumnNames.Obra_gfpc.
                columnname = [ColumnParameter].Name.Replace("@", "")
            Else
                ' With a FromJoinClause whose alias is P and the same parameter, the key becomes
                ' "[P].[Obra_gfpc]". The column is then qualified by the other join's alias, and
                ' the key differs from the bare one used without FromJoinClause.
                columnname = "[" & [FromJoinClause]._joinparameter.JoinedAlias & "].[" & [ColumnParameter].Name.Replace("@", "") & "]"
            End If

            Dim jc As JoinCondition
            ' The bare-name key is the same one TearOffJoinParameter uses. A condition made here
            ' without FromJoinClause and the column property for that column therefore find one
            ' another in the dictionary and return the same condition.
            If Me._joinparameter.JoinConditions.ContainsKey(columnname) Then
                jc = Me._joinparameter.JoinConditions(columnname)
            Else
                ' Unlike the conditions from TearOffJoinParameter, this one is built with Nothing
                ' as the third argument and with no table name argument.
                jc = New JoinCondition(columnname, [ColumnParameter], Nothing, [Operand])
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc

        End Function

        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' The tear-off is built over this wrapper's JoinParameter, not over the wrapper itself.
        ''' Conditions it creates are therefore visible to every other wrapper over that
        ''' JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' This cache lives on one JoinClause instance only, and JoinsProxy builds a new JoinClause
        ''' on every lookup. Reuse across lookups comes from the JoinConditions dictionary checked
        ''' in TearOffJoinParameter.
        ''' </summary>
        Public ReadOnly Property ID_gfpc() As JoinCondition
            Get
                If _ID_gfpc_J Is Nothing Then
                    _ID_gfpc_J = TearOff.ID_gfpc
                End If
                Return _ID_gfpc_J
            End Get
        End Property

        Public ReadOnly Property Empresa_gfpc() As JoinCondition
            Get
                If _Empresa_gfpc_J Is Nothing Then
                    _Empresa_gfpc_J = TearOff.Empresa_gfpc
                End If
                Return _Empresa_gfpc_J
            End Get
        End Property

        Public ReadOnly Property Obra_gfpc() As JoinCondition
            Get
                If _Obra_gfpc_J Is Nothing Then
                    _Obra_gfpc_J = TearOff.Obra_gfpc
                End If
                Return _Obra_gfpc_J
            End Get
        End Property

        Public ReadOnly Property NumVen_gfpc() As JoinCondition
            Get
                If _NumVen_gfpc_J Is Nothing Then
                    _NumVen_gfpc_J = TearOff.NumVen_gfpc
                End If
                Return _NumVen_gfpc_J
            End Get
        End Property

        Public ReadOnly Property TipoPar_gfpc() As JoinCondition
            Get
                If _TipoPar_gfpc_J Is Nothing Then
                    _TipoPar_gfpc_J = TearOff.TipoPar_gfpc
                End If
                Return _TipoPar_gfpc_J
            End Get
        End Property

        Public ReadOnly Property NumParc_gfpc() As JoinCondition
            Get
                If _NumParc_gfpc_J Is Nothing Then
                    _NumParc_gfpc_J = TearOff.NumParc_gfpc
                End If
                Return _NumParc_gfpc_J
            End Get
        End Property

        Public ReadOnly Property NumParcGer_gfpc() As JoinCondition
            Get
                If _NumParcGer_gfpc_J Is Nothing Then
                    _NumParcGer_gfpc_J = TearOff.NumParcGer_gfpc
                End If
                Return _NumParcGer_gfpc_J
            End Get
        End Property

        Public ReadOnly Property DataCad_gfpc() As JoinCondition
            Get
                If _DataCad_gfpc_J Is Nothing Then
                    _DataCad_gfpc_J = TearOff.DataCad_gfpc
                End If
                Return _DataCad_gfpc_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_gfpc() As JoinCondition
            Get
                If _UsrCad_gfpc_J Is Nothing Then
                    _UsrCad_gfpc_J = TearOff.UsrCad_gfpc
                End If
                Return _UsrCad_gfpc_J
            End Get
        End Property

        Public ReadOnly Property ValorTotal_gfpc() As JoinCondition
            Get
                If _ValorTotal_gfpc_J Is Nothing Then
                    _ValorTotal_gfpc_J = TearOff.ValorTotal_gfpc
                End If
                Return _ValorTotal_gfpc_J
            End Get
        End Property

        Public ReadOnly Property ValorPrincipal_gfpc() As JoinCondition
            Get
                If _ValorPrincipal_gfpc_J Is Nothing Then
                    _ValorPrincipal_gfpc_J = TearOff.ValorPrincipal_gfpc
                End If
                Return _ValorPrincipal_gfpc_J
            End Get
        End Property

        Public ReadOnly Property ValorJuros_gfpc() As JoinCondition
            Get
                If _ValorJuros_gfpc_J Is Nothing Then
                    _ValorJuros_gfpc_J = TearOff.ValorJuros_gfpc
                End If
                Return _ValorJuros_gfpc_J
            End Get
        End Property

        Public ReadOnly Property ValorCorrecao_gfpc() As JoinCondition
            Get
                If _ValorCorrecao_gfpc_J Is Nothing Then
                    _ValorCorrecao_gfpc_J = TearOff.ValorCorrecao_gfpc
                End If
                Return _ValorCorrecao_gfpc_J
            End Get
        End Property

        Public ReadOnly Property Vencimento_gfpc() As JoinCondition
            Get
                If _Vencimento_gfpc_J Is Nothing Then
                    _Vencimento_gfpc_J = TearOff.Vencimento_gfpc
                End If
                Return _Vencimento_gfpc_J
            End Get
        End Property

        Public ReadOnly Property DataCalculo_gfpc() As JoinCondition
            Get
                If _DataCalculo_gfpc_J Is Nothing Then
                    _DataCalculo_gfpc_J = TearOff.DataCalculo_gfpc
                End If
                Return _DataCalculo_gfpc_J
            End Get
        End Property

        Public ReadOnly Property MesReferencia_gfpc() As JoinCondition
            Get
                If _MesReferencia_gfpc_J Is Nothing Then
                    _MesReferencia_gfpc_J = TearOff.MesReferencia_gfpc
                End If
                Return _MesReferencia_gfpc_J
            End Get
        End Property

        Public ReadOnly Property Status_gfpc() As JoinCondition
            Get
                If _Status_gfpc_J Is Nothing Then
                    _Status_gfpc_J = TearOff.Status_gfpc
                End If
                Return _Status_gfpc_J
            End Get
        End Property

        Public ReadOnly Property FinanciamentoQuitado_gfpc() As JoinCondition
            Get
                If _FinanciamentoQuitado_gfpc_J Is Nothing Then
                    _FinanciamentoQuitado_gfpc_J = TearOff.FinanciamentoQuitado_gfpc
                End If
                Return _FinanciamentoQuitado_gfpc_J
            End Get
        End Property

        Public ReadOnly Property TipoInativacao_gfpc() As JoinCondition
            Get
                If _TipoInativacao_gfpc_J Is Nothing Then
                    _TipoInativacao_gfpc_J = TearOff.TipoInativacao_gfpc
                End If
                Return _TipoInativacao_gfpc_J
            End Get
        End Property

        Public ReadOnly Property UsrInativacao_gfpc() As JoinCondition
            Get
                If _UsrInativacao_gfpc_J Is Nothing Then
                    _UsrInativacao_gfpc_J = TearOff.UsrInativacao_gfpc
                End If
                Return _UsrInativacao_gfpc_J
            End Get
        End Property

        Public ReadOnly Property DataInativacao_gfpc() As JoinCondition
            Get
                If _DataInativacao_gfpc_J Is Nothing Then
                    _DataInativacao_gfpc_J = TearOff.DataInativacao_gfpc
                End If
                Return _DataInativacao_gfpc_J
            End Get
        End Property

        ''' <summary>
        ''' One cache per column, each cleared in ClearJoinConditions. A column added here also
        ''' needs a property above, a tear-off property and a line there.
        ''' </summary>
        Private _ID_gfpc_J As JoinCondition = Nothing
        Private _Empresa_gfpc_J As JoinCondition = Nothing
        Private _Obra_gfpc_J As JoinCondition = Nothing
        Private _NumVen_gfpc_J As JoinCondition = Nothing
        Private _TipoPar_gfpc_J As JoinCondition = Nothing
        Private _NumParc_gfpc_J As JoinCondition = Nothing
        Private _NumParcGer_gfpc_J As JoinCondition = Nothing
        Private _DataCad_gfpc_J As JoinCondition = Nothing
        Private _UsrCad_gfpc_J As JoinCondition = Nothing
        Private _ValorTotal_gfpc_J As JoinCondition = Nothing
        Private _ValorPrincipal_gfpc_J As JoinCondition = Nothing
        Private _ValorJuros_gfpc_J As JoinCondition = Nothing
        Private _ValorCorrecao_gfpc_J As JoinCondition = Nothing
        Private _Vencimento_gfpc_J As JoinCondition = Nothing
        Private _DataCalculo_gfpc_J As JoinCondition = Nothing
        Private _MesReferencia_gfpc_J As JoinCondition = Nothing
        Private _Status_gfpc_J As JoinCondition = Nothing
        Private _FinanciamentoQuitado_gfpc_J As JoinCondition = Nothing
        Private _TipoInativacao_gfpc_J As JoinCondition = Nothing
        Private _UsrInativacao_gfpc_J As JoinCondition = Nothing
        Private _DataInativacao_gfpc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Holds the JoinParameter itself. Every property below reads and writes its JoinConditions
        ''' dictionary directly, with no cache in between.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Private _clause As JoinParameter

            ''' <summary>
            ''' Looks up an existing condition by column name before creating one, so a column gets
            ''' at most one condition per join.
            ''' </summary>
            Public ReadOnly Property ID_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    ' The key is the bare column name, for example "ID_gfpc", never qualified by
                    ' an alias. All conditions that this class creates on one join therefore use
                    ' unqualified keys.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ID_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.ID_gfpc)
                    Else
                        ' The table name passed here is repeated in every property of this class
                        ' and must match QuerySource set in the constructor.
                        jc = New JoinCondition(ColumnNames.ID_gfpc, Parameters.ID_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        ' The new condition is added to the JoinParameter before it is returned,
                        ' so a later lookup through this wrapper or any other one finds it.
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property Empresa_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Empresa_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.Empresa_gfpc, Parameters.Empresa_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property Obra_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Obra_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.Obra_gfpc, Parameters.Obra_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property NumVen_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVen_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.NumVen_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.NumVen_gfpc, Parameters.NumVen_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property TipoPar_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPar_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.TipoPar_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.TipoPar_gfpc, Parameters.TipoPar_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property NumParc_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParc_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.NumParc_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.NumParc_gfpc, Parameters.NumParc_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property NumParcGer_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.NumParcGer_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.NumParcGer_gfpc, Parameters.NumParcGer_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property DataCad_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.DataCad_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.DataCad_gfpc, Parameters.DataCad_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property UsrCad_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.UsrCad_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.UsrCad_gfpc, Parameters.UsrCad_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property ValorTotal_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorTotal_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.ValorTotal_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.ValorTotal_gfpc, Parameters.ValorTotal_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property ValorPrincipal_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorPrincipal_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.ValorPrincipal_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.ValorPrincipal_gfpc, Parameters.ValorPrincipal_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property ValorJuros_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorJuros_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.ValorJuros_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.ValorJuros_gfpc, Parameters.ValorJuros_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property ValorCorrecao_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorCorrecao_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.ValorCorrecao_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.ValorCorrecao_gfpc, Parameters.ValorCorrecao_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property Vencimento_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Vencimento_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Vencimento_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.Vencimento_gfpc, Parameters.Vencimento_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property DataCalculo_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCalculo_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.DataCalculo_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.DataCalculo_gfpc, Parameters.DataCalculo_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property MesReferencia_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.MesReferencia_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.MesReferencia_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.MesReferencia_gfpc, Parameters.MesReferencia_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property Status_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Status_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.Status_gfpc, Parameters.Status_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property FinanciamentoQuitado_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.FinanciamentoQuitado_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.FinanciamentoQuitado_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.FinanciamentoQuitado_gfpc, Parameters.FinanciamentoQuitado_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property TipoInativacao_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoInativacao_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.TipoInativacao_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.TipoInativacao_gfpc, Parameters.TipoInativacao_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property UsrInativacao_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrInativacao_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.UsrInativacao_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.UsrInativacao_gfpc, Parameters.UsrInativacao_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property

            Public ReadOnly Property DataInativacao_gfpc() As JoinCondition
                Get

                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInativacao_gfpc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.DataInativacao_gfpc)
                    Else
                        jc = New JoinCondition(ColumnNames.DataInativacao_gfpc, Parameters.DataInativacao_gfpc, , , , , "GestaoFinImobParcelaCriada")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc

                End Get
            End Property


            End Class

    End Class

#End Region

#Region " Join Proxy "

    ''' <summary>
    ''' Adds only a typed indexer on top of ListJoinsParameter. Storing aliases and checking for
    ''' them come from the base class.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class JoinsProxy : Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that was never added, so callers must check before use.
        ''' Each call wraps the stored JoinParameter in a new JoinClause.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias returns Nothing here instead of
                ' being passed to MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' Each lookup starts a wrapper whose caches are empty. When setting several
                    ' conditions, keep the returned JoinClause in a variable so that its cached
                    ' properties are reused.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get

        End Property

    End Class
#End Region

#Region " Parameters "

    ''' <summary>
    ''' ADO parameter definitions, one per column. Each name is "@" plus the column name, and type
    ''' and size follow the column. Text sizes are 5 characters for Obra_gfpc, 3 for TipoPar_gfpc,
    ''' and 8 for UsrCad_gfpc and UsrInativacao_gfpc. The four amounts are doubles, passed 18 and 6
    ''' as precision and scale.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class Parameters

        ''' <summary>
        ''' BigInt identity column. The 0 size is passed for the fixed-length types.
        ''' </summary>
        Public Shared ReadOnly Property ID_gfpc() As UAUADODB.Parameter
            Get
                ' GetInsertCommand compares against the name "@ID_gfpc" to leave the identity out
                ' of the column list and to find the parameter it marks as output. Changing the
                ' name here changes both.
                Return UAUADODBUtil.CriaADODBAParameter("@ID_gfpc", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_gfpc() As UAUADODB.Parameter
            Get
                ' SmallInt pairs with the Int16 Empresa_gfpc property and with the GetShort and
                ' SetShort calls that read and write it.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_gfpc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_gfpc() As UAUADODB.Parameter
            Get
                ' At most 5 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_gfpc", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumVen_gfpc() As UAUADODB.Parameter
            Get
                ' Int pairs with the Integer property NumVen_gfpc. NumParc_gfpc and
                ' NumParcGer_gfpc below use the same type.
                Return UAUADODBUtil.CriaADODBAParameter("@NumVen_gfpc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPar_gfpc() As UAUADODB.Parameter
            Get
                ' At most 3 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_gfpc", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_gfpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_gfpc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_gfpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_gfpc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_gfpc() As UAUADODB.Parameter
            Get
                ' DateTime is used here and for the four other date columns. It pairs with the
                ' DateTime properties and with the date checks in ValidaDadosNotNull, which cover
                ' four of the five date columns.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_gfpc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_gfpc() As UAUADODB.Parameter
            Get
                ' At most 8 characters, the same as UsrInativacao_gfpc.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_gfpc", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTotal_gfpc() As UAUADODB.Parameter
            Get
                ' Only the four amounts pass an ADO DataTypeEnum value, and they use a
                ' four-argument form of CriaADODBAParameter. Every other column here passes a
                ' System.Data.SqlDbType with a size.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTotal_gfpc", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorPrincipal_gfpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorPrincipal_gfpc", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorJuros_gfpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorJuros_gfpc", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorCorrecao_gfpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorCorrecao_gfpc", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Vencimento_gfpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Vencimento_gfpc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCalculo_gfpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCalculo_gfpc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MesReferencia_gfpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesReferencia_gfpc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Status_gfpc, FinanciamentoQuitado_gfpc and TipoInativacao_gfpc are TinyInt, so only 0 to
        ''' 255 fit, matching the Byte properties.
        ''' </summary>
        Public Shared ReadOnly Property Status_gfpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_gfpc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property FinanciamentoQuitado_gfpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FinanciamentoQuitado_gfpc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoInativacao_gfpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoInativacao_gfpc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrInativacao_gfpc() As UAUADODB.Parameter
            Get
                ' Has the same 8-character limit as UsrCad_gfpc. It is one of the two columns that
                ' AddNew copies with a NULL check.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrInativacao_gfpc", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataInativacao_gfpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInativacao_gfpc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

#End Region

#Region " ColumnNames "

    ''' <summary>
    ''' COM-visible copy of ColumnNames, exposed as instance properties for COM clients. Each string
    ''' must stay equal to its constant in ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class GestaoFinImobParcelaCriadaColumnNames

        Public ReadOnly Property ID_gfpc() As String
            Get
                Return "ID_gfpc"
            End Get
        End Property

        Public ReadOnly Property Empresa_gfpc() As String
            Get
                Return "Empresa_gfpc"
            End Get
        End Property

        Public ReadOnly Property Obra_gfpc() As String
            Get
                Return "Obra_gfpc"
            End Get
        End Property

        Public ReadOnly Property NumVen_gfpc() As String
            Get
                Return "NumVen_gfpc"
            End Get
        End Property

        Public ReadOnly Property TipoPar_gfpc() As String
            Get
                Return "TipoPar_gfpc"
            End Get
        End Property

        Public ReadOnly Property NumParc_gfpc() As String
            Get
                Return "NumParc_gfpc"
            End Get
        End Property

        Public ReadOnly Property NumParcGer_gfpc() As String
            Get
                Return "NumParcGer_gfpc"
            End Get
        End Property

        Public ReadOnly Property DataCad_gfpc() As String
            Get
                Return "DataCad_gfpc"
            End Get
        End Property

        Public ReadOnly Property UsrCad_gfpc() As String
            Get
                Return "UsrCad_gfpc"
            End Get
        End Property

        Public ReadOnly Property ValorTotal_gfpc() As String
            Get
                Return "ValorTotal_gfpc"
            End Get
        End Property

        Public ReadOnly Property ValorPrincipal_gfpc() As String
            Get
                Return "ValorPrincipal_gfpc"
            End Get
        End Property

        Public ReadOnly Property ValorJuros_gfpc() As String
            Get
                Return "ValorJuros_gfpc"
            End Get
        End Property

        Public ReadOnly Property ValorCorrecao_gfpc() As String
            Get
                Return "ValorCorrecao_gfpc"
            End Get
        End Property

        Public ReadOnly Property Vencimento_gfpc() As String
            Get
                Return "Vencimento_gfpc"
            End Get
        End Property

        Public ReadOnly Property DataCalculo_gfpc() As String
            Get
                Return "DataCalculo_gfpc"
            End Get
        End Property

        Public ReadOnly Property MesReferencia_gfpc() As String
            Get
                Return "MesReferencia_gfpc"
            End Get
        End Property

        Public ReadOnly Property Status_gfpc() As String
            Get
                Return "Status_gfpc"
            End Get
        End Property

        Public ReadOnly Property FinanciamentoQuitado_gfpc() As String
            Get
                Return "FinanciamentoQuitado_gfpc"
            End Get
        End Property

        Public ReadOnly Property TipoInativacao_gfpc() As String
            Get
                Return "TipoInativacao_gfpc"
            End Get
        End Property

        Public ReadOnly Property UsrInativacao_gfpc() As String
            Get
                Return "UsrInativacao_gfpc"
            End Get
        End Property

        Public ReadOnly Property DataInativacao_gfpc() As String
            Get
                Return "DataInativacao_gfpc"
            End Get
        End Property

    End Class

		''' <summary>
		''' Column name constants, used as dictionary keys for join conditions and throughout the
		''' where, aggregate and join code. They must match the table's columns exactly.
		''' </summary>
		<ComVisibleAttribute(False)> _
		Public Class ColumnNames

        ''' <summary>
        ''' Const values are copied into the code that uses them when it is compiled. Callers in
        ''' other assemblies keep the old text after a change until they are rebuilt.
        ''' </summary>
        Public Const ID_gfpc As String = "ID_gfpc"
        Public Const Empresa_gfpc As String = "Empresa_gfpc"
        Public Const Obra_gfpc As String = "Obra_gfpc"
        Public Const NumVen_gfpc As String = "NumVen_gfpc"
        Public Const TipoPar_gfpc As String = "TipoPar_gfpc"
        Public Const NumParc_gfpc As String = "NumParc_gfpc"
        Public Const NumParcGer_gfpc As String = "NumParcGer_gfpc"
        Public Const DataCad_gfpc As String = "DataCad_gfpc"
        Public Const UsrCad_gfpc As String = "UsrCad_gfpc"
        Public Const ValorTotal_gfpc As String = "ValorTotal_gfpc"
        Public Const ValorPrincipal_gfpc As String = "ValorPrincipal_gfpc"
        Public Const ValorJuros_gfpc As String = "ValorJuros_gfpc"
        Public Const ValorCorrecao_gfpc As String = "ValorCorrecao_gfpc"
        Public Const Vencimento_gfpc As String = "Vencimento_gfpc"
        Public Const DataCalculo_gfpc As String = "DataCalculo_gfpc"
        Public Const MesReferencia_gfpc As String = "MesReferencia_gfpc"
        Public Const Status_gfpc As String = "Status_gfpc"
        Public Const FinanciamentoQuitado_gfpc As String = "FinanciamentoQuitado_gfpc"
        Public Const TipoInativacao_gfpc As String = "TipoInativacao_gfpc"
        Public Const UsrInativacao_gfpc As String = "UsrInativacao_gfpc"
        Public Const DataInativacao_gfpc As String = "DataInativacao_gfpc"

    End Class


#End Region

#Region " Structs "

    ''' <summary>
    ''' Holds the ADO Field for each column. The typed properties pass these to GetField together
    ''' with the column name.
    ''' </summary>
    Private Class MyFields

            ''' <summary>
            ''' A plain get and set over the backing field, which starts as Nothing. In this class
            ''' it is read only in the GetField calls of the typed properties, each paired with the
            ''' same column name.
            ''' </summary>
            Public Property ID_gfpc() As UAUADODB.Field
				Get
					Return _ID_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_ID_gfpc = value
				End Set
			End Property
			Public Property Empresa_gfpc() As UAUADODB.Field
				Get
					Return _Empresa_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_Empresa_gfpc = value
				End Set
			End Property
			Public Property Obra_gfpc() As UAUADODB.Field
				Get
					Return _Obra_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_Obra_gfpc = value
				End Set
			End Property
			Public Property NumVen_gfpc() As UAUADODB.Field
				Get
					Return _NumVen_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_NumVen_gfpc = value
				End Set
			End Property
			Public Property TipoPar_gfpc() As UAUADODB.Field
				Get
					Return _TipoPar_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_TipoPar_gfpc = value
				End Set
			End Property
			Public Property NumParc_gfpc() As UAUADODB.Field
				Get
					Return _NumParc_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_NumParc_gfpc = value
				End Set
			End Property
			Public Property NumParcGer_gfpc() As UAUADODB.Field
				Get
					Return _NumParcGer_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_NumParcGer_gfpc = value
				End Set
			End Property
			Public Property DataCad_gfpc() As UAUADODB.Field
				Get
					Return _DataCad_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_DataCad_gfpc = value
				End Set
			End Property
			Public Property UsrCad_gfpc() As UAUADODB.Field
				Get
					Return _UsrCad_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_UsrCad_gfpc = value
				End Set
			End Property
			Public Property ValorTotal_gfpc() As UAUADODB.Field
				Get
					Return _ValorTotal_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_ValorTotal_gfpc = value
				End Set
			End Property
			Public Property ValorPrincipal_gfpc() As UAUADODB.Field
				Get
					Return _ValorPrincipal_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_ValorPrincipal_gfpc = value
				End Set
			End Property
			Public Property ValorJuros_gfpc() As UAUADODB.Field
				Get
					Return _ValorJuros_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_ValorJuros_gfpc = value
				End Set
			End Property
			Public Property ValorCorrecao_gfpc() As UAUADODB.Field
				Get
					Return _ValorCorrecao_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_ValorCorrecao_gfpc = value
				End Set
			End Property
			Public Property Vencimento_gfpc() As UAUADODB.Field
				Get
					Return _Vencimento_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_Vencimento_gfpc = value
				End Set
			End Property
			Public Property DataCalculo_gfpc() As UAUADODB.Field
				Get
					Return _DataCalculo_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_DataCalculo_gfpc = value
				End Set
			End Property
			Public Property MesReferencia_gfpc() As UAUADODB.Field
				Get
					Return _MesReferencia_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_MesReferencia_gfpc = value
				End Set
			End Property
			Public Property Status_gfpc() As UAUADODB.Field
				Get
					Return _Status_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_Status_gfpc = value
				End Set
			End Property
			Public Property FinanciamentoQuitado_gfpc() As UAUADODB.Field
				Get
					Return _FinanciamentoQuitado_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_FinanciamentoQuitado_gfpc = value
				End Set
			End Property
			Public Property TipoInativacao_gfpc() As UAUADODB.Field
				Get
					Return _TipoInativacao_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_TipoInativacao_gfpc = value
				End Set
			End Property
			Public Property UsrInativacao_gfpc() As UAUADODB.Field
				Get
					Return _UsrInativacao_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_UsrInativacao_gfpc = value
				End Set
			End Property
			Public Property DataInativacao_gfpc() As UAUADODB.Field
				Get
					Return _DataInativacao_gfpc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_DataInativacao_gfpc = value
				End Set
			End Property

        ''' <summary>
        ''' Backing fields, Nothing until set through the properties above. There is one per column,
        ''' in the same order as ColumnNames.
        ''' </summary>
        Private _ID_gfpc As UAUADODB.Field
        Private _Empresa_gfpc As UAUADODB.Field
        Private _Obra_gfpc As UAUADODB.Field
        Private _NumVen_gfpc As UAUADODB.Field
        Private _TipoPar_gfpc As UAUADODB.Field
        Private _NumParc_gfpc As UAUADODB.Field
        Private _NumParcGer_gfpc As UAUADODB.Field
        Private _DataCad_gfpc As UAUADODB.Field
        Private _UsrCad_gfpc As UAUADODB.Field
        Private _ValorTotal_gfpc As UAUADODB.Field
        Private _ValorPrincipal_gfpc As UAUADODB.Field
        Private _ValorJuros_gfpc As UAUADODB.Field
        Private _ValorCorrecao_gfpc As UAUADODB.Field
        Private _Vencimento_gfpc As UAUADODB.Field
        Private _DataCalculo_gfpc As UAUADODB.Field
        Private _MesReferencia_gfpc As UAUADODB.Field
        Private _Status_gfpc As UAUADODB.Field
        Private _FinanciamentoQuitado_gfpc As UAUADODB.Field
        Private _TipoInativacao_gfpc As UAUADODB.Field
        Private _UsrInativacao_gfpc As UAUADODB.Field
        Private _DataInativacao_gfpc As UAUADODB.Field
    End Class

#End Region

    ''' <summary>
    ''' One field holder per entity instance.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' QuerySource is the table name used in every generated SELECT, INSERT, UPDATE and DELETE. The
    ''' join conditions repeat the same name.
    ''' </summary>
    Public Sub New()

        ' This is the only assignment of QuerySource in this class, and it runs at construction.
        ' The table name is therefore in place before Where, Aggregate, Joins or any load can use
        ' it.
        Me.QuerySource = "GestaoFinImobParcelaCriada"

    End Sub

    ''' <summary>
    ''' Adds an empty row with no validation, unlike the AddNew overload that takes an info.
    ''' </summary>
    Public Overrides Sub AddNew()

        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Loads every row of the table in one query with no parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Nothing is passed as the parameter list because the SELECT contains no placeholders.
        Dim parms As ListDictionary = Nothing

        ' Here the table name is joined without brackets, while LoadByPrimaryKey and the insert
        ' and delete commands wrap it in square brackets.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Declares the key parameter first, then appends the key condition from the base class after
    ''' "WHERE ". The declaration and the SELECT go in one batch, and the result of LoadFromSql is
    ''' returned unchanged.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal ID_gfpc As Int64) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim listparams As String = ""

        ' The ListDictionary key is the parameter definition and the value is the Int64 to bind.
        ' CriaDeclaracaoParametros reads this list to write the declaration text placed ahead of
        ' the SELECT.
        parms.Add(Parameters.ID_gfpc, ID_gfpc)

        Dim s As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        s += "SELECT * FROM [" & Me.QuerySource & "] WHERE " + listparams

        s += MyBase.GetWherePrimaryKey()

        ' The Boolean from LoadFromSql is returned as is. This method adds no check of its own for
        ' a missing row.
        Return MyBase.LoadFromSql(s, parms, CommandTypeEnum.adCmdText)


    End Function


    ''' <summary>
    ''' Backing field for ColumnNamesCOM, set on the first call.
    ''' </summary>
    Private tw As GestaoFinImobParcelaCriadaColumnNames

    ''' <summary>
    ''' Created once per entity and then reused.
    ''' </summary>
    Public Function ColumnNamesCOM() As GestaoFinImobParcelaCriadaColumnNames

        If tw Is Nothing Then
            tw = New GestaoFinImobParcelaCriadaColumnNames()
        End If

        Return tw

    End Function


    ''' <summary>
    ''' Typed accessor for the current row. The Int64 matches the BigInt column.
    ''' </summary>
    Public Overridable Property ID_gfpc() As Int64

		Get
            ' GetField receives both the cached Field and the column name, and GetLong reads the
            ' result as an Int64. The setter makes the same GetField call, so the getter and the
            ' setter address the same field of the current row.
            Return MyBase.GetLong(MyBase.GetField(Me.fields.ID_gfpc, "ID_gfpc"))
		End Get
		Set(ByVal Value As Int64)
            MyBase.SetLong(MyBase.GetField(Me.fields.ID_gfpc, "ID_gfpc"), Value)
		End Set

		End Property

	''' <summary>
	''' Int16 matches the SmallInt column.
	''' </summary>
	Public Overridable Property Empresa_gfpc() As Int16

		Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_gfpc, "Empresa_gfpc"))
		End Get
		Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_gfpc, "Empresa_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property Obra_gfpc() As String

		Get
            ' The typed text property does not test for NULL itself. Only s_Obra_gfpc below checks
            ' IsColumnNull first and turns a NULL into an empty string.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_gfpc, "Obra_gfpc"))
		End Get
		Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_gfpc, "Obra_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property NumVen_gfpc() As Integer

		Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVen_gfpc, "NumVen_gfpc"))
		End Get
		Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumVen_gfpc, "NumVen_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property TipoPar_gfpc() As String

		Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipoPar_gfpc, "TipoPar_gfpc"))
		End Get
		Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipoPar_gfpc, "TipoPar_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property NumParc_gfpc() As Integer

		Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParc_gfpc, "NumParc_gfpc"))
		End Get
		Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumParc_gfpc, "NumParc_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property NumParcGer_gfpc() As Integer

		Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcGer_gfpc, "NumParcGer_gfpc"))
		End Get
		Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcGer_gfpc, "NumParcGer_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property DataCad_gfpc() As DateTime

		Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_gfpc, "DataCad_gfpc"))
		End Get
		Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_gfpc, "DataCad_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property UsrCad_gfpc() As String

		Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_gfpc, "UsrCad_gfpc"))
		End Get
		Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_gfpc, "UsrCad_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property ValorTotal_gfpc() As Double

		Get
            ' The amounts are handled as Double throughout, in the getter, the setter and the
            ' string accessors alike.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorTotal_gfpc, "ValorTotal_gfpc"))
		End Get
		Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorTotal_gfpc, "ValorTotal_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property ValorPrincipal_gfpc() As Double

		Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorPrincipal_gfpc, "ValorPrincipal_gfpc"))
		End Get
		Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorPrincipal_gfpc, "ValorPrincipal_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property ValorJuros_gfpc() As Double

		Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorJuros_gfpc, "ValorJuros_gfpc"))
		End Get
		Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorJuros_gfpc, "ValorJuros_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property ValorCorrecao_gfpc() As Double

		Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorCorrecao_gfpc, "ValorCorrecao_gfpc"))
		End Get
		Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorCorrecao_gfpc, "ValorCorrecao_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property Vencimento_gfpc() As DateTime

		Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Vencimento_gfpc, "Vencimento_gfpc"))
		End Get
		Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.Vencimento_gfpc, "Vencimento_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property DataCalculo_gfpc() As DateTime

		Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCalculo_gfpc, "DataCalculo_gfpc"))
		End Get
		Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCalculo_gfpc, "DataCalculo_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property MesReferencia_gfpc() As DateTime

		Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.MesReferencia_gfpc, "MesReferencia_gfpc"))
		End Get
		Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.MesReferencia_gfpc, "MesReferencia_gfpc"), Value)
		End Set

		End Property

	''' <summary>
	''' Byte matches the TinyInt column, so values range from 0 to 255.
	''' </summary>
	Public Overridable Property Status_gfpc() As Byte

		Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_gfpc, "Status_gfpc"))
		End Get
		Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Status_gfpc, "Status_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property FinanciamentoQuitado_gfpc() As Byte

		Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.FinanciamentoQuitado_gfpc, "FinanciamentoQuitado_gfpc"))
		End Get
		Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.FinanciamentoQuitado_gfpc, "FinanciamentoQuitado_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property TipoInativacao_gfpc() As Byte

		Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoInativacao_gfpc, "TipoInativacao_gfpc"))
		End Get
		Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoInativacao_gfpc, "TipoInativacao_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property UsrInativacao_gfpc() As String

		Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrInativacao_gfpc, "UsrInativacao_gfpc"))
		End Get
		Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrInativacao_gfpc, "UsrInativacao_gfpc"), Value)
		End Set

		End Property

	Public Overridable Property DataInativacao_gfpc() As DateTime

		Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInativacao_gfpc, "DataInativacao_gfpc"))
		End Get
		Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInativacao_gfpc, "DataInativacao_gfpc"), Value)
		End Set

		End Property




	''' <summary>
	''' The string properties map NULL to an empty string when read, and an empty string to NULL
	''' when set. An empty string can therefore never be stored through them. Any other text is
	''' converted and written through the typed property.
	''' </summary>
	Public Overridable Property s_ID_gfpc() As String

		Get
			' IsColumnNull is tested by column name before GetField is called, so GetLongAsString
			' only ever receives a field that is not NULL.
			If Me.IsColumnNull("ID_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.ID_gfpc, "ID_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also writes NULL. A string of spaces is not equal to it and goes on to conversion.
			If String.Empty = value Then
                ' An empty string writes NULL directly, without going through the typed ID_gfpc
                ' property.
                Me.SetColumnNull("ID_gfpc")
			Else
                ' The value returned by SetLongAsString is assigned through the typed ID_gfpc
                ' setter, so the string and typed paths write the same field through the same
                ' GetField call.
                Me.ID_gfpc = MyBase.SetLongAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_Empresa_gfpc() As String

		Get
			If Me.IsColumnNull("Empresa_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_gfpc, "Empresa_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("Empresa_gfpc")
			Else
                Me.Empresa_gfpc = MyBase.SetShortAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_Obra_gfpc() As String

		Get
			If Me.IsColumnNull("Obra_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_gfpc, "Obra_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			' For text columns this makes "" and NULL the same value to callers. Reading back
			' after setting "" gives "", but the column holds NULL.
			If String.Empty = value Then
                Me.SetColumnNull("Obra_gfpc")
			Else
                Me.Obra_gfpc = MyBase.SetStringAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_NumVen_gfpc() As String

		Get
			If Me.IsColumnNull("NumVen_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVen_gfpc, "NumVen_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("NumVen_gfpc")
			Else
                Me.NumVen_gfpc = MyBase.SetIntegerAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_TipoPar_gfpc() As String

		Get
			If Me.IsColumnNull("TipoPar_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoPar_gfpc, "TipoPar_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("TipoPar_gfpc")
			Else
                Me.TipoPar_gfpc = MyBase.SetStringAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_NumParc_gfpc() As String

		Get
			If Me.IsColumnNull("NumParc_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParc_gfpc, "NumParc_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("NumParc_gfpc")
			Else
                Me.NumParc_gfpc = MyBase.SetIntegerAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_NumParcGer_gfpc() As String

		Get
			If Me.IsColumnNull("NumParcGer_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcGer_gfpc, "NumParcGer_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("NumParcGer_gfpc")
			Else
                Me.NumParcGer_gfpc = MyBase.SetIntegerAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_DataCad_gfpc() As String

		Get
			If Me.IsColumnNull("DataCad_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_gfpc, "DataCad_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("DataCad_gfpc")
			Else
                ' The text is converted by SetDateTimeAsString and then stored through
                ' DataCad_gfpc. ValidaDadosNotNull does not run on this path, only in the methods
                ' that take an info.
                Me.DataCad_gfpc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_UsrCad_gfpc() As String

		Get
			If Me.IsColumnNull("UsrCad_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_gfpc, "UsrCad_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("UsrCad_gfpc")
			Else
                Me.UsrCad_gfpc = MyBase.SetStringAsString(Value)
			End If
		End Set

		End Property

	''' <summary>
	''' A NULL amount reads as an empty string, not as "0". Callers parsing the result must handle
	''' the empty case.
	''' </summary>
	Public Overridable Property s_ValorTotal_gfpc() As String

		Get
			If Me.IsColumnNull("ValorTotal_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorTotal_gfpc, "ValorTotal_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("ValorTotal_gfpc")
			Else
                Me.ValorTotal_gfpc = MyBase.SetDoubleAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_ValorPrincipal_gfpc() As String

		Get
			If Me.IsColumnNull("ValorPrincipal_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorPrincipal_gfpc, "ValorPrincipal_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("ValorPrincipal_gfpc")
			Else
                Me.ValorPrincipal_gfpc = MyBase.SetDoubleAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_ValorJuros_gfpc() As String

		Get
			If Me.IsColumnNull("ValorJuros_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorJuros_gfpc, "ValorJuros_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("ValorJuros_gfpc")
			Else
                Me.ValorJuros_gfpc = MyBase.SetDoubleAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_ValorCorrecao_gfpc() As String

		Get
			If Me.IsColumnNull("ValorCorrecao_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorCorrecao_gfpc, "ValorCorrecao_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("ValorCorrecao_gfpc")
			Else
                Me.ValorCorrecao_gfpc = MyBase.SetDoubleAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_Vencimento_gfpc() As String

		Get
			If Me.IsColumnNull("Vencimento_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Vencimento_gfpc, "Vencimento_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("Vencimento_gfpc")
			Else
                Me.Vencimento_gfpc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_DataCalculo_gfpc() As String

		Get
			If Me.IsColumnNull("DataCalculo_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCalculo_gfpc, "DataCalculo_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("DataCalculo_gfpc")
			Else
                Me.DataCalculo_gfpc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_MesReferencia_gfpc() As String

		Get
			If Me.IsColumnNull("MesReferencia_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.MesReferencia_gfpc, "MesReferencia_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("MesReferencia_gfpc")
			Else
                Me.MesReferencia_gfpc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_Status_gfpc() As String

		Get
			If Me.IsColumnNull("Status_gfpc") Then
				Return String.Empty
			Else
                ' A NULL status reads as an empty string here. The typed Status_gfpc is read
                ' through GetByte with no NULL test of its own.
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Status_gfpc, "Status_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("Status_gfpc")
			Else
                Me.Status_gfpc = MyBase.SetByteAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_FinanciamentoQuitado_gfpc() As String

		Get
			If Me.IsColumnNull("FinanciamentoQuitado_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.FinanciamentoQuitado_gfpc, "FinanciamentoQuitado_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("FinanciamentoQuitado_gfpc")
			Else
                Me.FinanciamentoQuitado_gfpc = MyBase.SetByteAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_TipoInativacao_gfpc() As String

		Get
			If Me.IsColumnNull("TipoInativacao_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoInativacao_gfpc, "TipoInativacao_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("TipoInativacao_gfpc")
			Else
                Me.TipoInativacao_gfpc = MyBase.SetByteAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_UsrInativacao_gfpc() As String

		Get
			If Me.IsColumnNull("UsrInativacao_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrInativacao_gfpc, "UsrInativacao_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("UsrInativacao_gfpc")
			Else
                Me.UsrInativacao_gfpc = MyBase.SetStringAsString(Value)
			End If
		End Set

		End Property

	Public Overridable Property s_DataInativacao_gfpc() As String

		Get
			If Me.IsColumnNull("DataInativacao_gfpc") Then
				Return String.Empty
			Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataInativacao_gfpc, "DataInativacao_gfpc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
                Me.SetColumnNull("DataInativacao_gfpc")
			Else
                Me.DataInativacao_gfpc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set

		End Property



    ''' <summary>
    ''' Builds a positional INSERT for every column except the identity, then reads the new identity
    ''' back into the ID_gfpc parameter. The twenty data parameters give twenty bracketed column
    ''' names and twenty "?" in VALUES. A twenty-first "?" follows in the SELECT, which matches the
    ''' twenty-one parameters appended by CreateParameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' A new command is built on each call, and CreateParameters fills it from scratch, so no
		' parameters remain from an earlier insert.
		Dim cmd As Command = New CommandClass()

		Dim p As Parameter
		' strSQLA collects the bracketed column names and strSQLB the matching placeholders. Both
		' grow in the same loop, so their entries follow the order of cmd.Parameters.
		Dim strSQLA As StringBuilder = New StringBuilder()
		Dim strSQLB As StringBuilder = New StringBuilder()

	cmd.CommandType = CommandTypeEnum.adCmdText


			CreateParameters(cmd)

			' The loop walks all twenty-one appended parameters and skips only the one whose name
			' matches Parameters.ID_gfpc.Name.
			For Each p In cmd.Parameters

				' The identity column is left out of both lists because SQL Server assigns it.
				' ID_gfpc still stays in cmd.Parameters so it can carry the new value back.
				If p.Name <> Parameters.ID_gfpc.Name Then

					' Square brackets quote each column name as a SQL Server identifier.
					strSQLA.Append("[")

					' Column names come from parameter names with the "@" removed. Each parameter
					' name in Parameters must therefore be exactly "@" plus its column name, or
					' the INSERT names a column that does not exist.
					strSQLA.Append(p.Name.Replace("@", ""))
					strSQLA.Append("],")

					' One "?" per column keeps both lists the same length. Empresa_gfpc is
					' appended first, so the first "?" receives the Empresa_gfpc value.
					strSQLB.Append("?")
					strSQLB.Append(",")

				End If

			Next

			Dim p1 As Parameter = New ParameterClass()

			' The output direction lets the value selected from SCOPE_IDENTITY() come back through
			' this parameter. SCOPE_IDENTITY() only returns identities created in the same scope,
			' so an identity generated by a trigger on another table does not replace it.
			cmd.Parameters(Parameters.ID_gfpc.Name).Direction = ParameterDirectionEnum.adParamOutput




		' ToString(0, Length - 1) drops the trailing comma from each list, so
		' "[Empresa_gfpc],[Obra_gfpc]," becomes "[Empresa_gfpc],[Obra_gfpc]". The lists are never
		' empty here because CreateParameters always adds twenty non-identity parameters. An empty
		' list would make the length -1 and throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
		New Object() {Me.QuerySource, strSQLA.ToString(0, strSQLA.Length - 1), strSQLB.ToString(0, strSQLB.Length - 1), "?"})

		' The output direction on ID_gfpc is set on this command only. The update command, built
		' separately through CreateParameters, does not get that change.
		Return cmd

    End Function

    ''' <summary>
    ''' Update uses the same parameter set as insert, including ID_gfpc in last place. The SQL text
    ''' itself comes from the base class, built from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)


		' Only the parameter collection is passed, so the update's column set is exactly the
		' twenty-one parameters appended above, ID_gfpc included.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)


        Return cmd

    End Function

    ''' <summary>
    ''' Deletes by identity only. The command text is the parameter declaration from
    ''' CriaDeclaracaoParametros followed by the DELETE, with the key condition supplied by the base
    ''' class.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command



		Dim strSQL As StringBuilder = New StringBuilder()

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

        ' ID_gfpc is the only parameter here, matching GetPrimaryKeyFields, which names it as the
        ' sole key.
        cmd.Parameters.Append(Parameters.ID_gfpc)
        ' The declaration is written first and the DELETE is appended to it, so both go out in one
        ' command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' w refers to the same Command object as cmd, so the text appended through w is the text
		' returned in cmd.
		Dim w As Command = cmd
		' GetWherePrimaryKey supplies the key condition. With this table the statement reads
		' "DELETE FROM [GestaoFinImobParcelaCriada] WHERE " followed by that text.
		w.CommandText = w.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends every column parameter in one fixed order, with ID_gfpc last. GetInsertCommand binds
    ''' values by position through "?" placeholders and expects ID_gfpc to be the final parameter,
    ''' so that it lines up with the "?" after SCOPE_IDENTITY(). Moving ID_gfpc, or adding a
    ''' parameter after it, would shift the bound values. GetUpdateCommand builds its parameters
    ''' from this same list.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' The insert's column list follows this order exactly, without ID_gfpc. A new column's
        ' parameter must be appended before ID_gfpc here.
        cmd.Parameters.Append(Parameters.Empresa_gfpc)
        cmd.Parameters.Append(Parameters.Obra_gfpc)
        cmd.Parameters.Append(Parameters.NumVen_gfpc)
        cmd.Parameters.Append(Parameters.TipoPar_gfpc)
        cmd.Parameters.Append(Parameters.NumParc_gfpc)
        cmd.Parameters.Append(Parameters.NumParcGer_gfpc)
        cmd.Parameters.Append(Parameters.DataCad_gfpc)
        cmd.Parameters.Append(Parameters.UsrCad_gfpc)
        cmd.Parameters.Append(Parameters.ValorTotal_gfpc)
        cmd.Parameters.Append(Parameters.ValorPrincipal_gfpc)
        cmd.Parameters.Append(Parameters.ValorJuros_gfpc)
        cmd.Parameters.Append(Parameters.ValorCorrecao_gfpc)
        cmd.Parameters.Append(Parameters.Vencimento_gfpc)
        cmd.Parameters.Append(Parameters.DataCalculo_gfpc)
        cmd.Parameters.Append(Parameters.MesReferencia_gfpc)
        cmd.Parameters.Append(Parameters.Status_gfpc)
        cmd.Parameters.Append(Parameters.FinanciamentoQuitado_gfpc)
        cmd.Parameters.Append(Parameters.TipoInativacao_gfpc)
        cmd.Parameters.Append(Parameters.UsrInativacao_gfpc)
        cmd.Parameters.Append(Parameters.DataInativacao_gfpc)
        ' Must stay last. The insert text puts the placeholder for this parameter at the very end
        ' of the statement, after the VALUES list.
        cmd.Parameters.Append(Parameters.ID_gfpc)

    End Sub

    ''' <summary>
    ''' The key is ID_gfpc alone. Company, project, sale and installment numbers are not part of it,
    ''' so rows are told apart by identity, not by the installment fields.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

		' The name comes from ColumnNames, the same constant the where and join code use, so the
		' key matches those conditions.
		Return New String() {ColumnNames.ID_gfpc}

    End Function

    ''' <summary>
    ''' Must name the same column that GetInsertCommand leaves out of the column list and binds as
    ''' output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String

		' A literal equal to ColumnNames.ID_gfpc. If the identity column is renamed, both must be
		' changed together.
		Return "ID_gfpc"

    End Function

    ''' <summary>
    ''' Moves to the row at the zero-based Index by rewinding and stepping forward Index times, so
    ''' the cost grows with Index. Zero or a negative index selects the first row. An index of
    ''' RowCount or more steps RowCount - 1 times and leaves the cursor on the last row. With 5
    ''' rows, Item(2) rewinds and calls MoveNext twice, and Item(7) calls it 4 times.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' RowCount is read again for the loop bound below. A VB For evaluates its bounds once,
        ' before the first pass.
        If Index >= Me.RowCount Then

			MyBase.Rewind()
			' 0 To RowCount - 2 runs RowCount - 1 times, which is enough to go from the first row
			' to the last. With one row or none the range is empty, and the cursor stays where
			' Rewind left it.
			For i As Integer = 0 To Me.RowCount - 2
				MyBase.MoveNext()
			Next
			Exit Sub

        End If

		' This check is only reached when Index is below RowCount. With no rows, any index of 0 or
		' more has already left through the branch above.
		If Index <= 0 Then

			MyBase.Rewind()
			Exit Sub

		End If

		MyBase.Rewind()
		' 0 To Index - 1 runs Index times, so Item(3) lands on the fourth row.
		For i As Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next

    End Sub

	''' <summary>
	''' Nothing until Joins is first read. It then holds the proxy that the query also receives.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' The proxy is created and registered with the query only once, on the first read. Later reads
	''' return the same instance.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' The proxy is handed to the Query right after it is created. Aliases added later
				' through Joins go to the same object the query was given.
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property


	''' <summary>
	''' Runs before AddNew, Insert and Alter; Delete does not call it. The bare Throw rethrows with
	''' the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objGestaoFinImobParcelaCriadaInfo As GestaoFinImobParcelaCriadaInfo)

        ' The Try only rethrows, so an ExceptionValoresInvalidos from ValidaDadosNotNull reaches
        ' the caller unchanged.
        Try

		ValidaDadosNotNull(objGestaoFinImobParcelaCriadaInfo)

        Catch Exep As Exception

            Throw

        End Try

	End Sub

	Private Sub ValidaDELETE(ByVal ID_gfpc As Int64)

    End Sub

    ''' <summary>
    ''' Collects the names of every required column that is missing and throws once with the whole
    ''' list, comma-terminated, e.g. "Obra_gfpc,DataCad_gfpc,". Text columns count as missing only
    ''' when Nothing, so an empty string passes. Numeric and Byte columns are not checked, so zero
    ''' always passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objGestaoFinImobParcelaCriadaInfo As GestaoFinImobParcelaCriadaInfo)

        ' Starts empty and gains one column name and a comma for each failed check, in the order
        ' the checks run.
        Dim strCampoNull As String = ""

        Try


            ' Obra_gfpc, TipoPar_gfpc and UsrCad_gfpc are the only text columns checked.
            ' UsrInativacao_gfpc is not checked, so it may be Nothing.
            If objGestaoFinImobParcelaCriadaInfo.Obra_gfpc Is Nothing Then
                strCampoNull += "Obra_gfpc,"
            End If

            If objGestaoFinImobParcelaCriadaInfo.TipoPar_gfpc Is Nothing Then
                strCampoNull += "TipoPar_gfpc,"
            End If

            ' A date equal to the time-only value 12:00:00 AM is reported as missing. The same
            ' comparison is used for Vencimento_gfpc, DataCalculo_gfpc and MesReferencia_gfpc
            ' below.
            If objGestaoFinImobParcelaCriadaInfo.DataCad_gfpc = CDate("#12:00:00 AM#") Then
                strCampoNull += "DataCad_gfpc,"
            End If

            If objGestaoFinImobParcelaCriadaInfo.UsrCad_gfpc Is Nothing Then
                strCampoNull += "UsrCad_gfpc,"
            End If

            ' Vencimento_gfpc is checked the same way as DataCad_gfpc. DataInativacao_gfpc is not
            ' checked at all, so an info without a deactivation date passes.
            If objGestaoFinImobParcelaCriadaInfo.Vencimento_gfpc = CDate("#12:00:00 AM#") Then
                strCampoNull += "Vencimento_gfpc,"
            End If

            If objGestaoFinImobParcelaCriadaInfo.DataCalculo_gfpc = CDate("#12:00:00 AM#") Then
                strCampoNull += "DataCalculo_gfpc,"
            End If

            If objGestaoFinImobParcelaCriadaInfo.MesReferencia_gfpc = CDate("#12:00:00 AM#") Then
                strCampoNull += "MesReferencia_gfpc,"
            End If

            ' Nothing is thrown when every checked column is present. An empty list means the info
            ' passed.
            If strCampoNull <> "" Then
                ' With Obra_gfpc and MesReferencia_gfpc missing, the second argument is
                ' "Obra_gfpc,MesReferencia_gfpc,", trailing comma included. The first argument is
                ' always an empty string.
                Throw New ExceptionValoresInvalidos("", strCampoNull)
            End If

		Catch Exep As Exception

			' Rethrows with the stack trace of the Throw above. The same pattern is used in
			' ValidaDados and in every public write method of this class.
			Throw

		End Try

    End Sub

    ''' <summary>
    ''' Copies the info into this entity's current row. When rows are already loaded and one has the
    ''' same primary key, that row is overwritten in place. Otherwise a new row is added. ID_gfpc is
    ''' never copied from the info, so a new row has no identity until the insert assigns one.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objGestaoFinImobParcelaCriadaInfo As GestaoFinImobParcelaCriadaInfo)

        Try

            ' Validation comes first, so a missing required column throws before any row is added
            ' or changed.
            ValidaDados(objGestaoFinImobParcelaCriadaInfo)

            ' With no rows loaded there is nothing to search, so a row is added directly.
            If Me.RowCount <> 0 Then

                ' The search receives the whole info. ID_gfpc is the only column that
                ' GetPrimaryKeyFields names as key.
                Me.FindByPrimaryKey(objGestaoFinImobParcelaCriadaInfo)

                ' EOF after the search means no loaded row matched the key. When it is not EOF,
                ' the assignments below write to whatever row the search left current.
                If Me.DefaultView.EOF Then
                    ' Calls the base method directly, the same one the parameterless AddNew
                    ' override calls.
                    MyBase.AddNew()
                End If

            Else

                MyBase.AddNew()

            End If

            ' From here on, each assignment goes through a typed setter onto the current row,
            ' whether the search found it or it was just added.
            Me.Empresa_gfpc = objGestaoFinImobParcelaCriadaInfo.Empresa_gfpc
            Me.Obra_gfpc = objGestaoFinImobParcelaCriadaInfo.Obra_gfpc
            Me.NumVen_gfpc = objGestaoFinImobParcelaCriadaInfo.NumVen_gfpc
            Me.TipoPar_gfpc = objGestaoFinImobParcelaCriadaInfo.TipoPar_gfpc
            Me.NumParc_gfpc = objGestaoFinImobParcelaCriadaInfo.NumParc_gfpc
            Me.NumParcGer_gfpc = objGestaoFinImobParcelaCriadaInfo.NumParcGer_gfpc
            Me.DataCad_gfpc = objGestaoFinImobParcelaCriadaInfo.DataCad_gfpc
            Me.UsrCad_gfpc = objGestaoFinImobParcelaCriadaInfo.UsrCad_gfpc
            Me.ValorTotal_gfpc = objGestaoFinImobParcelaCriadaInfo.ValorTotal_gfpc
            Me.ValorPrincipal_gfpc = objGestaoFinImobParcelaCriadaInfo.ValorPrincipal_gfpc
            Me.ValorJuros_gfpc = objGestaoFinImobParcelaCriadaInfo.ValorJuros_gfpc
            Me.ValorCorrecao_gfpc = objGestaoFinImobParcelaCriadaInfo.ValorCorrecao_gfpc
            Me.Vencimento_gfpc = objGestaoFinImobParcelaCriadaInfo.Vencimento_gfpc
            Me.DataCalculo_gfpc = objGestaoFinImobParcelaCriadaInfo.DataCalculo_gfpc
            Me.MesReferencia_gfpc = objGestaoFinImobParcelaCriadaInfo.MesReferencia_gfpc
            Me.Status_gfpc = objGestaoFinImobParcelaCriadaInfo.Status_gfpc
            Me.FinanciamentoQuitado_gfpc = objGestaoFinImobParcelaCriadaInfo.FinanciamentoQuitado_gfpc
            Me.TipoInativacao_gfpc = objGestaoFinImobParcelaCriadaInfo.TipoInativacao_gfpc
            ' Only the two deactivation columns carry NULL over from the info. Every other column
            ' is copied through its typed property with no NULL check.
            If objGestaoFinImobParcelaCriadaInfo.IsColumnNull(objGestaoFinImobParcelaCriadaInfo.ColumnNames.UsrInativacao_gfpc) Then
                ' SetColumnNull is given the name from the info's ColumnNames, which must match
                ' this entity's column of the same name.
                Me.SetColumnNull(objGestaoFinImobParcelaCriadaInfo.ColumnNames.UsrInativacao_gfpc)
            Else
                Me.UsrInativacao_gfpc = objGestaoFinImobParcelaCriadaInfo.UsrInativacao_gfpc
            End If
            If objGestaoFinImobParcelaCriadaInfo.IsColumnNull(objGestaoFinImobParcelaCriadaInfo.ColumnNames.DataInativacao_gfpc) Then
                Me.SetColumnNull(objGestaoFinImobParcelaCriadaInfo.ColumnNames.DataInativacao_gfpc)
            Else
                Me.DataInativacao_gfpc = objGestaoFinImobParcelaCriadaInfo.DataInativacao_gfpc
            End If

        Catch Exep As Exception

            Throw

        End Try

    End Sub

	''' <summary>
	''' Returns the identity read back from the info after MyBase.Insert. CInt raises an
	''' OverflowException once ID_gfpc goes above Int32.MaxValue (2,147,483,647), even though the
	''' column is BigInt.
	''' </summary>
	Public Function Insert(ByVal objGestaoFinImobParcelaCriadaInfo As GestaoFinImobParcelaCriadaInfo) As Integer

		Try

			' An invalid info throws here, before anything is sent to the database.
			ValidaDados(objGestaoFinImobParcelaCriadaInfo)

			' The returned number is taken from the info, not from this entity's current row. It
			' therefore depends on the base insert writing the new identity into the info.
			MyBase.Insert(objGestaoFinImobParcelaCriadaInfo)
			Return CInt(objGestaoFinImobParcelaCriadaInfo.ID_gfpc)

		Catch Exep As Exception

			Throw

		End Try

    End Function

    ''' <summary>
    ''' Validates the same required columns as Insert before the base class updates the row.
    ''' </summary>
    Public Sub Alter(ByVal objGestaoFinImobParcelaCriadaInfo As GestaoFinImobParcelaCriadaInfo)

        Try

            ' Validation runs on the incoming info before MyBase.Alter, so a failed check throws
            ' before this call sends anything to the database.
            ValidaDados(objGestaoFinImobParcelaCriadaInfo)

            MyBase.Alter(objGestaoFinImobParcelaCriadaInfo)

        Catch Exep As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds an info carrying only the identity, so the delete depends on ID_gfpc alone.
    ''' </summary>
    Public Sub Delete(ByVal ID_gfpc As Int64)

        Try

			ValidaDELETE(ID_gfpc)

            ' Only ID_gfpc is set on the new info. Every other member keeps its default.
            Dim objGestaoFinImobParcelaCriadaInfo As GestaoFinImobParcelaCriadaInfo = New GestaoFinImobParcelaCriadaInfo()

            objGestaoFinImobParcelaCriadaInfo.ID_gfpc = ID_gfpc

    		' Calls the overload that takes an info, which also removes the matching loaded row
    		' when rows are held here.
    		Delete(objGestaoFinImobParcelaCriadaInfo)

        Catch Exep As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes in the database through the base class, then removes the same row from the rows held
    ''' here so the local set matches.
    ''' </summary>
    Public Sub Delete(ByVal objGestaoFinImobParcelaCriadaInfo As GestaoFinImobParcelaCriadaInfo)

		Dim objGestaoFinImobParcelaCriada As GestaoFinImobParcelaCriada = New GestaoFinImobParcelaCriada()

        Try

            ValidaDELETE(objGestaoFinImobParcelaCriadaInfo.ID_gfpc)

            ' The database delete runs first. If it throws, the Catch rethrows before any loaded
            ' row is searched or removed.
            MyBase.Delete(objGestaoFinImobParcelaCriadaInfo)


            ' The local removal only applies when rows are loaded. With none loaded, only the
            ' database row is deleted.
            If Me.RowCount <> 0 Then

				' Position and filter are saved before the key search and restored after it, so
				' the search does not leave the caller's cursor and filter changed.
				MyBase.ArmazenarPosicaoEFiltro()


                Dim objGestaoFinImobParcelaCriadaInfoFK As GestaoFinImobParcelaCriadaInfo = New GestaoFinImobParcelaCriadaInfo

                objGestaoFinImobParcelaCriadaInfoFK.ID_gfpc = objGestaoFinImobParcelaCriadaInfo.ID_gfpc

                ' A fresh info with only the key is used for the search.
                Me.FindByPrimaryKey(objGestaoFinImobParcelaCriadaInfoFK)

                ' EOF means the deleted row was not among those loaded here, so there is nothing
                ' to remove locally.
                If Not Me.DefaultView.EOF Then
        	        ' Deletes only the current row, the one the key search stopped on.
        	        Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Applies to the current row only, matching the delete above.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If


				' Runs whether or not a loaded row matched, pairing with the save made before the
				' search.
				MyBase.RestaurarPosicaoFiltro()

            End If

        Catch Exep As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Returns a new info filled from the current row. The condition is false when the view is at
    ''' BOF or EOF, i.e. has no current row; then every field keeps the info's defaults.
    ''' </summary>
    Public Function GetInfoData() As GestaoFinImobParcelaCriadaInfo

        ' A new info is built on each call. Later changes the caller makes to it do not reach this
        ' entity's row.
        Dim retorno As GestaoFinImobParcelaCriadaInfo = New GestaoFinImobParcelaCriadaInfo()

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' ID_gfpc is copied here, unlike in AddNew, which never copies it from an info. An
            ' info read back and passed to Alter or Delete therefore still carries its key.
            retorno.ID_gfpc = Me.ID_gfpc

            retorno.Empresa_gfpc = Me.Empresa_gfpc

            retorno.Obra_gfpc = Me.Obra_gfpc

            retorno.NumVen_gfpc = Me.NumVen_gfpc

            retorno.TipoPar_gfpc = Me.TipoPar_gfpc

            retorno.NumParc_gfpc = Me.NumParc_gfpc

            retorno.NumParcGer_gfpc = Me.NumParcGer_gfpc

            retorno.DataCad_gfpc = Me.DataCad_gfpc

            retorno.UsrCad_gfpc = Me.UsrCad_gfpc

            retorno.ValorTotal_gfpc = Me.ValorTotal_gfpc

            retorno.ValorPrincipal_gfpc = Me.ValorPrincipal_gfpc

            retorno.ValorJuros_gfpc = Me.ValorJuros_gfpc

            retorno.ValorCorrecao_gfpc = Me.ValorCorrecao_gfpc

            retorno.Vencimento_gfpc = Me.Vencimento_gfpc

            retorno.DataCalculo_gfpc = Me.DataCalculo_gfpc

            retorno.MesReferencia_gfpc = Me.MesReferencia_gfpc

            retorno.Status_gfpc = Me.Status_gfpc

            retorno.FinanciamentoQuitado_gfpc = Me.FinanciamentoQuitado_gfpc

            retorno.TipoInativacao_gfpc = Me.TipoInativacao_gfpc
            ' A NULL deactivation column is left unset on the returned info instead of copied.
            If Not Me.IsColumnNull("UsrInativacao_gfpc") Then
                ' Matches AddNew, which also treats only these two columns as nullable when
                ' copying.
                retorno.UsrInativacao_gfpc = Me.UsrInativacao_gfpc
            End If
            If Not Me.IsColumnNull("DataInativacao_gfpc") Then
                retorno.DataInativacao_gfpc = Me.DataInativacao_gfpc
            End If

        End If

	    Return retorno

    End Function


End Class
