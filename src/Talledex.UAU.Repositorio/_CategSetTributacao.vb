' Maps one database table, named by QuerySource, onto an ADO-based entity. It gives typed and
' string access to eleven columns, builders for query conditions, and commands for insert, update
' and delete. Column names from ColumnNames and ADO parameters from Parameters are shared by every
' part: the property accessors, the Where, Aggregate and Join builders, the command builders and
' the primary-key load. The Where, Aggregate and Join builders all register their conditions on
' the inherited Query object, and those conditions pile up until the matching reset or flush is
' called. The Info-based methods first validate required values and then work through the base
' class. AddNew and Delete also move the loaded rowset's cursor to the row with the same key
' before changing it.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
''' <summary>
''' Abstract base for the entity. Everything the entity does is aimed at the QuerySource set in the
''' constructor, and the row cursor and Query state come from SqlClientEntity.
''' </summary>
Public MustInherit Class _CategSetTributacao
	Inherits SqlClientEntity

	''' <summary>
	''' Holds a Field slot for each column. Every typed property passes its slot, together with the
	''' column name, to the base GetField on each read and write.
	''' </summary>
	Private fields As New MyFields

	Public Sub New()
		' This name is put into the LoadAll and LoadByPrimaryKey SELECTs, the INSERT and DELETE
		' texts, and the query source of every where condition, so changing it points all of them
		' at a different table.
		Me.QuerySource = "CategSetTributacao"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions for one entity. Each column property creates its WhereParameter on
	''' first read, through TearOff, and caches it, so repeated reads return the same object and
	''' register it with the Query only once until WhereClauseReset.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

    #Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read of a property here builds a new
		''' equality WhereParameter and adds it to the entity's Query, so reading the same property
		''' twice registers two conditions on that column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

	
			Public Sub New(clause as WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property CodTipoTrib_catImp() As WhereParameter
				Get
					' The condition pairs the column name with the column's ADO Parameter, which
					' carries the SQL type and size, and it starts with the Equal operand.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTipoTrib_catImp, Parameters.CodTipoTrib_catImp, WhereParameter.Operand.Equal)
					' Registration happens inside a property getter, so even reading the property
					' adds a condition under the entity's QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoImposto_catImp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoImposto_catImp, Parameters.TipoImposto_catImp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSet_catImp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSet_catImp, Parameters.NumSet_catImp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContEmpreeSet_catImp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContEmpreeSet_catImp, Parameters.NumContEmpreeSet_catImp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEmpreeSet_catImp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmpreeSet_catImp, Parameters.CodEmpreeSet_catImp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpSet_catImp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpSet_catImp, Parameters.EmpSet_catImp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCatSet_catImp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCatSet_catImp, Parameters.NumCatSet_catImp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AliqImposto_catImp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AliqImposto_catImp, Parameters.AliqImposto_catImp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoTv_catImp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoTv_catImp, Parameters.CodigoTv_catImp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_catImp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_catImp, Parameters.UsrAlt_catImp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_catImp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_catImp, Parameters.DataAlt_catImp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

	
			''' <summary>
			''' Back-reference to the owning WhereClause, used to reach that clause's private
			''' _entity and from there the entity's Query.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Creates one TearOffWhereParameter per WhereClause the first time it is needed and reuses
		''' it after that.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read registers a condition through TearOff and keeps it. Later reads return
		''' that same object without adding another condition until WhereClauseReset clears the
		''' slot.
		''' </summary>
		Public ReadOnly Property CodTipoTrib_catImp() As WhereParameter 
			Get
				If _CodTipoTrib_catImp_W Is Nothing Then
					_CodTipoTrib_catImp_W = TearOff.CodTipoTrib_catImp
				End If
				Return _CodTipoTrib_catImp_W
			End Get
		End Property

		Public ReadOnly Property TipoImposto_catImp() As WhereParameter 
			Get
				If _TipoImposto_catImp_W Is Nothing Then
					_TipoImposto_catImp_W = TearOff.TipoImposto_catImp
				End If
				Return _TipoImposto_catImp_W
			End Get
		End Property

		Public ReadOnly Property NumSet_catImp() As WhereParameter 
			Get
				If _NumSet_catImp_W Is Nothing Then
					_NumSet_catImp_W = TearOff.NumSet_catImp
				End If
				Return _NumSet_catImp_W
			End Get
		End Property

		Public ReadOnly Property NumContEmpreeSet_catImp() As WhereParameter 
			Get
				If _NumContEmpreeSet_catImp_W Is Nothing Then
					_NumContEmpreeSet_catImp_W = TearOff.NumContEmpreeSet_catImp
				End If
				Return _NumContEmpreeSet_catImp_W
			End Get
		End Property

		Public ReadOnly Property CodEmpreeSet_catImp() As WhereParameter 
			Get
				If _CodEmpreeSet_catImp_W Is Nothing Then
					_CodEmpreeSet_catImp_W = TearOff.CodEmpreeSet_catImp
				End If
				Return _CodEmpreeSet_catImp_W
			End Get
		End Property

		Public ReadOnly Property EmpSet_catImp() As WhereParameter 
			Get
				If _EmpSet_catImp_W Is Nothing Then
					_EmpSet_catImp_W = TearOff.EmpSet_catImp
				End If
				Return _EmpSet_catImp_W
			End Get
		End Property

		Public ReadOnly Property NumCatSet_catImp() As WhereParameter 
			Get
				If _NumCatSet_catImp_W Is Nothing Then
					_NumCatSet_catImp_W = TearOff.NumCatSet_catImp
				End If
				Return _NumCatSet_catImp_W
			End Get
		End Property

		Public ReadOnly Property AliqImposto_catImp() As WhereParameter 
			Get
				If _AliqImposto_catImp_W Is Nothing Then
					_AliqImposto_catImp_W = TearOff.AliqImposto_catImp
				End If
				Return _AliqImposto_catImp_W
			End Get
		End Property

		Public ReadOnly Property CodigoTv_catImp() As WhereParameter 
			Get
				If _CodigoTv_catImp_W Is Nothing Then
					_CodigoTv_catImp_W = TearOff.CodigoTv_catImp
				End If
				Return _CodigoTv_catImp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_catImp() As WhereParameter 
			Get
				If _UsrAlt_catImp_W Is Nothing Then
					_UsrAlt_catImp_W = TearOff.UsrAlt_catImp
				End If
				Return _UsrAlt_catImp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_catImp() As WhereParameter 
			Get
				If _DataAlt_catImp_W Is Nothing Then
					_DataAlt_catImp_W = TearOff.DataAlt_catImp
				End If
				Return _DataAlt_catImp_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means that no condition has been registered for the
		''' column since the clause was created or last reset.
		''' </summary>
		Private _CodTipoTrib_catImp_W As WhereParameter = Nothing
		Private _TipoImposto_catImp_W As WhereParameter = Nothing
		Private _NumSet_catImp_W As WhereParameter = Nothing
		Private _NumContEmpreeSet_catImp_W As WhereParameter = Nothing
		Private _CodEmpreeSet_catImp_W As WhereParameter = Nothing
		Private _EmpSet_catImp_W As WhereParameter = Nothing
		Private _NumCatSet_catImp_W As WhereParameter = Nothing
		Private _AliqImposto_catImp_W As WhereParameter = Nothing
		Private _CodigoTv_catImp_W As WhereParameter = Nothing
		Private _UsrAlt_catImp_W As WhereParameter = Nothing
		Private _DataAlt_catImp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears all eleven cache slots and also flushes the where parameters held by the Query.
		''' Both steps are needed together: clearing only the slots would leave the old conditions
		''' in the query, and flushing only the query would leave the cached properties returning
		''' conditions that are no longer registered and never added again.
		''' </summary>
		Public Sub WhereClauseReset()

		_CodTipoTrib_catImp_W = Nothing
		_TipoImposto_catImp_W = Nothing
		_NumSet_catImp_W = Nothing
		_NumContEmpreeSet_catImp_W = Nothing
		_CodEmpreeSet_catImp_W = Nothing
		_EmpSet_catImp_W = Nothing
		_NumCatSet_catImp_W = Nothing
		_AliqImposto_catImp_W = Nothing
		_CodigoTv_catImp_W = Nothing
		_UsrAlt_catImp_W = Nothing
		_DataAlt_catImp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity passed in is the one whose Query receives the conditions. The Where property
		''' below passes the outer entity itself.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
				
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' Each entity instance gets one WhereClause, created on first access, so its cached conditions
	''' last as long as the entity.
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
	''' Stays Nothing until Where is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Works the same way for aggregates as WhereClause does for conditions. Each column has a
	''' cached AggregateParameter created through TearOff, and AggregateClauseReset clears the cache
	''' and flushes the Query's aggregate parameters.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The first read creates the aggregate parameter through TearOff and registers it with the
		''' Query. Later reads reuse it until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property CodTipoTrib_catImp() As AggregateParameter 
			Get
				If _CodTipoTrib_catImp_W Is Nothing Then
					_CodTipoTrib_catImp_W = TearOff.CodTipoTrib_catImp
				End If
				Return _CodTipoTrib_catImp_W
			End Get
		End Property

		Public ReadOnly Property TipoImposto_catImp() As AggregateParameter 
			Get
				If _TipoImposto_catImp_W Is Nothing Then
					_TipoImposto_catImp_W = TearOff.TipoImposto_catImp
				End If
				Return _TipoImposto_catImp_W
			End Get
		End Property

		Public ReadOnly Property NumSet_catImp() As AggregateParameter 
			Get
				If _NumSet_catImp_W Is Nothing Then
					_NumSet_catImp_W = TearOff.NumSet_catImp
				End If
				Return _NumSet_catImp_W
			End Get
		End Property

		Public ReadOnly Property NumContEmpreeSet_catImp() As AggregateParameter 
			Get
				If _NumContEmpreeSet_catImp_W Is Nothing Then
					_NumContEmpreeSet_catImp_W = TearOff.NumContEmpreeSet_catImp
				End If
				Return _NumContEmpreeSet_catImp_W
			End Get
		End Property

		Public ReadOnly Property CodEmpreeSet_catImp() As AggregateParameter 
			Get
				If _CodEmpreeSet_catImp_W Is Nothing Then
					_CodEmpreeSet_catImp_W = TearOff.CodEmpreeSet_catImp
				End If
				Return _CodEmpreeSet_catImp_W
			End Get
		End Property

		Public ReadOnly Property EmpSet_catImp() As AggregateParameter 
			Get
				If _EmpSet_catImp_W Is Nothing Then
					_EmpSet_catImp_W = TearOff.EmpSet_catImp
				End If
				Return _EmpSet_catImp_W
			End Get
		End Property

		Public ReadOnly Property NumCatSet_catImp() As AggregateParameter 
			Get
				If _NumCatSet_catImp_W Is Nothing Then
					_NumCatSet_catImp_W = TearOff.NumCatSet_catImp
				End If
				Return _NumCatSet_catImp_W
			End Get
		End Property

		Public ReadOnly Property AliqImposto_catImp() As AggregateParameter 
			Get
				If _AliqImposto_catImp_W Is Nothing Then
					_AliqImposto_catImp_W = TearOff.AliqImposto_catImp
				End If
				Return _AliqImposto_catImp_W
			End Get
		End Property

		Public ReadOnly Property CodigoTv_catImp() As AggregateParameter 
			Get
				If _CodigoTv_catImp_W Is Nothing Then
					_CodigoTv_catImp_W = TearOff.CodigoTv_catImp
				End If
				Return _CodigoTv_catImp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_catImp() As AggregateParameter 
			Get
				If _UsrAlt_catImp_W Is Nothing Then
					_UsrAlt_catImp_W = TearOff.UsrAlt_catImp
				End If
				Return _UsrAlt_catImp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_catImp() As AggregateParameter 
			Get
				If _DataAlt_catImp_W Is Nothing Then
					_DataAlt_catImp_W = TearOff.DataAlt_catImp
				End If
				Return _DataAlt_catImp_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the aggregate parameters. Nothing means the column has not been
		''' registered since the last reset.
		''' </summary>
		Private _CodTipoTrib_catImp_W As AggregateParameter = Nothing
		Private _TipoImposto_catImp_W As AggregateParameter = Nothing
		Private _NumSet_catImp_W As AggregateParameter = Nothing
		Private _NumContEmpreeSet_catImp_W As AggregateParameter = Nothing
		Private _CodEmpreeSet_catImp_W As AggregateParameter = Nothing
		Private _EmpSet_catImp_W As AggregateParameter = Nothing
		Private _NumCatSet_catImp_W As AggregateParameter = Nothing
		Private _AliqImposto_catImp_W As AggregateParameter = Nothing
		Private _CodigoTv_catImp_W As AggregateParameter = Nothing
		Private _UsrAlt_catImp_W As AggregateParameter = Nothing
		Private _DataAlt_catImp_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the cache slots and the Query's aggregate list together, for the same reason as
		''' WhereClauseReset: the two must stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodTipoTrib_catImp_W = Nothing
		_TipoImposto_catImp_W = Nothing
		_NumSet_catImp_W = Nothing
		_NumContEmpreeSet_catImp_W = Nothing
		_CodEmpreeSet_catImp_W = Nothing
		_EmpSet_catImp_W = Nothing
		_NumCatSet_catImp_W = Nothing
		_AliqImposto_catImp_W = Nothing
		_CodigoTv_catImp_W = Nothing
		_UsrAlt_catImp_W = Nothing
		_DataAlt_catImp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Entity whose Query receives the aggregate parameters. The nested tear-off reaches it
		''' through its clause.
		''' </summary>
		Private _entity As BusinessEntity

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every property read here creates a new AggregateParameter from the column name and its
		''' ADO Parameter and adds it to the Query, so reading a property twice registers the column
		''' twice.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property CodTipoTrib_catImp() As AggregateParameter
			Get
				' Unlike the where tear-off, no operand and no query source are passed. Only the
				' column name and its Parameter go into the aggregate parameter.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTipoTrib_catImp, Parameters.CodTipoTrib_catImp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoImposto_catImp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoImposto_catImp, Parameters.TipoImposto_catImp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSet_catImp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSet_catImp, Parameters.NumSet_catImp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumContEmpreeSet_catImp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContEmpreeSet_catImp, Parameters.NumContEmpreeSet_catImp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodEmpreeSet_catImp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmpreeSet_catImp, Parameters.CodEmpreeSet_catImp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpSet_catImp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpSet_catImp, Parameters.EmpSet_catImp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCatSet_catImp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCatSet_catImp, Parameters.NumCatSet_catImp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AliqImposto_catImp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AliqImposto_catImp, Parameters.AliqImposto_catImp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoTv_catImp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoTv_catImp, Parameters.CodigoTv_catImp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_catImp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_catImp, Parameters.UsrAlt_catImp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_catImp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_catImp, Parameters.DataAlt_catImp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		Private _tearOff As TearOffAggregateParameter
		''' <summary>
		''' Creates the aggregate tear-off once per AggregateClause, bound to this clause, on first
		''' use.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class


	''' <summary>
	''' Gives each entity instance a single AggregateClause, created the first time it is read.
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

#Region "Helper Methods Data Access"
	''' <summary>
	''' Only calls the base AddNew. The overload that takes an Info object adds validation, a
	''' duplicate-key check and the column copy.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Loads every row of QuerySource with an empty parameter list and returns whatever the base
	''' LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean

	
		Dim parametros As ListDictionary = New ListDictionary()

	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros)

	End Function
	
	''' <summary>
	''' Takes the six key columns in alphabetical order, the same order as GetPrimaryKeyFields, but
	''' adds them to the parameter dictionary in table column order. Callers must pass the values in
	''' this signature's order: two Strings, a Byte, a Short and so on, not in the order the table
	''' declares the columns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodEmpreeSet_catImp As String, ByVal CodTipoTrib_catImp As Byte, ByVal EmpSet_catImp As Short, ByVal NumContEmpreeSet_catImp As String, ByVal NumSet_catImp As Short, ByVal TipoImposto_catImp As Byte) As Boolean

			Dim parametros As ListDictionary = New ListDictionary()
			Dim wherePrimaryKey As String = ""
	
		' Each value is keyed by the column's ADO Parameter from Parameters, so it travels with
		' the name "@" plus the column name and with its SQL type and size.
		parametros.Add(_CategSetTributacao.Parameters.CodTipoTrib_catImp, CodTipoTrib_catImp)

		parametros.Add(_CategSetTributacao.Parameters.TipoImposto_catImp, TipoImposto_catImp)

		parametros.Add(_CategSetTributacao.Parameters.NumSet_catImp, NumSet_catImp)

		parametros.Add(_CategSetTributacao.Parameters.NumContEmpreeSet_catImp, NumContEmpreeSet_catImp)

		parametros.Add(_CategSetTributacao.Parameters.CodEmpreeSet_catImp, CodEmpreeSet_catImp)

		parametros.Add(_CategSetTributacao.Parameters.EmpSet_catImp, EmpSet_catImp)

		' Text built from the parameter dictionary is placed before the SELECT, so the final SQL
		' is that text, then the SELECT on the bracketed table, then the primary-key predicate.
		Dim kk As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		kk += "SELECT * FROM [" + Me.QuerySource + "] WHERE " 
		' The key predicate comes from the base class. The parameter names it uses must match the
		' "@" plus column-name names in the dictionary, which all come from Parameters.
		wherePrimaryKey = Me.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(kk & wherePrimaryKey, parametros)

	End Function

	''' <summary>
	''' The Static local is kept per entity instance, so one CategSetTributacaoColumnNames is
	''' created on the first call and the same one is returned afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As CategSetTributacaoColumnNames
		Static colNamesCOM As CategSetTributacaoColumnNames
		If colNamesCOM Is Nothing Then
			colNamesCOM = New CategSetTributacaoColumnNames()
		End If
		Return colNamesCOM
	End Function
#End Region
	

#Region "ColumnNames"
	''' <summary>
	''' Constants equal to the table's column names. They serve as field names, as null-check keys,
	''' as join-condition keys, and, with a leading "@", as ADO parameter names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>Public class ColumnNames
		Public Const CodTipoTrib_catImp As String = "CodTipoTrib_catImp"
		Public Const TipoImposto_catImp As string = "TipoImposto_catImp"
		Public Const NumSet_catImp As string = "NumSet_catImp"
		Public Const NumContEmpreeSet_catImp As string = "NumContEmpreeSet_catImp"
		Public Const CodEmpreeSet_catImp As string = "CodEmpreeSet_catImp"
		Public Const EmpSet_catImp As string = "EmpSet_catImp"
		Public Const NumCatSet_catImp As string = "NumCatSet_catImp"
		Public Const AliqImposto_catImp As string = "AliqImposto_catImp"
		Public Const CodigoTv_catImp As string = "CodigoTv_catImp"
		Public Const UsrAlt_catImp As string = "UsrAlt_catImp"
		Public Const DataAlt_catImp As string = "DataAlt_catImp"

	End Class

	''' <summary>
	''' Exposes the same column names as read-only properties for COM callers. The ColumnNames class
	''' is ComVisible(False), and its constants are not reachable through a COM class.
	''' </summary>
	<ComClass()> Public Class CategSetTributacaoColumnNames

		Public ReadOnly Property CodTipoTrib_catImp() As String
			Get
					Return ColumnNames.CodTipoTrib_catImp
			End Get
		End Property

		Public ReadOnly Property TipoImposto_catImp() As String
			Get
					Return ColumnNames.TipoImposto_catImp
			End Get
		End Property

		Public ReadOnly Property NumSet_catImp() As String
			Get
					Return ColumnNames.NumSet_catImp
			End Get
		End Property

		Public ReadOnly Property NumContEmpreeSet_catImp() As String
			Get
					Return ColumnNames.NumContEmpreeSet_catImp
			End Get
		End Property

		Public ReadOnly Property CodEmpreeSet_catImp() As String
			Get
					Return ColumnNames.CodEmpreeSet_catImp
			End Get
		End Property

		Public ReadOnly Property EmpSet_catImp() As String
			Get
					Return ColumnNames.EmpSet_catImp
			End Get
		End Property

		Public ReadOnly Property NumCatSet_catImp() As String
			Get
					Return ColumnNames.NumCatSet_catImp
			End Get
		End Property

		Public ReadOnly Property AliqImposto_catImp() As String
			Get
					Return ColumnNames.AliqImposto_catImp
			End Get
		End Property

		Public ReadOnly Property CodigoTv_catImp() As String
			Get
					Return ColumnNames.CodigoTv_catImp
			End Get
		End Property

		Public ReadOnly Property UsrAlt_catImp() As String
			Get
					Return ColumnNames.UsrAlt_catImp
			End Get
		End Property

		Public ReadOnly Property DataAlt_catImp() As String
			Get
					Return ColumnNames.DataAlt_catImp
			End Get
		End Property

    End Class

	''' <summary>
	''' A private holder for one Field reference per column. Every slot starts as Nothing and is
	''' handed to the base GetField along with the column name.
	''' </summary>
	Private Class MyFields
		Private _CodTipoTrib_catImp As Field
		Private _TipoImposto_catImp As Field
		Private _NumSet_catImp As Field
		Private _NumContEmpreeSet_catImp As Field
		Private _CodEmpreeSet_catImp As Field
		Private _EmpSet_catImp As Field
		Private _NumCatSet_catImp As Field
		Private _AliqImposto_catImp As Field
		Private _CodigoTv_catImp As Field
		Private _UsrAlt_catImp As Field
		Private _DataAlt_catImp As Field

		Public Property CodTipoTrib_catImp As Field
			Get
				Return _CodTipoTrib_catImp
			End Get
			Set(ByVal value As Field)
				_CodTipoTrib_catImp = value
			End Set
		End Property

		Public Property TipoImposto_catImp As Field
			Get
				Return _TipoImposto_catImp
			End Get
			Set(ByVal value As Field)
				_TipoImposto_catImp = value
			End Set
		End Property

		Public Property NumSet_catImp As Field
			Get
				Return _NumSet_catImp
			End Get
			Set(ByVal value As Field)
				_NumSet_catImp = value
			End Set
		End Property

		Public Property NumContEmpreeSet_catImp As Field
			Get
				Return _NumContEmpreeSet_catImp
			End Get
			Set(ByVal value As Field)
				_NumContEmpreeSet_catImp = value
			End Set
		End Property

		Public Property CodEmpreeSet_catImp As Field
			Get
				Return _CodEmpreeSet_catImp
			End Get
			Set(ByVal value As Field)
				_CodEmpreeSet_catImp = value
			End Set
		End Property

		Public Property EmpSet_catImp As Field
			Get
				Return _EmpSet_catImp
			End Get
			Set(ByVal value As Field)
				_EmpSet_catImp = value
			End Set
		End Property

		Public Property NumCatSet_catImp As Field
			Get
				Return _NumCatSet_catImp
			End Get
			Set(ByVal value As Field)
				_NumCatSet_catImp = value
			End Set
		End Property

		Public Property AliqImposto_catImp As Field
			Get
				Return _AliqImposto_catImp
			End Get
			Set(ByVal value As Field)
				_AliqImposto_catImp = value
			End Set
		End Property

		Public Property CodigoTv_catImp As Field
			Get
				Return _CodigoTv_catImp
			End Get
			Set(ByVal value As Field)
				_CodigoTv_catImp = value
			End Set
		End Property

		Public Property UsrAlt_catImp As Field
			Get
				Return _UsrAlt_catImp
			End Get
			Set(ByVal value As Field)
				_UsrAlt_catImp = value
			End Set
		End Property

		Public Property DataAlt_catImp As Field
			Get
				Return _DataAlt_catImp
			End Get
			Set(ByVal value As Field)
				_DataAlt_catImp = value
			End Set
		End Property
	End Class
