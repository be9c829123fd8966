' Maps the ItensSimuladosConf table onto a row-cursor entity built on SqlClientEntity and ADODB.
' Typed properties read and write columns of the current row, and their string-typed s_ twins turn
' empty text into a database null. The Where, Aggregate and Joins builders are created lazily and
' push WhereParameter, AggregateParameter and JoinCondition objects into the entity's shared
' Query, where criteria collect until a reset flushes them. LoadByPrimaryKey and the delete
' command put declaration text from CriaDeclaracaoParametros in front of their SQL, and the
' insert, update and delete commands all take their typed parameters from the Parameters factory.
' AddNew with an info object, Insert and Alter call ValidaDados before passing the row or object
' on, while both Delete overloads go through ValidaDELETE.
#Region " Generated Code "
Option Explicit On
Option Strict On

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Collections.Specialized

''' <summary>
''' MustInherit, so instances come from a derived class, which can override the Overridable load
''' method and the typed column properties declared further down.
''' </summary>
Public MustInherit Class _ItensSimuladosConf
	Inherits SqlClientEntity

	''' <summary>
	''' Per-column Field slots that every typed and s_ property passes to GetField together with the
	''' column name; nothing in this class assigns them.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' LoadAll, LoadByPrimaryKey, the INSERT and DELETE text and each where term read
		' QuerySource, so changing it retargets them; the join tear-offs pass the literal
		' "ItensSimuladosConf" instead and would not follow such a change.
		Me.QuerySource = "ItensSimuladosConf"
	End Sub

#Region " Where Clause "
	''' <summary>
	''' Built once per entity by the Where property and holds a back-reference to it, so every term
	''' it creates lands in that entity's Query. The properties of this class cache the term they
	''' get from TearOff, so reading Where.Obra_Simc twice yields one WHERE condition, whereas
	''' reading TearOff.Obra_Simc twice registers two.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

#Region " TearOff's "
		''' <summary>
		''' Uncached builder: each property read creates a fresh equality WhereParameter from the
		''' column constant and its typed ADODB parameter and registers it with the Query at once,
		''' so two reads of the same property put two separate conditions on that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
	
	
			Public ReadOnly Property Empresa_Simc() As WhereParameter
				Get
					' Parameters.Empresa_Simc builds a new SmallInt parameter and no value is
					' assigned here, so the caller fills in the value on the returned object,
					' which is already registered with the Query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Simc, Parameters.Empresa_Simc, WhereParameter.Operand.Equal)
					' The owning table's QuerySource goes along with the term, binding it to this
					' table rather than to a joined one.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern as Empresa_Simc, with the VarChar parameter of length 5 from
			''' Parameters.Obra_Simc.
			''' </summary>
			Public ReadOnly Property Obra_Simc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Simc, Parameters.Obra_Simc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cotacao_simc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cotacao_simc, Parameters.Cotacao_simc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSimu_Simc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSimu_Simc, Parameters.NumSimu_Simc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_Simc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_Simc, Parameters.CodIns_Simc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_Simc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_Simc, Parameters.CodForn_Simc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Condicao_Simc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Condicao_Simc, Parameters.Condicao_Simc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeSimu_Simc() As WhereParameter
				Get
					' QtdeSimu_Simc, Preco_Simc and Ipi_Simc get equality terms on double
					' parameters, so matches depend on the exact stored value.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeSimu_Simc, Parameters.QtdeSimu_Simc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Aprovado_Simc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Aprovado_Simc, Parameters.Aprovado_Simc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_Simc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_Simc, Parameters.Preco_Simc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ipi_Simc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ipi_Simc, Parameters.Ipi_Simc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraFisc_Simc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraFisc_Simc, Parameters.ObraFisc_Simc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_simc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_simc, Parameters.Status_simc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the owning entity's Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Lazy cache over the tear-off: the first read registers the equality term, and later
		''' reads return that same object until WhereClauseReset sets the slot back to Nothing.
		''' </summary>
		Public ReadOnly Property Empresa_Simc() As WhereParameter 
			Get
				If Me._Empresa_Simc_W Is Nothing Then
					Me._Empresa_Simc_W = TearOff.Empresa_Simc
				End If
				Return Me._Empresa_Simc_W
			End Get
		End Property

		''' <summary>
		''' Cached like Empresa_Simc; the slot is _Obra_Simc_W.
		''' </summary>
		Public ReadOnly Property Obra_Simc() As WhereParameter 
			Get
				If Me._Obra_Simc_W Is Nothing Then
					Me._Obra_Simc_W = TearOff.Obra_Simc
				End If
				Return Me._Obra_Simc_W
			End Get
		End Property

		Public ReadOnly Property Cotacao_simc() As WhereParameter 
			Get
				If Me._Cotacao_simc_W Is Nothing Then
					Me._Cotacao_simc_W = TearOff.Cotacao_simc
				End If
				Return Me._Cotacao_simc_W
			End Get
		End Property

		Public ReadOnly Property NumSimu_Simc() As WhereParameter 
			Get
				If Me._NumSimu_Simc_W Is Nothing Then
					Me._NumSimu_Simc_W = TearOff.NumSimu_Simc
				End If
				Return Me._NumSimu_Simc_W
			End Get
		End Property

		Public ReadOnly Property CodIns_Simc() As WhereParameter 
			Get
				If Me._CodIns_Simc_W Is Nothing Then
					Me._CodIns_Simc_W = TearOff.CodIns_Simc
				End If
				Return Me._CodIns_Simc_W
			End Get
		End Property

		Public ReadOnly Property CodForn_Simc() As WhereParameter 
			Get
				If Me._CodForn_Simc_W Is Nothing Then
					Me._CodForn_Simc_W = TearOff.CodForn_Simc
				End If
				Return Me._CodForn_Simc_W
			End Get
		End Property

		Public ReadOnly Property Condicao_Simc() As WhereParameter 
			Get
				If Me._Condicao_Simc_W Is Nothing Then
					Me._Condicao_Simc_W = TearOff.Condicao_Simc
				End If
				Return Me._Condicao_Simc_W
			End Get
		End Property

		Public ReadOnly Property QtdeSimu_Simc() As WhereParameter 
			Get
				If Me._QtdeSimu_Simc_W Is Nothing Then
					Me._QtdeSimu_Simc_W = TearOff.QtdeSimu_Simc
				End If
				Return Me._QtdeSimu_Simc_W
			End Get
		End Property

		Public ReadOnly Property Aprovado_Simc() As WhereParameter 
			Get
				If Me._Aprovado_Simc_W Is Nothing Then
					Me._Aprovado_Simc_W = TearOff.Aprovado_Simc
				End If
				Return Me._Aprovado_Simc_W
			End Get
		End Property

		Public ReadOnly Property Preco_Simc() As WhereParameter 
			Get
				If Me._Preco_Simc_W Is Nothing Then
					Me._Preco_Simc_W = TearOff.Preco_Simc
				End If
				Return Me._Preco_Simc_W
			End Get
		End Property

		Public ReadOnly Property Ipi_Simc() As WhereParameter 
			Get
				If Me._Ipi_Simc_W Is Nothing Then
					Me._Ipi_Simc_W = TearOff.Ipi_Simc
				End If
				Return Me._Ipi_Simc_W
			End Get
		End Property

		Public ReadOnly Property ObraFisc_Simc() As WhereParameter 
			Get
				If Me._ObraFisc_Simc_W Is Nothing Then
					Me._ObraFisc_Simc_W = TearOff.ObraFisc_Simc
				End If
				Return Me._ObraFisc_Simc_W
			End Get
		End Property

		Public ReadOnly Property Status_simc() As WhereParameter 
			Get
				If Me._Status_simc_W Is Nothing Then
					Me._Status_simc_W = TearOff.Status_simc
				End If
				Return Me._Status_simc_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the terms handed out by the properties above; Nothing means the column
		''' has no cached term, and the next read will register a new one.
		''' </summary>
		Private _Empresa_Simc_W As WhereParameter = Nothing
		Private _Obra_Simc_W As WhereParameter = Nothing
		Private _Cotacao_simc_W As WhereParameter = Nothing
		Private _NumSimu_Simc_W As WhereParameter = Nothing
		Private _CodIns_Simc_W As WhereParameter = Nothing
		Private _CodForn_Simc_W As WhereParameter = Nothing
		Private _Condicao_Simc_W As WhereParameter = Nothing
		Private _QtdeSimu_Simc_W As WhereParameter = Nothing
		Private _Aprovado_Simc_W As WhereParameter = Nothing
		Private _Preco_Simc_W As WhereParameter = Nothing
		Private _Ipi_Simc_W As WhereParameter = Nothing
		Private _ObraFisc_Simc_W As WhereParameter = Nothing
		Private _Status_simc_W As WhereParameter = Nothing



		''' <summary>
		''' Clears both halves of the filter state: the cached terms here and the where parameters
		''' held by the Query. Clearing only the cache would leave old conditions in the Query, and
		''' clearing only the Query would let the properties keep returning terms that are no longer
		''' registered.
		''' </summary>
		Public Sub WhereClauseReset()

			Me._Empresa_Simc_W = Nothing
			Me._Obra_Simc_W = Nothing
			Me._Cotacao_simc_W = Nothing
			Me._NumSimu_Simc_W = Nothing
			Me._CodIns_Simc_W = Nothing
			Me._CodForn_Simc_W = Nothing
			Me._Condicao_Simc_W = Nothing
			Me._QtdeSimu_Simc_W = Nothing
			Me._Aprovado_Simc_W = Nothing
			Me._Preco_Simc_W = Nothing
			Me._Ipi_Simc_W = Nothing
			Me._ObraFisc_Simc_W = Nothing
			Me._Status_simc_W = Nothing
				' Acts on the Query, so terms that were registered through TearOff and never
				' cached are flushed here as well.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The Where property passes the entity itself; its Query and QuerySource are what the
		''' tear-off uses.
		''' </summary>
		Public sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Created on the first read and reused; it keeps no per-column state, so one instance
		''' serves every column.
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

	Private _whereClause As WhereClause = Nothing 
	''' <summary>
	''' One WhereClause per entity, so the cached terms survive across reads; WhereClauseReset
	''' empties it instead of replacing it.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If Me._whereClause Is Nothing Then
				Me._whereClause = New WhereClause(Me)
			End If
	
			Return Me._whereClause
		End Get
	End Property

#End Region	

#Region " Aggregate Clause "
	''' <summary>
	''' Mirrors WhereClause for aggregate columns: its parameters reach the Query through
	''' AddAggregateParameter, which, unlike the where call, is not given the QuerySource.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

