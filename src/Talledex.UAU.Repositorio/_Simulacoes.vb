' Maps the Simulacoes table onto a typed entity built on SqlClientEntity. Typed and string
' properties read and write column values through GetField, and nested clause classes build where,
' aggregate and join conditions on the entity's Query. Insert and update commands share the 15
' parameters from CreateParameters, whose names, minus "@", serve as column names. Delete and
' LoadByPrimaryKey use only the three key parameters, in the order Empresa_sml, NumCot_sml,
' Numero_Sml. The where and aggregate clauses cache the first condition torn off per column, and
' their Reset methods clear that cache and the query together. AddNew, Insert and Alter taking a
' SimulacoesInfo validate first, and GetInfoData copies the current row back into a
' SimulacoesInfo.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Typed data-access base for the Simulacoes table. It provides column properties, where, aggregate
''' and join builders, and insert, update and delete commands built from Parameters. The primary key
''' is Empresa_sml, NumCot_sml, Numero_Sml.
''' </summary>
Public MustInherit Class _Simulacoes
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' VB runs the base constructor before this body, so QuerySource is set only after
	''' SqlClientEntity's own construction has finished.
	''' </summary>
	Public Sub New()
		' QuerySource is the table name placed into the INSERT, DELETE and SELECT text below, so
		' it must match the table exactly.
		Me.QuerySource = "Simulacoes"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Tied to one entity and exposing one cached WhereParameter per column. The cache fields and
	''' the query's where list have to stay in step, which is why WhereClauseReset works on both.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