#End Region	

#Region "Properties"


	''' <summary>
	''' Each typed property resolves the column's Field through GetField and then uses the base
	''' typed getter or setter. Byte here matches the TinyInt type declared for this column in
	''' Parameters.
	''' </summary>
	Public Overridable Property CodTipoTrib_catImp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CodTipoTrib_catImp, ColumnNames.CodTipoTrib_catImp))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.CodTipoTrib_catImp, ColumnNames.CodTipoTrib_catImp), Value)
		End Set
	End Property

	Public Overridable Property TipoImposto_catImp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoImposto_catImp, ColumnNames.TipoImposto_catImp))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.TipoImposto_catImp, ColumnNames.TipoImposto_catImp), Value)
		End Set
	End Property

	''' <summary>
	''' Short matches the SmallInt parameter type of this key column.
	''' </summary>
	Public Overridable Property NumSet_catImp As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumSet_catImp, ColumnNames.NumSet_catImp))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.NumSet_catImp, ColumnNames.NumSet_catImp), Value)
		End Set
	End Property

	''' <summary>
	''' String column whose parameter is declared VarChar with size 40. The other String columns use
	''' sizes 50, 5 and 8 in Parameters.
	''' </summary>
	Public Overridable Property NumContEmpreeSet_catImp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumContEmpreeSet_catImp, ColumnNames.NumContEmpreeSet_catImp))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.NumContEmpreeSet_catImp, ColumnNames.NumContEmpreeSet_catImp), Value)
		End Set
	End Property

	Public Overridable Property CodEmpreeSet_catImp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodEmpreeSet_catImp, ColumnNames.CodEmpreeSet_catImp))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodEmpreeSet_catImp, ColumnNames.CodEmpreeSet_catImp), Value)
		End Set
	End Property

	Public Overridable Property EmpSet_catImp As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpSet_catImp, ColumnNames.EmpSet_catImp))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.EmpSet_catImp, ColumnNames.EmpSet_catImp), Value)
		End Set
	End Property

	''' <summary>
	''' NumCatSet_catImp is the only Integer column, and it is the one whose null state AddNew and
	''' GetInfoData handle separately.
	''' </summary>
	Public Overridable Property NumCatSet_catImp As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCatSet_catImp, ColumnNames.NumCatSet_catImp))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumCatSet_catImp, ColumnNames.NumCatSet_catImp), Value)
		End Set
	End Property

	''' <summary>
	''' The Double column. Its ADO parameter is declared with the ADO adDouble type, not a
	''' SqlDbType.
	''' </summary>
	Public Overridable Property AliqImposto_catImp As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.AliqImposto_catImp, ColumnNames.AliqImposto_catImp))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.AliqImposto_catImp, ColumnNames.AliqImposto_catImp), Value)
		End Set
	End Property

	Public Overridable Property CodigoTv_catImp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoTv_catImp, ColumnNames.CodigoTv_catImp))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodigoTv_catImp, ColumnNames.CodigoTv_catImp), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_catImp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_catImp, ColumnNames.UsrAlt_catImp))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_catImp, ColumnNames.UsrAlt_catImp), Value)
		End Set
	End Property

	''' <summary>
	''' DataAlt_catImp is a DateTime read and written through the base date accessors.
	''' ValidaDadosNotNull also checks it.
	''' </summary>
	Public Overridable Property DataAlt_catImp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_catImp, ColumnNames.DataAlt_catImp))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_catImp, ColumnNames.DataAlt_catImp), Value)
		End Set
	End Property


	''' <summary>
	''' String views of each column. A null column reads as String.Empty, and a non-null one is
	''' formatted by the base GetByteAsString.
	''' </summary>
	Public Overridable Property s_CodTipoTrib_catImp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodTipoTrib_catImp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CodTipoTrib_catImp, ColumnNames.CodTipoTrib_catImp))
			End If
		End Get
		Set
			' With VB string comparison, Nothing also equals String.Empty, so assigning either an
			' empty string or Nothing stores a null in the column. Any other text is converted by
			' SetByteAsString and stored through the typed property.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodTipoTrib_catImp)
			Else
				CodTipoTrib_catImp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoImposto_catImp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoImposto_catImp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoImposto_catImp, ColumnNames.TipoImposto_catImp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TipoImposto_catImp)
			Else
				TipoImposto_catImp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumSet_catImp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumSet_catImp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumSet_catImp, ColumnNames.NumSet_catImp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumSet_catImp)
			Else
				' For example, "12" is converted by SetShortAsString and written through
				' NumSet_catImp, while "" makes the column null and leaves the typed property
				' untouched.
				NumSet_catImp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns this means an empty string can never be stored as a value through the s_
	''' properties, because it always becomes a null.
	''' </summary>
	Public Overridable Property s_NumContEmpreeSet_catImp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumContEmpreeSet_catImp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NumContEmpreeSet_catImp, ColumnNames.NumContEmpreeSet_catImp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumContEmpreeSet_catImp)
			Else
				NumContEmpreeSet_catImp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodEmpreeSet_catImp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodEmpreeSet_catImp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodEmpreeSet_catImp, ColumnNames.CodEmpreeSet_catImp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodEmpreeSet_catImp)
			Else
				CodEmpreeSet_catImp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpSet_catImp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.EmpSet_catImp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpSet_catImp, ColumnNames.EmpSet_catImp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.EmpSet_catImp)
			Else
				EmpSet_catImp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCatSet_catImp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumCatSet_catImp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCatSet_catImp, ColumnNames.NumCatSet_catImp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumCatSet_catImp)
			Else
				NumCatSet_catImp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_AliqImposto_catImp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AliqImposto_catImp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.AliqImposto_catImp, ColumnNames.AliqImposto_catImp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.AliqImposto_catImp)
			Else
				AliqImposto_catImp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodigoTv_catImp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodigoTv_catImp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoTv_catImp, ColumnNames.CodigoTv_catImp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodigoTv_catImp)
			Else
				CodigoTv_catImp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_catImp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAlt_catImp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_catImp, ColumnNames.UsrAlt_catImp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrAlt_catImp)
			Else
				UsrAlt_catImp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The date view follows the same null-on-empty rule. The text format on read and the parsing
	''' on write are left to the base GetDateTimeAsString and SetDateTimeAsString.
	''' </summary>
	Public Overridable Property s_DataAlt_catImp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAlt_catImp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_catImp, ColumnNames.DataAlt_catImp))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataAlt_catImp)
			Else
				DataAlt_catImp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