#Region " AggregateParameter TearOff's "
		''' <summary>
		''' Each read creates and registers a new AggregateParameter, so repeated reads add repeated
		''' entries; the cached properties of AggregateClause avoid that.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_Simc() As AggregateParameter
				Get
					' Only the column constant and its typed parameter are supplied here; no
					' operand is set, unlike the where tear-off.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Simc, Parameters.Empresa_Simc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Simc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Simc, Parameters.Obra_Simc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cotacao_simc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cotacao_simc, Parameters.Cotacao_simc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSimu_Simc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSimu_Simc, Parameters.NumSimu_Simc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_Simc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_Simc, Parameters.CodIns_Simc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_Simc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_Simc, Parameters.CodForn_Simc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Condicao_Simc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Condicao_Simc, Parameters.Condicao_Simc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeSimu_Simc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeSimu_Simc, Parameters.QtdeSimu_Simc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Aprovado_Simc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Aprovado_Simc, Parameters.Aprovado_Simc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_Simc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_Simc, Parameters.Preco_Simc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ipi_Simc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ipi_Simc, Parameters.Ipi_Simc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraFisc_Simc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraFisc_Simc, Parameters.ObraFisc_Simc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_simc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_simc, Parameters.Status_simc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' Caches the first aggregate parameter for this column; later reads return that object
		''' until AggregateClauseReset clears the slot.
		''' </summary>
		Public ReadOnly Property Empresa_Simc() As AggregateParameter 
			Get
				If Me._Empresa_Simc_W Is Nothing Then
					Me._Empresa_Simc_W = TearOff.Empresa_Simc
				End If
				Return Me._Empresa_Simc_W
			End Get
		End Property

		Public ReadOnly Property Obra_Simc() As AggregateParameter 
			Get
				If Me._Obra_Simc_W Is Nothing Then
					Me._Obra_Simc_W = TearOff.Obra_Simc
				End If
				Return Me._Obra_Simc_W
			End Get
		End Property

		Public ReadOnly Property Cotacao_simc() As AggregateParameter 
			Get
				If Me._Cotacao_simc_W Is Nothing Then
					Me._Cotacao_simc_W = TearOff.Cotacao_simc
				End If
				Return Me._Cotacao_simc_W
			End Get
		End Property

		Public ReadOnly Property NumSimu_Simc() As AggregateParameter 
			Get
				If Me._NumSimu_Simc_W Is Nothing Then
					Me._NumSimu_Simc_W = TearOff.NumSimu_Simc
				End If
				Return Me._NumSimu_Simc_W
			End Get
		End Property

		Public ReadOnly Property CodIns_Simc() As AggregateParameter 
			Get
				If Me._CodIns_Simc_W Is Nothing Then
					Me._CodIns_Simc_W = TearOff.CodIns_Simc
				End If
				Return Me._CodIns_Simc_W
			End Get
		End Property

		Public ReadOnly Property CodForn_Simc() As AggregateParameter 
			Get
				If Me._CodForn_Simc_W Is Nothing Then
					Me._CodForn_Simc_W = TearOff.CodForn_Simc
				End If
				Return Me._CodForn_Simc_W
			End Get
		End Property

		Public ReadOnly Property Condicao_Simc() As AggregateParameter 
			Get
				If Me._Condicao_Simc_W Is Nothing Then
					Me._Condicao_Simc_W = TearOff.Condicao_Simc
				End If
				Return Me._Condicao_Simc_W
			End Get
		End Property

		Public ReadOnly Property QtdeSimu_Simc() As AggregateParameter 
			Get
				If Me._QtdeSimu_Simc_W Is Nothing Then
					Me._QtdeSimu_Simc_W = TearOff.QtdeSimu_Simc
				End If
				Return Me._QtdeSimu_Simc_W
			End Get
		End Property

		Public ReadOnly Property Aprovado_Simc() As AggregateParameter 
			Get
				If Me._Aprovado_Simc_W Is Nothing Then
					Me._Aprovado_Simc_W = TearOff.Aprovado_Simc
				End If
				Return Me._Aprovado_Simc_W
			End Get
		End Property

		Public ReadOnly Property Preco_Simc() As AggregateParameter 
			Get
				If Me._Preco_Simc_W Is Nothing Then
					Me._Preco_Simc_W = TearOff.Preco_Simc
				End If
				Return Me._Preco_Simc_W
			End Get
		End Property

		Public ReadOnly Property Ipi_Simc() As AggregateParameter 
			Get
				If Me._Ipi_Simc_W Is Nothing Then
					Me._Ipi_Simc_W = TearOff.Ipi_Simc
				End If
				Return Me._Ipi_Simc_W
			End Get
		End Property

		Public ReadOnly Property ObraFisc_Simc() As AggregateParameter 
			Get
				If Me._ObraFisc_Simc_W Is Nothing Then
					Me._ObraFisc_Simc_W = TearOff.ObraFisc_Simc
				End If
				Return Me._ObraFisc_Simc_W
			End Get
		End Property

		Public ReadOnly Property Status_simc() As AggregateParameter 
			Get
				If Me._Status_simc_W Is Nothing Then
					Me._Status_simc_W = TearOff.Status_simc
				End If
				Return Me._Status_simc_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the aggregate parameters; the names match the WhereClause slots but they
		''' are separate fields of this class.
		''' </summary>
		Private _Empresa_Simc_W As AggregateParameter = Nothing
		Private _Obra_Simc_W As AggregateParameter = Nothing
		Private _Cotacao_simc_W As AggregateParameter = Nothing
		Private _NumSimu_Simc_W As AggregateParameter = Nothing
		Private _CodIns_Simc_W As AggregateParameter = Nothing
		Private _CodForn_Simc_W As AggregateParameter = Nothing
		Private _Condicao_Simc_W As AggregateParameter = Nothing
		Private _QtdeSimu_Simc_W As AggregateParameter = Nothing
		Private _Aprovado_Simc_W As AggregateParameter = Nothing
		Private _Preco_Simc_W As AggregateParameter = Nothing
		Private _Ipi_Simc_W As AggregateParameter = Nothing
		Private _ObraFisc_Simc_W As AggregateParameter = Nothing
		Private _Status_simc_W As AggregateParameter = Nothing



		''' <summary>
		''' Clears the aggregate caches and then flushes the aggregate list in the Query; where
		''' terms and join conditions are not touched.
		''' </summary>
		Public Sub AggregateClauseReset()

		Me._Empresa_Simc_W = Nothing
		Me._Obra_Simc_W = Nothing
		Me._Cotacao_simc_W = Nothing
		Me._NumSimu_Simc_W = Nothing
		Me._CodIns_Simc_W = Nothing
		Me._CodForn_Simc_W = Nothing
		Me._Condicao_Simc_W = Nothing
		Me._QtdeSimu_Simc_W = Nothing
		Me._Aprovado_Simc_W = Nothing
		Me._Preco_Simc_W = Nothing
		Me._Ipi_Simc_W = Nothing
		Me._ObraFisc_Simc_W = Nothing
		Me._Status_simc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Stores the entity whose Query receives aggregate parameters; the Aggregate property
		''' passes Me.
		''' </summary>
		Public sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

	Private _aggregateClause As AggregateClause = Nothing 
	''' <summary>
	''' One AggregateClause per entity, created on first access, so the cached parameters persist
	''' until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If Me._aggregateClause Is Nothing Then
				Me._aggregateClause = New AggregateClause(Me)
			End If
	
			Return Me._aggregateClause
		End Get
	End Property

