' Maps one SQL Server table, whose name is set in QuerySource, onto an entity that reads and
' writes its twenty columns through ADO fields and builds its own insert, update and delete
' commands. Typed properties and their s_ string twins all go through GetField with a MyFields
' slot and a ColumnNames constant. Parameters supplies the "@"-named ADO parameters that the
' command builders and the where, aggregate and join helpers all reuse. Where, Aggregate and Joins
' are each created once per entity on first access and register conditions on the shared Query
' object, which the reset methods flush. Insert, Alter and AddNew first check an info object for
' missing text fields and then hand it to the base entity, and both Delete overloads end in the
' base Delete.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
#End Region

''' <summary>
'''  'ItensHistSincronizacaoOrcaPlan' table data entity class.
''' </summary>
Public MustInherit Class _ItensHistSincronizacaoOrcaPlan
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' One MyFields instance per entity holds a UAUADODB.Field slot for every column. The slots
	''' start out Nothing, and each typed property below passes its own slot to GetField together
	''' with the matching ColumnNames constant, so the getter and setter of a column always work
	''' through the same slot.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New()
		' QuerySource is the table name used as it stands in every SQL text built in this class:
		' the insert, the delete, LoadAll and LoadByPrimaryKey. It is also passed with each where
		' parameter, so it has to be set before any query, command or where condition is made,
		' which is why it is assigned in the constructor.
		Me.QuerySource = "ItensHistSincronizacaoOrcaPlan"
	End Sub

	Public Overrides Sub AddNew()
		' Adds a blank row through the base entity without copying any values. The overload that
		' takes an info object further down decides whether to add a row or reuse an existing one,
		' and then fills it.
		MyBase.AddNew()
	End Sub

#Region "Where Clause"
		''' <summary>
		''' Holds one lazily made WhereParameter per column. The cached properties of this class
		''' hand back the same object on every read, so reading Where.Num_ihsop twice registers only
		''' one condition on the entity's Query. To get a second, independent condition on the same
		''' column, read through TearOff instead.
		''' </summary>
		<ComVisible(False)> _
		Public Class WhereClause

#Region "TearOff's"
			''' <summary>
			''' Unlike the cached properties of WhereClause, every read of a property here builds a
			''' new WhereParameter with the Equal operand and adds it to the Query at once. Two
			''' reads of TearOff.Num_ihsop therefore leave two separate conditions on the same
			''' column, and nothing here removes either of them except WhereClauseReset.
			''' </summary>
			<ComVisible(False)> _
			Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					' The clause reference gives the tear-off access to the clause's private
					' entity, whose Query receives every parameter created here.
					Me._clause = clause
				End Sub
		
	
				Public ReadOnly Property Num_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						' Each condition pairs the plain column name from ColumnNames with the
						' "@"-prefixed parameter of the same column from Parameters, so the two
						' names must stay in step whenever a column is renamed.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ihsop, Parameters.Num_ihsop, WhereParameter.Operand.Equal)
						' Registration happens when the property is read, not when a value is
						' later set on the returned object, so merely reading the property is
						' enough to add the condition. AddWhereParemeter also receives
						' QuerySource, the table name set in the constructor.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumHist_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumHist_ihsop, Parameters.NumHist_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ItemOrca_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemOrca_ihsop, Parameters.ItemOrca_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ServOrca_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ServOrca_ihsop, Parameters.ServOrca_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidServOrca_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UnidServOrca_ihsop, Parameters.UnidServOrca_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property QtdServOrca_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						' QtdServOrca_ihsop takes the adDouble parameter with precision 18 and
						' scale 6 from Parameters, so a value compared against this decimal column
						' is bound as a Double.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdServOrca_ihsop, Parameters.QtdServOrca_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property InsOrca_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.InsOrca_ihsop, Parameters.InsOrca_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidInsOrca_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UnidInsOrca_ihsop, Parameters.UnidInsOrca_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property QtdInsOrca_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdInsOrca_ihsop, Parameters.QtdInsOrca_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PrecoInsOrca_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoInsOrca_ihsop, Parameters.PrecoInsOrca_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ProdEqOrca_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdEqOrca_ihsop, Parameters.ProdEqOrca_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DiniOrca_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						' An Equal condition on this DateTime column matches only the exact stored
						' value, time of day included, so a value set to midnight finds only rows
						' stored at midnight of that day.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DiniOrca_ihsop, Parameters.DiniOrca_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DfimOrca_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DfimOrca_ihsop, Parameters.DfimOrca_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ProdutoPL_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdutoPL_ihsop, Parameters.ProdutoPL_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ContratoPL_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ContratoPL_ihsop, Parameters.ContratoPL_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ItemPL_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemPL_ihsop, Parameters.ItemPL_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ServPL_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ServPL_ihsop, Parameters.ServPL_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidServPL_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UnidServPL_ihsop, Parameters.UnidServPL_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property InsPL_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.InsPL_ihsop, Parameters.InsPL_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidInsPL_ihsop() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UnidInsPL_ihsop, Parameters.UnidInsPL_ihsop, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause As WhereClause
			End Class