#End Region	

#Region "Insert Command"
	''' <summary>
	''' Builds a positional INSERT. The column list and the "?" placeholders both come from the
	''' parameters that CreateParameters appends, so the placeholder order always matches the
	''' parameter order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim s1 As StringBuilder = new StringBuilder()
		Dim s2 As StringBuilder = new StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		Dim p As Parameter 
		For Each p In cmd.Parameters
			' Strips the "@" from the parameter name to get the bracketed column name. For
			' example, "@NumSet_catImp" becomes "[NumSet_catImp],". This works only because every
			' parameter name is "@" plus the column name.
			s1.Append("[" +  p.Name.Replace("@","") + "],")
			s2.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma. With the eleven parameters from
		' CreateParameters, the text holds eleven bracketed columns and "?,?,?,?,?,?,?,?,?,?,?"
		' trimmed to eleven marks. An empty parameter list would make the length -1 and throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, s1.ToString(0, s1.Length - 1), s2.ToString(0, s2.Length - 1))

		Return cmd
	End Function
#End Region	

#Region "Update Recordset"
	''' <summary>
	''' Uses the same eleven parameters as the insert and lets the base GetSQLUpdate write the
	''' statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)		
		Return cmd
	End Function

#End Region	

#Region "Delete"
	''' <summary>
	''' Appends only the six key parameters, in the same order as the first six in CreateParameters.
	''' The statement is the declaration text built from those parameters followed by the DELETE and
	''' the base key predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
    	Dim s As StringBuilder = new StringBuilder()
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.CodTipoTrib_catImp)
	
		cmd.Parameters.Append(Parameters.TipoImposto_catImp)
	
		cmd.Parameters.Append(Parameters.NumSet_catImp)
	
		cmd.Parameters.Append(Parameters.NumContEmpreeSet_catImp)
	
		cmd.Parameters.Append(Parameters.CodEmpreeSet_catImp)
	
		cmd.Parameters.Append(Parameters.EmpSet_catImp)
	
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd
	End Function
#End Region	

#Region "Parameters"
	''' <summary>
	''' Fixes the parameter order for insert and update: the six key columns first, then the five
	''' other columns. A new column needs an entry here and in ColumnNames, Parameters, MyFields and
	''' the properties.
	''' </summary>
	Private Sub CreateParameters(cmd AS Command)

		cmd.Parameters.Append(Parameters.CodTipoTrib_catImp)
	
		cmd.Parameters.Append(Parameters.TipoImposto_catImp)
	
		cmd.Parameters.Append(Parameters.NumSet_catImp)
	
		cmd.Parameters.Append(Parameters.NumContEmpreeSet_catImp)
	
		cmd.Parameters.Append(Parameters.CodEmpreeSet_catImp)
	
		cmd.Parameters.Append(Parameters.EmpSet_catImp)
	
		cmd.Parameters.Append(Parameters.NumCatSet_catImp)
	
		cmd.Parameters.Append(Parameters.AliqImposto_catImp)
	
		cmd.Parameters.Append(Parameters.CodigoTv_catImp)
	
		cmd.Parameters.Append(Parameters.UsrAlt_catImp)
	
		cmd.Parameters.Append(Parameters.DataAlt_catImp)
	
	End Sub