#End Region	

#Region " Fields Collection Class "
	''' <summary>
	''' One Field auto-property per column, all Nothing until assigned; each name matches a constant
	''' in ColumnNames and the literal passed beside it to GetField.
	''' </summary>
	private class MyFields
		Public Property Empresa_Simc() As Field
		
		Public Property Obra_Simc() As Field
		
		Public Property Cotacao_simc() As Field
		
		Public Property NumSimu_Simc() As Field
		
		Public Property CodIns_Simc() As Field
		
		Public Property CodForn_Simc() As Field
		
		Public Property Condicao_Simc() As Field
		
		Public Property QtdeSimu_Simc() As Field
		
		Public Property Aprovado_Simc() As Field
		
		Public Property Preco_Simc() As Field
		
		Public Property Ipi_Simc() As Field
		
		Public Property ObraFisc_Simc() As Field
		
		Public Property Status_simc() As Field
		
	End Class
#End Region	

	''' <summary>
	''' Delegates unchanged to the base class; the Overloads AddNew further down takes an info
	''' object and may reuse an existing row instead.
	''' </summary>
	Public Overrides Sub AddNew()
	
		MyBase.AddNew()

	End Sub	

	''' <summary>
	''' Loads every row of the table with no parameters, since parameters stays Nothing; the Boolean
	''' result is whatever LoadFromSql returns.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing

		' QuerySource goes into this text without brackets, while LoadByPrimaryKey and the command
		' builders wrap it as [ItensSimuladosConf].
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row matching all seven key columns. The arguments come in alphabetical order, as
	''' in GetPrimaryKeyFields, while the parameters are added in ColumnNames order, so callers pass
	''' values by the signature, e.g. LoadByPrimaryKey(CodForn, CodIns, Condicao, Cotacao, Empresa,
	''' NumSimu, Obra).
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodForn_Simc as Int32, CodIns_Simc as String, Condicao_Simc as Byte, Cotacao_simc as Int32, Empresa_Simc as Int16, NumSimu_Simc as Int16, Obra_Simc as String) As Boolean
		' Keys of the dictionary are the Parameter objects from the Parameters class and values
		' are the arguments; CriaDeclaracaoParametros and LoadFromSql both read this same list.
		Dim listParameters As ListDictionary = New ListDictionary
		Dim wherePrimaryKeys As String = ""
		listParameters.Add(Parameters.Empresa_Simc, Empresa_Simc)
		listParameters.Add(Parameters.Obra_Simc, Obra_Simc)
		listParameters.Add(Parameters.Cotacao_simc, Cotacao_simc)
		listParameters.Add(Parameters.NumSimu_Simc, NumSimu_Simc)
		listParameters.Add(Parameters.CodIns_Simc, CodIns_Simc)
		listParameters.Add(Parameters.CodForn_Simc, CodForn_Simc)
		listParameters.Add(Parameters.Condicao_Simc, Condicao_Simc)

		' The SELECT is appended after the declaration text built from listParameters, so
		' declarations and query travel in one command text.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
			sql &= "SELECT * FROM [" + Me.QuerySource + "] WHERE "
		
		' The WHERE text comes entirely from the base class; this method adds no condition of its
		' own.
		wherePrimaryKeys = MyBase.GetWherePrimaryKey()
		sql &= wherePrimaryKeys 
		
		' The same list that produced the declarations supplies the values, so names in the text
		' and bound values come from one source.
		Return MyBase.LoadFromSql(sql, listParameters, CommandTypeEnum.adCmdText)
		
	End Function	

#Region " ColumnNames Class "	

	''' <summary>
	''' Column names as constants, used by the where and aggregate builders; the join tear-offs,
	''' GetInfoData, GetPrimaryKeyFields and the typed properties spell the same names as literals,
	''' so a renamed column must be changed in all those places.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
	
		Public Const Empresa_Simc As String = "Empresa_Simc"	
		Public Const Obra_Simc As String = "Obra_Simc"	
		Public Const Cotacao_simc As String = "Cotacao_simc"	
		Public Const NumSimu_Simc As String = "NumSimu_Simc"	
		Public Const CodIns_Simc As String = "CodIns_Simc"	
		Public Const CodForn_Simc As String = "CodForn_Simc"	
		Public Const Condicao_Simc As String = "Condicao_Simc"	
		Public Const QtdeSimu_Simc As String = "QtdeSimu_Simc"	
		Public Const Aprovado_Simc As String = "Aprovado_Simc"	
		Public Const Preco_Simc As String = "Preco_Simc"	
		Public Const Ipi_Simc As String = "Ipi_Simc"	
		Public Const ObraFisc_Simc As String = "ObraFisc_Simc"	
		Public Const Status_simc As String = "Status_simc"	

	End Class
#End Region	