#End Region

		''' <summary>
		''' The first read goes through TearOff, which creates the parameter and registers it on the
		''' Query. Later reads return the cached object without touching the Query again, until
		''' WhereClauseReset clears the cache. The same pattern holds for every cached column
		''' property of this clause.
		''' </summary>
		Public ReadOnly Property Num_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Num_ihsop_W Is Nothing Then
					_Num_ihsop_W = TearOff.Num_ihsop
				End If
				Return _Num_ihsop_W
			End Get
		End Property

		Public ReadOnly Property NumHist_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumHist_ihsop_W Is Nothing Then
					_NumHist_ihsop_W = TearOff.NumHist_ihsop
				End If
				Return _NumHist_ihsop_W
			End Get
		End Property

		Public ReadOnly Property ItemOrca_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ItemOrca_ihsop_W Is Nothing Then
					_ItemOrca_ihsop_W = TearOff.ItemOrca_ihsop
				End If
				Return _ItemOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property ServOrca_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ServOrca_ihsop_W Is Nothing Then
					_ServOrca_ihsop_W = TearOff.ServOrca_ihsop
				End If
				Return _ServOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property UnidServOrca_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UnidServOrca_ihsop_W Is Nothing Then
					_UnidServOrca_ihsop_W = TearOff.UnidServOrca_ihsop
				End If
				Return _UnidServOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property QtdServOrca_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _QtdServOrca_ihsop_W Is Nothing Then
					_QtdServOrca_ihsop_W = TearOff.QtdServOrca_ihsop
				End If
				Return _QtdServOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property InsOrca_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _InsOrca_ihsop_W Is Nothing Then
					_InsOrca_ihsop_W = TearOff.InsOrca_ihsop
				End If
				Return _InsOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property UnidInsOrca_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UnidInsOrca_ihsop_W Is Nothing Then
					_UnidInsOrca_ihsop_W = TearOff.UnidInsOrca_ihsop
				End If
				Return _UnidInsOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property QtdInsOrca_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _QtdInsOrca_ihsop_W Is Nothing Then
					_QtdInsOrca_ihsop_W = TearOff.QtdInsOrca_ihsop
				End If
				Return _QtdInsOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property PrecoInsOrca_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PrecoInsOrca_ihsop_W Is Nothing Then
					_PrecoInsOrca_ihsop_W = TearOff.PrecoInsOrca_ihsop
				End If
				Return _PrecoInsOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property ProdEqOrca_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ProdEqOrca_ihsop_W Is Nothing Then
					_ProdEqOrca_ihsop_W = TearOff.ProdEqOrca_ihsop
				End If
				Return _ProdEqOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property DiniOrca_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DiniOrca_ihsop_W Is Nothing Then
					_DiniOrca_ihsop_W = TearOff.DiniOrca_ihsop
				End If
				Return _DiniOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property DfimOrca_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DfimOrca_ihsop_W Is Nothing Then
					_DfimOrca_ihsop_W = TearOff.DfimOrca_ihsop
				End If
				Return _DfimOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property ProdutoPL_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ProdutoPL_ihsop_W Is Nothing Then
					_ProdutoPL_ihsop_W = TearOff.ProdutoPL_ihsop
				End If
				Return _ProdutoPL_ihsop_W
			End Get
		End Property

		Public ReadOnly Property ContratoPL_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ContratoPL_ihsop_W Is Nothing Then
					_ContratoPL_ihsop_W = TearOff.ContratoPL_ihsop
				End If
				Return _ContratoPL_ihsop_W
			End Get
		End Property

		Public ReadOnly Property ItemPL_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ItemPL_ihsop_W Is Nothing Then
					_ItemPL_ihsop_W = TearOff.ItemPL_ihsop
				End If
				Return _ItemPL_ihsop_W
			End Get
		End Property

		Public ReadOnly Property ServPL_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ServPL_ihsop_W Is Nothing Then
					_ServPL_ihsop_W = TearOff.ServPL_ihsop
				End If
				Return _ServPL_ihsop_W
			End Get
		End Property

		Public ReadOnly Property UnidServPL_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UnidServPL_ihsop_W Is Nothing Then
					_UnidServPL_ihsop_W = TearOff.UnidServPL_ihsop
				End If
				Return _UnidServPL_ihsop_W
			End Get
		End Property

		Public ReadOnly Property InsPL_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _InsPL_ihsop_W Is Nothing Then
					_InsPL_ihsop_W = TearOff.InsPL_ihsop
				End If
				Return _InsPL_ihsop_W
			End Get
		End Property

		Public ReadOnly Property UnidInsPL_ihsop() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UnidInsPL_ihsop_W Is Nothing Then
					_UnidInsPL_ihsop_W = TearOff.UnidInsPL_ihsop
				End If
				Return _UnidInsPL_ihsop_W
			End Get
		End Property

		''' <summary>
		''' Cache fields for the column properties above. Each stays Nothing until its property is
		''' first read and is cleared only by WhereClauseReset.
		''' </summary>
		Private _Num_ihsop_W As WhereParameter = Nothing
		Private _NumHist_ihsop_W As WhereParameter = Nothing
		Private _ItemOrca_ihsop_W As WhereParameter = Nothing
		Private _ServOrca_ihsop_W As WhereParameter = Nothing
		Private _UnidServOrca_ihsop_W As WhereParameter = Nothing
		Private _QtdServOrca_ihsop_W As WhereParameter = Nothing
		Private _InsOrca_ihsop_W As WhereParameter = Nothing
		Private _UnidInsOrca_ihsop_W As WhereParameter = Nothing
		Private _QtdInsOrca_ihsop_W As WhereParameter = Nothing
		Private _PrecoInsOrca_ihsop_W As WhereParameter = Nothing
		Private _ProdEqOrca_ihsop_W As WhereParameter = Nothing
		Private _DiniOrca_ihsop_W As WhereParameter = Nothing
		Private _DfimOrca_ihsop_W As WhereParameter = Nothing
		Private _ProdutoPL_ihsop_W As WhereParameter = Nothing
		Private _ContratoPL_ihsop_W As WhereParameter = Nothing
		Private _ItemPL_ihsop_W As WhereParameter = Nothing
		Private _ServPL_ihsop_W As WhereParameter = Nothing
		Private _UnidServPL_ihsop_W As WhereParameter = Nothing
		Private _InsPL_ihsop_W As WhereParameter = Nothing
		Private _UnidInsPL_ihsop_W As WhereParameter = Nothing

		''' <summary>
		''' Clearing the caches and flushing the Query's where parameters must go together. Flushing
		''' alone would leave cached objects that later reads return without adding them to the
		''' Query again, so their conditions would silently drop out of the next query; clearing
		''' alone would leave the old conditions in the Query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_ihsop_W = Nothing
			_NumHist_ihsop_W = Nothing
			_ItemOrca_ihsop_W = Nothing
			_ServOrca_ihsop_W = Nothing
			_UnidServOrca_ihsop_W = Nothing
			_QtdServOrca_ihsop_W = Nothing
			_InsOrca_ihsop_W = Nothing
			_UnidInsOrca_ihsop_W = Nothing
			_QtdInsOrca_ihsop_W = Nothing
			_PrecoInsOrca_ihsop_W = Nothing
			_ProdEqOrca_ihsop_W = Nothing
			_DiniOrca_ihsop_W = Nothing
			_DfimOrca_ihsop_W = Nothing
			_ProdutoPL_ihsop_W = Nothing
			_ContratoPL_ihsop_W = Nothing
			_ItemPL_ihsop_W = Nothing
			_ServPL_ihsop_W = Nothing
			_UnidServPL_ihsop_W = Nothing
			_InsPL_ihsop_W = Nothing
			_UnidInsPL_ihsop_W = Nothing
			' Runs after the caches are cleared, so the next read of any column property builds
			' and registers a new parameter on the now empty list.
			Me._entity.Query.FlushWhereParameters()

		End Sub


		''' <summary>
		''' The entity is the one whose Query collects the parameters. The Where property passes Me,
		''' so each entity owns a single clause for as long as it lives.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' The tear-off is created once per clause and shared by all cached properties, so it never
		''' holds state of its own beyond the clause reference.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
		Private _entity As BusinessEntity
	End Class 

	''' <summary>
	''' Created on first access and kept for the entity's lifetime. WhereClauseReset empties this
	''' same clause instead of replacing it, so a reference held by a caller stays valid after a
	''' reset.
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
#End Region

#Region "Aggregate Clause"
		''' <summary>
		''' Mirrors the where clause for aggregates: the cached properties return one
		''' AggregateParameter per column, while the tear-off adds a new one on every read.
		''' Aggregate parameters are added without the table name, unlike the where parameters, and
		''' they carry no operand.
		''' </summary>
		<ComVisible(False)> _
		Public Class AggregateClause

#Region "AggregateParameter TearOff's"
			<ComVisible(False)> _
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
	
				Public ReadOnly Property Num_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						' The AggregateParameter gets only the column name and its ADO parameter.
						' AddAggregateParameter appends it to the entity's Query at read time, so
						' reading a tear-off property twice adds two aggregates on the same
						' column.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ihsop, Parameters.Num_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumHist_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumHist_ihsop, Parameters.NumHist_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ItemOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemOrca_ihsop, Parameters.ItemOrca_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ServOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ServOrca_ihsop, Parameters.ServOrca_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidServOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnidServOrca_ihsop, Parameters.UnidServOrca_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property QtdServOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdServOrca_ihsop, Parameters.QtdServOrca_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property InsOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsOrca_ihsop, Parameters.InsOrca_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidInsOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnidInsOrca_ihsop, Parameters.UnidInsOrca_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property QtdInsOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdInsOrca_ihsop, Parameters.QtdInsOrca_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PrecoInsOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoInsOrca_ihsop, Parameters.PrecoInsOrca_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ProdEqOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdEqOrca_ihsop, Parameters.ProdEqOrca_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DiniOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiniOrca_ihsop, Parameters.DiniOrca_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DfimOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DfimOrca_ihsop, Parameters.DfimOrca_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ProdutoPL_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdutoPL_ihsop, Parameters.ProdutoPL_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ContratoPL_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContratoPL_ihsop, Parameters.ContratoPL_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ItemPL_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemPL_ihsop, Parameters.ItemPL_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ServPL_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ServPL_ihsop, Parameters.ServPL_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidServPL_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnidServPL_ihsop, Parameters.UnidServPL_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property InsPL_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsPL_ihsop, Parameters.InsPL_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidInsPL_ihsop() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnidInsPL_ihsop, Parameters.UnidInsPL_ihsop)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


				Private _clause As AggregateClause
			End Class
#End Region

		''' <summary>
		''' The first read registers one aggregate through the tear-off, and later reads return that
		''' same object until AggregateClauseReset runs. The same pattern holds for every cached
		''' column property of this clause.
		''' </summary>
		Public ReadOnly Property Num_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Num_ihsop_W Is Nothing Then
					_Num_ihsop_W = TearOff.Num_ihsop
				End If
				Return _Num_ihsop_W
			End Get
		End Property

		Public ReadOnly Property NumHist_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumHist_ihsop_W Is Nothing Then
					_NumHist_ihsop_W = TearOff.NumHist_ihsop
				End If
				Return _NumHist_ihsop_W
			End Get
		End Property

		Public ReadOnly Property ItemOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ItemOrca_ihsop_W Is Nothing Then
					_ItemOrca_ihsop_W = TearOff.ItemOrca_ihsop
				End If
				Return _ItemOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property ServOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ServOrca_ihsop_W Is Nothing Then
					_ServOrca_ihsop_W = TearOff.ServOrca_ihsop
				End If
				Return _ServOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property UnidServOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UnidServOrca_ihsop_W Is Nothing Then
					_UnidServOrca_ihsop_W = TearOff.UnidServOrca_ihsop
				End If
				Return _UnidServOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property QtdServOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _QtdServOrca_ihsop_W Is Nothing Then
					_QtdServOrca_ihsop_W = TearOff.QtdServOrca_ihsop
				End If
				Return _QtdServOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property InsOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _InsOrca_ihsop_W Is Nothing Then
					_InsOrca_ihsop_W = TearOff.InsOrca_ihsop
				End If
				Return _InsOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property UnidInsOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UnidInsOrca_ihsop_W Is Nothing Then
					_UnidInsOrca_ihsop_W = TearOff.UnidInsOrca_ihsop
				End If
				Return _UnidInsOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property QtdInsOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _QtdInsOrca_ihsop_W Is Nothing Then
					_QtdInsOrca_ihsop_W = TearOff.QtdInsOrca_ihsop
				End If
				Return _QtdInsOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property PrecoInsOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _PrecoInsOrca_ihsop_W Is Nothing Then
					_PrecoInsOrca_ihsop_W = TearOff.PrecoInsOrca_ihsop
				End If
				Return _PrecoInsOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property ProdEqOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ProdEqOrca_ihsop_W Is Nothing Then
					_ProdEqOrca_ihsop_W = TearOff.ProdEqOrca_ihsop
				End If
				Return _ProdEqOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property DiniOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DiniOrca_ihsop_W Is Nothing Then
					_DiniOrca_ihsop_W = TearOff.DiniOrca_ihsop
				End If
				Return _DiniOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property DfimOrca_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DfimOrca_ihsop_W Is Nothing Then
					_DfimOrca_ihsop_W = TearOff.DfimOrca_ihsop
				End If
				Return _DfimOrca_ihsop_W
			End Get
		End Property

		Public ReadOnly Property ProdutoPL_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ProdutoPL_ihsop_W Is Nothing Then
					_ProdutoPL_ihsop_W = TearOff.ProdutoPL_ihsop
				End If
				Return _ProdutoPL_ihsop_W
			End Get
		End Property

		Public ReadOnly Property ContratoPL_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ContratoPL_ihsop_W Is Nothing Then
					_ContratoPL_ihsop_W = TearOff.ContratoPL_ihsop
				End If
				Return _ContratoPL_ihsop_W
			End Get
		End Property

		Public ReadOnly Property ItemPL_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ItemPL_ihsop_W Is Nothing Then
					_ItemPL_ihsop_W = TearOff.ItemPL_ihsop
				End If
				Return _ItemPL_ihsop_W
			End Get
		End Property

		Public ReadOnly Property ServPL_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ServPL_ihsop_W Is Nothing Then
					_ServPL_ihsop_W = TearOff.ServPL_ihsop
				End If
				Return _ServPL_ihsop_W
			End Get
		End Property

		Public ReadOnly Property UnidServPL_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UnidServPL_ihsop_W Is Nothing Then
					_UnidServPL_ihsop_W = TearOff.UnidServPL_ihsop
				End If
				Return _UnidServPL_ihsop_W
			End Get
		End Property

		Public ReadOnly Property InsPL_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _InsPL_ihsop_W Is Nothing Then
					_InsPL_ihsop_W = TearOff.InsPL_ihsop
				End If
				Return _InsPL_ihsop_W
			End Get
		End Property

		Public ReadOnly Property UnidInsPL_ihsop() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UnidInsPL_ihsop_W Is Nothing Then
					_UnidInsPL_ihsop_W = TearOff.UnidInsPL_ihsop
				End If
				Return _UnidInsPL_ihsop_W
			End Get
		End Property

		''' <summary>
		''' Cache fields for the aggregate properties above; they share their names with the where
		''' caches but live in a separate class, so clearing one set never touches the other.
		''' </summary>
		Private _Num_ihsop_W As AggregateParameter = Nothing
		Private _NumHist_ihsop_W As AggregateParameter = Nothing
		Private _ItemOrca_ihsop_W As AggregateParameter = Nothing
		Private _ServOrca_ihsop_W As AggregateParameter = Nothing
		Private _UnidServOrca_ihsop_W As AggregateParameter = Nothing
		Private _QtdServOrca_ihsop_W As AggregateParameter = Nothing
		Private _InsOrca_ihsop_W As AggregateParameter = Nothing
		Private _UnidInsOrca_ihsop_W As AggregateParameter = Nothing
		Private _QtdInsOrca_ihsop_W As AggregateParameter = Nothing
		Private _PrecoInsOrca_ihsop_W As AggregateParameter = Nothing
		Private _ProdEqOrca_ihsop_W As AggregateParameter = Nothing
		Private _DiniOrca_ihsop_W As AggregateParameter = Nothing
		Private _DfimOrca_ihsop_W As AggregateParameter = Nothing
		Private _ProdutoPL_ihsop_W As AggregateParameter = Nothing
		Private _ContratoPL_ihsop_W As AggregateParameter = Nothing
		Private _ItemPL_ihsop_W As AggregateParameter = Nothing
		Private _ServPL_ihsop_W As AggregateParameter = Nothing
		Private _UnidServPL_ihsop_W As AggregateParameter = Nothing
		Private _InsPL_ihsop_W As AggregateParameter = Nothing
		Private _UnidInsPL_ihsop_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears every cached aggregate and flushes the Query's aggregate list together, for the
		''' same reason as WhereClauseReset: a cached parameter missing from the Query would still
		''' be returned by its property but never applied.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_ihsop_W = Nothing
			_NumHist_ihsop_W = Nothing
			_ItemOrca_ihsop_W = Nothing
			_ServOrca_ihsop_W = Nothing
			_UnidServOrca_ihsop_W = Nothing
			_QtdServOrca_ihsop_W = Nothing
			_InsOrca_ihsop_W = Nothing
			_UnidInsOrca_ihsop_W = Nothing
			_QtdInsOrca_ihsop_W = Nothing
			_PrecoInsOrca_ihsop_W = Nothing
			_ProdEqOrca_ihsop_W = Nothing
			_DiniOrca_ihsop_W = Nothing
			_DfimOrca_ihsop_W = Nothing
			_ProdutoPL_ihsop_W = Nothing
			_ContratoPL_ihsop_W = Nothing
			_ItemPL_ihsop_W = Nothing
			_ServPL_ihsop_W = Nothing
			_UnidServPL_ihsop_W = Nothing
			_InsPL_ihsop_W = Nothing
			_UnidInsPL_ihsop_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Receives the owning entity from the Aggregate property, which passes Me, so parameters
		''' land on that entity's Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
	
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
	
		Private _tearOff As TearOffAggregateParameter
		Private _entity As BusinessEntity
	End Class 
	
	''' <summary>
	''' Created on first access and kept for the entity's lifetime, like Where; AggregateClauseReset
	''' empties it without replacing it.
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