#Region "Parameters"
	''' <summary>
	''' Shared factory properties. Each read calls CriaADODBAParameter with "@" plus the column
	''' name, the column's type and a size. The size is 0 for fixed-size types and the declared
	''' length for VarChar columns.
	''' </summary>
	<ComVisible(false)> Public Class Parameters
		Public Shared ReadOnly Property CodTipoTrib_catImp() As Parameter
			Get
				' The name must stay "@" plus the column name: GetInsertCommand strips the "@" to
				' rebuild the column name, and the key loads and deletes use the same names.
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.CodTipoTrib_catImp, System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoImposto_catImp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.TipoImposto_catImp, System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumSet_catImp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.NumSet_catImp, System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumContEmpreeSet_catImp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.NumContEmpreeSet_catImp, System.Data.SqlDbType.VarChar, 40)
			End Get
		End Property

		Public Shared ReadOnly Property CodEmpreeSet_catImp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.CodEmpreeSet_catImp, System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property EmpSet_catImp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.EmpSet_catImp, System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCatSet_catImp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.NumCatSet_catImp, System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AliqImposto_catImp() As Parameter
			Get
				' The only parameter built with an ADO DataTypeEnum value and two numeric
				' arguments instead of a SqlDbType and a size.
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.AliqImposto_catImp, DataTypeEnum.adDouble, 9, 6)
			End Get
		End Property

		Public Shared ReadOnly Property CodigoTv_catImp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.CodigoTv_catImp, System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_catImp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.UsrAlt_catImp, System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_catImp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.DataAlt_catImp, System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region	

#End Region	

#Region "Primary Key Columns"
	''' <summary>
	''' The six key columns in alphabetical order, which is also the argument order of
	''' LoadByPrimaryKey and of the key-based Delete. NumCatSet_catImp, AliqImposto_catImp,
	''' CodigoTv_catImp, UsrAlt_catImp and DataAlt_catImp are not part of the key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodEmpreeSet_catImp", "CodTipoTrib_catImp", "EmpSet_catImp", "NumContEmpreeSet_catImp", "NumSet_catImp", "TipoImposto_catImp"}
	End Function
#End Region

#Region "Seek Item"
	''' <summary>
	''' Positions the cursor on the zero-based row Index. For example, Index 2 rewinds and moves
	''' twice, landing on the third row. An Index at or past RowCount moves once per row after
	''' the first, leaving the cursor on the last row. Zero or a negative value rewinds to the
	''' first row. With no rows, any Index of zero or more takes the first branch and makes no
	''' move.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With RowCount 1 the range is 0 To -1, so the loop body never runs and the cursor
			' stays on the only row after the rewind.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Return
		End If

		If Index <= 0 Then
			Me.Rewind()
			Return
		End If

		Me.Rewind()
		For i As Integer = 0 To Index - 1
			Me.MoveNext()
		Next
	End Sub
#End Region

#Region "Joins"
	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy. It offers cached per-column join conditions
	''' through TearOff, plus AddJoinCondition for a column that may be qualified by another join's
	''' alias.
	''' </summary>
	<ComVisible(false)> Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Result columns are recorded on the wrapped JoinParameter, not on this wrapper, so they
		''' survive after the JoinClause itself is discarded.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the wrapped parameter's condition dictionary and clears all eleven cached slots,
		''' so later property reads create and register new conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._CodTipoTrib_catImp_J = Nothing
			Me._TipoImposto_catImp_J = Nothing
			Me._NumSet_catImp_J = Nothing
			Me._NumContEmpreeSet_catImp_J = Nothing
			Me._CodEmpreeSet_catImp_J = Nothing
			Me._EmpSet_catImp_J = Nothing
			Me._NumCatSet_catImp_J = Nothing
			Me._AliqImposto_catImp_J = Nothing
			Me._CodigoTv_catImp_J = Nothing
			Me._UsrAlt_catImp_J = Nothing
			Me._DataAlt_catImp_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jc As JoinCondition
			Dim parameterName As String

			If FromJoinClause Is Nothing Then
				' An unqualified key is the bare column name, the same key the tear-off uses, so
				' AddJoinCondition(Nothing, Parameters.NumSet_catImp) and the NumSet_catImp
				' property find the same entry.
				parameterName = ColumnParameter.Name.Replace("@", "")
			Else
				parameterName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(parameterName) Then
				jc = Me._joinparameter.JoinConditions(parameterName)
			Else
				' Unlike the conditions the tear-off creates, this one passes Nothing rather than
				' the table name as its last argument.
				jc = new JoinCondition(parameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If

			Return jc
		End Function

	
		''' <summary>
		''' The first read gets the condition from TearOff and caches it. Because the tear-off looks
		''' the condition up by key first, repeated reads never add a second condition for the
		''' column.
		''' </summary>
		Public ReadOnly Property CodTipoTrib_catImp() As JoinCondition 
			Get
				If Me._CodTipoTrib_catImp_J Is Nothing Then
					Me._CodTipoTrib_catImp_J = Me.TearOff.CodTipoTrib_catImp
				End If
				Return Me._CodTipoTrib_catImp_J				
			End Get
		End Property
		
	
		Public ReadOnly Property TipoImposto_catImp() As JoinCondition 
			Get
				If Me._TipoImposto_catImp_J Is Nothing Then
					Me._TipoImposto_catImp_J = Me.TearOff.TipoImposto_catImp
				End If
				Return Me._TipoImposto_catImp_J				
			End Get
		End Property
		
	
		Public ReadOnly Property NumSet_catImp() As JoinCondition 
			Get
				If Me._NumSet_catImp_J Is Nothing Then
					Me._NumSet_catImp_J = Me.TearOff.NumSet_catImp
				End If
				Return Me._NumSet_catImp_J				
			End Get
		End Property
		
	
		Public ReadOnly Property NumContEmpreeSet_catImp() As JoinCondition 
			Get
				If Me._NumContEmpreeSet_catImp_J Is Nothing Then
					Me._NumContEmpreeSet_catImp_J = Me.TearOff.NumContEmpreeSet_catImp
				End If
				Return Me._NumContEmpreeSet_catImp_J				
			End Get
		End Property
		
	
		Public ReadOnly Property CodEmpreeSet_catImp() As JoinCondition 
			Get
				If Me._CodEmpreeSet_catImp_J Is Nothing Then
					Me._CodEmpreeSet_catImp_J = Me.TearOff.CodEmpreeSet_catImp
				End If
				Return Me._CodEmpreeSet_catImp_J				
			End Get
		End Property
		
	
		Public ReadOnly Property EmpSet_catImp() As JoinCondition 
			Get
				If Me._EmpSet_catImp_J Is Nothing Then
					Me._EmpSet_catImp_J = Me.TearOff.EmpSet_catImp
				End If
				Return Me._EmpSet_catImp_J				
			End Get
		End Property
		
	
		Public ReadOnly Property NumCatSet_catImp() As JoinCondition 
			Get
				If Me._NumCatSet_catImp_J Is Nothing Then
					Me._NumCatSet_catImp_J = Me.TearOff.NumCatSet_catImp
				End If
				Return Me._NumCatSet_catImp_J				
			End Get
		End Property
		
	
		Public ReadOnly Property AliqImposto_catImp() As JoinCondition 
			Get
				If Me._AliqImposto_catImp_J Is Nothing Then
					Me._AliqImposto_catImp_J = Me.TearOff.AliqImposto_catImp
				End If
				Return Me._AliqImposto_catImp_J				
			End Get
		End Property
		
	
		Public ReadOnly Property CodigoTv_catImp() As JoinCondition 
			Get
				If Me._CodigoTv_catImp_J Is Nothing Then
					Me._CodigoTv_catImp_J = Me.TearOff.CodigoTv_catImp
				End If
				Return Me._CodigoTv_catImp_J				
			End Get
		End Property
		
	
		Public ReadOnly Property UsrAlt_catImp() As JoinCondition 
			Get
				If Me._UsrAlt_catImp_J Is Nothing Then
					Me._UsrAlt_catImp_J = Me.TearOff.UsrAlt_catImp
				End If
				Return Me._UsrAlt_catImp_J				
			End Get
		End Property
		
	
		Public ReadOnly Property DataAlt_catImp() As JoinCondition 
			Get
				If Me._DataAlt_catImp_J Is Nothing Then
					Me._DataAlt_catImp_J = Me.TearOff.DataAlt_catImp
				End If
				Return Me._DataAlt_catImp_J				
			End Get
		End Property
		

		''' <summary>
		''' Per-column cache of join conditions. ClearJoinConditions resets it together with the
		''' wrapped dictionary.
		''' </summary>
		Private _CodTipoTrib_catImp_J As JoinCondition = Nothing
		Private _TipoImposto_catImp_J As JoinCondition = Nothing
		Private _NumSet_catImp_J As JoinCondition = Nothing
		Private _NumContEmpreeSet_catImp_J As JoinCondition = Nothing
		Private _CodEmpreeSet_catImp_J As JoinCondition = Nothing
		Private _EmpSet_catImp_J As JoinCondition = Nothing
		Private _NumCatSet_catImp_J As JoinCondition = Nothing
		Private _AliqImposto_catImp_J As JoinCondition = Nothing
		Private _CodigoTv_catImp_J As JoinCondition = Nothing
		Private _UsrAlt_catImp_J As JoinCondition = Nothing
		Private _DataAlt_catImp_J As JoinCondition = Nothing

	''' <summary>
	''' The join this clause edits. It is set only by the constructor, which the JoinsProxy indexer
	''' calls.
	''' </summary>
	Private _joinparameter As JoinParameter

	#Region "TearOff's"
		''' <summary>
		''' Looks up each column's condition by its bare column name in the join's dictionary. If it
		''' is missing, the tear-off creates an equality condition tagged with the table name and
		''' adds it, so each column has at most one condition under that key.
		''' </summary>
		<ComVisible(false)> Public class TearOffJoinParameter

			Public Sub New(clause as JoinParameter)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property CodTipoTrib_catImp() As JoinCondition
			Get
				Dim where As JoinCondition
				' Reusing an existing key means a JoinClause created again for the same alias
				' picks up the conditions already registered, instead of duplicating them.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTipoTrib_catImp) Then
					where = Me._clause.JoinConditions(ColumnNames.CodTipoTrib_catImp)
				Else
					where = New JoinCondition(ColumnNames.CodTipoTrib_catImp, Parameters.CodTipoTrib_catImp, "", WhereParameter.Operand.Equal, False, Nothing, "CategSetTributacao")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property TipoImposto_catImp() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoImposto_catImp) Then
					where = Me._clause.JoinConditions(ColumnNames.TipoImposto_catImp)
				Else
					where = New JoinCondition(ColumnNames.TipoImposto_catImp, Parameters.TipoImposto_catImp, "", WhereParameter.Operand.Equal, False, Nothing, "CategSetTributacao")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property NumSet_catImp() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSet_catImp) Then
					where = Me._clause.JoinConditions(ColumnNames.NumSet_catImp)
				Else
					where = New JoinCondition(ColumnNames.NumSet_catImp, Parameters.NumSet_catImp, "", WhereParameter.Operand.Equal, False, Nothing, "CategSetTributacao")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property NumContEmpreeSet_catImp() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumContEmpreeSet_catImp) Then
					where = Me._clause.JoinConditions(ColumnNames.NumContEmpreeSet_catImp)
				Else
					where = New JoinCondition(ColumnNames.NumContEmpreeSet_catImp, Parameters.NumContEmpreeSet_catImp, "", WhereParameter.Operand.Equal, False, Nothing, "CategSetTributacao")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property CodEmpreeSet_catImp() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEmpreeSet_catImp) Then
					where = Me._clause.JoinConditions(ColumnNames.CodEmpreeSet_catImp)
				Else
					where = New JoinCondition(ColumnNames.CodEmpreeSet_catImp, Parameters.CodEmpreeSet_catImp, "", WhereParameter.Operand.Equal, False, Nothing, "CategSetTributacao")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property EmpSet_catImp() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpSet_catImp) Then
					where = Me._clause.JoinConditions(ColumnNames.EmpSet_catImp)
				Else
					where = New JoinCondition(ColumnNames.EmpSet_catImp, Parameters.EmpSet_catImp, "", WhereParameter.Operand.Equal, False, Nothing, "CategSetTributacao")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property NumCatSet_catImp() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCatSet_catImp) Then
					where = Me._clause.JoinConditions(ColumnNames.NumCatSet_catImp)
				Else
					where = New JoinCondition(ColumnNames.NumCatSet_catImp, Parameters.NumCatSet_catImp, "", WhereParameter.Operand.Equal, False, Nothing, "CategSetTributacao")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property AliqImposto_catImp() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.AliqImposto_catImp) Then
					where = Me._clause.JoinConditions(ColumnNames.AliqImposto_catImp)
				Else
					where = New JoinCondition(ColumnNames.AliqImposto_catImp, Parameters.AliqImposto_catImp, "", WhereParameter.Operand.Equal, False, Nothing, "CategSetTributacao")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property CodigoTv_catImp() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoTv_catImp) Then
					where = Me._clause.JoinConditions(ColumnNames.CodigoTv_catImp)
				Else
					where = New JoinCondition(ColumnNames.CodigoTv_catImp, Parameters.CodigoTv_catImp, "", WhereParameter.Operand.Equal, False, Nothing, "CategSetTributacao")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property UsrAlt_catImp() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_catImp) Then
					where = Me._clause.JoinConditions(ColumnNames.UsrAlt_catImp)
				Else
					where = New JoinCondition(ColumnNames.UsrAlt_catImp, Parameters.UsrAlt_catImp, "", WhereParameter.Operand.Equal, False, Nothing, "CategSetTributacao")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property DataAlt_catImp() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_catImp) Then
					where = Me._clause.JoinConditions(ColumnNames.DataAlt_catImp)
				Else
					where = New JoinCondition(ColumnNames.DataAlt_catImp, Parameters.DataAlt_catImp, "", WhereParameter.Operand.Equal, False, Nothing, "CategSetTributacao")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property


			Private _clause As JoinParameter
		End Class
		#End Region	

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Creates one tear-off per JoinClause, bound to the wrapped JoinParameter, on first use.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

    ''' <summary>
    ''' A join list whose indexer wraps the JoinParameter for an alias in a new JoinClause on every
    ''' call, or returns Nothing for an unknown alias. The per-column caches therefore do not carry
    ''' over between indexer calls, but the dictionary lookups keep conditions from being
    ''' duplicated.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' On first access, creates the join list and hands it to the Query with SetJoins. Later reads
	''' return the same list, so joins added through it stay attached to the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
	
			Return _joins
		End Get
	End Property