#Region " ColumnNamesCOM Class (USED ONLY TO COM PLUS) "	

	''' <summary>
	''' In VB a Static local inside an instance method is kept per instance, so each entity builds
	''' its own names object on the first call and returns that object afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensSimuladosConfColumnNames
		Static objColumnNames As ItensSimuladosConfColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New ItensSimuladosConfColumnNames()
		End If
		Return objColumnNames
	End Function

	''' <summary>
	''' ComClass exposes these read-only names to COM callers; each returns the same text as the
	''' matching ColumnNames constant, so the two lists must be kept in step.
	''' </summary>
	<ComClass()> _
	Public Class ItensSimuladosConfColumnNames
	
		Public ReadOnly Property Empresa_Simc() As String 
			Get
				Return "Empresa_Simc"
			End Get
		End Property
		Public ReadOnly Property Obra_Simc() As String 
			Get
				Return "Obra_Simc"
			End Get
		End Property
		Public ReadOnly Property Cotacao_simc() As String 
			Get
				Return "Cotacao_simc"
			End Get
		End Property
		Public ReadOnly Property NumSimu_Simc() As String 
			Get
				Return "NumSimu_Simc"
			End Get
		End Property
		Public ReadOnly Property CodIns_Simc() As String 
			Get
				Return "CodIns_Simc"
			End Get
		End Property
		Public ReadOnly Property CodForn_Simc() As String 
			Get
				Return "CodForn_Simc"
			End Get
		End Property
		Public ReadOnly Property Condicao_Simc() As String 
			Get
				Return "Condicao_Simc"
			End Get
		End Property
		Public ReadOnly Property QtdeSimu_Simc() As String 
			Get
				Return "QtdeSimu_Simc"
			End Get
		End Property
		Public ReadOnly Property Aprovado_Simc() As String 
			Get
				Return "Aprovado_Simc"
			End Get
		End Property
		Public ReadOnly Property Preco_Simc() As String 
			Get
				Return "Preco_Simc"
			End Get
		End Property
		Public ReadOnly Property Ipi_Simc() As String 
			Get
				Return "Ipi_Simc"
			End Get
		End Property
		Public ReadOnly Property ObraFisc_Simc() As String 
			Get
				Return "ObraFisc_Simc"
			End Get
		End Property
		Public ReadOnly Property Status_simc() As String 
			Get
				Return "Status_simc"
			End Get
		End Property

	End Class
#End Region	

#Region " Parameters Class "
	''' <summary>
	''' Shared factories: each read creates a new ADODB parameter with its name, SQL type and size,
	''' so commands and where terms never share a Parameter object. VarChar columns get their length
	''' (5 or 10), and the fixed-size integer types get 0.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
	
		Public Shared ReadOnly Property Empresa_Simc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Simc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_Simc As UAUADODB.Parameter
			Get
				' Obra_Simc and ObraFisc_Simc are both VarChar of length 5; longer text does not
				' fit a parameter declared this way.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_Simc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Cotacao_simc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cotacao_simc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumSimu_Simc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSimu_Simc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodIns_Simc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodIns_Simc", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property CodForn_Simc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodForn_Simc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Condicao_Simc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Condicao_Simc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeSimu_Simc As UAUADODB.Parameter
			Get
				' QtdeSimu_Simc, Preco_Simc and Ipi_Simc are built through the DataTypeEnum
				' overload with the two extra arguments 18 and a Byte 6; the other parameters use
				' SqlDbType.
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeSimu_Simc", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Byte))
			End Get
		End Property

		Public Shared ReadOnly Property Aprovado_Simc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Aprovado_Simc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Preco_Simc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_Simc", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Byte))
			End Get
		End Property

		Public Shared ReadOnly Property Ipi_Simc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ipi_Simc", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Byte))
			End Get
		End Property

		Public Shared ReadOnly Property ObraFisc_Simc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraFisc_Simc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Status_simc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_simc", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region	

#Region " Join Clause "
	''' <summary>
	''' Wraps one JoinParameter taken from the Joins list. Unlike the where and aggregate clauses it
	''' holds no reference to the entity, only to the JoinParameter, and its conditions live in that
	''' parameter's JoinConditions dictionary keyed by column text.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the where tear-off, each read first looks the column up in JoinConditions and
		''' returns the existing condition, so repeated reads add no duplicate; a new condition is
		''' created only when the key is absent.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Empresa_Simc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Empresa_Simc") Then
						where = Me._clause.JoinConditions("Empresa_Simc")
					Else
						' The new condition gets the Equal operand, an empty third argument and
						' the table name as its last argument; the lookup above finds it later
						' only if AddJoinCondition stores it under the key "Empresa_Simc".
						where = New JoinCondition("Empresa_Simc", Parameters.Empresa_Simc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosConf")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Simc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Obra_Simc") Then
						where = Me._clause.JoinConditions("Obra_Simc")
					Else
						where = New JoinCondition("Obra_Simc", Parameters.Obra_Simc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosConf")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Cotacao_simc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Cotacao_simc") Then
						where = Me._clause.JoinConditions("Cotacao_simc")
					Else
						where = New JoinCondition("Cotacao_simc", Parameters.Cotacao_simc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosConf")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSimu_Simc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumSimu_Simc") Then
						where = Me._clause.JoinConditions("NumSimu_Simc")
					Else
						where = New JoinCondition("NumSimu_Simc", Parameters.NumSimu_Simc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosConf")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_Simc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodIns_Simc") Then
						where = Me._clause.JoinConditions("CodIns_Simc")
					Else
						' CodIns_Simc uses the VarChar parameter of length 10, the longest of the
						' string columns.
						where = New JoinCondition("CodIns_Simc", Parameters.CodIns_Simc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosConf")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_Simc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodForn_Simc") Then
						where = Me._clause.JoinConditions("CodForn_Simc")
					Else
						where = New JoinCondition("CodForn_Simc", Parameters.CodForn_Simc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosConf")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Condicao_Simc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Condicao_Simc") Then
						where = Me._clause.JoinConditions("Condicao_Simc")
					Else
						where = New JoinCondition("Condicao_Simc", Parameters.Condicao_Simc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosConf")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeSimu_Simc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("QtdeSimu_Simc") Then
						where = Me._clause.JoinConditions("QtdeSimu_Simc")
					Else
						where = New JoinCondition("QtdeSimu_Simc", Parameters.QtdeSimu_Simc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosConf")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Aprovado_Simc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Aprovado_Simc") Then
						where = Me._clause.JoinConditions("Aprovado_Simc")
					Else
						where = New JoinCondition("Aprovado_Simc", Parameters.Aprovado_Simc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosConf")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_Simc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Preco_Simc") Then
						where = Me._clause.JoinConditions("Preco_Simc")
					Else
						where = New JoinCondition("Preco_Simc", Parameters.Preco_Simc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosConf")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Ipi_Simc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Ipi_Simc") Then
						where = Me._clause.JoinConditions("Ipi_Simc")
					Else
						where = New JoinCondition("Ipi_Simc", Parameters.Ipi_Simc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosConf")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraFisc_Simc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ObraFisc_Simc") Then
						where = Me._clause.JoinConditions("ObraFisc_Simc")
					Else
						where = New JoinCondition("ObraFisc_Simc", Parameters.ObraFisc_Simc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosConf")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_simc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Status_simc") Then
						where = Me._clause.JoinConditions("Status_simc")
					Else
						where = New JoinCondition("Status_simc", Parameters.Status_simc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSimuladosConf")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The join parameter itself rather than the JoinClause; conditions are read from and
			''' added to it directly.
			''' </summary>
			Private _clause as JoinParameter
		End Class
#End Region	

		''' <summary>
		''' Caches on top of the tear-off's dictionary lookup; ClearJoinConditions empties both the
		''' cache and the dictionary.
		''' </summary>
		Public ReadOnly Property Empresa_Simc() As JoinCondition 
			Get
				If Me._Empresa_Simc_J Is Nothing Then
					Me._Empresa_Simc_J = TearOff.Empresa_Simc
				End If
				Return Me._Empresa_Simc_J
			End Get
		End Property

		Public ReadOnly Property Obra_Simc() As JoinCondition 
			Get
				If Me._Obra_Simc_J Is Nothing Then
					Me._Obra_Simc_J = TearOff.Obra_Simc
				End If
				Return Me._Obra_Simc_J
			End Get
		End Property

		Public ReadOnly Property Cotacao_simc() As JoinCondition 
			Get
				If Me._Cotacao_simc_J Is Nothing Then
					Me._Cotacao_simc_J = TearOff.Cotacao_simc
				End If
				Return Me._Cotacao_simc_J
			End Get
		End Property

		Public ReadOnly Property NumSimu_Simc() As JoinCondition 
			Get
				If Me._NumSimu_Simc_J Is Nothing Then
					Me._NumSimu_Simc_J = TearOff.NumSimu_Simc
				End If
				Return Me._NumSimu_Simc_J
			End Get
		End Property

		Public ReadOnly Property CodIns_Simc() As JoinCondition 
			Get
				If Me._CodIns_Simc_J Is Nothing Then
					Me._CodIns_Simc_J = TearOff.CodIns_Simc
				End If
				Return Me._CodIns_Simc_J
			End Get
		End Property

		Public ReadOnly Property CodForn_Simc() As JoinCondition 
			Get
				If Me._CodForn_Simc_J Is Nothing Then
					Me._CodForn_Simc_J = TearOff.CodForn_Simc
				End If
				Return Me._CodForn_Simc_J
			End Get
		End Property

		Public ReadOnly Property Condicao_Simc() As JoinCondition 
			Get
				If Me._Condicao_Simc_J Is Nothing Then
					Me._Condicao_Simc_J = TearOff.Condicao_Simc
				End If
				Return Me._Condicao_Simc_J
			End Get
		End Property

		Public ReadOnly Property QtdeSimu_Simc() As JoinCondition 
			Get
				If Me._QtdeSimu_Simc_J Is Nothing Then
					Me._QtdeSimu_Simc_J = TearOff.QtdeSimu_Simc
				End If
				Return Me._QtdeSimu_Simc_J
			End Get
		End Property

		Public ReadOnly Property Aprovado_Simc() As JoinCondition 
			Get
				If Me._Aprovado_Simc_J Is Nothing Then
					Me._Aprovado_Simc_J = TearOff.Aprovado_Simc
				End If
				Return Me._Aprovado_Simc_J
			End Get
		End Property

		Public ReadOnly Property Preco_Simc() As JoinCondition 
			Get
				If Me._Preco_Simc_J Is Nothing Then
					Me._Preco_Simc_J = TearOff.Preco_Simc
				End If
				Return Me._Preco_Simc_J
			End Get
		End Property

		Public ReadOnly Property Ipi_Simc() As JoinCondition 
			Get
				If Me._Ipi_Simc_J Is Nothing Then
					Me._Ipi_Simc_J = TearOff.Ipi_Simc
				End If
				Return Me._Ipi_Simc_J
			End Get
		End Property

		Public ReadOnly Property ObraFisc_Simc() As JoinCondition 
			Get
				If Me._ObraFisc_Simc_J Is Nothing Then
					Me._ObraFisc_Simc_J = TearOff.ObraFisc_Simc
				End If
				Return Me._ObraFisc_Simc_J
			End Get
		End Property

		Public ReadOnly Property Status_simc() As JoinCondition 
			Get
				If Me._Status_simc_J Is Nothing Then
					Me._Status_simc_J = TearOff.Status_simc
				End If
				Return Me._Status_simc_J
			End Get
		End Property


		''' <summary>
		''' Adds a column of the joined table to the result; ClearResultColumn removes all columns
		''' added this way.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)		
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)	
		End Sub	

		Public Sub ClearResultColumn()		
			Me._joinparameter.ClearResultColumnFromJoinedTable()			
		End Sub	
				
		''' <summary>
		''' Clears the dictionary first and then the cached conditions, so neither the tear-off
		''' lookup nor the properties can hand back a removed condition. Protected, so only
		''' subclasses of JoinClause can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()		
			Me._joinparameter.JoinConditions.Clear()			
			Me._Empresa_Simc_J = Nothing
			Me._Obra_Simc_J = Nothing
			Me._Cotacao_simc_J = Nothing
			Me._NumSimu_Simc_J = Nothing
			Me._CodIns_Simc_J = Nothing
			Me._CodForn_Simc_J = Nothing
			Me._Condicao_Simc_J = Nothing
			Me._QtdeSimu_Simc_J = Nothing
			Me._Aprovado_Simc_J = Nothing
			Me._Preco_Simc_J = Nothing
			Me._Ipi_Simc_J = Nothing
			Me._ObraFisc_Simc_J = Nothing
			Me._Status_simc_J = Nothing
		End Sub	
		
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim FromColumn as String
			Dim where As JoinCondition
			
			If FromJoinClause Is Nothing Then 
				' Strips the @ from the ADODB parameter name, so Parameters.Obra_Simc yields
				' Obra_Simc, the same key the tear-off property uses.
				FromColumn = ColumnParameter.Name.Replace("@", "") 
			Else
				FromColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"			
			End If
			
			If Me._joinparameter.JoinConditions.ContainsKey(FromColumn) Then
				where = Me._joinparameter.JoinConditions.Item(FromColumn)
			Else
				' The last argument is Nothing here, while the per-column tear-offs pass
				' "ItensSimuladosConf".
				where = New JoinCondition(FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			End If
			
			Return where			
		End Function
		
	
	
		''' <summary>
		''' JoinsProxy builds a new JoinClause on every lookup, so the cached conditions below
		''' belong to that wrapper only; the dictionary on the JoinParameter is what persists
		''' between lookups.
		''' </summary>
		Public Sub New(JParameter As JoinParameter)
			Me._joinparameter = JParameter	
		End Sub	
			
		''' <summary>
		''' Per-wrapper caches; Nothing means the column's condition has not been read through this
		''' JoinClause yet.
		''' </summary>
		Private _Empresa_Simc_J As JoinCondition = Nothing
		Private _Obra_Simc_J As JoinCondition = Nothing
		Private _Cotacao_simc_J As JoinCondition = Nothing
		Private _NumSimu_Simc_J As JoinCondition = Nothing
		Private _CodIns_Simc_J As JoinCondition = Nothing
		Private _CodForn_Simc_J As JoinCondition = Nothing
		Private _Condicao_Simc_J As JoinCondition = Nothing
		Private _QtdeSimu_Simc_J As JoinCondition = Nothing
		Private _Aprovado_Simc_J As JoinCondition = Nothing
		Private _Preco_Simc_J As JoinCondition = Nothing
		Private _Ipi_Simc_J As JoinCondition = Nothing
		Private _ObraFisc_Simc_J As JoinCondition = Nothing
		Private _Status_simc_J As JoinCondition = Nothing


		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' The tear-off gets the JoinParameter, not the JoinClause, because its lookups and
		''' additions go straight to JoinConditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
	End Class

	''' <summary>
	''' Join list indexed by the alias each join was added under; the indexer returns Nothing for an
	''' unknown alias instead of throwing.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter 

		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause on each read: Joins("A").Obra_Simc followed by another
					' Joins("A").Obra_Simc still resolves to one condition, through the dictionary
					' check rather than the JoinClause cache.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property	

	End Class	

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on first access and registered with the Query through SetJoins only at that moment;
	''' later reads return the same proxy.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
			
				MyBase.Query.SetJoins(Me._joins)
			End If

			Return Me._joins
		End Get
	End Property

	''' <summary>The tables ItensSimuladosConf is joined with, by the name each join is added under.</summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public NotInheritable Class Relations
		''' <summary>
		''' Passed as the alias to the Joins indexer; if no join was added under this name, the
		''' indexer returns Nothing.
		''' </summary>
		Public Const DiferencaICMSCotacao As String = "DiferencaICMSCotacao"
	End Class

#End Region	

#Region "ItensSimuladosConf_Validate"

	''' <summary>
	''' Runs only the not-null check; Throw without an argument rethrows the exception with its
	''' stack trace.
	''' </summary>
	Private Sub ValidaDados(objItensSimuladosConfInfo as ItensSimuladosConfInfo)

	Try

	ValidaDadosNotNull(objItensSimuladosConfInfo)

	Catch ex As Exception

		Throw

	End Try

	End Sub

	''' <summary>
	''' Called by both Delete overloads with the seven key values before anything is removed.
	''' </summary>
	Private sub ValidaDELETE(ByVal CodForn_Simc As Int32, ByVal CodIns_Simc As String, ByVal Condicao_Simc As Byte, ByVal Cotacao_simc As Int32, ByVal Empresa_Simc As Int16, ByVal NumSimu_Simc As Int16, ByVal Obra_Simc As String)

		

	end sub

	''' <summary>
	''' Collects every failing column before throwing, so one exception names all of them; with both
	''' Obra_Simc and CodIns_Simc set to Nothing, errors becomes "Obra_Simc,CodIns_Simc," including
	''' the trailing comma. Only these two columns are checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(objItensSimuladosConfInfo as ItensSimuladosConfInfo)

	Dim errors As String = ""

	Try

		'***  VALIDA COLUNA Obra_Simc  ***
		If objItensSimuladosConfInfo.Obra_Simc Is Nothing Then
			errors &= "Obra_Simc,"	
		End If

		'***  VALIDA COLUNA CodIns_Simc  ***
		If objItensSimuladosConfInfo.CodIns_Simc Is Nothing Then
			errors &= "CodIns_Simc,"	
		End If

		' An empty errors string means both checks passed; otherwise ExceptionValoresInvalidos
		' receives an empty first argument and the comma-separated column list second.
		If errors <> "" Then
				Throw New ExceptionValoresInvalidos("", errors) 
		End If

	Catch ex As Exception

		Throw

	End Try

	End Sub

#End Region 'ItensSimuladosConf_Validate

	''' <summary>
	''' Upserts into the loaded recordset. After validation, when rows are loaded it searches by key
	''' and adds a row only if the search ends at EOF, otherwise it overwrites the found row; with
	''' no rows loaded it always adds. For example, with 3 rows loaded and the key already among
	''' them, that row is updated and RowCount stays 3.
	''' </summary>
	Public Overloads Sub AddNew(objItensSimuladosConfInfo as ItensSimuladosConfInfo)
		Try
					
			ValidaDados(objItensSimuladosConfInfo)
			
			' FindByPrimaryKey moves the cursor, and the EOF test below then tells whether a
			' matching row exists.
			If (Me.RowCount <> 0) Then
				Me.FindByPrimaryKey(objItensSimuladosConfInfo) 
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Keys are copied unconditionally, so on an existing row they are rewritten with the
			' same values.
			Me.Empresa_Simc = objItensSimuladosConfInfo.Empresa_Simc
			Me.Obra_Simc = objItensSimuladosConfInfo.Obra_Simc
			Me.Cotacao_simc = objItensSimuladosConfInfo.Cotacao_simc
			Me.NumSimu_Simc = objItensSimuladosConfInfo.NumSimu_Simc
			Me.CodIns_Simc = objItensSimuladosConfInfo.CodIns_Simc
			Me.CodForn_Simc = objItensSimuladosConfInfo.CodForn_Simc
			Me.Condicao_Simc = objItensSimuladosConfInfo.Condicao_Simc
			' The null test uses column names from the info object's own ColumnNames(), so a null
			' in the info stays null in the row rather than being copied through the typed Double
			' property.
			If objItensSimuladosConfInfo.IsColumnNull(objItensSimuladosConfInfo.ColumnNames().QtdeSimu_Simc) Then
				Me.SetColumnNull(objItensSimuladosConfInfo.ColumnNames().QtdeSimu_Simc)
			Else
				Me.QtdeSimu_Simc = objItensSimuladosConfInfo.QtdeSimu_Simc
			End If
			If objItensSimuladosConfInfo.IsColumnNull(objItensSimuladosConfInfo.ColumnNames().Aprovado_Simc) Then
				Me.SetColumnNull(objItensSimuladosConfInfo.ColumnNames().Aprovado_Simc)
			Else
				Me.Aprovado_Simc = objItensSimuladosConfInfo.Aprovado_Simc
			End If
			If objItensSimuladosConfInfo.IsColumnNull(objItensSimuladosConfInfo.ColumnNames().Preco_Simc) Then
				Me.SetColumnNull(objItensSimuladosConfInfo.ColumnNames().Preco_Simc)
			Else
				Me.Preco_Simc = objItensSimuladosConfInfo.Preco_Simc
			End If
			If objItensSimuladosConfInfo.IsColumnNull(objItensSimuladosConfInfo.ColumnNames().Ipi_Simc) Then
				Me.SetColumnNull(objItensSimuladosConfInfo.ColumnNames().Ipi_Simc)
			Else
				Me.Ipi_Simc = objItensSimuladosConfInfo.Ipi_Simc
			End If
			If objItensSimuladosConfInfo.IsColumnNull(objItensSimuladosConfInfo.ColumnNames().ObraFisc_Simc) Then
				Me.SetColumnNull(objItensSimuladosConfInfo.ColumnNames().ObraFisc_Simc)
			Else
				Me.ObraFisc_Simc = objItensSimuladosConfInfo.ObraFisc_Simc
			End If
			' Status_simc is copied without a null branch, unlike the five columns above.
			Me.Status_simc = objItensSimuladosConfInfo.Status_simc
		
		Catch ex As Exception
			
				Throw
			
		End Try
	End Sub

	''' <summary>
	''' The base Insert receives the info object unchanged; this method adds only the validation
	''' step before it.
	''' </summary>
	Public Sub Insert(objItensSimuladosConfInfo as ItensSimuladosConfInfo)
		Try

			ValidaDados(objItensSimuladosConfInfo)

			MyBase.Insert(objItensSimuladosConfInfo)
		
		Catch ex As Exception
			
				Throw
			
		End Try
	End Sub

	''' <summary>
	''' Same shape as Insert: validation runs first, and a failure throws before the base Alter is
	''' reached.
	''' </summary>
	Public Sub Alter(objItensSimuladosConfInfo as ItensSimuladosConfInfo)
		Try
		
			ValidaDados(objItensSimuladosConfInfo)

			MyBase.Alter(objItensSimuladosConfInfo)

		Catch ex As Exception
			
				Throw
			
		End Try
	End Sub
	
	''' <summary>
	''' Copies the seven key arguments into a new info object and forwards to the info overload, so
	''' both paths share one deletion sequence; ValidaDELETE therefore runs twice for this overload.
	''' </summary>
	Public Sub Delete(CodForn_Simc as Int32, CodIns_Simc as String, Condicao_Simc as Byte, Cotacao_simc as Int32, Empresa_Simc as Int16, NumSimu_Simc as Int16, Obra_Simc as String)
		Try

			ValidaDELETE(CodForn_Simc, CodIns_Simc, Condicao_Simc, Cotacao_simc, Empresa_Simc, NumSimu_Simc, Obra_Simc)


			Dim obj As New ItensSimuladosConfInfo()
				obj.Empresa_Simc = Empresa_Simc
				obj.Obra_Simc = Obra_Simc
				obj.Cotacao_simc = Cotacao_simc
				obj.NumSimu_Simc = NumSimu_Simc
				obj.CodIns_Simc = CodIns_Simc
				obj.CodForn_Simc = CodForn_Simc
				obj.Condicao_Simc = Condicao_Simc
	
			Delete(obj)

		Catch ex As Exception
			
				Throw
			
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then mirrors the removal in the loaded recordset: saves
	''' filter and cursor, finds the row by key, deletes and accepts only that row, and restores
	''' them. With no rows loaded, only the base delete happens.
	''' </summary>
	Public Sub Delete(objItensSimuladosConfInfo as ItensSimuladosConfInfo )
		Dim obj As New ItensSimuladosConf()
		Try

			ValidaDELETE(objItensSimuladosConfInfo.CodForn_Simc, objItensSimuladosConfInfo.CodIns_Simc, objItensSimuladosConfInfo.Condicao_Simc, objItensSimuladosConfInfo.Cotacao_simc, objItensSimuladosConfInfo.Empresa_Simc, objItensSimuladosConfInfo.NumSimu_Simc, objItensSimuladosConfInfo.Obra_Simc)

			MyBase.Delete(objItensSimuladosConfInfo)

			If (Me.RowCount <> 0) Then
				'Armazena o filtro e posição do cursor
				Me.ArmazenarPosicaoEFiltro()

				' The search uses a new info object holding just the seven key values, so nothing
				' else from the caller's object affects the lookup.
				Dim objTemp As New ItensSimuladosConfInfo()
					objTemp.Empresa_Simc = objItensSimuladosConfInfo.Empresa_Simc
					objTemp.Obra_Simc = objItensSimuladosConfInfo.Obra_Simc
					objTemp.Cotacao_simc = objItensSimuladosConfInfo.Cotacao_simc
					objTemp.NumSimu_Simc = objItensSimuladosConfInfo.NumSimu_Simc
					objTemp.CodIns_Simc = objItensSimuladosConfInfo.CodIns_Simc
					objTemp.CodForn_Simc = objItensSimuladosConfInfo.CodForn_Simc
					objTemp.Condicao_Simc = objItensSimuladosConfInfo.Condicao_Simc
				' If the deleted row was never loaded, the search ends at EOF and the recordset is
				' left as it was.
				Me.FindByPrimaryKey(objTemp)

				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					'Como é excluido apenas 1 registro, o AcceptChanges e feito apenas no registro excluido para nao afetar outros registros em memória. 
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				'Restaura o filtro e posição do cursor
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			
				Throw
			
		End Try
	End Sub
	
	Public Function GetInfoData() As ItensSimuladosConfInfo
		Dim objInfo as New ItensSimuladosConfInfo
		
		' The body is skipped when there is no current row, that is, when the view is at BOF or
		' EOF. In that case the caller gets a new info object with nothing assigned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			' Keys and Status_simc are copied without a null check.
			objInfo.Empresa_Simc = Me.Empresa_Simc
			objInfo.Obra_Simc = Me.Obra_Simc
			objInfo.Cotacao_simc = Me.Cotacao_simc
			objInfo.NumSimu_Simc = Me.NumSimu_Simc
			objInfo.CodIns_Simc = Me.CodIns_Simc
			objInfo.CodForn_Simc = Me.CodForn_Simc
			objInfo.Condicao_Simc = Me.Condicao_Simc
			' Nullable columns are copied only when not null, leaving that info property
			' unassigned for a null column.
			If Not IsColumnNull("QtdeSimu_Simc") Then
				objInfo.QtdeSimu_Simc = Me.QtdeSimu_Simc
			End If
			If Not IsColumnNull("Aprovado_Simc") Then
				objInfo.Aprovado_Simc = Me.Aprovado_Simc
			End If
			If Not IsColumnNull("Preco_Simc") Then
				objInfo.Preco_Simc = Me.Preco_Simc
			End If
			If Not IsColumnNull("Ipi_Simc") Then
				objInfo.Ipi_Simc = Me.Ipi_Simc
			End If
			If Not IsColumnNull("ObraFisc_Simc") Then
				objInfo.ObraFisc_Simc = Me.ObraFisc_Simc
			End If
			objInfo.Status_simc = Me.Status_simc
		End If
		
		Return objInfo
	End Function

	''' <summary>
	''' Builds INSERT text from the thirteen parameters CreateParameters appends, in that order,
	''' with one ? per parameter, giving INSERT INTO [ItensSimuladosConf]
	''' ([Empresa_Simc],[Obra_Simc],...,[Status_simc]) VALUES (?,?,...,?) with thirteen
	''' placeholders.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = new CommandClass()
		Dim column As StringBuilder = new StringBuilder()
		Dim paramName As StringBuilder = new StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
 		Me.CreateParameters(cmd) 
 		
		For Each p As Parameter In cmd.Parameters
			column.Append("[")
			' The column name is the parameter name without its @, so the column list always
			' matches the parameter list.
			column.Append(p.Name.Replace("@", ""))
			column.Append("],")
			paramName.Append("?,")	
		Next

		' ToString(0, Length - 1) drops the trailing comma the loop left on each builder;
		' CreateParameters adds thirteen parameters, so neither builder is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, column.ToString(0, column.Length - 1), paramName.ToString(0, paramName.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Same thirteen parameters as the insert; the SQL text comes from the base GetSQLUpdate, which
	''' receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate( cmd.Parameters )
		
		Return cmd
	End Function

	''' <summary>
	''' Appends only the seven key parameters, in the same order LoadByPrimaryKey adds them, then
	''' builds declarations from the command and appends DELETE with the base key WHERE text, the
	''' same way LoadByPrimaryKey builds its SELECT.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sbParameters As StringBuilder = new StringBuilder()
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
	
		cmd.Parameters.Append(Parameters.Empresa_Simc)
		cmd.Parameters.Append(Parameters.Obra_Simc)
		cmd.Parameters.Append(Parameters.Cotacao_simc)
		cmd.Parameters.Append(Parameters.NumSimu_Simc)
		cmd.Parameters.Append(Parameters.CodIns_Simc)
		cmd.Parameters.Append(Parameters.CodForn_Simc)
		cmd.Parameters.Append(Parameters.Condicao_Simc)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' &= keeps the declaration text in front of the DELETE in one command text.
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		
		Return cmd
	End Function

	''' <summary>
	''' This order fixes both the column order of the INSERT and the position of each ?, so values
	''' bound to the command follow it: the seven keys first, then QtdeSimu_Simc through
	''' Status_simc.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
	
		cmd.Parameters.Append(Parameters.Empresa_Simc)
		cmd.Parameters.Append(Parameters.Obra_Simc)
		cmd.Parameters.Append(Parameters.Cotacao_simc)
		cmd.Parameters.Append(Parameters.NumSimu_Simc)
		cmd.Parameters.Append(Parameters.CodIns_Simc)
		cmd.Parameters.Append(Parameters.CodForn_Simc)
		cmd.Parameters.Append(Parameters.Condicao_Simc)
		cmd.Parameters.Append(Parameters.QtdeSimu_Simc)
		cmd.Parameters.Append(Parameters.Aprovado_Simc)
		cmd.Parameters.Append(Parameters.Preco_Simc)
		cmd.Parameters.Append(Parameters.Ipi_Simc)
		cmd.Parameters.Append(Parameters.ObraFisc_Simc)
		cmd.Parameters.Append(Parameters.Status_simc)

	End Sub

	''' <summary>
	''' Seven key columns in alphabetical order, the same order in which LoadByPrimaryKey and Delete
	''' take their arguments; overridden for the base class to read.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodForn_Simc", "CodIns_Simc", "Condicao_Simc", "Cotacao_simc", "Empresa_Simc", "NumSimu_Simc", "Obra_Simc"}
	End Function	

	Public Sub Item(Index As Integer)
		' An Index at or past RowCount steps RowCount - 1 times, which leaves the cursor on the
		' last row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With RowCount 0 the range 0 To -2 is empty, so only Rewind runs.
			For i As Integer = 0 To ((Me.RowCount - 2))
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Zero or any negative Index lands on the first row.
			Me.Rewind()
		Else
			' Otherwise rewind and step Index times: Index 3 moves three times and leaves the
			' cursor on the fourth row, so Index counts from zero.
			Me.Rewind()
			For i As Integer = 0 To ((Index - 1))
				Me.MoveNext()
			Next
		End If
		
	End Sub
			
	''' <summary>
	''' Reads and writes the current row through the base typed accessors; GetField resolves the
	''' Field from the cached slot and the column name.
	''' </summary>
	Public Overridable Property Empresa_Simc As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Simc, "Empresa_Simc"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Simc, "Empresa_Simc"), value)
		End Set
	End Property
	
	Public Overridable Property Obra_Simc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_Simc, "Obra_Simc"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Obra_Simc, "Obra_Simc"), value)
		End Set
	End Property
	
	Public Overridable Property Cotacao_simc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cotacao_simc, "Cotacao_simc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Cotacao_simc, "Cotacao_simc"), value)
		End Set
	End Property
	
	Public Overridable Property NumSimu_Simc As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumSimu_Simc, "NumSimu_Simc"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.NumSimu_Simc, "NumSimu_Simc"), value)
		End Set
	End Property
	
	Public Overridable Property CodIns_Simc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodIns_Simc, "CodIns_Simc"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodIns_Simc, "CodIns_Simc"), value)
		End Set
	End Property
	
	Public Overridable Property CodForn_Simc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_Simc, "CodForn_Simc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodForn_Simc, "CodForn_Simc"), value)
		End Set
	End Property
	
	Public Overridable Property Condicao_Simc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Condicao_Simc, "Condicao_Simc"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Condicao_Simc, "Condicao_Simc"), value)
		End Set
	End Property
	
	''' <summary>
	''' QtdeSimu_Simc, Preco_Simc and Ipi_Simc go through GetDouble and SetDouble, matching the
	''' double parameters built for them.
	''' </summary>
	Public Overridable Property QtdeSimu_Simc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeSimu_Simc, "QtdeSimu_Simc"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.QtdeSimu_Simc, "QtdeSimu_Simc"), value)
		End Set
	End Property
	
	Public Overridable Property Aprovado_Simc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Aprovado_Simc, "Aprovado_Simc"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Aprovado_Simc, "Aprovado_Simc"), value)
		End Set
	End Property
	
	Public Overridable Property Preco_Simc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Preco_Simc, "Preco_Simc"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.Preco_Simc, "Preco_Simc"), value)
		End Set
	End Property
	
	Public Overridable Property Ipi_Simc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Ipi_Simc, "Ipi_Simc"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.Ipi_Simc, "Ipi_Simc"), value)
		End Set
	End Property
	
	Public Overridable Property ObraFisc_Simc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraFisc_Simc, "ObraFisc_Simc"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ObraFisc_Simc, "ObraFisc_Simc"), value)
		End Set
	End Property
	
	Public Overridable Property Status_simc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Status_simc, "Status_simc"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Status_simc, "Status_simc"), value)
		End Set
	End Property

	''' <summary>
	''' String view of the column: a null reads as String.Empty, and assigning String.Empty writes
	''' null instead of converting. For example, s_Empresa_Simc = "" sets null, while "12" is
	''' converted by SetShortAsString and stored through Empresa_Simc.
	''' </summary>
	Public Overridable Property s_Empresa_Simc As String

		Get
			If Me.IsColumnNull("Empresa_Simc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Simc, "Empresa_Simc"))
			End If
		End Get
		Set
			' Only the exact empty string maps to null; any other text, spaces included, goes to
			' the converter.
			If String.Empty = value Then 
				 Me.SetColumnNull("Empresa_Simc")
			Else
 
				Me.Empresa_Simc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Obra_Simc As String

		Get
			If Me.IsColumnNull("Obra_Simc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Simc, "Obra_Simc"))
			End If
		End Get
		Set
			If String.Empty = value Then 
				 Me.SetColumnNull("Obra_Simc")
			Else
 
				' For a string column, assigning "" stores null rather than an empty string, so an
				' empty value cannot be written through this property.
				Me.Obra_Simc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Cotacao_simc As String

		Get
			If Me.IsColumnNull("Cotacao_simc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cotacao_simc, "Cotacao_simc"))
			End If
		End Get
		Set
			If String.Empty = value Then 
				 Me.SetColumnNull("Cotacao_simc")
			Else
 
				Me.Cotacao_simc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumSimu_Simc As String

		Get
			If Me.IsColumnNull("NumSimu_Simc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumSimu_Simc, "NumSimu_Simc"))
			End If
		End Get
		Set
			If String.Empty = value Then 
				 Me.SetColumnNull("NumSimu_Simc")
			Else
 
				Me.NumSimu_Simc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodIns_Simc As String

		Get
			If Me.IsColumnNull("CodIns_Simc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_Simc, "CodIns_Simc"))
			End If
		End Get
		Set
			If String.Empty = value Then 
				 Me.SetColumnNull("CodIns_Simc")
			Else
 
				Me.CodIns_Simc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodForn_Simc As String

		Get
			If Me.IsColumnNull("CodForn_Simc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_Simc, "CodForn_Simc"))
			End If
		End Get
		Set
			If String.Empty = value Then 
				 Me.SetColumnNull("CodForn_Simc")
			Else
 
				Me.CodForn_Simc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Condicao_Simc As String

		Get
			If Me.IsColumnNull("Condicao_Simc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Condicao_Simc, "Condicao_Simc"))
			End If
		End Get
		Set
			If String.Empty = value Then 
				 Me.SetColumnNull("Condicao_Simc")
			Else
 
				Me.Condicao_Simc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_QtdeSimu_Simc As String

		Get
			If Me.IsColumnNull("QtdeSimu_Simc") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeSimu_Simc, "QtdeSimu_Simc"))
			End If
		End Get
		Set
			If String.Empty = value Then 
				 Me.SetColumnNull("QtdeSimu_Simc")
			Else
 
				' The text is converted by SetDoubleAsString and stored through the typed
				' QtdeSimu_Simc setter.
				Me.QtdeSimu_Simc = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Aprovado_Simc As String

		Get
			If Me.IsColumnNull("Aprovado_Simc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Aprovado_Simc, "Aprovado_Simc"))
			End If
		End Get
		Set
			If String.Empty = value Then 
				 Me.SetColumnNull("Aprovado_Simc")
			Else
 
				Me.Aprovado_Simc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Preco_Simc As String

		Get
			If Me.IsColumnNull("Preco_Simc") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_Simc, "Preco_Simc"))
			End If
		End Get
		Set
			If String.Empty = value Then 
				 Me.SetColumnNull("Preco_Simc")
			Else
 
				Me.Preco_Simc = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Ipi_Simc As String

		Get
			If Me.IsColumnNull("Ipi_Simc") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Ipi_Simc, "Ipi_Simc"))
			End If
		End Get
		Set
			If String.Empty = value Then 
				 Me.SetColumnNull("Ipi_Simc")
			Else
 
				Me.Ipi_Simc = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ObraFisc_Simc As String

		Get
			If Me.IsColumnNull("ObraFisc_Simc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraFisc_Simc, "ObraFisc_Simc"))
			End If
		End Get
		Set
			If String.Empty = value Then 
				 Me.SetColumnNull("ObraFisc_Simc")
			Else
 
				Me.ObraFisc_Simc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Status_simc As String

		Get
			If Me.IsColumnNull("Status_simc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_simc, "Status_simc"))
			End If
		End Get
		Set
			If String.Empty = value Then 
				 Me.SetColumnNull("Status_simc")
			Else
 
				' The text is converted by SetByteAsString and stored through the typed
				' Status_simc setter; an empty string takes the null branch above instead.
				Me.Status_simc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


End Class
#End Region	