#Region "Parameters"
		''' <summary>
		''' Each property calls CriaADODBAParameter again on every read. Every name is the column
		''' name with an "@" in front; GetInsertCommand and JoinClause.AddJoinCondition strip the
		''' "@" to get back the column name, so a renamed parameter must keep that pattern.
		''' </summary>
		<ComVisible(False)> _
		Public Class Parameters
				
			Public Shared ReadOnly Property Num_ihsop() As UAUADODB.Parameter
				Get
					' Int and DateTime parameters pass a size of 0, while VarChar parameters carry
					' the column width, for example 50 for ItemOrca_ihsop and ItemPL_ihsop, 10 for
					' the service and input codes, and 5 for the unit columns.
					Return UAUADODBUtil.CriaADODBAParameter("@Num_ihsop", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumHist_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumHist_ihsop", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ItemOrca_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ItemOrca_ihsop", SqlDbType.VarChar, 50)
				End Get
			End Property

			Public Shared ReadOnly Property ServOrca_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ServOrca_ihsop", SqlDbType.VarChar, 10)
				End Get
			End Property

			Public Shared ReadOnly Property UnidServOrca_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UnidServOrca_ihsop", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property QtdServOrca_ihsop() As UAUADODB.Parameter
				Get
					' The decimal columns use the overload with a DataTypeEnum.adDouble type, a
					' precision and a scale: 18 and 6 for QtdServOrca_ihsop and ProdEqOrca_ihsop,
					' 22 and 10 for QtdInsOrca_ihsop and PrecoInsOrca_ihsop. This matches the
					' Double type of the typed properties.
					Return UAUADODBUtil.CriaADODBAParameter("@QtdServOrca_ihsop", DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property

			Public Shared ReadOnly Property InsOrca_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@InsOrca_ihsop", SqlDbType.VarChar, 10)
				End Get
			End Property

			Public Shared ReadOnly Property UnidInsOrca_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UnidInsOrca_ihsop", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property QtdInsOrca_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@QtdInsOrca_ihsop", DataTypeEnum.adDouble, 22, 10)
				End Get
			End Property

			Public Shared ReadOnly Property PrecoInsOrca_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@PrecoInsOrca_ihsop", DataTypeEnum.adDouble, 22, 10)
				End Get
			End Property

			Public Shared ReadOnly Property ProdEqOrca_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ProdEqOrca_ihsop", DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property

			Public Shared ReadOnly Property DiniOrca_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DiniOrca_ihsop", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DfimOrca_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DfimOrca_ihsop", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ProdutoPL_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ProdutoPL_ihsop", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ContratoPL_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ContratoPL_ihsop", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ItemPL_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ItemPL_ihsop", SqlDbType.VarChar, 50)
				End Get
			End Property

			Public Shared ReadOnly Property ServPL_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ServPL_ihsop", SqlDbType.VarChar, 10)
				End Get
			End Property

			Public Shared ReadOnly Property UnidServPL_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UnidServPL_ihsop", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property InsPL_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@InsPL_ihsop", SqlDbType.VarChar, 10)
				End Get
			End Property

			Public Shared ReadOnly Property UnidInsPL_ihsop() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UnidInsPL_ihsop", SqlDbType.VarChar, 5)
				End Get
			End Property

		End Class
#End Region

#Region "ColumnNames"
		''' <summary>
		''' Constants used as the column names given to GetField, IsColumnNull and SetColumnNull,
		''' and as the dictionary keys the join tear-off looks up. Each one equals its parameter
		''' name in Parameters without the leading "@".
		''' </summary>
		<ComVisible(False)> _
		Public Class ColumnNames
	
			Public Const Num_ihsop As String = "Num_ihsop"
			Public Const NumHist_ihsop As String = "NumHist_ihsop"
			Public Const ItemOrca_ihsop As String = "ItemOrca_ihsop"
			Public Const ServOrca_ihsop As String = "ServOrca_ihsop"
			Public Const UnidServOrca_ihsop As String = "UnidServOrca_ihsop"
			Public Const QtdServOrca_ihsop As String = "QtdServOrca_ihsop"
			Public Const InsOrca_ihsop As String = "InsOrca_ihsop"
			Public Const UnidInsOrca_ihsop As String = "UnidInsOrca_ihsop"
			Public Const QtdInsOrca_ihsop As String = "QtdInsOrca_ihsop"
			Public Const PrecoInsOrca_ihsop As String = "PrecoInsOrca_ihsop"
			Public Const ProdEqOrca_ihsop As String = "ProdEqOrca_ihsop"
			Public Const DiniOrca_ihsop As String = "DiniOrca_ihsop"
			Public Const DfimOrca_ihsop As String = "DfimOrca_ihsop"
			Public Const ProdutoPL_ihsop As String = "ProdutoPL_ihsop"
			Public Const ContratoPL_ihsop As String = "ContratoPL_ihsop"
			Public Const ItemPL_ihsop As String = "ItemPL_ihsop"
			Public Const ServPL_ihsop As String = "ServPL_ihsop"
			Public Const UnidServPL_ihsop As String = "UnidServPL_ihsop"
			Public Const InsPL_ihsop As String = "InsPL_ihsop"
			Public Const UnidInsPL_ihsop As String = "UnidInsPL_ihsop"

		End Class
#End Region