#Region "TearOff's class"

		''' <summary>
		''' Every read of a property here builds a new WhereParameter with an Equal operand and
		''' registers it with the query. Reading the same property twice therefore adds two
		''' conditions on that column. Use these directly when one column needs more than one
		''' condition; the WhereClause properties cache the first one.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter
						
			''' <summary>
			''' Keeps the owning WhereClause so that every getter can reach its private _entity and
			''' register on that entity's Query, which a nested class is allowed to read.
			''' </summary>
			Public Sub New(ByVal clause as WhereClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Empresa_sml() As Talledex.UAU.DAL.WhereParameter
				Get
					' The column name comes from ColumnNames and the parameter from Parameters.
					' Both spell the same column, with "@" only on the parameter, so a renamed
					' column has to be changed in both places.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_sml, Parameters.Empresa_sml, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property adds
					' the condition to the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller receives the object that was just registered, and the WhereClause
					' getters keep it so that later reads return it again.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern as Empresa_sml. Numero_Sml is the third key column and, like
			''' Empresa_sml, uses a SmallInt parameter.
			''' </summary>
			Public ReadOnly Property Numero_Sml() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_Sml, Parameters.Numero_Sml, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumCot_sml is the second key column and the only key column with an Int parameter.
			''' The other two key columns are SmallInt.
			''' </summary>
			Public ReadOnly Property NumCot_sml() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCot_sml, Parameters.NumCot_sml, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumCond_Sml has a TinyInt parameter, so a value compared here has to fit a Byte, 0
			''' to 255.
			''' </summary>
			Public ReadOnly Property NumCond_Sml() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCond_Sml, Parameters.NumCond_Sml, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equal against an adDouble parameter matches only stored values that are exactly
			''' equal, so values differing in their last digits do not match.
			''' </summary>
			Public ReadOnly Property ValorTot_Sml() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTot_Sml, Parameters.ValorTot_Sml, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' On a DateTime column, Equal matches only rows whose stored value is identical, time
			''' part included, not every row on the same day.
			''' </summary>
			Public ReadOnly Property Data_Sml() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_Sml, Parameters.Data_Sml, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The parameter behind this condition is a VarChar of size 8, the only sized parameter
			''' in Parameters.
			''' </summary>
			Public ReadOnly Property Usr_Sml() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Usr_Sml, Parameters.Usr_Sml, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like ValorTot_Sml, this is an exact Equal test on a Double column.
			''' </summary>
			Public ReadOnly Property IpiTotal_Sml() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IpiTotal_Sml, Parameters.IpiTotal_Sml, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desconto_Sml() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Desconto_Sml, Parameters.Desconto_Sml, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Aprovada_Sml is one of the TinyInt columns, so the value compared is a Byte.
			''' </summary>
			Public ReadOnly Property Aprovada_Sml() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Aprovada_Sml, Parameters.Aprovada_Sml, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Frete_Sml() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Frete_Sml, Parameters.Frete_Sml, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' TinyInt parameter, like NumCond_Sml, Aprovada_Sml, Frete_Sml and Origem_sml.
			''' </summary>
			Public ReadOnly Property Anexos_sml() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_sml, Parameters.Anexos_sml, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumCotG_sml has an Int parameter, as do NumCot_sml and NumSmlG_sml.
			''' </summary>
			Public ReadOnly Property NumCotG_sml() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCotG_sml, Parameters.NumCotG_sml, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_sml() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_sml, Parameters.Origem_sml, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The last of the 15 columns. A new column's tear-off goes after it and also needs a
			''' cache field, a cached property and a line in WhereClauseReset.
			''' </summary>
			Public ReadOnly Property NumSmlG_sml() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSmlG_sml, Parameters.NumSmlG_sml, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor. Every getter goes through it to the entity's Query and
			''' QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read tears off and registers one WhereParameter. Later reads return that same
		''' object instead of adding another condition.
		''' </summary>
		Public ReadOnly Property Empresa_sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				' The Is Nothing test is all that prevents a second registration. After
				' WhereClauseReset sets the field back to Nothing, the next read registers a new
				' condition.
				If _Empresa_sml_W Is Nothing Then
					_Empresa_sml_W = TearOff.Empresa_sml
				End If
				Return _Empresa_sml_W
			End Get
		End Property

		''' <summary>
		''' Cached the same way as Empresa_sml. The first read goes through TearOff and registers
		''' the condition.
		''' </summary>
		Public ReadOnly Property Numero_Sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Numero_Sml_W Is Nothing Then
					_Numero_Sml_W = TearOff.Numero_Sml
				End If
				Return _Numero_Sml_W
			End Get
		End Property

		Public ReadOnly Property NumCot_sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCot_sml_W Is Nothing Then
					_NumCot_sml_W = TearOff.NumCot_sml
				End If
				Return _NumCot_sml_W
			End Get
		End Property

		Public ReadOnly Property NumCond_Sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCond_Sml_W Is Nothing Then
					_NumCond_Sml_W = TearOff.NumCond_Sml
				End If
				Return _NumCond_Sml_W
			End Get
		End Property

		''' <summary>
		''' One registration per column per cache lifetime. Use TearOff.ValorTot_Sml directly for a
		''' second condition on this column, such as a range.
		''' </summary>
		Public ReadOnly Property ValorTot_Sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValorTot_Sml_W Is Nothing Then
					_ValorTot_Sml_W = TearOff.ValorTot_Sml
				End If
				Return _ValorTot_Sml_W
			End Get
		End Property

		Public ReadOnly Property Data_Sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Data_Sml_W Is Nothing Then
					_Data_Sml_W = TearOff.Data_Sml
				End If
				Return _Data_Sml_W
			End Get
		End Property

		''' <summary>
		''' Cached like the others. Because a read registers the condition, even a read that only
		''' inspects the property adds Usr_Sml to the query.
		''' </summary>
		Public ReadOnly Property Usr_Sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Usr_Sml_W Is Nothing Then
					_Usr_Sml_W = TearOff.Usr_Sml
				End If
				Return _Usr_Sml_W
			End Get
		End Property

		Public ReadOnly Property IpiTotal_Sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _IpiTotal_Sml_W Is Nothing Then
					_IpiTotal_Sml_W = TearOff.IpiTotal_Sml
				End If
				Return _IpiTotal_Sml_W
			End Get
		End Property

		Public ReadOnly Property Desconto_Sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Desconto_Sml_W Is Nothing Then
					_Desconto_Sml_W = TearOff.Desconto_Sml
				End If
				Return _Desconto_Sml_W
			End Get
		End Property

		Public ReadOnly Property Aprovada_Sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Aprovada_Sml_W Is Nothing Then
					_Aprovada_Sml_W = TearOff.Aprovada_Sml
				End If
				Return _Aprovada_Sml_W
			End Get
		End Property

		Public ReadOnly Property Frete_Sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Frete_Sml_W Is Nothing Then
					_Frete_Sml_W = TearOff.Frete_Sml
				End If
				Return _Frete_Sml_W
			End Get
		End Property

		Public ReadOnly Property Anexos_sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Anexos_sml_W Is Nothing Then
					_Anexos_sml_W = TearOff.Anexos_sml
				End If
				Return _Anexos_sml_W
			End Get
		End Property

		Public ReadOnly Property NumCotG_sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCotG_sml_W Is Nothing Then
					_NumCotG_sml_W = TearOff.NumCotG_sml
				End If
				Return _NumCotG_sml_W
			End Get
		End Property

		Public ReadOnly Property Origem_sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Origem_sml_W Is Nothing Then
					_Origem_sml_W = TearOff.Origem_sml
				End If
				Return _Origem_sml_W
			End Get
		End Property

		''' <summary>
		''' The last cached property. Its field is _NumSmlG_sml_W, cleared with the rest in
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property NumSmlG_sml() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumSmlG_sml_W Is Nothing Then
					_NumSmlG_sml_W = TearOff.NumSmlG_sml
				End If
				Return _NumSmlG_sml_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, all Nothing until the matching property is first read.
		''' </summary>
		Private _Empresa_sml_W As WhereParameter = Nothing
		Private _Numero_Sml_W As WhereParameter = Nothing
		Private _NumCot_sml_W As WhereParameter = Nothing
		Private _NumCond_Sml_W As WhereParameter = Nothing
		Private _ValorTot_Sml_W As WhereParameter = Nothing
		Private _Data_Sml_W As WhereParameter = Nothing
		Private _Usr_Sml_W As WhereParameter = Nothing
		Private _IpiTotal_Sml_W As WhereParameter = Nothing
		Private _Desconto_Sml_W As WhereParameter = Nothing
		Private _Aprovada_Sml_W As WhereParameter = Nothing
		Private _Frete_Sml_W As WhereParameter = Nothing
		Private _Anexos_sml_W As WhereParameter = Nothing
		Private _NumCotG_sml_W As WhereParameter = Nothing
		Private _Origem_sml_W As WhereParameter = Nothing
		Private _NumSmlG_sml_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes them from the query together. Clearing only the
		''' cache would leave old conditions in the query. Flushing only the query would leave
		''' cached objects that later reads return without registering them again.
		''' </summary>
		Public Sub WhereClauseReset()

			' Each slot goes back to Nothing so that the next property read passes through TearOff
			' and registers the column again.
			_Empresa_sml_W = Nothing
			_Numero_Sml_W = Nothing
			_NumCot_sml_W = Nothing
			_NumCond_Sml_W = Nothing
			_ValorTot_Sml_W = Nothing
			_Data_Sml_W = Nothing
			_Usr_Sml_W = Nothing
			_IpiTotal_Sml_W = Nothing
			_Desconto_Sml_W = Nothing
			_Aprovada_Sml_W = Nothing
			_Frete_Sml_W = Nothing
			_Anexos_sml_W = Nothing
			_NumCotG_sml_W = Nothing
			_Origem_sml_W = Nothing
			_NumSmlG_sml_W = Nothing
				' The flush runs after the slots are cleared. Neither step reads the other, so
				' their order does not change the result.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every condition. Where passes Me, so conditions land on
		''' the owning _Simulacoes.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter = Nothing
		''' <summary>
		''' Created once per WhereClause and reused afterwards.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' A single tear-off per clause. Its getters hold no state of their own, so sharing
				' it changes nothing between reads.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

	''' <summary>
	''' One Field slot per column for this entity. Every typed property passes its slot from here
	''' into GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()
		
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' One WhereClause per entity, created on first read. Its cached parameters last as long as the
	''' entity unless WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			' Created lazily, so an entity that never filters never allocates a WhereClause.
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(me)
			End If
	
			Return _whereClause
		End Get
	End Property
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause, but registers AggregateParameter objects through
	''' AddAggregateParameter and clears them with FlushAggregateParameters.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause
	
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates and registers a new AggregateParameter, so repeated reads add the
		''' column to the aggregate list again. The AggregateClause properties cache the first one.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning AggregateClause so that the getters can reach its private _entity.
			''' </summary>
			Public Sub New(ByVal clause as AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Empresa_sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					' An aggregate parameter pairs the column name with its Parameters entry.
					' Unlike the where tear-offs, no operand is supplied.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_sml, Parameters.Empresa_sml)
					' Unlike AddWhereParemeter, this call passes no table name, only the parameter
					' itself.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Numero_Sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_Sml, Parameters.Numero_Sml)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCot_sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_sml, Parameters.NumCot_sml)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCond_Sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCond_Sml, Parameters.NumCond_Sml)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTot_Sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Each read adds ValorTot_Sml to the aggregate list again. Reading it twice
					' gives two aggregate entries for the same column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTot_Sml, Parameters.ValorTot_Sml)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_Sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_Sml, Parameters.Data_Sml)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usr_Sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usr_Sml, Parameters.Usr_Sml)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IpiTotal_Sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IpiTotal_Sml, Parameters.IpiTotal_Sml)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desconto_Sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desconto_Sml, Parameters.Desconto_Sml)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Aprovada_Sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Aprovada_Sml, Parameters.Aprovada_Sml)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Frete_Sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Frete_Sml, Parameters.Frete_Sml)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_sml, Parameters.Anexos_sml)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCotG_sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCotG_sml, Parameters.NumCotG_sml)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_sml, Parameters.Origem_sml)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSmlG_sml() As Talledex.UAU.DAL.AggregateParameter
				Get
					' The last aggregate tear-off. A new column needs one here as well as a cached
					' property, a field and a reset line.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSmlG_sml, Parameters.NumSmlG_sml)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor and used by every getter to reach the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers the aggregate parameter; later reads return the same object.
		''' </summary>
		Public ReadOnly Property Empresa_sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				' Registers only on the first read. AggregateClauseReset clears this slot so that
				' the next read registers again.
				If _Empresa_sml_W Is Nothing Then
					_Empresa_sml_W = TearOff.Empresa_sml
				End If
				Return _Empresa_sml_W
			End Get
		End Property

		Public ReadOnly Property Numero_Sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Numero_Sml_W Is Nothing Then
					_Numero_Sml_W = TearOff.Numero_Sml
				End If
				Return _Numero_Sml_W
			End Get
		End Property

		Public ReadOnly Property NumCot_sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumCot_sml_W Is Nothing Then
					_NumCot_sml_W = TearOff.NumCot_sml
				End If
				Return _NumCot_sml_W
			End Get
		End Property

		Public ReadOnly Property NumCond_Sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumCond_Sml_W Is Nothing Then
					_NumCond_Sml_W = TearOff.NumCond_Sml
				End If
				Return _NumCond_Sml_W
			End Get
		End Property

		Public ReadOnly Property ValorTot_Sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ValorTot_Sml_W Is Nothing Then
					_ValorTot_Sml_W = TearOff.ValorTot_Sml
				End If
				Return _ValorTot_Sml_W
			End Get
		End Property

		Public ReadOnly Property Data_Sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Data_Sml_W Is Nothing Then
					_Data_Sml_W = TearOff.Data_Sml
				End If
				Return _Data_Sml_W
			End Get
		End Property

		Public ReadOnly Property Usr_Sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Usr_Sml_W Is Nothing Then
					_Usr_Sml_W = TearOff.Usr_Sml
				End If
				Return _Usr_Sml_W
			End Get
		End Property

		Public ReadOnly Property IpiTotal_Sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _IpiTotal_Sml_W Is Nothing Then
					_IpiTotal_Sml_W = TearOff.IpiTotal_Sml
				End If
				Return _IpiTotal_Sml_W
			End Get
		End Property

		Public ReadOnly Property Desconto_Sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Desconto_Sml_W Is Nothing Then
					_Desconto_Sml_W = TearOff.Desconto_Sml
				End If
				Return _Desconto_Sml_W
			End Get
		End Property

		Public ReadOnly Property Aprovada_Sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Aprovada_Sml_W Is Nothing Then
					_Aprovada_Sml_W = TearOff.Aprovada_Sml
				End If
				Return _Aprovada_Sml_W
			End Get
		End Property

		Public ReadOnly Property Frete_Sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Frete_Sml_W Is Nothing Then
					_Frete_Sml_W = TearOff.Frete_Sml
				End If
				Return _Frete_Sml_W
			End Get
		End Property

		Public ReadOnly Property Anexos_sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Anexos_sml_W Is Nothing Then
					_Anexos_sml_W = TearOff.Anexos_sml
				End If
				Return _Anexos_sml_W
			End Get
		End Property

		Public ReadOnly Property NumCotG_sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumCotG_sml_W Is Nothing Then
					_NumCotG_sml_W = TearOff.NumCotG_sml
				End If
				Return _NumCotG_sml_W
			End Get
		End Property

		Public ReadOnly Property Origem_sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Origem_sml_W Is Nothing Then
					_Origem_sml_W = TearOff.Origem_sml
				End If
				Return _Origem_sml_W
			End Get
		End Property

		Public ReadOnly Property NumSmlG_sml() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumSmlG_sml_W Is Nothing Then
					_NumSmlG_sml_W = TearOff.NumSmlG_sml
				End If
				Return _NumSmlG_sml_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the aggregate parameters. They are independent of the WhereClause slots
		''' of the same names.
		''' </summary>
		Private _Empresa_sml_W As AggregateParameter = Nothing
		Private _Numero_Sml_W As AggregateParameter = Nothing
		Private _NumCot_sml_W As AggregateParameter = Nothing
		Private _NumCond_Sml_W As AggregateParameter = Nothing
		Private _ValorTot_Sml_W As AggregateParameter = Nothing
		Private _Data_Sml_W As AggregateParameter = Nothing
		Private _Usr_Sml_W As AggregateParameter = Nothing
		Private _IpiTotal_Sml_W As AggregateParameter = Nothing
		Private _Desconto_Sml_W As AggregateParameter = Nothing
		Private _Aprovada_Sml_W As AggregateParameter = Nothing
		Private _Frete_Sml_W As AggregateParameter = Nothing
		Private _Anexos_sml_W As AggregateParameter = Nothing
		Private _NumCotG_sml_W As AggregateParameter = Nothing
		Private _Origem_sml_W As AggregateParameter = Nothing
		Private _NumSmlG_sml_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the query's aggregate parameters together, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Same order as WhereClauseReset: cache slots first, then the flush of the query's
		' aggregate list.
		_Empresa_sml_W = Nothing
		_Numero_Sml_W = Nothing
		_NumCot_sml_W = Nothing
		_NumCond_Sml_W = Nothing
		_ValorTot_Sml_W = Nothing
		_Data_Sml_W = Nothing
		_Usr_Sml_W = Nothing
		_IpiTotal_Sml_W = Nothing
		_Desconto_Sml_W = Nothing
		_Aprovada_Sml_W = Nothing
		_Frete_Sml_W = Nothing
		_Anexos_sml_W = Nothing
		_NumCotG_sml_W = Nothing
		_Origem_sml_W = Nothing
		_NumSmlG_sml_W = Nothing
			' Removes the aggregate parameters from the query. Without it, the next load would
			' still use the old aggregate list.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' The entity passed by Aggregate, always the owning _Simulacoes.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' One tear-off per AggregateClause, created on first use.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class
	''' <summary>
	''' Stays Nothing until Aggregate is first read.
	''' </summary>
	Private _aggregateClause as AggregateClause = Nothing
	''' <summary>
	''' Created once per entity on first read.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			' Lazy creation. Passing Me ties the clause to this entity's Query.
			If ( _aggregateClause Is Nothing ) Then
				_aggregateClause = New AggregateClause(me)
			End If
			
			Return _aggregateClause
		End Get
	End Property
#End Region	

	''' <summary>
	''' Builds a positional INSERT. CreateParameters fills the command, and one loop then derives
	''' both the column list and the "?" list from those parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		' A new command per call, so each insert starts with an empty parameter collection before
		' CreateParameters runs.
		Dim cmd As Command = New Command()
		Dim names As StringBuilder = new StringBuilder()
		Dim values As StringBuilder = new StringBuilder()
	
		' adCmdText because the text is an INSERT statement, not a stored procedure name.
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
	
		Dim p As Parameter = Nothing
    	' The loop walks cmd.Parameters in append order, so the INSERT column order is exactly the
    	' order used in CreateParameters.
    	For Each p In cmd.Parameters
    		names.Append("[")
			' The column name is the parameter name without "@", e.g. "@Usr_Sml" becomes
			' [Usr_Sml]. Every name in Parameters must therefore equal its column name apart from
			' the "@".
			names.Append( p.Name.Replace("@", ""))
			' The brackets quote each column name as an identifier. The trailing comma on the last
			' name is removed when the text is assembled.
			names.Append("],")
			' "?" is ADO's positional placeholder. Values bind by position to the parameters in
			' cmd.Parameters, not by name.
			values.Append("?,")
		Next

		' The column list and the "?" placeholders are built in the same loop, so column i always
		' lines up with positional value i. ToString(0, Length - 1) drops the trailing comma. With
		' the 15 parameters this gives "[Empresa_sml],[Numero_Sml],...,[NumSmlG_sml]" and
		' "?,?,...,?" with 15 marks. An empty parameter list would make Length - 1 equal -1 and
		' throw, but CreateParameters always appends 15.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1 ))

		' The caller receives the command with parameters and text set. Parameter values are not
		' assigned here.
		Return cmd
	End Function	

	''' <summary>
	''' Uses the same 15 parameters as the insert and leaves building the UPDATE text to the base
	''' class's GetSQLUpdate, which receives the whole collection, key columns included.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
						
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
				
		CreateParameters(cmd)
	
		' GetSQLUpdate runs after CreateParameters. Called before it, it would receive an empty
		' collection.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
		
	End Function	

	''' <summary>
	''' Deletes by primary key. The three key parameters go on the command, then their declarations,
	''' then the DELETE whose WHERE comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim names As StringBuilder = new StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
	
		' Only the three key parameters are appended, in primary-key order Empresa_sml,
		' NumCot_sml, Numero_Sml, matching GetPrimaryKeyFields.
		cmd.Parameters.Append( Parameters.Empresa_sml )
		cmd.Parameters.Append( Parameters.NumCot_sml )
		cmd.Parameters.Append( Parameters.Numero_Sml )
		' This assignment replaces CommandText, so it must come before the DELETE text is appended
		' with +=. Swapping the two would drop the DELETE statement.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The WHERE text comes from GetWherePrimaryKey, the same call LoadByPrimaryKey uses, so
		' delete and load select by the same key condition.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()						
		Return cmd

	End Function	

	''' <summary>
	''' Appends all 15 column parameters in one fixed order. GetInsertCommand derives its column
	''' list from this order, and GetUpdateCommand passes the same collection to GetSQLUpdate. A new
	''' column has to be added here, in Parameters and in ColumnNames.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
						
		' Table order, not key order: Numero_Sml comes before NumCot_sml here, while
		' GetPrimaryKeyFields lists NumCot_sml second.
		cmd.Parameters.Append(Parameters.Empresa_sml)
		cmd.Parameters.Append(Parameters.Numero_Sml)
		cmd.Parameters.Append(Parameters.NumCot_sml)
		cmd.Parameters.Append(Parameters.NumCond_Sml)
		cmd.Parameters.Append(Parameters.ValorTot_Sml)
		cmd.Parameters.Append(Parameters.Data_Sml)
		cmd.Parameters.Append(Parameters.Usr_Sml)
		cmd.Parameters.Append(Parameters.IpiTotal_Sml)
		cmd.Parameters.Append(Parameters.Desconto_Sml)
		cmd.Parameters.Append(Parameters.Aprovada_Sml)
		cmd.Parameters.Append(Parameters.Frete_Sml)
		cmd.Parameters.Append(Parameters.Anexos_sml)
		cmd.Parameters.Append(Parameters.NumCotG_sml)
		cmd.Parameters.Append(Parameters.Origem_sml)
		cmd.Parameters.Append(Parameters.NumSmlG_sml)		
	End Sub

	''' <summary>
	''' The key has three columns. Their order here is the order of the key parameters in
	''' LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Empresa_sml first, NumCot_sml second, Numero_Sml third. Delete, load and this list must
		' agree on that sequence.
		Return New String() {"Empresa_sml", "NumCot_sml", "Numero_Sml"}
	End Function

#Region "Table Parameters"
	''' <summary>
	''' Each property calls CriaAdodbAParameter again on every read instead of returning a stored
	''' parameter. SmallInt columns map to Int16 properties, Int to Integer, and TinyInt to Byte (0
	''' to 255).
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		''' <summary>
		''' The third argument is 0 for every fixed-width type here. Usr_Sml passes a size, and the
		''' adDouble columns pass precision and scale instead.
		''' </summary>
		Public Shared ReadOnly Property Empresa_sml() As UAUADODB.Parameter
			Get
				Return UAUADODButil.CriaAdodbAParameter("@Empresa_sml", SqlDbType.SmallInt, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property Numero_Sml() As UAUADODB.Parameter
			Get
				Return UAUADODButil.CriaAdodbAParameter("@Numero_Sml", SqlDbType.SmallInt, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property NumCot_sml() As UAUADODB.Parameter
			Get
				Return UAUADODButil.CriaAdodbAParameter("@NumCot_sml", SqlDbType.Int, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property NumCond_Sml() As UAUADODB.Parameter
			Get
				' TinyInt, one of five such columns together with Aprovada_Sml, Frete_Sml,
				' Anexos_sml and Origem_sml. Each maps to a Byte property.
				Return UAUADODButil.CriaAdodbAParameter("@NumCond_Sml", SqlDbType.TinyInt, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property ValorTot_Sml() As UAUADODB.Parameter
			Get
				' adDouble with precision 18 and scale 6. IpiTotal_Sml and Desconto_Sml use the
				' same settings.
				Return UAUADODButil.CriaAdodbAParameter("@ValorTot_Sml", UAUADODB.DataTypeEnum.adDouble, 18, 6 )
			End Get
		End Property
		Public Shared ReadOnly Property Data_Sml() As UAUADODB.Parameter
			Get
				' The only DateTime parameter. It maps to the Data_Sml property of type DateTime.
				Return UAUADODButil.CriaAdodbAParameter("@Data_Sml", SqlDbType.DateTime, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property Usr_Sml() As UAUADODB.Parameter
			Get
				' Usr_Sml is VarChar with size 8.
				Return UAUADODButil.CriaAdodbAParameter("@Usr_Sml", SqlDbType.VarChar, 8 )
			End Get
		End Property
		Public Shared ReadOnly Property IpiTotal_Sml() As UAUADODB.Parameter
			Get
				Return UAUADODButil.CriaAdodbAParameter("@IpiTotal_Sml", UAUADODB.DataTypeEnum.adDouble, 18, 6 )
			End Get
		End Property
		Public Shared ReadOnly Property Desconto_Sml() As UAUADODB.Parameter
			Get
				Return UAUADODButil.CriaAdodbAParameter("@Desconto_Sml", UAUADODB.DataTypeEnum.adDouble, 18, 6 )
			End Get
		End Property
		Public Shared ReadOnly Property Aprovada_Sml() As UAUADODB.Parameter
			Get
				Return UAUADODButil.CriaAdodbAParameter("@Aprovada_Sml", SqlDbType.TinyInt, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property Frete_Sml() As UAUADODB.Parameter
			Get
				Return UAUADODButil.CriaAdodbAParameter("@Frete_Sml", SqlDbType.TinyInt, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property Anexos_sml() As UAUADODB.Parameter
			Get
				Return UAUADODButil.CriaAdodbAParameter("@Anexos_sml", SqlDbType.TinyInt, 0 )
			End Get
		End Property
		''' <summary>
		''' Int, like NumCot_sml and NumSmlG_sml. These three map to Integer properties.
		''' </summary>
		Public Shared ReadOnly Property NumCotG_sml() As UAUADODB.Parameter
			Get
				Return UAUADODButil.CriaAdodbAParameter("@NumCotG_sml", SqlDbType.Int, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property Origem_sml() As UAUADODB.Parameter
			Get
				Return UAUADODButil.CriaAdodbAParameter("@Origem_sml", SqlDbType.TinyInt, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property NumSmlG_sml() As UAUADODB.Parameter
			Get
				Return UAUADODButil.CriaAdodbAParameter("@NumSmlG_sml", SqlDbType.Int, 0 )
			End Get
		End Property
	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' These are Const, so their strings are copied into each compiled caller. Renaming a column
	''' means rebuilding those callers too.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
		
		Public Const Empresa_sml As String = "Empresa_sml"
		Public Const Numero_Sml As String = "Numero_Sml"
		Public Const NumCot_sml As String = "NumCot_sml"
		Public Const NumCond_Sml As String = "NumCond_Sml"
		Public Const ValorTot_Sml As String = "ValorTot_Sml"
		Public Const Data_Sml As String = "Data_Sml"
		Public Const Usr_Sml As String = "Usr_Sml"
		Public Const IpiTotal_Sml As String = "IpiTotal_Sml"
		Public Const Desconto_Sml As String = "Desconto_Sml"
		Public Const Aprovada_Sml As String = "Aprovada_Sml"
		Public Const Frete_Sml As String = "Frete_Sml"
		Public Const Anexos_sml As String = "Anexos_sml"
		Public Const NumCotG_sml As String = "NumCotG_sml"
		Public Const Origem_sml As String = "Origem_sml"
		Public Const NumSmlG_sml As String = "NumSmlG_sml"

	End Class
	
	''' <summary>
	''' ColumnNames is marked ComVisible(False), so COM callers read the same strings through these
	''' properties instead.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public class SimulacoesColumnNames
		
		''' <summary>
		''' Each property returns the matching constant unchanged, so COM and .NET callers see
		''' identical strings.
		''' </summary>
		Public ReadOnly Property Empresa_sml() As String
			Get
				Return ColumnNames.Empresa_sml
			End Get
		End Property

		Public ReadOnly Property Numero_Sml() As String
			Get
				Return ColumnNames.Numero_Sml
			End Get
		End Property

		Public ReadOnly Property NumCot_sml() As String
			Get
				Return ColumnNames.NumCot_sml
			End Get
		End Property

		Public ReadOnly Property NumCond_Sml() As String
			Get
				Return ColumnNames.NumCond_Sml
			End Get
		End Property

		Public ReadOnly Property ValorTot_Sml() As String
			Get
				Return ColumnNames.ValorTot_Sml
			End Get
		End Property

		Public ReadOnly Property Data_Sml() As String
			Get
				Return ColumnNames.Data_Sml
			End Get
		End Property

		Public ReadOnly Property Usr_Sml() As String
			Get
				Return ColumnNames.Usr_Sml
			End Get
		End Property

		Public ReadOnly Property IpiTotal_Sml() As String
			Get
				Return ColumnNames.IpiTotal_Sml
			End Get
		End Property

		Public ReadOnly Property Desconto_Sml() As String
			Get
				Return ColumnNames.Desconto_Sml
			End Get
		End Property

		Public ReadOnly Property Aprovada_Sml() As String
			Get
				Return ColumnNames.Aprovada_Sml
			End Get
		End Property

		Public ReadOnly Property Frete_Sml() As String
			Get
				Return ColumnNames.Frete_Sml
			End Get
		End Property

		Public ReadOnly Property Anexos_sml() As String
			Get
				Return ColumnNames.Anexos_sml
			End Get
		End Property

		Public ReadOnly Property NumCotG_sml() As String
			Get
				Return ColumnNames.NumCotG_sml
			End Get
		End Property

		Public ReadOnly Property Origem_sml() As String
			Get
				Return ColumnNames.Origem_sml
			End Get
		End Property

		Public ReadOnly Property NumSmlG_sml() As String
			Get
				Return ColumnNames.NumSmlG_sml
			End Get
		End Property

	End Class

#End Region

	''' <summary>
	''' One Field slot per column. Each typed property passes its slot to GetField together with the
	''' column name.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' All slots start as Nothing. GetField receives the slot together with the column name for
		''' each access.
		''' </summary>
		Private _Empresa_sml As UAUADODB.Field
		Private _Numero_Sml As UAUADODB.Field
		Private _NumCot_sml As UAUADODB.Field
		Private _NumCond_Sml As UAUADODB.Field
		Private _ValorTot_Sml As UAUADODB.Field
		Private _Data_Sml As UAUADODB.Field
		Private _Usr_Sml As UAUADODB.Field
		Private _IpiTotal_Sml As UAUADODB.Field
		Private _Desconto_Sml As UAUADODB.Field
		Private _Aprovada_Sml As UAUADODB.Field
		Private _Frete_Sml As UAUADODB.Field
		Private _Anexos_sml As UAUADODB.Field
		Private _NumCotG_sml As UAUADODB.Field
		Private _Origem_sml As UAUADODB.Field
		Private _NumSmlG_sml As UAUADODB.Field

		''' <summary>
		''' A plain pass-through with no logic. Whatever GetField does with the slot decides its
		''' contents.
		''' </summary>
		Public Property Empresa_sml() As UAUADODB.Field
			Get
				Return _Empresa_sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_sml = Value
			End Set
		End Property

		Public Property Numero_Sml() As UAUADODB.Field
			Get
				Return _Numero_Sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Numero_Sml = Value
			End Set
		End Property

		Public Property NumCot_sml() As UAUADODB.Field
			Get
				Return _NumCot_sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCot_sml = Value
			End Set
		End Property

		Public Property NumCond_Sml() As UAUADODB.Field
			Get
				Return _NumCond_Sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCond_Sml = Value
			End Set
		End Property

		Public Property ValorTot_Sml() As UAUADODB.Field
			Get
				Return _ValorTot_Sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValorTot_Sml = Value
			End Set
		End Property

		Public Property Data_Sml() As UAUADODB.Field
			Get
				Return _Data_Sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Data_Sml = Value
			End Set
		End Property

		Public Property Usr_Sml() As UAUADODB.Field
			Get
				Return _Usr_Sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Usr_Sml = Value
			End Set
		End Property

		Public Property IpiTotal_Sml() As UAUADODB.Field
			Get
				Return _IpiTotal_Sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_IpiTotal_Sml = Value
			End Set
		End Property

		Public Property Desconto_Sml() As UAUADODB.Field
			Get
				Return _Desconto_Sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Desconto_Sml = Value
			End Set
		End Property

		Public Property Aprovada_Sml() As UAUADODB.Field
			Get
				Return _Aprovada_Sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Aprovada_Sml = Value
			End Set
		End Property

		Public Property Frete_Sml() As UAUADODB.Field
			Get
				Return _Frete_Sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Frete_Sml = Value
			End Set
		End Property

		Public Property Anexos_sml() As UAUADODB.Field
			Get
				Return _Anexos_sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexos_sml = Value
			End Set
		End Property

		Public Property NumCotG_sml() As UAUADODB.Field
			Get
				Return _NumCotG_sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCotG_sml = Value
			End Set
		End Property

		Public Property Origem_sml() As UAUADODB.Field
			Get
				Return _Origem_sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Origem_sml = Value
			End Set
		End Property

		Public Property NumSmlG_sml() As UAUADODB.Field
			Get
				Return _NumSmlG_sml
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumSmlG_sml = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called.
	''' </summary>
	Private aqs As SimulacoesColumnNames
	
	''' <summary>
	''' Created on the first call and reused afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As SimulacoesColumnNames
		' Lazy creation. Every later call returns the same SimulacoesColumnNames instance.
		If aqs Is Nothing Then
			aqs = New SimulacoesColumnNames
		End If
		Return aqs
	End Function
	
	''' <summary>
	''' Every getter and setter goes through GetField with the column's ColumnNames constant. The
	''' constant and the slot must refer to the same column.
	''' </summary>
	Public Overridable Property Empresa_sml As Int16
		Get	
			' GetField resolves the Field for this column, and GetShort converts it to Int16. The
			' setter mirrors this with SetShort.
			Return MyBase.GetShort(Me.GetField(fields.Empresa_sml,ColumnNames.Empresa_sml))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(Me.GetField(fields.Empresa_sml,ColumnNames.Empresa_sml), Value)			
		End Set
	End Property

	Public Overridable Property Numero_Sml As Int16
		Get	
			Return MyBase.GetShort(Me.GetField(fields.Numero_Sml,ColumnNames.Numero_Sml))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(Me.GetField(fields.Numero_Sml,ColumnNames.Numero_Sml), Value)			
		End Set
	End Property

	''' <summary>
	''' Integer because the parameter is Int. Values outside Integer range cannot be held by this
	''' property.
	''' </summary>
	Public Overridable Property NumCot_sml As Integer
		Get	
			Return MyBase.GetInteger(Me.GetField(fields.NumCot_sml,ColumnNames.NumCot_sml))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(Me.GetField(fields.NumCot_sml,ColumnNames.NumCot_sml), Value)			
		End Set
	End Property

	''' <summary>
	''' Byte holds 0 to 255, matching the TinyInt parameter.
	''' </summary>
	Public Overridable Property NumCond_Sml As Byte
		Get	
			Return MyBase.GetByte(Me.GetField(fields.NumCond_Sml,ColumnNames.NumCond_Sml))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(Me.GetField(fields.NumCond_Sml,ColumnNames.NumCond_Sml), Value)			
		End Set
	End Property

	''' <summary>
	''' Double to match the adDouble parameter with precision 18 and scale 6. IpiTotal_Sml and
	''' Desconto_Sml follow the same pattern.
	''' </summary>
	Public Overridable Property ValorTot_Sml As Double
		Get	
			Return MyBase.GetDouble(Me.GetField(fields.ValorTot_Sml,ColumnNames.ValorTot_Sml))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(Me.GetField(fields.ValorTot_Sml,ColumnNames.ValorTot_Sml), Value)			
		End Set
	End Property

	''' <summary>
	''' What a NULL column returns here depends on GetDateTime. Callers who need to detect NULL can
	''' use IsColumnNull or s_Data_Sml.
	''' </summary>
	Public Overridable Property Data_Sml As DateTime
		Get	
			Return MyBase.GetDateTime(Me.GetField(fields.Data_Sml,ColumnNames.Data_Sml))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(Me.GetField(fields.Data_Sml,ColumnNames.Data_Sml), Value)			
		End Set
	End Property

	''' <summary>
	''' String, matching the VarChar parameter of size 8.
	''' </summary>
	Public Overridable Property Usr_Sml As String
		Get	
			Return MyBase.GetString(Me.GetField(fields.Usr_Sml,ColumnNames.Usr_Sml))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.Usr_Sml,ColumnNames.Usr_Sml), Value)			
		End Set
	End Property

	Public Overridable Property IpiTotal_Sml As Double
		Get	
			Return MyBase.GetDouble(Me.GetField(fields.IpiTotal_Sml,ColumnNames.IpiTotal_Sml))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(Me.GetField(fields.IpiTotal_Sml,ColumnNames.IpiTotal_Sml), Value)			
		End Set
	End Property

	Public Overridable Property Desconto_Sml As Double
		Get	
			Return MyBase.GetDouble(Me.GetField(fields.Desconto_Sml,ColumnNames.Desconto_Sml))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(Me.GetField(fields.Desconto_Sml,ColumnNames.Desconto_Sml), Value)			
		End Set
	End Property

	Public Overridable Property Aprovada_Sml As Byte
		Get	
			Return MyBase.GetByte(Me.GetField(fields.Aprovada_Sml,ColumnNames.Aprovada_Sml))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(Me.GetField(fields.Aprovada_Sml,ColumnNames.Aprovada_Sml), Value)			
		End Set
	End Property

	Public Overridable Property Frete_Sml As Byte
		Get	
			Return MyBase.GetByte(Me.GetField(fields.Frete_Sml,ColumnNames.Frete_Sml))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(Me.GetField(fields.Frete_Sml,ColumnNames.Frete_Sml), Value)			
		End Set
	End Property

	Public Overridable Property Anexos_sml As Byte
		Get	
			Return MyBase.GetByte(Me.GetField(fields.Anexos_sml,ColumnNames.Anexos_sml))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(Me.GetField(fields.Anexos_sml,ColumnNames.Anexos_sml), Value)			
		End Set
	End Property

	Public Overridable Property NumCotG_sml As Integer
		Get	
			Return MyBase.GetInteger(Me.GetField(fields.NumCotG_sml,ColumnNames.NumCotG_sml))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(Me.GetField(fields.NumCotG_sml,ColumnNames.NumCotG_sml), Value)			
		End Set
	End Property

	Public Overridable Property Origem_sml As Byte
		Get	
			Return MyBase.GetByte(Me.GetField(fields.Origem_sml,ColumnNames.Origem_sml))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(Me.GetField(fields.Origem_sml,ColumnNames.Origem_sml), Value)			
		End Set
	End Property

	Public Overridable Property NumSmlG_sml As Integer
		Get	
			Return MyBase.GetInteger(Me.GetField(fields.NumSmlG_sml,ColumnNames.NumSmlG_sml))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(Me.GetField(fields.NumSmlG_sml,ColumnNames.NumSmlG_sml), Value)			
		End Set
	End Property

	''' <summary>
	''' The s_ properties map NULL to String.Empty on read and String.Empty to NULL on write.
	''' Non-empty text is converted by the matching SetXxxAsString and assigned through the typed
	''' property.
	''' </summary>
	Public Overridable Property s_Empresa_sml As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_sml) Then
				Return String.Empty
			Else
				' Reached only once IsColumnNull is false, so GetShortAsString never sees a NULL
				' column from this getter.
				Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_sml,ColumnNames.Empresa_sml))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's string = treats Nothing as equal to String.Empty, so assigning Nothing also
			' sets the column to NULL.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_sml)
			Else
				' Assigns through the Overridable typed property rather than setting the field
				' directly, so a subclass override of Empresa_sml also runs here.
				Empresa_sml = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Numero_Sml As String
		Get
			If Me.IsColumnNull(ColumnNames.Numero_Sml) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(Me.GetField(fields.Numero_Sml,ColumnNames.Numero_Sml))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Numero_Sml)
			Else
				Numero_Sml = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCot_sml As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCot_sml) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.GetField(fields.NumCot_sml,ColumnNames.NumCot_sml))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumCot_sml)
			Else
				' Example: s_NumCot_sml = "42" converts to 42 and stores it through NumCot_sml,
				' while s_NumCot_sml = "" sets the column to NULL instead of storing 0.
				NumCot_sml = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCond_Sml As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCond_Sml) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(Me.GetField(fields.NumCond_Sml,ColumnNames.NumCond_Sml))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumCond_Sml)
			Else
				' A Byte holds 0 to 255, so text such as "300" cannot become a valid value. How
				' that case ends is up to SetByteAsString.
				NumCond_Sml = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorTot_Sml As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorTot_Sml) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(Me.GetField(fields.ValorTot_Sml,ColumnNames.ValorTot_Sml))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValorTot_Sml)
			Else
				ValorTot_Sml = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Data_Sml As String
		Get
			If Me.IsColumnNull(ColumnNames.Data_Sml) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(Me.GetField(fields.Data_Sml,ColumnNames.Data_Sml))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Data_Sml)
			Else
				' The text is parsed by SetDateTimeAsString, and the resulting DateTime then goes
				' through the typed Data_Sml setter.
				Data_Sml = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Usr_Sml As String
		Get
			If Me.IsColumnNull(ColumnNames.Usr_Sml) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.Usr_Sml,ColumnNames.Usr_Sml))
			End If
		End Get
		Set(ByVal Value As String)
			' For this string column too, an empty string sets the column to NULL rather than
			' storing "".
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Usr_Sml)
			Else
				' Non-empty text passes through SetStringAsString, then through the Usr_Sml setter
				' and SetString.
				Usr_Sml = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_IpiTotal_Sml As String
		Get
			If Me.IsColumnNull(ColumnNames.IpiTotal_Sml) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(Me.GetField(fields.IpiTotal_Sml,ColumnNames.IpiTotal_Sml))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.IpiTotal_Sml)
			Else
				IpiTotal_Sml = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Desconto_Sml As String
		Get
			If Me.IsColumnNull(ColumnNames.Desconto_Sml) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(Me.GetField(fields.Desconto_Sml,ColumnNames.Desconto_Sml))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Desconto_Sml)
			Else
				Desconto_Sml = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Aprovada_Sml As String
		Get
			If Me.IsColumnNull(ColumnNames.Aprovada_Sml) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(Me.GetField(fields.Aprovada_Sml,ColumnNames.Aprovada_Sml))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Aprovada_Sml)
			Else
				Aprovada_Sml = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Frete_Sml As String
		Get
			If Me.IsColumnNull(ColumnNames.Frete_Sml) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(Me.GetField(fields.Frete_Sml,ColumnNames.Frete_Sml))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Frete_Sml)
			Else
				Frete_Sml = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_sml As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_sml) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(Me.GetField(fields.Anexos_sml,ColumnNames.Anexos_sml))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Anexos_sml)
			Else
				Anexos_sml = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCotG_sml As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCotG_sml) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.GetField(fields.NumCotG_sml,ColumnNames.NumCotG_sml))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumCotG_sml)
			Else
				NumCotG_sml = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Origem_sml As String
		Get
			If Me.IsColumnNull(ColumnNames.Origem_sml) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(Me.GetField(fields.Origem_sml,ColumnNames.Origem_sml))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Origem_sml)
			Else
				Origem_sml = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumSmlG_sml As String
		Get
			If Me.IsColumnNull(ColumnNames.NumSmlG_sml) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.GetField(fields.NumSmlG_sml,ColumnNames.NumSmlG_sml))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumSmlG_sml)
			Else
				NumSmlG_sml = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Only forwards to the base. Overloads lets it sit beside AddNew(SimulacoesInfo) without
	''' hiding it.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Uses the bare table name without brackets, unlike LoadByPrimaryKey and the DELETE text.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean
	
		Dim parametros As ListDictionary = Nothing		 
		
		' Takes no parameters and loads every row in the table.
		Return MyBase.LoadFromSQL("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Loads the rows matching the three-column primary key. The Boolean is whatever LoadFromSQL
	''' returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Empresa_sml As Int16, NumCot_sml As Int32, Numero_Sml As Int16) As Boolean

		' ListDictionary keeps insertion order, so the declarations built from it follow the order
		' of the three Add calls.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim where As String = ""
		
		' The parameters go in the order Empresa_sml, NumCot_sml, Numero_Sml. This is the same
		' order as GetPrimaryKeyFields and GetDeleteCommand, so keep all three in step if the key
		' changes.
		parametros.Add(Parameters.Empresa_sml, Empresa_sml)
		' NumCot_sml is Int32 while the other two key values are Int16, matching their Int and
		' SmallInt parameters.
		parametros.Add(Parameters.NumCot_sml, NumCot_sml)
		parametros.Add(Parameters.Numero_Sml, Numero_Sml)
		
		' The parameter declarations come first, and the SELECT text is appended after them.
		Dim sqlText = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		sqlText += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = MyBase.GetWherePrimaryKey()
		
		' sqlText was built while where was still empty, so it ends in "WHERE " with nothing after
		' it. The primary-key condition is appended only here. GetWherePrimaryKey must be assigned
		' after the SELECT text and before this line, or the query ends with a bare WHERE.
		Return MyBase.LoadFromSQL(sqlText & where, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Positions the view on row Index, counting from 0. Index 0 or less stays on the first row.
	''' Index at or beyond RowCount steps RowCount - 1 times from the first row, which leaves the
	''' cursor on the last row. Example: with 5 rows, Item(2) rewinds and calls MoveNext twice,
	''' landing on the third row, while Item(7) calls it 4 times.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		
		' This test comes before the Index <= 0 case. With RowCount 0, any Index of 0 or more
		' takes this branch, and the loop makes no moves.
		If Index >= MyBase.RowCount Then
			' Rewinding first puts the cursor on the first row, from which the loop counts
			' forward.
			MyBase.Rewind()
			
			' To RowCount - 2 runs RowCount - 1 times. With RowCount 1 the range 0 To -1 is empty,
			' so the cursor stays on the only row.
			For i As Integer = 0 To MyBase.RowCount - 2
            	MyBase.MoveNext()
        	Next
        	
        	' Leaving here keeps the Index <= 0 and general branches below from running after the
        	' cursor is already placed.
        	Exit Sub
		End If

		If Index <= 0 Then
			MyBase.Rewind()
			' Index 0 and any negative Index end on the first row.
			Exit Sub
		End If
		
		MyBase.Rewind()
		
		' 0 To Index - 1 runs Index times, so Item(1) moves once and lands on the second row.
		For i As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub
    
    #Region "JoinClause for Naked SQL (-.-) "
	''' <summary>
	''' Wraps one JoinParameter from the query's join list. Conditions, result columns and the
	''' tear-off all work on that JoinParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

#Region "TearOff's class"

		''' <summary>
		''' These first look up an existing condition by column name and create one only when none
		''' exists. Repeated reads therefore return a single condition per column within a
		''' JoinParameter, unlike the where and aggregate tear-offs.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter
						
			''' <summary>
			''' Receives the JoinParameter itself rather than the JoinClause, so its conditions are
			''' shared by every JoinClause wrapping the same JoinParameter.
			''' </summary>
			Public Sub New(ByVal clause as Talledex.UAU.DAL.JoinParameter )
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Empresa_sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					' The lookup key is the same string passed as the new condition's first
					' argument, ColumnNames.Empresa_sml. AddJoinCondition with a Nothing
					' FromJoinClause produces the same bare-name key.
					If Me._clause.JoinConditions.ContainsKey("Empresa_sml") Then
						where = Me._clause.JoinConditions("Empresa_sml")
					Else
						' The last argument is the literal "Simulacoes", not QuerySource, so a
						' change of table name has to be made here as well as in the constructor.
						where = New JoinCondition(ColumnNames.Empresa_sml, Parameters.Empresa_sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Numero_Sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Numero_Sml") Then
						where = Me._clause.JoinConditions("Numero_Sml")
					Else
						' Same lookup-then-create pattern. The literal key "Numero_Sml" has to
						' stay equal to ColumnNames.Numero_Sml for the lookup to find the stored
						' condition.
						where = New JoinCondition(ColumnNames.Numero_Sml, Parameters.Numero_Sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCot_sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumCot_sml") Then
						where = Me._clause.JoinConditions("NumCot_sml")
					Else
						' The JoinCondition is built with an Equal operand. Its other settings are
						' fixed here and are not taken from the caller.
						where = New JoinCondition(ColumnNames.NumCot_sml, Parameters.NumCot_sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCond_Sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumCond_Sml") Then
						where = Me._clause.JoinConditions("NumCond_Sml")
					Else
						where = New JoinCondition(ColumnNames.NumCond_Sml, Parameters.NumCond_Sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTot_Sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValorTot_Sml") Then
						where = Me._clause.JoinConditions("ValorTot_Sml")
					Else
						where = New JoinCondition(ColumnNames.ValorTot_Sml, Parameters.ValorTot_Sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_Sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Data_Sml") Then
						where = Me._clause.JoinConditions("Data_Sml")
					Else
						where = New JoinCondition(ColumnNames.Data_Sml, Parameters.Data_Sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Usr_Sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Usr_Sml") Then
						where = Me._clause.JoinConditions("Usr_Sml")
					Else
						' Usr_Sml's condition carries the VarChar(8) parameter from Parameters.
						where = New JoinCondition(ColumnNames.Usr_Sml, Parameters.Usr_Sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property IpiTotal_Sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("IpiTotal_Sml") Then
						where = Me._clause.JoinConditions("IpiTotal_Sml")
					Else
						where = New JoinCondition(ColumnNames.IpiTotal_Sml, Parameters.IpiTotal_Sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Desconto_Sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Desconto_Sml") Then
						where = Me._clause.JoinConditions("Desconto_Sml")
					Else
						where = New JoinCondition(ColumnNames.Desconto_Sml, Parameters.Desconto_Sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Aprovada_Sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Aprovada_Sml") Then
						where = Me._clause.JoinConditions("Aprovada_Sml")
					Else
						where = New JoinCondition(ColumnNames.Aprovada_Sml, Parameters.Aprovada_Sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Frete_Sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Frete_Sml") Then
						where = Me._clause.JoinConditions("Frete_Sml")
					Else
						where = New JoinCondition(ColumnNames.Frete_Sml, Parameters.Frete_Sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Anexos_sml") Then
						where = Me._clause.JoinConditions("Anexos_sml")
					Else
						where = New JoinCondition(ColumnNames.Anexos_sml, Parameters.Anexos_sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCotG_sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumCotG_sml") Then
						where = Me._clause.JoinConditions("NumCotG_sml")
					Else
						where = New JoinCondition(ColumnNames.NumCotG_sml, Parameters.NumCotG_sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Origem_sml") Then
						where = Me._clause.JoinConditions("Origem_sml")
					Else
						where = New JoinCondition(ColumnNames.Origem_sml, Parameters.Origem_sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSmlG_sml() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumSmlG_sml") Then
						where = Me._clause.JoinConditions("NumSmlG_sml")
					Else
						' The last join tear-off. A new column needs one here, plus a cache field,
						' a cached property and a line in ClearJoinConditions.
						where = New JoinCondition(ColumnNames.NumSmlG_sml, Parameters.NumSmlG_sml, "", WhereParameter.Operand.Equal, False, Nothing, "Simulacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter shared with the owning JoinClause, set once in the constructor.
			''' </summary>
			Private _clause as Talledex.UAU.DAL.JoinParameter 
		End Class
		#End Region	

		''' <summary>
		''' Wraps a JoinParameter. Conditions created through this clause are stored in that
		''' JoinParameter, not only in the cache fields below.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public Sub AddResultColumn(ByVal ColumnName as String)
			' Result columns are kept only in the JoinParameter. This class holds no copy of them.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)			
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		''' <summary>
		''' Empties the JoinParameter's dictionary and the per-column cache together, so cached
		''' getters cannot return conditions that are no longer stored.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_sml_J = Nothing
			_Numero_Sml_J = Nothing
			_NumCot_sml_J = Nothing
			_NumCond_Sml_J = Nothing
			_ValorTot_Sml_J = Nothing
			_Data_Sml_J = Nothing
			_Usr_Sml_J = Nothing
			_IpiTotal_Sml_J = Nothing
			_Desconto_Sml_J = Nothing
			_Aprovada_Sml_J = Nothing
			_Frete_Sml_J = Nothing
			_Anexos_sml_J = Nothing
			_NumCotG_sml_J = Nothing
			_Origem_sml_J = Nothing
			_NumSmlG_sml_J = Nothing
		End Sub
		
		Public Function AddJoinCondition( _
									ByVal FromJoinClause as JoinClause, _
									ByVal ColumnParameter as UAUADODB.Parameter, _
									Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal _
									) As Talledex.UAU.DAL.JoinCondition 
			Dim condition As JoinCondition
			Dim key as String
			If FromJoinClause Is Nothing Then
				' Parameter names carry a leading "@" that is not part of the column name.
				key = ColumnParameter.Name.Replace("@",String.Empty)
			Else
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@",String.Empty) & "]"
			End If
			' When the key already exists, the stored condition is returned as it is. The Operand
			' argument takes effect only when a new condition is created.
			If Me._joinparameter.JoinConditions.ContainsKey(key) Then
				condition = Me._joinparameter.JoinConditions(key)					
			Else
				' Unlike the tear-offs, the last argument is Nothing, and the key itself, alias
				' included when present, becomes the condition's first argument.
				condition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)					
				Me._joinparameter.AddJoinCondition( condition )
			End If
			Return condition
		End Function

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy returns a new JoinClause on every lookup, so
		''' this cache lasts only for that instance. The tear-off's key lookup still returns the
		''' condition already stored.
		''' </summary>
		Public ReadOnly Property Empresa_sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				' The cache saves repeated dictionary lookups within this JoinClause.
				' ClearJoinConditions resets it together with the dictionary.
				If _Empresa_sml_J Is Nothing Then
					_Empresa_sml_J = TearOff.Empresa_sml
				End If
				Return _Empresa_sml_J
			End Get
		End Property

		Public ReadOnly Property Numero_Sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Numero_Sml_J Is Nothing Then
					_Numero_Sml_J = TearOff.Numero_Sml
				End If
				Return _Numero_Sml_J
			End Get
		End Property

		Public ReadOnly Property NumCot_sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _NumCot_sml_J Is Nothing Then
					_NumCot_sml_J = TearOff.NumCot_sml
				End If
				Return _NumCot_sml_J
			End Get
		End Property

		Public ReadOnly Property NumCond_Sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _NumCond_Sml_J Is Nothing Then
					_NumCond_Sml_J = TearOff.NumCond_Sml
				End If
				Return _NumCond_Sml_J
			End Get
		End Property

		Public ReadOnly Property ValorTot_Sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _ValorTot_Sml_J Is Nothing Then
					_ValorTot_Sml_J = TearOff.ValorTot_Sml
				End If
				Return _ValorTot_Sml_J
			End Get
		End Property

		Public ReadOnly Property Data_Sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Data_Sml_J Is Nothing Then
					_Data_Sml_J = TearOff.Data_Sml
				End If
				Return _Data_Sml_J
			End Get
		End Property

		Public ReadOnly Property Usr_Sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Usr_Sml_J Is Nothing Then
					_Usr_Sml_J = TearOff.Usr_Sml
				End If
				Return _Usr_Sml_J
			End Get
		End Property

		Public ReadOnly Property IpiTotal_Sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _IpiTotal_Sml_J Is Nothing Then
					_IpiTotal_Sml_J = TearOff.IpiTotal_Sml
				End If
				Return _IpiTotal_Sml_J
			End Get
		End Property

		Public ReadOnly Property Desconto_Sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Desconto_Sml_J Is Nothing Then
					_Desconto_Sml_J = TearOff.Desconto_Sml
				End If
				Return _Desconto_Sml_J
			End Get
		End Property

		Public ReadOnly Property Aprovada_Sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Aprovada_Sml_J Is Nothing Then
					_Aprovada_Sml_J = TearOff.Aprovada_Sml
				End If
				Return _Aprovada_Sml_J
			End Get
		End Property

		Public ReadOnly Property Frete_Sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Frete_Sml_J Is Nothing Then
					_Frete_Sml_J = TearOff.Frete_Sml
				End If
				Return _Frete_Sml_J
			End Get
		End Property

		Public ReadOnly Property Anexos_sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Anexos_sml_J Is Nothing Then
					_Anexos_sml_J = TearOff.Anexos_sml
				End If
				Return _Anexos_sml_J
			End Get
		End Property

		Public ReadOnly Property NumCotG_sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _NumCotG_sml_J Is Nothing Then
					_NumCotG_sml_J = TearOff.NumCotG_sml
				End If
				Return _NumCotG_sml_J
			End Get
		End Property

		Public ReadOnly Property Origem_sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Origem_sml_J Is Nothing Then
					_Origem_sml_J = TearOff.Origem_sml
				End If
				Return _Origem_sml_J
			End Get
		End Property

		Public ReadOnly Property NumSmlG_sml() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _NumSmlG_sml_J Is Nothing Then
					_NumSmlG_sml_J = TearOff.NumSmlG_sml
				End If
				Return _NumSmlG_sml_J
			End Get
		End Property

		Private _Empresa_sml_J As JoinCondition = Nothing
		Private _Numero_Sml_J As JoinCondition = Nothing
		Private _NumCot_sml_J As JoinCondition = Nothing
		Private _NumCond_Sml_J As JoinCondition = Nothing
		Private _ValorTot_Sml_J As JoinCondition = Nothing
		Private _Data_Sml_J As JoinCondition = Nothing
		Private _Usr_Sml_J As JoinCondition = Nothing
		Private _IpiTotal_Sml_J As JoinCondition = Nothing
		Private _Desconto_Sml_J As JoinCondition = Nothing
		Private _Aprovada_Sml_J As JoinCondition = Nothing
		Private _Frete_Sml_J As JoinCondition = Nothing
		Private _Anexos_sml_J As JoinCondition = Nothing
		Private _NumCotG_sml_J As JoinCondition = Nothing
		Private _Origem_sml_J As JoinCondition = Nothing
		Private _NumSmlG_sml_J As JoinCondition = Nothing
	
		''' <summary>
		''' Every operation of this class ends up on this object.
		''' </summary>
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		''' <summary>
		''' Created lazily, with _joinparameter rather than Me as its target.
		''' </summary>
		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off works on the JoinParameter directly, not on this JoinClause.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

	''' <summary>
	''' Inherits the query's join list type and adds a typed indexer that wraps each stored
	''' JoinParameter in a JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter 
		''' <summary>
		''' Returns Nothing for an alias that is not in the list, and a new JoinClause wrapper on
		''' every call.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				' Contains decides between wrapping the stored entry and returning Nothing, so
				' callers need to test the result before use.
				If Me.Contains(JoinedAlias) Then
					' MyBase.Item returns the JoinParameter stored under the alias, and the new
					' JoinClause wraps it.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
                    Return Nothing
                end if
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Stays Nothing until Joins is first read, and SetJoins is not called before then.
	''' </summary>
	Private _joins as JoinsProxy = Nothing
	''' <summary>
	''' Created on first read and attached to the query through SetJoins only then. Later reads
	''' return the same list, so joins added to it stay attached to the query.
	''' </summary>
	Public ReadOnly Property Joins as JoinsProxy
		Get
			If _joins is Nothing then
				_joins = New JoinsProxy()
				' The CType is an upcast, as JoinsProxy inherits ListJoinsParameter. SetJoins runs
				' once per entity because of the Is Nothing test above.
				MyBase.Query.SetJoins(CType(_joins, ListJoinsParameter))
			End If
			Return _joins
		End Get
	End Property
#End Region
		
		''' <summary>
		''' The validation entry point used by AddNew, Insert and Alter. Exceptions are rethrown
		''' unchanged.
		''' </summary>
		Private Sub ValidaDados(ByVal objSimulacoesInfo as SimulacoesInfo )
			' Validation runs before any change to the entity, so a thrown exception leaves the
			' row untouched.
			Try			
				ValidaDadosNotNull(objSimulacoesInfo)										
							
			Catch ex As Exception
				Throw
			End Try
			
		End Sub

		Private Sub ValidaDELETE(Empresa_sml As Int16, NumCot_sml As Int32, Numero_Sml As Int16)			
							
		End Sub		
		
		Private Sub ValidaDadosNotNull(ByVal objSimulacoesInfo as SimulacoesInfo )
			Dim strMsg As String	= ""
			Try				
								
				
				' A non-empty message raises ExceptionValoresInvalidos carrying that message.
				If strMsg <> "" Then
					Throw New ExceptionValoresInvalidos	("", strMsg)
				End If
				
			Catch ex As Exception
				Throw
			End Try
		End Sub
	
		''' <summary>
		''' Validates, then looks the record up by primary key when rows are loaded and overwrites
		''' it if found. Otherwise, or when nothing is loaded, it starts a new row. The columns are
		''' then copied from the info object.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objSimulacoesInfo as SimulacoesInfo)
			'Conceito: Primeiro tenta depositar caso exista, não havendo, cria um AddNew.
			Try
				'Valida Dados
				ValidaDados(objSimulacoesInfo)	
							
				'Verifica se Existe
				If ( Me.RowCount <> 0)	Then					
					' FindByPrimaryKey receives the whole info object and positions DefaultView.
					' The EOF test that follows reads where it landed.
					MyBase.FindByPrimaryKey(objSimulacoesInfo)
					' EOF after FindByPrimaryKey means no loaded row has this key, so a new row is
					' started.
					If ( Me.DefaultView.EOF ) Then MyBase.AddNew() 
				Else 
					' With no rows loaded, no lookup is possible, so a new row is always started.
					MyBase.AddNew()				
				End If								
				
				' The key columns, Aprovada_Sml and Frete_Sml are copied without a NULL check.
				' Every other column carries NULL across as NULL.
				Me.Empresa_sml = objSimulacoesInfo.Empresa_sml
				' The key columns are written first. On a found row they are rewritten with the
				' same values, and on a new row they set the key.
				Me.Numero_Sml = objSimulacoesInfo.Numero_Sml
				Me.NumCot_sml = objSimulacoesInfo.NumCot_sml
				' ColumnNames() on the info object supplies one name for both the NULL test on the
				' source and SetColumnNull on this entity.
				If objSimulacoesInfo.IsColumnNull(objSimulacoesInfo.ColumnNames().NumCond_Sml) Then
					Me.SetColumnNull(objSimulacoesInfo.ColumnNames().NumCond_Sml)
				Else			
					Me.NumCond_Sml = objSimulacoesInfo.NumCond_Sml
				End If
				If objSimulacoesInfo.IsColumnNull(objSimulacoesInfo.ColumnNames().ValorTot_Sml) Then
					Me.SetColumnNull(objSimulacoesInfo.ColumnNames().ValorTot_Sml)
				Else			
					Me.ValorTot_Sml = objSimulacoesInfo.ValorTot_Sml
				End If
				If objSimulacoesInfo.IsColumnNull(objSimulacoesInfo.ColumnNames().Data_Sml) Then
					Me.SetColumnNull(objSimulacoesInfo.ColumnNames().Data_Sml)
				Else			
					Me.Data_Sml = objSimulacoesInfo.Data_Sml
				End If
				If objSimulacoesInfo.IsColumnNull(objSimulacoesInfo.ColumnNames().Usr_Sml) Then
					Me.SetColumnNull(objSimulacoesInfo.ColumnNames().Usr_Sml)
				Else			
					Me.Usr_Sml = objSimulacoesInfo.Usr_Sml
				End If
				If objSimulacoesInfo.IsColumnNull(objSimulacoesInfo.ColumnNames().IpiTotal_Sml) Then
					Me.SetColumnNull(objSimulacoesInfo.ColumnNames().IpiTotal_Sml)
				Else			
					Me.IpiTotal_Sml = objSimulacoesInfo.IpiTotal_Sml
				End If
				If objSimulacoesInfo.IsColumnNull(objSimulacoesInfo.ColumnNames().Desconto_Sml) Then
					Me.SetColumnNull(objSimulacoesInfo.ColumnNames().Desconto_Sml)
				Else			
					Me.Desconto_Sml = objSimulacoesInfo.Desconto_Sml
				End If
				Me.Aprovada_Sml = objSimulacoesInfo.Aprovada_Sml
				Me.Frete_Sml = objSimulacoesInfo.Frete_Sml
				If objSimulacoesInfo.IsColumnNull(objSimulacoesInfo.ColumnNames().Anexos_sml) Then
					Me.SetColumnNull(objSimulacoesInfo.ColumnNames().Anexos_sml)
				Else			
					Me.Anexos_sml = objSimulacoesInfo.Anexos_sml
				End If
				If objSimulacoesInfo.IsColumnNull(objSimulacoesInfo.ColumnNames().NumCotG_sml) Then
					Me.SetColumnNull(objSimulacoesInfo.ColumnNames().NumCotG_sml)
				Else			
					Me.NumCotG_sml = objSimulacoesInfo.NumCotG_sml
				End If
				If objSimulacoesInfo.IsColumnNull(objSimulacoesInfo.ColumnNames().Origem_sml) Then
					Me.SetColumnNull(objSimulacoesInfo.ColumnNames().Origem_sml)
				Else			
					Me.Origem_sml = objSimulacoesInfo.Origem_sml
				End If
				If objSimulacoesInfo.IsColumnNull(objSimulacoesInfo.ColumnNames().NumSmlG_sml) Then
					Me.SetColumnNull(objSimulacoesInfo.ColumnNames().NumSmlG_sml)
				Else			
					Me.NumSmlG_sml = objSimulacoesInfo.NumSmlG_sml
				End If
								
			Catch exc As Exception
				' A plain Throw keeps the original exception and stack trace, so callers see where
				' the copy failed.
				Throw  		  
			End Try
					
		End Sub

		''' <summary>
		''' Validation runs first, so a failed validation means MyBase.Insert is never called.
		''' </summary>
		Public Overloads Sub Insert(ByVal objSimulacoesInfo as SimulacoesInfo)
			
			'Valida Integridade dos Dados
			Try
				' Runs the same ValidaDados path as AddNew and Alter.
				ValidaDados(objSimulacoesInfo)
				' The info object goes to the base Insert, which uses the insert command built by
				' GetInsertCommand.
				MyBase.Insert(objSimulacoesInfo)				
			Catch ex As Exception
				Throw
			End Try
			
		End Sub
		
		Public Overloads Sub Alter(ByVal objSimulacoesInfo as SimulacoesInfo)
			
			'Valida Integridade dos Dados
			Try				
				' Validation runs first, so a failed validation means MyBase.Alter is never
				' called.
				ValidaDados(objSimulacoesInfo)	
				MyBase.Alter(objSimulacoesInfo)						
			Catch ex As Exception
				Throw
			End Try
		End Sub		
		
		''' <summary>
		''' Builds an info object holding only the three key columns and deletes through the other
		''' overload.
		''' </summary>
		Public Overloads Sub Delete(ByVal Empresa_sml As Int16, ByVal NumCot_sml As Int32, ByVal Numero_Sml As Int16)
	
			'Atenção é necessário utilizar o Try-catch pois o This pode já estar 
			'um COMMIT TRANSACTION podendo ocasionar um erro o retorno para o usuário
			Try
				'Valida Exclusão
				ValidaDELETE(Empresa_sml, NumCot_sml, Numero_Sml)				
				
				' Only the key columns are set on the new info. The overload below reads just
				' these three itself before passing the object to MyBase.Delete.
				Dim obj As SimulacoesInfo = new SimulacoesInfo()
				
				obj.Empresa_sml = Empresa_sml
				obj.NumCot_sml = NumCot_sml
				obj.Numero_Sml = Numero_Sml				
				' Resolves to the SimulacoesInfo overload because obj is typed SimulacoesInfo.
				Delete(obj)
				
			Catch exc As Exception
				Throw  		  
			End Try
			
		End Sub
		
		
		''' <summary>
		''' Deletes through MyBase.Delete. When rows are loaded, it then removes the matching row
		''' from the in-memory view as well.
		''' </summary>
		Public Overloads Sub Delete(ByVal objSimulacoesInfo as SimulacoesInfo)
			
			Dim objEntity As Simulacoes
			
			objEntity = new Simulacoes()
			
			'Atenção é necessário utilizar o Try-catch pois o This pode já estar 
			'um COMMIT TRANSACTION podendo ocasionar um erro o retorno para o usuário
			Try
				'Valida Exclusão				
				ValidaDELETE(objSimulacoesInfo.Empresa_sml, objSimulacoesInfo.NumCot_sml, objSimulacoesInfo.Numero_Sml)
				
				
				' The database delete runs before any change to the loaded rows. If it throws, the
				' catch rethrows and the view is left as it was.
				MyBase.Delete(objSimulacoesInfo)
								
				
				If Me.RowCount <> 0 Then
					' Position and filter are saved before FindByPrimaryKey moves the cursor and
					' restored afterwards, so the caller keeps its place.
					Me.ArmazenarPosicaoEFiltro()
					' The lookup object holds only the three key values copied from the caller's
					' object.
					Dim objInfo As New SimulacoesInfo()				
					objInfo.Empresa_sml = objSimulacoesInfo.Empresa_sml
					objInfo.NumCot_sml = objSimulacoesInfo.NumCot_sml
					objInfo.Numero_Sml = objSimulacoesInfo.Numero_Sml
		
					MyBase.FindByPrimaryKey(objInfo)
					' EOF means the deleted key is not among the loaded rows, so there is nothing
					' to remove locally.
					If Not Me.DefaultView.EOF Then
						' adAffectCurrent limits the delete to the row on which FindByPrimaryKey
						' placed the cursor.
						MyBase.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
			 			' Accepts only the current row's change, leaving other pending changes
			 			' untouched.
			 			MyBase.AcceptChanges(AffectEnum.adAffectCurrent)
					End If
					' Runs whether or not a row was found, pairing with the
					' ArmazenarPosicaoEFiltro call above.
					Me.RestaurarPosicaoFiltro()
				End If				
			Catch exc As Exception
				Throw  		  
			End Try
			
		End Sub		
		
		''' <summary>
		''' Copies the current row into a new SimulacoesInfo. With no current row, where EOF or
		''' BOF is true, the info is returned with no column assigned.
		''' </summary>
		Public Function GetInfoData() as SimulacoesInfo
		
		' Returned as is when there is no current row, so callers get an object even for an empty
		' or exhausted view.
		Dim objSimulacoesInfo As New SimulacoesInfo()
		
		' An empty ADO recordset is both BOF and EOF, so it takes this branch too.
		If MyBase.DefaultView.EOF OrElse MyBase.DefaultView.BOF Then 
			Return objSimulacoesInfo
		End If	
		
		 ' The key columns, Aprovada_Sml and Frete_Sml are copied without a NULL check, the same
		 ' columns AddNew copies without one in the other direction.
		 objSimulacoesInfo.Empresa_sml = Me.Empresa_sml			 
		 objSimulacoesInfo.Numero_Sml = Me.Numero_Sml			 
		 objSimulacoesInfo.NumCot_sml = Me.NumCot_sml			 
		' Nullable columns are copied only when not NULL. A NULL column leaves that info field
		' unassigned.
		If Not Me.IsColumnNull("NumCond_Sml") Then
				objSimulacoesInfo.NumCond_Sml = Me.NumCond_Sml
		End If
		If Not Me.IsColumnNull("ValorTot_Sml") Then
				objSimulacoesInfo.ValorTot_Sml = Me.ValorTot_Sml
		End If
		If Not Me.IsColumnNull("Data_Sml") Then
				objSimulacoesInfo.Data_Sml = Me.Data_Sml
		End If
		If Not Me.IsColumnNull("Usr_Sml") Then
				objSimulacoesInfo.Usr_Sml = Me.Usr_Sml
		End If
		If Not Me.IsColumnNull("IpiTotal_Sml") Then
				objSimulacoesInfo.IpiTotal_Sml = Me.IpiTotal_Sml
		End If
		If Not Me.IsColumnNull("Desconto_Sml") Then
				objSimulacoesInfo.Desconto_Sml = Me.Desconto_Sml
		End If
		 ' The TinyInt columns Aprovada_Sml and Frete_Sml are read through the Byte properties
		 ' without testing for NULL first.
		 objSimulacoesInfo.Aprovada_Sml = Me.Aprovada_Sml			 
		 objSimulacoesInfo.Frete_Sml = Me.Frete_Sml			 
		If Not Me.IsColumnNull("Anexos_sml") Then
				objSimulacoesInfo.Anexos_sml = Me.Anexos_sml
		End If
		If Not Me.IsColumnNull("NumCotG_sml") Then
				objSimulacoesInfo.NumCotG_sml = Me.NumCotG_sml
		End If
		If Not Me.IsColumnNull("Origem_sml") Then
				objSimulacoesInfo.Origem_sml = Me.Origem_sml
		End If
		If Not Me.IsColumnNull("NumSmlG_sml") Then
				objSimulacoesInfo.NumSmlG_sml = Me.NumSmlG_sml
		End If
					
		' Columns that were NULL in the row are left at whatever the new SimulacoesInfo holds by
		' default.
		Return objSimulacoesInfo
		
	End Function
		
		
End Class