#End Region	

#Region "Métodos"
    ''' <summary>
    ''' Currently runs only the required-value check. A bare Throw passes any exception on with its
    ''' stack trace unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCategSetTributacaoInfo As CategSetTributacaoInfo)
        Try
            ValidaDadosNotNull(objCategSetTributacaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodEmpreeSet_catImp As String, ByVal CodTipoTrib_catImp As Byte, ByVal EmpSet_catImp As Short, ByVal NumContEmpreeSet_catImp As String, ByVal NumSet_catImp As Short, ByVal TipoImposto_catImp As Byte)
    End Sub

    ''' <summary>
    ''' Collects the names of the required columns whose values are missing into a comma-terminated
    ''' list and throws ExceptionValoresInvalidos with that list. For example, when CodigoTv_catImp
    ''' and UsrAlt_catImp are Nothing, the list is "CodigoTv_catImp,UsrAlt_catImp,". Only the four
    ''' string columns and DataAlt_catImp are checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCategSetTributacaoInfo As CategSetTributacaoInfo)
        Dim strCampos As String = ""

        Try

            If objCategSetTributacaoInfo.NumContEmpreeSet_catImp Is Nothing Then
                strCampos = strCampos & "NumContEmpreeSet_catImp,"
            End If
            If objCategSetTributacaoInfo.CodEmpreeSet_catImp Is Nothing Then
                strCampos = strCampos & "CodEmpreeSet_catImp,"
            End If
            If objCategSetTributacaoInfo.CodigoTv_catImp Is Nothing Then
                strCampos = strCampos & "CodigoTv_catImp,"
            End If
            If objCategSetTributacaoInfo.UsrAlt_catImp Is Nothing Then
                strCampos = strCampos & "UsrAlt_catImp,"
            End If
            If objCategSetTributacaoInfo.DataAlt_catImp = "#12:00:00 AM#" Then
                strCampos = strCampos & "DataAlt_catImp,"
            End If

            ' Nothing is thrown when every checked value is present, and the caller then goes on
            ' with the write.
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates first. When rows are loaded, it looks for a row with the same key; if one is
    ''' found, that row is overwritten in place instead of a duplicate being added. With no rows
    ''' loaded, or no match, a new row is added, and the Info values are then copied into the
    ''' current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCategSetTributacaoInfo As CategSetTributacaoInfo)
        Try
            ValidaDados(objCategSetTributacaoInfo)
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the DefaultView. EOF afterwards means that no loaded row
                ' has this key.
                Me.FindByPrimaryKey(objCategSetTributacaoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            Me.CodTipoTrib_catImp = objCategSetTributacaoInfo.CodTipoTrib_catImp
            Me.TipoImposto_catImp = objCategSetTributacaoInfo.TipoImposto_catImp
            Me.NumSet_catImp = objCategSetTributacaoInfo.NumSet_catImp
            Me.NumContEmpreeSet_catImp = objCategSetTributacaoInfo.NumContEmpreeSet_catImp
            Me.CodEmpreeSet_catImp = objCategSetTributacaoInfo.CodEmpreeSet_catImp
            Me.EmpSet_catImp = objCategSetTributacaoInfo.EmpSet_catImp
            ' NumCatSet_catImp is the only column whose null state is copied across. Every other
            ' column is assigned its value directly.
            If objCategSetTributacaoInfo.IsColumnNull(objCategSetTributacaoInfo.ColumnNames().NumCatSet_catImp) Then
                MyBase.SetColumnNull(objCategSetTributacaoInfo.ColumnNames().NumCatSet_catImp)
            Else
                Me.NumCatSet_catImp = objCategSetTributacaoInfo.NumCatSet_catImp
            End If
            Me.AliqImposto_catImp = objCategSetTributacaoInfo.AliqImposto_catImp
            Me.CodigoTv_catImp = objCategSetTributacaoInfo.CodigoTv_catImp
            Me.UsrAlt_catImp = objCategSetTributacaoInfo.UsrAlt_catImp
            Me.DataAlt_catImp = objCategSetTributacaoInfo.DataAlt_catImp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then hands the Info to the base Insert. It does not touch the rows already
    ''' loaded in this entity.
    ''' </summary>
    Public Sub Insert(ByVal objCategSetTributacaoInfo As CategSetTributacaoInfo)
        Try
            ValidaDados(objCategSetTributacaoInfo)
            MyBase.Insert(objCategSetTributacaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then hands the Info to the base Alter, with the same required-value rules as
    ''' Insert.
    ''' </summary>
    Public Sub Alter(ByVal objCategSetTributacaoInfo As CategSetTributacaoInfo)
        Try
            ValidaDados(objCategSetTributacaoInfo)
            MyBase.Alter(objCategSetTributacaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info holding only the six key values and deletes through the Info overload. This
    ''' path does not run ValidaDados, so the non-key columns can stay unset.
    ''' </summary>
    Public Sub Delete(ByVal CodEmpreeSet_catImp As String, ByVal CodTipoTrib_catImp As Byte, ByVal EmpSet_catImp As Short, ByVal NumContEmpreeSet_catImp As String, ByVal NumSet_catImp As Short, ByVal TipoImposto_catImp As Byte)
        Try
            Call ValidaDELETE(CodEmpreeSet_catImp, CodTipoTrib_catImp, EmpSet_catImp, NumContEmpreeSet_catImp, NumSet_catImp, TipoImposto_catImp)
            Dim objCategSetTributacaoInfo As New CategSetTributacaoInfo

            objCategSetTributacaoInfo.CodTipoTrib_catImp = CodTipoTrib_catImp
            objCategSetTributacaoInfo.TipoImposto_catImp = TipoImposto_catImp
            objCategSetTributacaoInfo.NumSet_catImp = NumSet_catImp
            objCategSetTributacaoInfo.NumContEmpreeSet_catImp = NumContEmpreeSet_catImp
            objCategSetTributacaoInfo.CodEmpreeSet_catImp = CodEmpreeSet_catImp
            objCategSetTributacaoInfo.EmpSet_catImp = EmpSet_catImp

            Call Delete(objCategSetTributacaoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class first. If rows are loaded, it then removes the row with the
    ''' same key from the local rowset, so the loaded data matches the table.
    ''' </summary>
    Public Sub Delete(ByVal objCategSetTributacaoInfo As CategSetTributacaoInfo)
        Dim objCategSetTributacao As New CategSetTributacao
        Try
            ValidaDELETE(objCategSetTributacaoInfo.CodEmpreeSet_catImp, _
                objCategSetTributacaoInfo.CodTipoTrib_catImp, _
                objCategSetTributacaoInfo.EmpSet_catImp, _
                objCategSetTributacaoInfo.NumContEmpreeSet_catImp, _
                objCategSetTributacaoInfo.NumSet_catImp, _
                objCategSetTributacaoInfo.TipoImposto_catImp)
            MyBase.Delete(objCategSetTributacaoInfo)

            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor and may change the view. Saving here and
                ' restoring after the removal gives the caller back its position and filter.
                Me.ArmazenarPosicaoEFiltro()
                ' A separate Info carrying only the key, used to look up the loaded row without
                ' relying on the caller's non-key values.
                Dim objInfoPK As New CategSetTributacaoInfo
                objInfoPK.CodTipoTrib_catImp = objCategSetTributacaoInfo.CodTipoTrib_catImp
                objInfoPK.TipoImposto_catImp = objCategSetTributacaoInfo.TipoImposto_catImp
                objInfoPK.NumSet_catImp = objCategSetTributacaoInfo.NumSet_catImp
                objInfoPK.NumContEmpreeSet_catImp = objCategSetTributacaoInfo.NumContEmpreeSet_catImp
                objInfoPK.CodEmpreeSet_catImp = objCategSetTributacaoInfo.CodEmpreeSet_catImp
                objInfoPK.EmpSet_catImp = objCategSetTributacaoInfo.EmpSet_catImp


                Me.FindByPrimaryKey(objInfoPK)
                ' When no loaded row has the key, nothing is removed locally and the position and
                ' filter are still restored.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent) 'Efetiva a exclusão no Banco de Dados
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info so callers can pass it on to Insert, Alter or Delete.
    ''' </summary>
    Public Function GetInfoData() As CategSetTributacaoInfo
        Dim objCategSetTributacaoInfo As New CategSetTributacaoInfo

        ' This is false when the cursor is at BOF or EOF, where there is no current row. In that
        ' case a new Info with no values assigned is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objCategSetTributacaoInfo.CodTipoTrib_catImp = Me.CodTipoTrib_catImp
            objCategSetTributacaoInfo.TipoImposto_catImp = Me.TipoImposto_catImp
            objCategSetTributacaoInfo.NumSet_catImp = Me.NumSet_catImp
            objCategSetTributacaoInfo.NumContEmpreeSet_catImp = Me.NumContEmpreeSet_catImp
            objCategSetTributacaoInfo.CodEmpreeSet_catImp = Me.CodEmpreeSet_catImp
            objCategSetTributacaoInfo.EmpSet_catImp = Me.EmpSet_catImp
            ' A null NumCatSet_catImp is left unassigned on the new Info, so the Info keeps its
            ' own initial null state instead of receiving a converted value.
            If Not MyBase.IsColumnNull(ColumnNames.NumCatSet_catImp) Then
                objCategSetTributacaoInfo.NumCatSet_catImp = Me.NumCatSet_catImp
            End If
            objCategSetTributacaoInfo.AliqImposto_catImp = Me.AliqImposto_catImp
            objCategSetTributacaoInfo.CodigoTv_catImp = Me.CodigoTv_catImp
            objCategSetTributacaoInfo.UsrAlt_catImp = Me.UsrAlt_catImp
            objCategSetTributacaoInfo.DataAlt_catImp = Me.DataAlt_catImp
        End If

        Return objCategSetTributacaoInfo
    End Function

#End Region

End Class