#Region "Join Clause"
		''' <summary>
		''' Wraps one JoinParameter taken from the Joins list and exposes a JoinCondition for each
		''' column of this table. Unlike the where tear-off, the join tear-off first looks the
		''' column up in the JoinParameter's JoinConditions dictionary, so repeated reads reuse one
		''' condition instead of piling up duplicates.
		''' </summary>
		<ComVisible(False)> _
		Public Class JoinClause
	
			<ComVisible(False)> _
			Public Class TearOffJoinParameter
		
				Public Sub New(ByVal clause As JoinParameter)
					' The argument is the JoinParameter itself, not a JoinClause; conditions are
					' read from and added to its JoinConditions dictionary.
					Me._clause = clause
				End Sub
		
				Public ReadOnly Property Num_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						' A condition already present under the bare column name is returned as it
						' is, so the Equal operand below applies only when the condition is first
						' made for that column.
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.Num_ihsop)
						Else
							' The empty string, False and Nothing arguments are the same for every
							' column, and the last argument is this table's name written out in
							' full rather than read from QuerySource.
							where = New JoinCondition(ColumnNames.Num_ihsop, Parameters.Num_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property NumHist_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumHist_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.NumHist_ihsop)
						Else
							where = New JoinCondition(ColumnNames.NumHist_ihsop, Parameters.NumHist_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property ItemOrca_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.ItemOrca_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.ItemOrca_ihsop)
						Else
							where = New JoinCondition(ColumnNames.ItemOrca_ihsop, Parameters.ItemOrca_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property ServOrca_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.ServOrca_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.ServOrca_ihsop)
						Else
							where = New JoinCondition(ColumnNames.ServOrca_ihsop, Parameters.ServOrca_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidServOrca_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UnidServOrca_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.UnidServOrca_ihsop)
						Else
							where = New JoinCondition(ColumnNames.UnidServOrca_ihsop, Parameters.UnidServOrca_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property QtdServOrca_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdServOrca_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.QtdServOrca_ihsop)
						Else
							where = New JoinCondition(ColumnNames.QtdServOrca_ihsop, Parameters.QtdServOrca_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property InsOrca_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.InsOrca_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.InsOrca_ihsop)
						Else
							where = New JoinCondition(ColumnNames.InsOrca_ihsop, Parameters.InsOrca_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidInsOrca_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UnidInsOrca_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.UnidInsOrca_ihsop)
						Else
							where = New JoinCondition(ColumnNames.UnidInsOrca_ihsop, Parameters.UnidInsOrca_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property QtdInsOrca_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdInsOrca_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.QtdInsOrca_ihsop)
						Else
							where = New JoinCondition(ColumnNames.QtdInsOrca_ihsop, Parameters.QtdInsOrca_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property PrecoInsOrca_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.PrecoInsOrca_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.PrecoInsOrca_ihsop)
						Else
							where = New JoinCondition(ColumnNames.PrecoInsOrca_ihsop, Parameters.PrecoInsOrca_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property ProdEqOrca_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.ProdEqOrca_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.ProdEqOrca_ihsop)
						Else
							where = New JoinCondition(ColumnNames.ProdEqOrca_ihsop, Parameters.ProdEqOrca_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property DiniOrca_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DiniOrca_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.DiniOrca_ihsop)
						Else
							where = New JoinCondition(ColumnNames.DiniOrca_ihsop, Parameters.DiniOrca_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property DfimOrca_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DfimOrca_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.DfimOrca_ihsop)
						Else
							where = New JoinCondition(ColumnNames.DfimOrca_ihsop, Parameters.DfimOrca_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property ProdutoPL_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.ProdutoPL_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.ProdutoPL_ihsop)
						Else
							where = New JoinCondition(ColumnNames.ProdutoPL_ihsop, Parameters.ProdutoPL_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property ContratoPL_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContratoPL_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.ContratoPL_ihsop)
						Else
							where = New JoinCondition(ColumnNames.ContratoPL_ihsop, Parameters.ContratoPL_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property ItemPL_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.ItemPL_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.ItemPL_ihsop)
						Else
							where = New JoinCondition(ColumnNames.ItemPL_ihsop, Parameters.ItemPL_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property ServPL_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.ServPL_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.ServPL_ihsop)
						Else
							where = New JoinCondition(ColumnNames.ServPL_ihsop, Parameters.ServPL_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidServPL_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UnidServPL_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.UnidServPL_ihsop)
						Else
							where = New JoinCondition(ColumnNames.UnidServPL_ihsop, Parameters.UnidServPL_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property InsPL_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.InsPL_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.InsPL_ihsop)
						Else
							where = New JoinCondition(ColumnNames.InsPL_ihsop, Parameters.InsPL_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property UnidInsPL_ihsop() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UnidInsPL_ihsop) Then
							where = Me._clause.JoinConditions(ColumnNames.UnidInsPL_ihsop)
						Else
							where = New JoinCondition(ColumnNames.UnidInsPL_ihsop, Parameters.UnidInsPL_ihsop, "", WhereParameter.Operand.Equal, False, Nothing, "ItensHistSincronizacaoOrcaPlan")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Private _clause As JoinParameter
			End Class
		
			''' <summary>
			''' JoinClause keeps no state beyond the JoinParameter, the tear-off and the cached
			''' conditions. Since JoinsProxy builds a new wrapper for each lookup, the caches last
			''' only as long as one wrapper, while the conditions themselves stay in the
			''' JoinParameter.
			''' </summary>
			Public Sub New(ByVal JParameter As JoinParameter)
				_joinparameter = JParameter
			End Sub
		
			''' <summary>
			''' Built once per wrapper and bound straight to the JoinParameter, so every tear-off
			''' over the same alias sees the same dictionary of conditions.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffJoinParameter(_joinparameter)
					End If
		
					Return _tearOff
				End Get
			End Property
		
			''' <summary>
			''' Both result-column methods only forward to the JoinParameter, so what they do
			''' carries over to every later JoinClause wrapper for the same alias. ColumnName is
			''' passed on unchanged.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
		
			Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
		
			''' <summary>
			''' Clears the shared dictionary and the cached conditions together. Clearing only the
			''' dictionary would leave the cached properties returning conditions that are no longer
			''' part of the join. Being Protected, it is reachable only from classes derived from
			''' JoinClause.
			''' </summary>
			Protected Sub ClearJoinConditions()
				_joinparameter.JoinConditions.Clear()
				_Num_ihsop_J = Nothing
				_NumHist_ihsop_J = Nothing
				_ItemOrca_ihsop_J = Nothing
				_ServOrca_ihsop_J = Nothing
				_UnidServOrca_ihsop_J = Nothing
				_QtdServOrca_ihsop_J = Nothing
				_InsOrca_ihsop_J = Nothing
				_UnidInsOrca_ihsop_J = Nothing
				_QtdInsOrca_ihsop_J = Nothing
				_PrecoInsOrca_ihsop_J = Nothing
				_ProdEqOrca_ihsop_J = Nothing
				_DiniOrca_ihsop_J = Nothing
				_DfimOrca_ihsop_J = Nothing
				_ProdutoPL_ihsop_J = Nothing
				_ContratoPL_ihsop_J = Nothing
				_ItemPL_ihsop_J = Nothing
				_ServPL_ihsop_J = Nothing
				_UnidServPL_ihsop_J = Nothing
				_InsPL_ihsop_J = Nothing
				_UnidInsPL_ihsop_J = Nothing
			End Sub
		
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
				Dim columnName As String
				If FromJoinClause Is Nothing Then
					columnName = ColumnParameter.Name.Replace("@", "")
				Else
					columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
				End If
				Dim where As JoinCondition
				If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
					where = Me._joinparameter.JoinConditions(columnName)
				Else
					' The table argument is Nothing here, unlike the per-column tear-off, which
					' passes this table's name.
					where = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(where)
				End If
	
				Return where
			End Function

			''' <summary>
			''' The first read goes through the tear-off, which may hand back a condition already in
			''' the dictionary from an earlier wrapper. The cache lasts only for this wrapper, and
			''' the same pattern holds for every cached join property below.
			''' </summary>
			Public ReadOnly Property Num_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _Num_ihsop_J Is Nothing Then
						_Num_ihsop_J = TearOff.Num_ihsop
					End If
					Return _Num_ihsop_J
				End Get
			End Property

			Public ReadOnly Property NumHist_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _NumHist_ihsop_J Is Nothing Then
						_NumHist_ihsop_J = TearOff.NumHist_ihsop
					End If
					Return _NumHist_ihsop_J
				End Get
			End Property

			Public ReadOnly Property ItemOrca_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _ItemOrca_ihsop_J Is Nothing Then
						_ItemOrca_ihsop_J = TearOff.ItemOrca_ihsop
					End If
					Return _ItemOrca_ihsop_J
				End Get
			End Property

			Public ReadOnly Property ServOrca_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _ServOrca_ihsop_J Is Nothing Then
						_ServOrca_ihsop_J = TearOff.ServOrca_ihsop
					End If
					Return _ServOrca_ihsop_J
				End Get
			End Property

			Public ReadOnly Property UnidServOrca_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _UnidServOrca_ihsop_J Is Nothing Then
						_UnidServOrca_ihsop_J = TearOff.UnidServOrca_ihsop
					End If
					Return _UnidServOrca_ihsop_J
				End Get
			End Property

			Public ReadOnly Property QtdServOrca_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _QtdServOrca_ihsop_J Is Nothing Then
						_QtdServOrca_ihsop_J = TearOff.QtdServOrca_ihsop
					End If
					Return _QtdServOrca_ihsop_J
				End Get
			End Property

			Public ReadOnly Property InsOrca_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _InsOrca_ihsop_J Is Nothing Then
						_InsOrca_ihsop_J = TearOff.InsOrca_ihsop
					End If
					Return _InsOrca_ihsop_J
				End Get
			End Property

			Public ReadOnly Property UnidInsOrca_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _UnidInsOrca_ihsop_J Is Nothing Then
						_UnidInsOrca_ihsop_J = TearOff.UnidInsOrca_ihsop
					End If
					Return _UnidInsOrca_ihsop_J
				End Get
			End Property

			Public ReadOnly Property QtdInsOrca_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _QtdInsOrca_ihsop_J Is Nothing Then
						_QtdInsOrca_ihsop_J = TearOff.QtdInsOrca_ihsop
					End If
					Return _QtdInsOrca_ihsop_J
				End Get
			End Property

			Public ReadOnly Property PrecoInsOrca_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _PrecoInsOrca_ihsop_J Is Nothing Then
						_PrecoInsOrca_ihsop_J = TearOff.PrecoInsOrca_ihsop
					End If
					Return _PrecoInsOrca_ihsop_J
				End Get
			End Property

			Public ReadOnly Property ProdEqOrca_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _ProdEqOrca_ihsop_J Is Nothing Then
						_ProdEqOrca_ihsop_J = TearOff.ProdEqOrca_ihsop
					End If
					Return _ProdEqOrca_ihsop_J
				End Get
			End Property

			Public ReadOnly Property DiniOrca_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _DiniOrca_ihsop_J Is Nothing Then
						_DiniOrca_ihsop_J = TearOff.DiniOrca_ihsop
					End If
					Return _DiniOrca_ihsop_J
				End Get
			End Property

			Public ReadOnly Property DfimOrca_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _DfimOrca_ihsop_J Is Nothing Then
						_DfimOrca_ihsop_J = TearOff.DfimOrca_ihsop
					End If
					Return _DfimOrca_ihsop_J
				End Get
			End Property

			Public ReadOnly Property ProdutoPL_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _ProdutoPL_ihsop_J Is Nothing Then
						_ProdutoPL_ihsop_J = TearOff.ProdutoPL_ihsop
					End If
					Return _ProdutoPL_ihsop_J
				End Get
			End Property

			Public ReadOnly Property ContratoPL_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _ContratoPL_ihsop_J Is Nothing Then
						_ContratoPL_ihsop_J = TearOff.ContratoPL_ihsop
					End If
					Return _ContratoPL_ihsop_J
				End Get
			End Property

			Public ReadOnly Property ItemPL_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _ItemPL_ihsop_J Is Nothing Then
						_ItemPL_ihsop_J = TearOff.ItemPL_ihsop
					End If
					Return _ItemPL_ihsop_J
				End Get
			End Property

			Public ReadOnly Property ServPL_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _ServPL_ihsop_J Is Nothing Then
						_ServPL_ihsop_J = TearOff.ServPL_ihsop
					End If
					Return _ServPL_ihsop_J
				End Get
			End Property

			Public ReadOnly Property UnidServPL_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _UnidServPL_ihsop_J Is Nothing Then
						_UnidServPL_ihsop_J = TearOff.UnidServPL_ihsop
					End If
					Return _UnidServPL_ihsop_J
				End Get
			End Property

			Public ReadOnly Property InsPL_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _InsPL_ihsop_J Is Nothing Then
						_InsPL_ihsop_J = TearOff.InsPL_ihsop
					End If
					Return _InsPL_ihsop_J
				End Get
			End Property

			Public ReadOnly Property UnidInsPL_ihsop() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _UnidInsPL_ihsop_J Is Nothing Then
						_UnidInsPL_ihsop_J = TearOff.UnidInsPL_ihsop
					End If
					Return _UnidInsPL_ihsop_J
				End Get
			End Property

			''' <summary>
			''' Per-wrapper caches for the join properties above; ClearJoinConditions resets all
			''' twenty of them together with the dictionary.
			''' </summary>
			Private _Num_ihsop_J As JoinCondition = Nothing
			Private _NumHist_ihsop_J As JoinCondition = Nothing
			Private _ItemOrca_ihsop_J As JoinCondition = Nothing
			Private _ServOrca_ihsop_J As JoinCondition = Nothing
			Private _UnidServOrca_ihsop_J As JoinCondition = Nothing
			Private _QtdServOrca_ihsop_J As JoinCondition = Nothing
			Private _InsOrca_ihsop_J As JoinCondition = Nothing
			Private _UnidInsOrca_ihsop_J As JoinCondition = Nothing
			Private _QtdInsOrca_ihsop_J As JoinCondition = Nothing
			Private _PrecoInsOrca_ihsop_J As JoinCondition = Nothing
			Private _ProdEqOrca_ihsop_J As JoinCondition = Nothing
			Private _DiniOrca_ihsop_J As JoinCondition = Nothing
			Private _DfimOrca_ihsop_J As JoinCondition = Nothing
			Private _ProdutoPL_ihsop_J As JoinCondition = Nothing
			Private _ContratoPL_ihsop_J As JoinCondition = Nothing
			Private _ItemPL_ihsop_J As JoinCondition = Nothing
			Private _ServPL_ihsop_J As JoinCondition = Nothing
			Private _UnidServPL_ihsop_J As JoinCondition = Nothing
			Private _InsPL_ihsop_J As JoinCondition = Nothing
			Private _UnidInsPL_ihsop_J As JoinCondition = Nothing
		
			Private _joinparameter As Talledex.UAU.DAL.JoinParameter
			Private _tearOff As TearOffJoinParameter
		End Class
	
		<ComVisible(False)> _
		Public Class JoinsProxy
			Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
	
			''' <summary>
			''' Each lookup wraps the stored JoinParameter in a new JoinClause, so two reads of
			''' Joins("H") give different wrappers over the same conditions. An unknown alias gives
			''' Nothing, and using a member of that result throws a NullReferenceException.
			''' </summary>
			Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					If MyBase.Contains(JoinedAlias) Then
						Return New JoinClause(MyBase.Item(JoinedAlias))
					Else
						Return Nothing
					End If
				End Get
			End Property
	
		End Class

#End Region

#Region "Properties" 
	''' <summary>
	''' Per-entity holder of the ADO field slots, one per column. It is private, so only the typed
	''' properties of this class reach it, always through GetField.
	''' </summary>
	Private Class MyFields
		Public Property Num_ihsop As UAUADODB.Field
		Public Property NumHist_ihsop As UAUADODB.Field
		Public Property ItemOrca_ihsop As UAUADODB.Field
		Public Property ServOrca_ihsop As UAUADODB.Field
		Public Property UnidServOrca_ihsop As UAUADODB.Field
		Public Property QtdServOrca_ihsop As UAUADODB.Field
		Public Property InsOrca_ihsop As UAUADODB.Field
		Public Property UnidInsOrca_ihsop As UAUADODB.Field
		Public Property QtdInsOrca_ihsop As UAUADODB.Field
		Public Property PrecoInsOrca_ihsop As UAUADODB.Field
		Public Property ProdEqOrca_ihsop As UAUADODB.Field
		Public Property DiniOrca_ihsop As UAUADODB.Field
		Public Property DfimOrca_ihsop As UAUADODB.Field
		Public Property ProdutoPL_ihsop As UAUADODB.Field
		Public Property ContratoPL_ihsop As UAUADODB.Field
		Public Property ItemPL_ihsop As UAUADODB.Field
		Public Property ServPL_ihsop As UAUADODB.Field
		Public Property UnidServPL_ihsop As UAUADODB.Field
		Public Property InsPL_ihsop As UAUADODB.Field
		Public Property UnidInsPL_ihsop As UAUADODB.Field
	End Class

#Region "Num_ihsop"
	''' <summary>
	''' Campo [int].
	''' </summary>
	Public Overridable Property Num_ihsop() As Integer
		Get
			' GetField receives the MyFields slot and the column name, and GetInteger converts
			' what it returns. The setter hands the same slot and name to SetInteger, so reads and
			' writes of a column go through one field. Every typed property below follows this
			' pattern with its own converter.
			Return Me.GetInteger(Me.GetField(fields.Num_ihsop, ColumnNames.Num_ihsop))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.Num_ihsop, ColumnNames.Num_ihsop), Value)
		End Set
	End Property

#End Region

#Region "NumHist_ihsop"
	''' <summary>
	''' Campo [int].
	''' </summary>
	Public Overridable Property NumHist_ihsop() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.NumHist_ihsop, ColumnNames.NumHist_ihsop))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.NumHist_ihsop, ColumnNames.NumHist_ihsop), Value)
		End Set
	End Property

#End Region

#Region "ItemOrca_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property ItemOrca_ihsop() As String
		Get
			' Text columns pass through GetString and SetString; the varchar widths from
			' Parameters, such as 50 here, are applied only when the command parameters are built,
			' not by this property.
			Return Me.GetString(Me.GetField(fields.ItemOrca_ihsop, ColumnNames.ItemOrca_ihsop))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.ItemOrca_ihsop, ColumnNames.ItemOrca_ihsop), Value)
		End Set
	End Property

#End Region

#Region "ServOrca_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property ServOrca_ihsop() As String
		Get
			Return Me.GetString(Me.GetField(fields.ServOrca_ihsop, ColumnNames.ServOrca_ihsop))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.ServOrca_ihsop, ColumnNames.ServOrca_ihsop), Value)
		End Set
	End Property

#End Region

#Region "UnidServOrca_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property UnidServOrca_ihsop() As String
		Get
			Return Me.GetString(Me.GetField(fields.UnidServOrca_ihsop, ColumnNames.UnidServOrca_ihsop))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.UnidServOrca_ihsop, ColumnNames.UnidServOrca_ihsop), Value)
		End Set
	End Property

#End Region

#Region "QtdServOrca_ihsop"
	''' <summary>
	''' Campo [decimal].
	''' </summary>
	Public Overridable Property QtdServOrca_ihsop() As Double
		Get
			' The decimal column is read and written as a Double, so a stored value with many
			' decimal places, such as one with scale 10, comes back as the nearest Double rather
			' than the exact decimal.
			Return Me.GetDouble(Me.GetField(fields.QtdServOrca_ihsop, ColumnNames.QtdServOrca_ihsop))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.QtdServOrca_ihsop, ColumnNames.QtdServOrca_ihsop), Value)
		End Set
	End Property

#End Region

#Region "InsOrca_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property InsOrca_ihsop() As String
		Get
			Return Me.GetString(Me.GetField(fields.InsOrca_ihsop, ColumnNames.InsOrca_ihsop))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.InsOrca_ihsop, ColumnNames.InsOrca_ihsop), Value)
		End Set
	End Property

#End Region

#Region "UnidInsOrca_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property UnidInsOrca_ihsop() As String
		Get
			Return Me.GetString(Me.GetField(fields.UnidInsOrca_ihsop, ColumnNames.UnidInsOrca_ihsop))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.UnidInsOrca_ihsop, ColumnNames.UnidInsOrca_ihsop), Value)
		End Set
	End Property

#End Region

#Region "QtdInsOrca_ihsop"
	''' <summary>
	''' Campo [decimal].
	''' </summary>
	Public Overridable Property QtdInsOrca_ihsop() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.QtdInsOrca_ihsop, ColumnNames.QtdInsOrca_ihsop))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.QtdInsOrca_ihsop, ColumnNames.QtdInsOrca_ihsop), Value)
		End Set
	End Property

#End Region

#Region "PrecoInsOrca_ihsop"
	''' <summary>
	''' Campo [decimal].
	''' </summary>
	Public Overridable Property PrecoInsOrca_ihsop() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PrecoInsOrca_ihsop, ColumnNames.PrecoInsOrca_ihsop))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.PrecoInsOrca_ihsop, ColumnNames.PrecoInsOrca_ihsop), Value)
		End Set
	End Property

#End Region

#Region "ProdEqOrca_ihsop"
	''' <summary>
	''' Campo [decimal].
	''' </summary>
	Public Overridable Property ProdEqOrca_ihsop() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.ProdEqOrca_ihsop, ColumnNames.ProdEqOrca_ihsop))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.ProdEqOrca_ihsop, ColumnNames.ProdEqOrca_ihsop), Value)
		End Set
	End Property

#End Region

#Region "DiniOrca_ihsop"
	''' <summary>
	''' Campo [datetime].
	''' </summary>
	Public Overridable Property DiniOrca_ihsop() As DateTime
		Get
			' A DateTime cannot hold null, so code that may meet a null date checks IsColumnNull
			' before reading this property, as GetInfoData does and as AddNew does on the info
			' side for both date columns.
			Return Me.GetDateTime(Me.GetField(fields.DiniOrca_ihsop, ColumnNames.DiniOrca_ihsop))
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime(Me.GetField(fields.DiniOrca_ihsop, ColumnNames.DiniOrca_ihsop), Value)
		End Set
	End Property

#End Region

#Region "DfimOrca_ihsop"
	''' <summary>
	''' Campo [datetime].
	''' </summary>
	Public Overridable Property DfimOrca_ihsop() As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DfimOrca_ihsop, ColumnNames.DfimOrca_ihsop))
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime(Me.GetField(fields.DfimOrca_ihsop, ColumnNames.DfimOrca_ihsop), Value)
		End Set
	End Property

#End Region

#Region "ProdutoPL_ihsop"
	''' <summary>
	''' Campo [int].
	''' </summary>
	Public Overridable Property ProdutoPL_ihsop() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.ProdutoPL_ihsop, ColumnNames.ProdutoPL_ihsop))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.ProdutoPL_ihsop, ColumnNames.ProdutoPL_ihsop), Value)
		End Set
	End Property

#End Region

#Region "ContratoPL_ihsop"
	''' <summary>
	''' Campo [int].
	''' </summary>
	Public Overridable Property ContratoPL_ihsop() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.ContratoPL_ihsop, ColumnNames.ContratoPL_ihsop))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.ContratoPL_ihsop, ColumnNames.ContratoPL_ihsop), Value)
		End Set
	End Property

#End Region

#Region "ItemPL_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property ItemPL_ihsop() As String
		Get
			Return Me.GetString(Me.GetField(fields.ItemPL_ihsop, ColumnNames.ItemPL_ihsop))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.ItemPL_ihsop, ColumnNames.ItemPL_ihsop), Value)
		End Set
	End Property

#End Region

#Region "ServPL_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property ServPL_ihsop() As String
		Get
			Return Me.GetString(Me.GetField(fields.ServPL_ihsop, ColumnNames.ServPL_ihsop))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.ServPL_ihsop, ColumnNames.ServPL_ihsop), Value)
		End Set
	End Property

#End Region

#Region "UnidServPL_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property UnidServPL_ihsop() As String
		Get
			Return Me.GetString(Me.GetField(fields.UnidServPL_ihsop, ColumnNames.UnidServPL_ihsop))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.UnidServPL_ihsop, ColumnNames.UnidServPL_ihsop), Value)
		End Set
	End Property

#End Region

#Region "InsPL_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property InsPL_ihsop() As String
		Get
			Return Me.GetString(Me.GetField(fields.InsPL_ihsop, ColumnNames.InsPL_ihsop))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.InsPL_ihsop, ColumnNames.InsPL_ihsop), Value)
		End Set
	End Property

#End Region

#Region "UnidInsPL_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property UnidInsPL_ihsop() As String
		Get
			Return Me.GetString(Me.GetField(fields.UnidInsPL_ihsop, ColumnNames.UnidInsPL_ihsop))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.UnidInsPL_ihsop, ColumnNames.UnidInsPL_ihsop), Value)
		End Set
	End Property

#End Region

#End Region

#Region "String Properties" 
#Region "s_Num_ihsop"
	''' <summary>
	''' Campo [int].
	''' </summary>
	Public Overridable Property s_Num_ihsop() As String
		Get
			' A null column maps to an empty string; otherwise GetIntegerAsString formats the
			' value. Every s_ property below follows this pattern with the converter for its type.
			If Me.IsColumnNull(ColumnNames.Num_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Num_ihsop, ColumnNames.Num_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			' Visual Basic treats Nothing as equal to String.Empty in this comparison, so both ""
			' and Nothing set the column to null. Any other text is converted by
			' SetIntegerAsString and written through the typed property, so it reaches the field
			' the same way as a direct assignment.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_ihsop)
			Else
				Me.Num_ihsop = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_NumHist_ihsop"
	''' <summary>
	''' Campo [int].
	''' </summary>
	Public Overridable Property s_NumHist_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumHist_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumHist_ihsop, ColumnNames.NumHist_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumHist_ihsop)
			Else
				Me.NumHist_ihsop = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_ItemOrca_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property s_ItemOrca_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.ItemOrca_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ItemOrca_ihsop, ColumnNames.ItemOrca_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			' For text columns this means an empty string can never be stored through
			' s_ItemOrca_ihsop: assigning "" stores null, and reading it back gives "" again. To
			' store an empty string, assign the typed ItemOrca_ihsop property directly.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ItemOrca_ihsop)
			Else
				Me.ItemOrca_ihsop = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_ServOrca_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property s_ServOrca_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.ServOrca_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ServOrca_ihsop, ColumnNames.ServOrca_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ServOrca_ihsop)
			Else
				Me.ServOrca_ihsop = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_UnidServOrca_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property s_UnidServOrca_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.UnidServOrca_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UnidServOrca_ihsop, ColumnNames.UnidServOrca_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UnidServOrca_ihsop)
			Else
				Me.UnidServOrca_ihsop = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_QtdServOrca_ihsop"
	''' <summary>
	''' Campo [decimal].
	''' </summary>
	Public Overridable Property s_QtdServOrca_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.QtdServOrca_ihsop) Then
				Return String.Empty
			Else
				' Decimal columns are formatted from the Double value by GetDoubleAsString, so the
				' text shows the Double, not the stored decimal.
				Return Me.GetDoubleAsString(Me.GetField(fields.QtdServOrca_ihsop, ColumnNames.QtdServOrca_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.QtdServOrca_ihsop)
			Else
				Me.QtdServOrca_ihsop = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_InsOrca_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property s_InsOrca_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.InsOrca_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.InsOrca_ihsop, ColumnNames.InsOrca_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.InsOrca_ihsop)
			Else
				Me.InsOrca_ihsop = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_UnidInsOrca_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property s_UnidInsOrca_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.UnidInsOrca_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UnidInsOrca_ihsop, ColumnNames.UnidInsOrca_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UnidInsOrca_ihsop)
			Else
				Me.UnidInsOrca_ihsop = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_QtdInsOrca_ihsop"
	''' <summary>
	''' Campo [decimal].
	''' </summary>
	Public Overridable Property s_QtdInsOrca_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.QtdInsOrca_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.QtdInsOrca_ihsop, ColumnNames.QtdInsOrca_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.QtdInsOrca_ihsop)
			Else
				Me.QtdInsOrca_ihsop = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_PrecoInsOrca_ihsop"
	''' <summary>
	''' Campo [decimal].
	''' </summary>
	Public Overridable Property s_PrecoInsOrca_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.PrecoInsOrca_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.PrecoInsOrca_ihsop, ColumnNames.PrecoInsOrca_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.PrecoInsOrca_ihsop)
			Else
				Me.PrecoInsOrca_ihsop = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_ProdEqOrca_ihsop"
	''' <summary>
	''' Campo [decimal].
	''' </summary>
	Public Overridable Property s_ProdEqOrca_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.ProdEqOrca_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.ProdEqOrca_ihsop, ColumnNames.ProdEqOrca_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ProdEqOrca_ihsop)
			Else
				Me.ProdEqOrca_ihsop = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_DiniOrca_ihsop"
	''' <summary>
	''' Campo [datetime].
	''' </summary>
	Public Overridable Property s_DiniOrca_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.DiniOrca_ihsop) Then
				Return String.Empty
			Else
				' A null date reads as an empty string instead of a DateTime value, which is the
				' way to tell a missing date apart through this property.
				Return Me.GetDateTimeAsString(Me.GetField(fields.DiniOrca_ihsop, ColumnNames.DiniOrca_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DiniOrca_ihsop)
			Else
				Me.DiniOrca_ihsop = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_DfimOrca_ihsop"
	''' <summary>
	''' Campo [datetime].
	''' </summary>
	Public Overridable Property s_DfimOrca_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.DfimOrca_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DfimOrca_ihsop, ColumnNames.DfimOrca_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DfimOrca_ihsop)
			Else
				Me.DfimOrca_ihsop = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_ProdutoPL_ihsop"
	''' <summary>
	''' Campo [int].
	''' </summary>
	Public Overridable Property s_ProdutoPL_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.ProdutoPL_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.ProdutoPL_ihsop, ColumnNames.ProdutoPL_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ProdutoPL_ihsop)
			Else
				Me.ProdutoPL_ihsop = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_ContratoPL_ihsop"
	''' <summary>
	''' Campo [int].
	''' </summary>
	Public Overridable Property s_ContratoPL_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.ContratoPL_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.ContratoPL_ihsop, ColumnNames.ContratoPL_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ContratoPL_ihsop)
			Else
				Me.ContratoPL_ihsop = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_ItemPL_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property s_ItemPL_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.ItemPL_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ItemPL_ihsop, ColumnNames.ItemPL_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ItemPL_ihsop)
			Else
				Me.ItemPL_ihsop = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_ServPL_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property s_ServPL_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.ServPL_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ServPL_ihsop, ColumnNames.ServPL_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ServPL_ihsop)
			Else
				Me.ServPL_ihsop = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_UnidServPL_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property s_UnidServPL_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.UnidServPL_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UnidServPL_ihsop, ColumnNames.UnidServPL_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UnidServPL_ihsop)
			Else
				Me.UnidServPL_ihsop = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_InsPL_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property s_InsPL_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.InsPL_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.InsPL_ihsop, ColumnNames.InsPL_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.InsPL_ihsop)
			Else
				Me.InsPL_ihsop = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "s_UnidInsPL_ihsop"
	''' <summary>
	''' Campo [varchar].
	''' </summary>
	Public Overridable Property s_UnidInsPL_ihsop() As String
		Get
			If Me.IsColumnNull(ColumnNames.UnidInsPL_ihsop) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UnidInsPL_ihsop, ColumnNames.UnidInsPL_ihsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UnidInsPL_ihsop)
			Else
				Me.UnidInsPL_ihsop = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region


#End Region

#Region "Command Functions" 

	''' <summary>
	''' Builds a parameterized INSERT for every column except the identity key and reads the new key
	''' back through an output parameter. CreateParameters fills the command first, and the column
	''' list and the "?" list are both built from that same parameter collection, so they stay in
	''' step.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As Command = New CommandClass()
		Dim strNameParameters As StringBuilder = New StringBuilder
		Dim strValueParameters As StringBuilder = New StringBuilder
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters appends the key last, which puts its placeholder after all the VALUES
		' placeholders in the text below.
		Me.CreateParameters(cmd)

		Dim I As Parameter
		For Each I In cmd.Parameters
			' The identity column is skipped because the database assigns it. With the 19 other
			' parameters CreateParameters always appends, both builders hold 19 entries, so
			' trimming their last character below never meets an empty builder.
			If I.Name <> Parameters.Num_ihsop.Name Then
				' The "@" is stripped and the result bracketed, so "@ItemOrca_ihsop" becomes
				' "[ItemOrca_ihsop],"; the trailing comma is cut off when the text is assembled.
				strNameParameters.Append("[" + I.Name.Replace("@", "") + "]" + ",")
				strValueParameters.Append("?,")
			End If
		Next
		
		Dim p As Parameter = New ParameterClass()
		' Turning the key into an output parameter lets the "SELECT ? = SCOPE_IDENTITY()" at the
		' end of the text hand the new identity back through the command.
		cmd.Parameters(Parameters.Num_ihsop.Name).Direction = ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the last comma of each list. The result reads INSERT INTO
		' [ItensHistSincronizacaoOrcaPlan] ([NumHist_ihsop],…,[UnidInsPL_ihsop]) VALUES (?,…,?)
		' followed by SELECT ? = SCOPE_IDENTITY(), with 19 value placeholders and a 20th for the
		' key. The "?" markers bind by position, so this only works because the key parameter was
		' appended last.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + _
			" SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, strNameParameters.ToString(0, strNameParameters.Length - 1), strValueParameters.ToString(0, strValueParameters.Length - 1), "?"})
     
		Return cmd
	    
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' Uses the same parameter set and order as the insert, key last, so the update text from
		' GetSQLUpdate is built over all twenty parameters.
		Me.CreateParameters(cmd)
		
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strParameters As StringBuilder = New StringBuilder
		
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' A delete needs only the key, so this is the one command that does not go through
		' CreateParameters.
		cmd.Parameters.Append(Parameters.Num_ihsop)
        
		' The text from CriaDeclaracaoParametros for the command comes first, and the DELETE is
		' appended after it with the condition from GetWherePrimaryKey.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
	
		Return cmd
	End Function

	''' <summary>
	''' Appends the 19 non-key parameters in column order and Num_ihsop last. The insert depends on
	''' this order, because its positional "?" markers must line up with the parameters and the
	''' key's marker is the final one in the text.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(Parameters.NumHist_ihsop)
		cmd.Parameters.Append(Parameters.ItemOrca_ihsop)
		cmd.Parameters.Append(Parameters.ServOrca_ihsop)
		cmd.Parameters.Append(Parameters.UnidServOrca_ihsop)
		cmd.Parameters.Append(Parameters.QtdServOrca_ihsop)
		cmd.Parameters.Append(Parameters.InsOrca_ihsop)
		cmd.Parameters.Append(Parameters.UnidInsOrca_ihsop)
		cmd.Parameters.Append(Parameters.QtdInsOrca_ihsop)
		cmd.Parameters.Append(Parameters.PrecoInsOrca_ihsop)
		cmd.Parameters.Append(Parameters.ProdEqOrca_ihsop)
		cmd.Parameters.Append(Parameters.DiniOrca_ihsop)
		cmd.Parameters.Append(Parameters.DfimOrca_ihsop)
		cmd.Parameters.Append(Parameters.ProdutoPL_ihsop)
		cmd.Parameters.Append(Parameters.ContratoPL_ihsop)
		cmd.Parameters.Append(Parameters.ItemPL_ihsop)
		cmd.Parameters.Append(Parameters.ServPL_ihsop)
		cmd.Parameters.Append(Parameters.UnidServPL_ihsop)
		cmd.Parameters.Append(Parameters.InsPL_ihsop)
		cmd.Parameters.Append(Parameters.UnidInsPL_ihsop)
		cmd.Parameters.Append(Parameters.Num_ihsop)
		
	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Num_ihsop is the only key column; GetDeleteCommand and LoadByPrimaryKey supply just this
		' one value.
		Return New String() {"Num_ihsop"}
	End Function
	
	Protected Overrides Function GetIdentityField() As String
		' The identity column is the same as the key, matching the output parameter that
		' GetInsertCommand fills from SCOPE_IDENTITY.
		Return "Num_ihsop"
	End Function

	Function LoadAll() As Boolean
	
		' Loads every row of the table, with no condition and no parameters, through the base
		' LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	
	End Function

	Public Overridable Function LoadByPrimaryKey( _
					ByVal Num_ihsop As Integer) As Boolean

		' The dictionary maps the key parameter to its value and is used both to build the
		' declaration text and to pass the value to LoadFromSql.
		Dim parametros As New ListDictionary
		Dim wherePrimaryKey As String = ""

		parametros.Add(Parameters.Num_ihsop, Num_ihsop)

		Dim __sql__ As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' At this point wherePrimaryKey is still empty, so this concatenation ends the text with
		' "WHERE " and the key condition arrives only through the final concatenation on the
		' return line. Moving the assignment above this line would add the condition twice.
		__sql__ &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

		wherePrimaryKey = Me.GetWherePrimaryKey()
		' The final text is the declaration from CriaDeclaracaoParametros, then SELECT * FROM the
		' bracketed table WHERE, then the condition from GetWherePrimaryKey; the result is
		' whatever LoadFromSql returns.
		Return MyBase.LoadFromSql(__sql__ & wherePrimaryKey, parametros)

	End Function



	''' <summary>
	''' Função não recomendada para programação em COM
	''' </summary>
	Public Function ColumnNamesCOM() As ItensHistSincronizacaoOrcaPlanColumnNames

		' Created on first call and kept on the entity, so every call returns the same names
		' object.
		If _itenshistsincronizacaoorcaplancolumnnames Is Nothing Then
			_itenshistsincronizacaoorcaplancolumnnames = New ItensHistSincronizacaoOrcaPlanColumnNames()
		End If

		Return _itenshistsincronizacaoorcaplancolumnnames
	End Function

	Private _itenshistsincronizacaoorcaplancolumnnames As ItensHistSincronizacaoOrcaPlanColumnNames

	#Region "itenshistsincronizacaoorcaplancolumnnames"
	''' <summary>
	''' Classe com os nomes dos campos de ItensHistSincronizacaoOrcaPlan, para usar com ADO
	''' </summary>
	<ComClass()> _
	Public Class ItensHistSincronizacaoOrcaPlanColumnNames

		Public ReadOnly Property Num_ihsop() As String
			Get
				Return "Num_ihsop"
			End Get
		End Property

		Public ReadOnly Property NumHist_ihsop() As String
			Get
				Return "NumHist_ihsop"
			End Get
		End Property

		Public ReadOnly Property ItemOrca_ihsop() As String
			Get
				Return "ItemOrca_ihsop"
			End Get
		End Property

		Public ReadOnly Property ServOrca_ihsop() As String
			Get
				Return "ServOrca_ihsop"
			End Get
		End Property

		Public ReadOnly Property UnidServOrca_ihsop() As String
			Get
				Return "UnidServOrca_ihsop"
			End Get
		End Property

		Public ReadOnly Property QtdServOrca_ihsop() As String
			Get
				Return "QtdServOrca_ihsop"
			End Get
		End Property

		Public ReadOnly Property InsOrca_ihsop() As String
			Get
				Return "InsOrca_ihsop"
			End Get
		End Property

		Public ReadOnly Property UnidInsOrca_ihsop() As String
			Get
				Return "UnidInsOrca_ihsop"
			End Get
		End Property

		Public ReadOnly Property QtdInsOrca_ihsop() As String
			Get
				Return "QtdInsOrca_ihsop"
			End Get
		End Property

		Public ReadOnly Property PrecoInsOrca_ihsop() As String
			Get
				Return "PrecoInsOrca_ihsop"
			End Get
		End Property

		Public ReadOnly Property ProdEqOrca_ihsop() As String
			Get
				Return "ProdEqOrca_ihsop"
			End Get
		End Property

		Public ReadOnly Property DiniOrca_ihsop() As String
			Get
				Return "DiniOrca_ihsop"
			End Get
		End Property

		Public ReadOnly Property DfimOrca_ihsop() As String
			Get
				Return "DfimOrca_ihsop"
			End Get
		End Property

		Public ReadOnly Property ProdutoPL_ihsop() As String
			Get
				Return "ProdutoPL_ihsop"
			End Get
		End Property

		Public ReadOnly Property ContratoPL_ihsop() As String
			Get
				Return "ContratoPL_ihsop"
			End Get
		End Property

		Public ReadOnly Property ItemPL_ihsop() As String
			Get
				Return "ItemPL_ihsop"
			End Get
		End Property

		Public ReadOnly Property ServPL_ihsop() As String
			Get
				Return "ServPL_ihsop"
			End Get
		End Property

		Public ReadOnly Property UnidServPL_ihsop() As String
			Get
				Return "UnidServPL_ihsop"
			End Get
		End Property

		Public ReadOnly Property InsPL_ihsop() As String
			Get
				Return "InsPL_ihsop"
			End Get
		End Property

		Public ReadOnly Property UnidInsPL_ihsop() As String
			Get
				Return "UnidInsPL_ihsop"
			End Get
		End Property


	End Class
	#End Region
			
#End Region

#Region "Indexador" 
	''' <summary>
	''' Positions the cursor by stepping forward from the first row, so the cost grows with Index.
	''' An Index of 0 or less gives the first row. An Index of RowCount or more steps RowCount - 1
	''' times and leaves the cursor on the last row. For example, with 3 rows Item(1) rewinds and
	''' moves once to the second row, and Item(5) moves twice to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		If Index >= Me.RowCount Then
			Me.Rewind()
			' This loop runs RowCount - 1 times. With one row it runs zero times and the cursor
			' stays on that only row; with zero rows, Index 0 still takes this branch and the loop
			' does not run, so the empty set is only rewound.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next 
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next 
		End If
	End Sub

#End Region

#Region "Querying"
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Created on first access and handed to the Query through SetJoins only once, so the Query and
	''' this property always refer to the same proxy.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy 
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(Me._joins)
			End If
			
			Return _joins
		End Get
	End Property

#End Region

#Region "Save" 

	''' <summary>
	''' Runs the not-null check for Insert, Alter and AddNew and lets any exception through
	''' unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objItensHistSincronizacaoOrcaPlanInfo As ItensHistSincronizacaoOrcaPlanInfo)
		Try
			ValidaDadosNotNull(objItensHistSincronizacaoOrcaPlanInfo)
		Catch e As Exception
			Throw
		End Try

	End Sub
	
	Private Sub ValidaDELETE(ByVal Num_ihsop As Integer)

	End Sub
	
	''' <summary>
	''' Collects the names of the ten text columns whose value in the info object is Nothing. Only
	''' Nothing counts as missing, so an empty string passes, and the numeric and date columns are
	''' not checked here at all.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objItensHistSincronizacaoOrcaPlanInfo As ItensHistSincronizacaoOrcaPlanInfo)
		Dim _strTemp As String = ""
		Try
			If objItensHistSincronizacaoOrcaPlanInfo.ItemOrca_ihsop Is Nothing Then
				_strTemp &= "ItemOrca_ihsop,"
			End If

			If objItensHistSincronizacaoOrcaPlanInfo.ServOrca_ihsop Is Nothing Then
				_strTemp &= "ServOrca_ihsop,"
			End If

			If objItensHistSincronizacaoOrcaPlanInfo.UnidServOrca_ihsop Is Nothing Then
				_strTemp &= "UnidServOrca_ihsop,"
			End If

			If objItensHistSincronizacaoOrcaPlanInfo.InsOrca_ihsop Is Nothing Then
				_strTemp &= "InsOrca_ihsop,"
			End If

			If objItensHistSincronizacaoOrcaPlanInfo.UnidInsOrca_ihsop Is Nothing Then
				_strTemp &= "UnidInsOrca_ihsop,"
			End If

			If objItensHistSincronizacaoOrcaPlanInfo.ItemPL_ihsop Is Nothing Then
				_strTemp &= "ItemPL_ihsop,"
			End If

			If objItensHistSincronizacaoOrcaPlanInfo.ServPL_ihsop Is Nothing Then
				_strTemp &= "ServPL_ihsop,"
			End If

			If objItensHistSincronizacaoOrcaPlanInfo.UnidServPL_ihsop Is Nothing Then
				_strTemp &= "UnidServPL_ihsop,"
			End If

			If objItensHistSincronizacaoOrcaPlanInfo.InsPL_ihsop Is Nothing Then
				_strTemp &= "InsPL_ihsop,"
			End If

			If objItensHistSincronizacaoOrcaPlanInfo.UnidInsPL_ihsop Is Nothing Then
				_strTemp &= "UnidInsPL_ihsop,"
			End If

			'Se a String que armazena os nomes dos campos
			'ficar diferente de nula então algum atributo
			'Not Null não foi informado
			If _strTemp <> "" Then
				' The collected names keep a trailing comma; with ItemOrca_ihsop and InsPL_ihsop
				' missing the text is "ItemOrca_ihsop,InsPL_ihsop,". Nothing is thrown when every
				' checked field has a value.
				Throw New ExceptionValoresInvalidos("", _strTemp)
			End If
		
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info object, then either reuses the loaded row with the same key or adds a new
	''' one, and copies 19 columns into it. Num_ihsop is never copied, so a reused row keeps its key
	''' and a new row leaves the key for the database to assign.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objItensHistSincronizacaoOrcaPlanInfo As ItensHistSincronizacaoOrcaPlanInfo)
		Try
			ValidaDados(objItensHistSincronizacaoOrcaPlanInfo)
			' When rows are loaded, FindByPrimaryKey looks for the info's key; if the view ends at
			' EOF no match was found and a row is added, otherwise the matching row becomes
			' current and is overwritten below. With no rows loaded, a row is always added.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(CType(objItensHistSincronizacaoOrcaPlanInfo, Info))
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.NumHist_ihsop = objItensHistSincronizacaoOrcaPlanInfo.NumHist_ihsop
			Me.ItemOrca_ihsop = objItensHistSincronizacaoOrcaPlanInfo.ItemOrca_ihsop
			Me.ServOrca_ihsop = objItensHistSincronizacaoOrcaPlanInfo.ServOrca_ihsop
			Me.UnidServOrca_ihsop = objItensHistSincronizacaoOrcaPlanInfo.UnidServOrca_ihsop
			Me.QtdServOrca_ihsop = objItensHistSincronizacaoOrcaPlanInfo.QtdServOrca_ihsop
			Me.InsOrca_ihsop = objItensHistSincronizacaoOrcaPlanInfo.InsOrca_ihsop
			Me.UnidInsOrca_ihsop = objItensHistSincronizacaoOrcaPlanInfo.UnidInsOrca_ihsop
			Me.QtdInsOrca_ihsop = objItensHistSincronizacaoOrcaPlanInfo.QtdInsOrca_ihsop
			Me.PrecoInsOrca_ihsop = objItensHistSincronizacaoOrcaPlanInfo.PrecoInsOrca_ihsop
			Me.ProdEqOrca_ihsop = objItensHistSincronizacaoOrcaPlanInfo.ProdEqOrca_ihsop
			' The info's date may be null, which the DateTime property cannot carry, so a null
			' date is copied by setting the column null instead of assigning a value. The same
			' holds for the end date below.
			If objItensHistSincronizacaoOrcaPlanInfo.IsColumnNull(objItensHistSincronizacaoOrcaPlanInfo.ColumnNames().DiniOrca_ihsop) Then
				Me.SetColumnNull(objItensHistSincronizacaoOrcaPlanInfo.ColumnNames().DiniOrca_ihsop)
			Else
				Me.DiniOrca_ihsop = objItensHistSincronizacaoOrcaPlanInfo.DiniOrca_ihsop
			End If
			If objItensHistSincronizacaoOrcaPlanInfo.IsColumnNull(objItensHistSincronizacaoOrcaPlanInfo.ColumnNames().DfimOrca_ihsop) Then
				Me.SetColumnNull(objItensHistSincronizacaoOrcaPlanInfo.ColumnNames().DfimOrca_ihsop)
			Else
				Me.DfimOrca_ihsop = objItensHistSincronizacaoOrcaPlanInfo.DfimOrca_ihsop
			End If
			Me.ProdutoPL_ihsop = objItensHistSincronizacaoOrcaPlanInfo.ProdutoPL_ihsop
			Me.ContratoPL_ihsop = objItensHistSincronizacaoOrcaPlanInfo.ContratoPL_ihsop
			Me.ItemPL_ihsop = objItensHistSincronizacaoOrcaPlanInfo.ItemPL_ihsop
			Me.ServPL_ihsop = objItensHistSincronizacaoOrcaPlanInfo.ServPL_ihsop
			Me.UnidServPL_ihsop = objItensHistSincronizacaoOrcaPlanInfo.UnidServPL_ihsop
			Me.InsPL_ihsop = objItensHistSincronizacaoOrcaPlanInfo.InsPL_ihsop
			Me.UnidInsPL_ihsop = objItensHistSincronizacaoOrcaPlanInfo.UnidInsPL_ihsop
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Insere um registro na base de dados
	''' </summary>
	''' <returns>Numero identity inserido</returns>
	''' <param name="objItensHistSincronizacaoOrcaPlanInfo">Propriedades :ItensHistSincronizacaoOrcaPlanInfo</param>
	''' <exception cref="ExceptionValoresInvalidos">ExceptionValoresInvalidos</exception>
	Public Function Insert(ByVal objItensHistSincronizacaoOrcaPlanInfo As ItensHistSincronizacaoOrcaPlanInfo) As Integer
		' Validates first, so an info with a missing text field never reaches the base Insert.
		Try
			ValidaDados(objItensHistSincronizacaoOrcaPlanInfo)
			MyBase.Insert(objItensHistSincronizacaoOrcaPlanInfo)
			' Returns the Num_ihsop read from the info after MyBase.Insert has run, so the number
			' returned is whatever that call leaves in the info.
			Return objItensHistSincronizacaoOrcaPlanInfo.Num_ihsop
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Altera um registro na base de dados
	''' </summary>
	''' <param name="objItensHistSincronizacaoOrcaPlanInfo">Propriedades :ItensHistSincronizacaoOrcaPlanInfo</param>
	''' <exception cref="ExceptionValoresInvalidos">ExceptionValoresInvalidos</exception>
	Public Sub Alter(ByVal objItensHistSincronizacaoOrcaPlanInfo As ItensHistSincronizacaoOrcaPlanInfo)
		' Validation runs before the base Alter, as with Insert, so the same missing-field rule
		' applies to updates.
		Try
			ValidaDados(objItensHistSincronizacaoOrcaPlanInfo)
			MyBase.Alter(objItensHistSincronizacaoOrcaPlanInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Apaga um registro na base de dados atraves da chave primaria
	''' </summary>
	''' <exception cref="ExceptionLinkViolado">ExceptionLinkViolado</exception>
	Public Sub Delete(ByVal Num_ihsop As Integer)
		' Builds an info object holding only the key and passes it to the other overload, so
		' deleting by number needs no other field and no not-null validation runs.
		Try
			ValidaDELETE(Num_ihsop)
			Dim obj As New ItensHistSincronizacaoOrcaPlanInfo
			obj.Num_ihsop = Num_ihsop
			Delete(obj)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Apaga um registro na base de dados
	''' </summary>
	''' <exception cref="ExceptionLinkViolado">ExceptionLinkViolado</exception>
	Public Sub Delete(ByVal objItensHistSincronizacaoOrcaPlanInfo As ItensHistSincronizacaoOrcaPlanInfo)
		Dim obj As New ItensHistSincronizacaoOrcaPlan
		Try
			' The base Delete runs first; only afterwards, and only if rows are loaded, is the
			' matching row looked for and removed from the view, followed by AcceptChanges.
			' RestaurarPosicaoFiltro runs whether or not a matching row was found, after
			' ArmazenarPosicaoEFiltro ran before the search.
			ValidaDELETE(objItensHistSincronizacaoOrcaPlanInfo.Num_ihsop)
			MyBase.Delete(objItensHistSincronizacaoOrcaPlanInfo)
			If Me.RowCount <> 0 Then
				' deu certo ao apagar protege contra rowcount inválida
				Me.ArmazenarPosicaoEFiltro()
				Dim objKey As New ItensHistSincronizacaoOrcaPlanInfo
				objKey.Num_ihsop = objItensHistSincronizacaoOrcaPlanInfo.Num_ihsop
				' The search uses a new info object that carries only the key, so FindByPrimaryKey
				' matches on Num_ihsop alone and moves the view to that row when it exists.
				Me.FindByPrimaryKey(CType(objKey, Info))
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete()
					Me.AcceptChanges()
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Retorna um objeto do tipo ItensHistSincronizacaoOrcaPlanInfo com os dados do DataSet
	''' </summary>
	''' <returns>Estrutura: ItensHistSincronizacaoOrcaPlanInfo</returns>
	Public Function GetInfoData() As ItensHistSincronizacaoOrcaPlanInfo
		Dim objItensHistSincronizacaoOrcaPlanInfo As New ItensHistSincronizacaoOrcaPlanInfo()
		' The fields are copied only when there is a current row, that is, when the view is at
		' neither BOF nor EOF. Otherwise an info holding only its default values is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' Unlike AddNew, this copies Num_ihsop as well, so the returned info carries the key
			' of the current row.
			objItensHistSincronizacaoOrcaPlanInfo.Num_ihsop = Me.Num_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.NumHist_ihsop = Me.NumHist_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.ItemOrca_ihsop = Me.ItemOrca_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.ServOrca_ihsop = Me.ServOrca_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.UnidServOrca_ihsop = Me.UnidServOrca_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.QtdServOrca_ihsop = Me.QtdServOrca_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.InsOrca_ihsop = Me.InsOrca_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.UnidInsOrca_ihsop = Me.UnidInsOrca_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.QtdInsOrca_ihsop = Me.QtdInsOrca_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.PrecoInsOrca_ihsop = Me.PrecoInsOrca_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.ProdEqOrca_ihsop = Me.ProdEqOrca_ihsop
			' Null dates are skipped rather than read, because the DateTime property cannot return
			' null; in that case the info keeps its own default for that date.
			If Not Me.IsColumnNull(ColumnNames.DiniOrca_ihsop) Then
				objItensHistSincronizacaoOrcaPlanInfo.DiniOrca_ihsop = Me.DiniOrca_ihsop
			End If
			If Not Me.IsColumnNull(ColumnNames.DfimOrca_ihsop) Then
				objItensHistSincronizacaoOrcaPlanInfo.DfimOrca_ihsop = Me.DfimOrca_ihsop
			End If
			objItensHistSincronizacaoOrcaPlanInfo.ProdutoPL_ihsop = Me.ProdutoPL_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.ContratoPL_ihsop = Me.ContratoPL_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.ItemPL_ihsop = Me.ItemPL_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.ServPL_ihsop = Me.ServPL_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.UnidServPL_ihsop = Me.UnidServPL_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.InsPL_ihsop = Me.InsPL_ihsop
			objItensHistSincronizacaoOrcaPlanInfo.UnidInsPL_ihsop = Me.UnidInsPL_ihsop
		End If
		Return objItensHistSincronizacaoOrcaPlanInfo
	End Function


#End Region

End Class
