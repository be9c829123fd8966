' Maps the QualiForReferencia table onto a SqlClientEntity. Typed and string properties read and
' write the fifteen columns of the current row, while Parameters and ColumnNames supply each
' column's ADO parameter and name. Where, Aggregate and Joins each lazily create one clause object
' per entity. Reading a column property on a clause registers a condition or aggregate on the
' entity's shared Query, so such reads have side effects, and the Reset methods clear the caches
' and the Query together. The insert, update and delete command overrides treat Cod_QualiRef as
' both primary key and identity, and the insert returns it through an output parameter. The public
' AddNew, Insert, Alter and Delete take a QualiForReferenciaInfo and run validation before the
' base call, while GetInfoData copies the current row back into a new info object.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Abstract entity bound to the QualiForReferencia table. Column values live in the base class's
''' current row and are reached through GetField. The nested clause classes build filters,
''' aggregates and joins on the base Query, and the command overrides supply the SQL used to persist
''' rows.
''' </summary>
Public MustInherit Class _QualiForReferencia
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' QuerySource is the table name reused by LoadAll, LoadByPrimaryKey, the insert and delete
	''' commands and every WhereParameter registration, so it must be set before any of them run.
	''' Changing this string retargets all of them at once, except the literal table name that
	''' TearOffJoinParameter passes to each JoinCondition.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "QualiForReferencia"
	End Sub

	''' <summary>
	''' Behaves exactly like the base AddNew. The info-taking overload further down calls
	''' MyBase.AddNew directly, so a change made here does not reach that path.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	#Region "Where Clause"
	''' <summary>
	''' Caches one WhereParameter per column for the owning entity. The first read of a column
	''' property asks TearOff for a parameter, which registers it on the entity's Query, and keeps
	''' it. Later reads return the same object, so a column appears in the filter once however often
	''' it is read, until WhereClauseReset clears the cache.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' The entity is stored rather than its Query, so each registration looks up entity.Query
		''' at the moment of the call.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and then reused; it holds only a back-reference to this clause, so
		''' one shared instance is enough.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Uncached factory. Every property read builds a new WhereParameter with the Equal operand
		''' and adds it to the entity's Query under QuerySource. Reading TearOff.DtCad_QualiRef
		''' twice therefore registers two separate conditions on the same column, which the cached
		''' properties of WhereClause cannot do.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Cod_QualiRef() As WhereParameter
				Get
					' The ADO parameter comes from Parameters, which builds it on each read, and
					' the column name comes from ColumnNames. Equal is only the starting operand
					' of the returned object.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_QualiRef, Parameters.Cod_QualiRef, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely evaluating this property,
					' for example in a debugger watch, adds a condition to the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_QualiRef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_QualiRef, Parameters.CodPes_QualiRef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodQuali_QualiRef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodQuali_QualiRef, Parameters.CodQuali_QualiRef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RazaoSocial_QualiRef() As WhereParameter
				Get
					' Same pattern for a VarChar column; the parameter carries its size of 200
					' from Parameters.RazaoSocial_QualiRef.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RazaoSocial_QualiRef, Parameters.RazaoSocial_QualiRef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contatos_QualiRef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contatos_QualiRef, Parameters.Contatos_QualiRef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fones_QualiRef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Fones_QualiRef, Parameters.Fones_QualiRef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_QualiRef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_QualiRef, Parameters.Obs_QualiRef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Consultados_QualiRef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Consultados_QualiRef, Parameters.Consultados_QualiRef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Aprovados_QualiRef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Aprovados_QualiRef, Parameters.Aprovados_QualiRef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_QualiRef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_QualiRef, Parameters.UsrCad_QualiRef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCad_QualiRef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCad_QualiRef, Parameters.DtCad_QualiRef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_QualiRef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_QualiRef, Parameters.UsrAlt_QualiRef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlt_QualiRef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlt_QualiRef, Parameters.DtAlt_QualiRef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Emp_QualiRef() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_QualiRef, Parameters.Emp_QualiRef, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_QualiREf() As WhereParameter
				Get
					' Last of the fifteen per-column tear-offs. The mixed-case name
					' Anexos_QualiREf is spelled identically in ColumnNames, Parameters and the
					' properties, so a rename must change every one of them.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_QualiREf, Parameters.Anexos_QualiREf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the clause's private _entity; VB lets a nested class
			''' read private members of its enclosing class.
			''' </summary>
			Private _clause As WhereClause
		End Class
		#End Region

		''' <summary>
		''' Fetched lazily from TearOff on first read, which registers the parameter on the query.
		''' The cached object is returned afterwards, so any later configuration of it affects one
		''' condition rather than adding a second.
		''' </summary>
		Public ReadOnly Property Cod_QualiRef() As WhereParameter
			Get
				If _Cod_QualiRef_W Is Nothing Then
					_Cod_QualiRef_W = TearOff.Cod_QualiRef
				End If
				Return _Cod_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property CodPes_QualiRef() As WhereParameter
			Get
				If _CodPes_QualiRef_W Is Nothing Then
					_CodPes_QualiRef_W = TearOff.CodPes_QualiRef
				End If
				Return _CodPes_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property CodQuali_QualiRef() As WhereParameter
			Get
				If _CodQuali_QualiRef_W Is Nothing Then
					_CodQuali_QualiRef_W = TearOff.CodQuali_QualiRef
				End If
				Return _CodQuali_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property RazaoSocial_QualiRef() As WhereParameter
			Get
				If _RazaoSocial_QualiRef_W Is Nothing Then
					_RazaoSocial_QualiRef_W = TearOff.RazaoSocial_QualiRef
				End If
				Return _RazaoSocial_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property Contatos_QualiRef() As WhereParameter
			Get
				If _Contatos_QualiRef_W Is Nothing Then
					_Contatos_QualiRef_W = TearOff.Contatos_QualiRef
				End If
				Return _Contatos_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property Fones_QualiRef() As WhereParameter
			Get
				If _Fones_QualiRef_W Is Nothing Then
					_Fones_QualiRef_W = TearOff.Fones_QualiRef
				End If
				Return _Fones_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property Obs_QualiRef() As WhereParameter
			Get
				If _Obs_QualiRef_W Is Nothing Then
					_Obs_QualiRef_W = TearOff.Obs_QualiRef
				End If
				Return _Obs_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property Consultados_QualiRef() As WhereParameter
			Get
				If _Consultados_QualiRef_W Is Nothing Then
					_Consultados_QualiRef_W = TearOff.Consultados_QualiRef
				End If
				Return _Consultados_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property Aprovados_QualiRef() As WhereParameter
			Get
				If _Aprovados_QualiRef_W Is Nothing Then
					_Aprovados_QualiRef_W = TearOff.Aprovados_QualiRef
				End If
				Return _Aprovados_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_QualiRef() As WhereParameter
			Get
				If _UsrCad_QualiRef_W Is Nothing Then
					_UsrCad_QualiRef_W = TearOff.UsrCad_QualiRef
				End If
				Return _UsrCad_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property DtCad_QualiRef() As WhereParameter
			Get
				If _DtCad_QualiRef_W Is Nothing Then
					_DtCad_QualiRef_W = TearOff.DtCad_QualiRef
				End If
				Return _DtCad_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_QualiRef() As WhereParameter
			Get
				If _UsrAlt_QualiRef_W Is Nothing Then
					_UsrAlt_QualiRef_W = TearOff.UsrAlt_QualiRef
				End If
				Return _UsrAlt_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property DtAlt_QualiRef() As WhereParameter
			Get
				If _DtAlt_QualiRef_W Is Nothing Then
					_DtAlt_QualiRef_W = TearOff.DtAlt_QualiRef
				End If
				Return _DtAlt_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property Emp_QualiRef() As WhereParameter
			Get
				If _Emp_QualiRef_W Is Nothing Then
					_Emp_QualiRef_W = TearOff.Emp_QualiRef
				End If
				Return _Emp_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property Anexos_QualiREf() As WhereParameter
			Get
				If _Anexos_QualiREf_W Is Nothing Then
					_Anexos_QualiREf_W = TearOff.Anexos_QualiREf
				End If
				Return _Anexos_QualiREf_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the fifteen column parameters. Nothing means the column has no cached
		''' condition since construction or the last WhereClauseReset.
		''' </summary>
		Private _Cod_QualiRef_W As WhereParameter = Nothing
		Private _CodPes_QualiRef_W As WhereParameter = Nothing
		Private _CodQuali_QualiRef_W As WhereParameter = Nothing
		Private _RazaoSocial_QualiRef_W As WhereParameter = Nothing
		Private _Contatos_QualiRef_W As WhereParameter = Nothing
		Private _Fones_QualiRef_W As WhereParameter = Nothing
		Private _Obs_QualiRef_W As WhereParameter = Nothing
		Private _Consultados_QualiRef_W As WhereParameter = Nothing
		Private _Aprovados_QualiRef_W As WhereParameter = Nothing
		Private _UsrCad_QualiRef_W As WhereParameter = Nothing
		Private _DtCad_QualiRef_W As WhereParameter = Nothing
		Private _UsrAlt_QualiRef_W As WhereParameter = Nothing
		Private _DtAlt_QualiRef_W As WhereParameter = Nothing
		Private _Emp_QualiRef_W As WhereParameter = Nothing
		Private _Anexos_QualiREf_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Flushing the Query alone would leave these caches pointing at
		''' parameters no longer in the query, so a later read would return an unregistered object
		''' and that filter would be dropped. Clearing the caches alone would leave the old
		''' conditions in the query. Call it between searches that use different filters.
		''' </summary>
		Public Sub WhereClauseReset()

			_Cod_QualiRef_W = Nothing
			_CodPes_QualiRef_W = Nothing
			_CodQuali_QualiRef_W = Nothing
			_RazaoSocial_QualiRef_W = Nothing
			_Contatos_QualiRef_W = Nothing
			_Fones_QualiRef_W = Nothing
			_Obs_QualiRef_W = Nothing
			_Consultados_QualiRef_W = Nothing
			_Aprovados_QualiRef_W = Nothing
			_UsrCad_QualiRef_W = Nothing
			_DtCad_QualiRef_W = Nothing
			_UsrAlt_QualiRef_W = Nothing
			_DtAlt_QualiRef_W = Nothing
			_Emp_QualiRef_W = Nothing
			_Anexos_QualiREf_W = Nothing
			' The caches are nulled before the flush, so no cached property is left pointing at a
			' flushed parameter.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Owning entity, set once in the constructor; every registration goes through its Query.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first access. Its caches therefore persist across
	''' loads until WhereClauseReset is called.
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
	''' Aggregate counterpart of WhereClause. It uses the same lazy caching per column, but its
	''' TearOff registers AggregateParameters through Query.AddAggregateParameter, which takes no
	''' QuerySource argument.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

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

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates and registers a new AggregateParameter, so reading the same column
		''' twice yields two aggregates on that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Cod_QualiRef() As AggregateParameter
				Get
					' The local is named where but holds an aggregate parameter. Unlike the where
					' tear-off, no operand is passed.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_QualiRef, Parameters.Cod_QualiRef)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_QualiRef() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_QualiRef, Parameters.CodPes_QualiRef)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodQuali_QualiRef() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodQuali_QualiRef, Parameters.CodQuali_QualiRef)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RazaoSocial_QualiRef() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RazaoSocial_QualiRef, Parameters.RazaoSocial_QualiRef)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contatos_QualiRef() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contatos_QualiRef, Parameters.Contatos_QualiRef)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fones_QualiRef() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Fones_QualiRef, Parameters.Fones_QualiRef)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_QualiRef() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_QualiRef, Parameters.Obs_QualiRef)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Consultados_QualiRef() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Consultados_QualiRef, Parameters.Consultados_QualiRef)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Aprovados_QualiRef() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Aprovados_QualiRef, Parameters.Aprovados_QualiRef)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_QualiRef() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_QualiRef, Parameters.UsrCad_QualiRef)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCad_QualiRef() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCad_QualiRef, Parameters.DtCad_QualiRef)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_QualiRef() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_QualiRef, Parameters.UsrAlt_QualiRef)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlt_QualiRef() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlt_QualiRef, Parameters.DtAlt_QualiRef)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Emp_QualiRef() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_QualiRef, Parameters.Emp_QualiRef)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_QualiREf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_QualiREf, Parameters.Anexos_QualiREf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the owning AggregateClause, used to reach its private _entity.
			''' </summary>
			Private _clause As AggregateClause
		End Class
		#End Region

		''' <summary>
		''' Cached on first read like the where properties. The aggregate is registered once, and
		''' the same object is returned until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Cod_QualiRef() As AggregateParameter
			Get
				If _Cod_QualiRef_W Is Nothing Then
					_Cod_QualiRef_W = TearOff.Cod_QualiRef
				End If
				Return _Cod_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property CodPes_QualiRef() As AggregateParameter
			Get
				If _CodPes_QualiRef_W Is Nothing Then
					_CodPes_QualiRef_W = TearOff.CodPes_QualiRef
				End If
				Return _CodPes_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property CodQuali_QualiRef() As AggregateParameter
			Get
				If _CodQuali_QualiRef_W Is Nothing Then
					_CodQuali_QualiRef_W = TearOff.CodQuali_QualiRef
				End If
				Return _CodQuali_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property RazaoSocial_QualiRef() As AggregateParameter
			Get
				If _RazaoSocial_QualiRef_W Is Nothing Then
					_RazaoSocial_QualiRef_W = TearOff.RazaoSocial_QualiRef
				End If
				Return _RazaoSocial_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property Contatos_QualiRef() As AggregateParameter
			Get
				If _Contatos_QualiRef_W Is Nothing Then
					_Contatos_QualiRef_W = TearOff.Contatos_QualiRef
				End If
				Return _Contatos_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property Fones_QualiRef() As AggregateParameter
			Get
				If _Fones_QualiRef_W Is Nothing Then
					_Fones_QualiRef_W = TearOff.Fones_QualiRef
				End If
				Return _Fones_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property Obs_QualiRef() As AggregateParameter
			Get
				If _Obs_QualiRef_W Is Nothing Then
					_Obs_QualiRef_W = TearOff.Obs_QualiRef
				End If
				Return _Obs_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property Consultados_QualiRef() As AggregateParameter
			Get
				If _Consultados_QualiRef_W Is Nothing Then
					_Consultados_QualiRef_W = TearOff.Consultados_QualiRef
				End If
				Return _Consultados_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property Aprovados_QualiRef() As AggregateParameter
			Get
				If _Aprovados_QualiRef_W Is Nothing Then
					_Aprovados_QualiRef_W = TearOff.Aprovados_QualiRef
				End If
				Return _Aprovados_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_QualiRef() As AggregateParameter
			Get
				If _UsrCad_QualiRef_W Is Nothing Then
					_UsrCad_QualiRef_W = TearOff.UsrCad_QualiRef
				End If
				Return _UsrCad_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property DtCad_QualiRef() As AggregateParameter
			Get
				If _DtCad_QualiRef_W Is Nothing Then
					_DtCad_QualiRef_W = TearOff.DtCad_QualiRef
				End If
				Return _DtCad_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_QualiRef() As AggregateParameter
			Get
				If _UsrAlt_QualiRef_W Is Nothing Then
					_UsrAlt_QualiRef_W = TearOff.UsrAlt_QualiRef
				End If
				Return _UsrAlt_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property DtAlt_QualiRef() As AggregateParameter
			Get
				If _DtAlt_QualiRef_W Is Nothing Then
					_DtAlt_QualiRef_W = TearOff.DtAlt_QualiRef
				End If
				Return _DtAlt_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property Emp_QualiRef() As AggregateParameter
			Get
				If _Emp_QualiRef_W Is Nothing Then
					_Emp_QualiRef_W = TearOff.Emp_QualiRef
				End If
				Return _Emp_QualiRef_W
			End Get
		End Property

		Public ReadOnly Property Anexos_QualiREf() As AggregateParameter
			Get
				If _Anexos_QualiREf_W Is Nothing Then
					_Anexos_QualiREf_W = TearOff.Anexos_QualiREf
				End If
				Return _Anexos_QualiREf_W
			End Get
		End Property

		''' <summary>
		''' Nothing in a slot means no cached aggregate for that column.
		''' </summary>
		Private _Cod_QualiRef_W As AggregateParameter = Nothing
		Private _CodPes_QualiRef_W As AggregateParameter = Nothing
		Private _CodQuali_QualiRef_W As AggregateParameter = Nothing
		Private _RazaoSocial_QualiRef_W As AggregateParameter = Nothing
		Private _Contatos_QualiRef_W As AggregateParameter = Nothing
		Private _Fones_QualiRef_W As AggregateParameter = Nothing
		Private _Obs_QualiRef_W As AggregateParameter = Nothing
		Private _Consultados_QualiRef_W As AggregateParameter = Nothing
		Private _Aprovados_QualiRef_W As AggregateParameter = Nothing
		Private _UsrCad_QualiRef_W As AggregateParameter = Nothing
		Private _DtCad_QualiRef_W As AggregateParameter = Nothing
		Private _UsrAlt_QualiRef_W As AggregateParameter = Nothing
		Private _DtAlt_QualiRef_W As AggregateParameter = Nothing
		Private _Emp_QualiRef_W As AggregateParameter = Nothing
		Private _Anexos_QualiREf_W As AggregateParameter = Nothing

		''' <summary>
		''' Mirrors WhereClauseReset. It clears every cached aggregate and then flushes the Query's
		''' aggregate parameters, keeping the caches and the query in step; the where parameters are
		''' left untouched.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Cod_QualiRef_W = Nothing
			_CodPes_QualiRef_W = Nothing
			_CodQuali_QualiRef_W = Nothing
			_RazaoSocial_QualiRef_W = Nothing
			_Contatos_QualiRef_W = Nothing
			_Fones_QualiRef_W = Nothing
			_Obs_QualiRef_W = Nothing
			_Consultados_QualiRef_W = Nothing
			_Aprovados_QualiRef_W = Nothing
			_UsrCad_QualiRef_W = Nothing
			_DtCad_QualiRef_W = Nothing
			_UsrAlt_QualiRef_W = Nothing
			_DtAlt_QualiRef_W = Nothing
			_Emp_QualiRef_W = Nothing
			_Anexos_QualiREf_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Lazily created, one per entity, like Where.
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

	''' <summary>
	''' Builds the parameterised INSERT. CreateParameters appends the fifteen parameters with
	''' Cod_QualiRef last. The loop turns the other fourteen into a bracketed column list and a
	''' matching row of ? placeholders, and the key becomes an output parameter bound to the
	''' trailing SELECT ? = SCOPE_IDENTITY(). ADO binds ? markers by position, so the order in
	''' CreateParameters must match the order of markers in the text.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()

		Dim strInsert As New Text.StringBuilder()
		Dim strValues As New Text.StringBuilder()

		' adCmdText makes ADO treat CommandText as a SQL batch rather than a stored procedure
		' name.
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim param As Parameter
		' Parameter names double as column names: the @ is stripped, so each name in Parameters
		' must equal its database column.
		For Each param In cmd.Parameters
			' The key is left out of the column list because its value comes back from
			' SCOPE_IDENTITY. It stays in the collection and binds to the final marker.
			If param.Name <> Parameters.Cod_QualiRef.Name Then
				' For @CodPes_QualiRef this appends [CodPes_QualiRef], with a trailing comma that
				' is trimmed later.
				strInsert.Append("[" + param.Name.Replace("@", "") + "],")
				strValues.Append("?,")
			End If
		Next

		' The ParameterClass instance is replaced at once by the key parameter, looked up by name
		' in cmd.Parameters. The direction change therefore applies to the parameter the command
		' will actually send.
		Dim p As Parameter = New ParameterClass()
		p = cmd.Parameters(Parameters.Cod_QualiRef.Name)
		' Marking it as output lets ADO read back the value assigned by the trailing SELECT.
		p.Direction = ParameterDirectionEnum.adParamOutput

		' For this table the text reads INSERT INTO [QualiForReferencia]
		' ([CodPes_QualiRef],...,[Anexos_QualiREf]) VALUES (?,...,?) SELECT ? = SCOPE_IDENTITY(),
		' with fourteen value markers and one output marker. ToString(0, Length - 1) drops the
		' trailing comma from both lists. SCOPE_IDENTITY is the SQL Server function returning the
		' identity generated in the same scope.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
				" SELECT {3} = SCOPE_IDENTITY()  ", _
				QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1), "?")

		Return cmd

	End Function


	''' <summary>
	''' Uses the same fifteen parameters in the same order as the insert. The SQL text comes from
	''' the base GetSQLUpdate, which receives this collection, so its marker order must follow
	''' CreateParameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended. The text produced by
	''' UAUADODBUtil.CriaDeclaracaoParametros from that one parameter comes first. The DELETE
	''' statement is appended after it, filtered by the base GetWherePrimaryKey on the single key
	''' column from GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim wherePK As New Text.StringBuilder()

		Dim cmdWhere As Command = New CommandClass()

		cmdWhere.CommandType = CommandTypeEnum.adCmdText
		cmdWhere.Parameters.Append(Parameters.Cod_QualiRef)
		' At this point the command's collection holds only the key, so the generated text covers
		' that parameter alone.
		cmdWhere.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdWhere)

		' cmd and cmdWhere are the same object, so the += below extends the text already placed in
		' cmdWhere.
		Dim cmd As Command = cmdWhere

		cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Shared by the insert and update commands, and the order is significant. GetInsertCommand
	''' binds its markers in this order and relies on Cod_QualiRef being last, so that its output
	''' marker follows the fourteen values.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.CodPes_QualiRef)
		cmd.Parameters.Append(Parameters.CodQuali_QualiRef)
		cmd.Parameters.Append(Parameters.RazaoSocial_QualiRef)
		cmd.Parameters.Append(Parameters.Contatos_QualiRef)
		cmd.Parameters.Append(Parameters.Fones_QualiRef)
		cmd.Parameters.Append(Parameters.Obs_QualiRef)
		cmd.Parameters.Append(Parameters.Consultados_QualiRef)
		cmd.Parameters.Append(Parameters.Aprovados_QualiRef)
		cmd.Parameters.Append(Parameters.UsrCad_QualiRef)
		cmd.Parameters.Append(Parameters.DtCad_QualiRef)
		cmd.Parameters.Append(Parameters.UsrAlt_QualiRef)
		cmd.Parameters.Append(Parameters.DtAlt_QualiRef)
		cmd.Parameters.Append(Parameters.Emp_QualiRef)
		cmd.Parameters.Append(Parameters.Anexos_QualiREf)
		cmd.Parameters.Append(Parameters.Cod_QualiRef)
	End Sub

	''' <summary>
	''' New String(0) declares an upper bound of 0, giving a one-element array: the key is the
	''' single column Cod_QualiRef.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(0) {ColumnNames.Cod_QualiRef}
	End Function

	''' <summary>
	''' The same column is named as identity; GetInsertCommand reads its new value back through
	''' SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Cod_QualiRef
	End Function


	''' <summary>
	''' Loads every row of the table with an unfiltered SELECT *. Where conditions are not applied
	''' here, and the return value is whatever the base LoadFromSql reports.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

	End Function

	''' <summary>
	''' Loads the row whose key equals Cod_QualiRef. listParams maps the key parameter to the value,
	''' and the text from UAUADODBUtil.CriaDeclaracaoParametros for it comes first. It is followed
	''' by SELECT * FROM [QualiForReferencia] WHERE and the base GetWherePrimaryKey condition;
	''' parametersWhere is empty and adds nothing between them. For key 7, listParams holds one
	''' entry, Parameters.Cod_QualiRef mapped to 7.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal Cod_QualiRef As Integer) As Boolean

		Dim listParams As ListDictionary = New ListDictionary()
		Dim parametersWhere As String = ""

		listParams.Add(Parameters.Cod_QualiRef, Cod_QualiRef)

		Dim strguid As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
		Dim str As String = "SELECT * FROM [" & Me.QuerySource & "] WHERE " & parametersWhere
		strguid = strguid & str & "" & MyBase.GetWherePrimaryKey

		' The same listParams goes to LoadFromSql with the text, so the key value travels as a
		' parameter and is never concatenated into the SQL string.
		Return MyBase.LoadFromSql(strguid, listParams)
	End Function

	''' <summary>
	''' A Static local in an instance method is kept per instance in VB. Each entity therefore
	''' creates its column-name object on the first call and returns that same object afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As QualiForReferenciaColumnNames
		Static ann As QualiForReferenciaColumnNames
		If Not ann Is Nothing Then
			Return ann
		End If
		ann = New QualiForReferenciaColumnNames
		Return ann

	End Function

	#Region "Helper Properties"
	''' <summary>
	''' Typed accessors read and write the current row. Each passes its cached Field slot from
	''' fields, together with the column name, to the base GetField, and the base getters and
	''' setters convert to the property type. The text name must match ColumnNames.
	''' </summary>
	Public Overridable Property Cod_QualiRef As Integer
		Get
			Return MyBase.GetInteger(Me.GetField(fields.Cod_QualiRef, "Cod_QualiRef"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.Cod_QualiRef, "Cod_QualiRef"), value)
		End Set
	End Property
	Public Overridable Property CodPes_QualiRef As Integer
		Get
			Return MyBase.GetInteger(Me.GetField(fields.CodPes_QualiRef, "CodPes_QualiRef"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.CodPes_QualiRef, "CodPes_QualiRef"), value)
		End Set
	End Property
	Public Overridable Property CodQuali_QualiRef As Integer
		Get
			Return MyBase.GetInteger(Me.GetField(fields.CodQuali_QualiRef, "CodQuali_QualiRef"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.CodQuali_QualiRef, "CodQuali_QualiRef"), value)
		End Set
	End Property
	Public Overridable Property RazaoSocial_QualiRef As String
		Get
			Return MyBase.GetString(Me.GetField(fields.RazaoSocial_QualiRef, "RazaoSocial_QualiRef"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.RazaoSocial_QualiRef, "RazaoSocial_QualiRef"), value)
		End Set
	End Property
	Public Overridable Property Contatos_QualiRef As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Contatos_QualiRef, "Contatos_QualiRef"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.Contatos_QualiRef, "Contatos_QualiRef"), value)
		End Set
	End Property
	Public Overridable Property Fones_QualiRef As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Fones_QualiRef, "Fones_QualiRef"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.Fones_QualiRef, "Fones_QualiRef"), value)
		End Set
	End Property
	Public Overridable Property Obs_QualiRef As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Obs_QualiRef, "Obs_QualiRef"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.Obs_QualiRef, "Obs_QualiRef"), value)
		End Set
	End Property
	''' <summary>
	''' Byte matches the TinyInt parameter, so values range from 0 to 255.
	''' </summary>
	Public Overridable Property Consultados_QualiRef As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.Consultados_QualiRef, "Consultados_QualiRef"))
		End Get
		Set
			MyBase.SetByte(Me.GetField(fields.Consultados_QualiRef, "Consultados_QualiRef"), value)
		End Set
	End Property
	Public Overridable Property Aprovados_QualiRef As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.Aprovados_QualiRef, "Aprovados_QualiRef"))
		End Get
		Set
			MyBase.SetByte(Me.GetField(fields.Aprovados_QualiRef, "Aprovados_QualiRef"), value)
		End Set
	End Property
	Public Overridable Property UsrCad_QualiRef As String
		Get
			Return MyBase.GetString(Me.GetField(fields.UsrCad_QualiRef, "UsrCad_QualiRef"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.UsrCad_QualiRef, "UsrCad_QualiRef"), value)
		End Set
	End Property
	''' <summary>
	''' DateTime column paired with a SqlDbType.DateTime parameter of size 0.
	''' </summary>
	Public Overridable Property DtCad_QualiRef As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DtCad_QualiRef, "DtCad_QualiRef"))
		End Get
		Set
			MyBase.SetDateTime(Me.GetField(fields.DtCad_QualiRef, "DtCad_QualiRef"), value)
		End Set
	End Property
	Public Overridable Property UsrAlt_QualiRef As String
		Get
			Return MyBase.GetString(Me.GetField(fields.UsrAlt_QualiRef, "UsrAlt_QualiRef"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.UsrAlt_QualiRef, "UsrAlt_QualiRef"), value)
		End Set
	End Property
	Public Overridable Property DtAlt_QualiRef As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DtAlt_QualiRef, "DtAlt_QualiRef"))
		End Get
		Set
			MyBase.SetDateTime(Me.GetField(fields.DtAlt_QualiRef, "DtAlt_QualiRef"), value)
		End Set
	End Property
	''' <summary>
	''' Short matches the SmallInt parameter, so values range from -32768 to 32767.
	''' </summary>
	Public Overridable Property Emp_QualiRef As Short
		Get
			Return MyBase.GetShort(Me.GetField(fields.Emp_QualiRef, "Emp_QualiRef"))
		End Get
		Set
			MyBase.SetShort(Me.GetField(fields.Emp_QualiRef, "Emp_QualiRef"), value)
		End Set
	End Property
	Public Overridable Property Anexos_QualiREf As Integer
		Get
			Return MyBase.GetInteger(Me.GetField(fields.Anexos_QualiREf, "Anexos_QualiREf"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.Anexos_QualiREf, "Anexos_QualiREf"), value)
		End Set
	End Property
	#End Region

	#Region "String Properties"

	''' <summary>
	''' String views of each column. A null column reads as String.Empty. Assigning String.Empty, or
	''' Nothing, which VB's = treats as equal to an empty string, sets the column to null. Any other
	''' text is converted by the base SetXAsString helper and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Cod_QualiRef As String
		Get
			If Me.IsColumnNull(ColumnNames.Cod_QualiRef) Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(Me.GetField(fields.Cod_QualiRef, "Cod_QualiRef"))
		End Get
		Set
			' Example: s_Cod_QualiRef = "" marks the column null, while "15" goes through
			' SetIntegerAsString and then the typed setter.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Cod_QualiRef)
			Else

				Me.Cod_QualiRef = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPes_QualiRef As String
		Get
			If Me.IsColumnNull(ColumnNames.CodPes_QualiRef) Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(Me.GetField(fields.CodPes_QualiRef, "CodPes_QualiRef"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodPes_QualiRef)
			Else

				Me.CodPes_QualiRef = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodQuali_QualiRef As String
		Get
			If Me.IsColumnNull(ColumnNames.CodQuali_QualiRef) Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(Me.GetField(fields.CodQuali_QualiRef, "CodQuali_QualiRef"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodQuali_QualiRef)
			Else

				Me.CodQuali_QualiRef = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns an empty string cannot be stored through this property. Assigning "" writes
	''' null and reading null returns "", so an empty value and a null look the same here.
	''' </summary>
	Public Overridable Property s_RazaoSocial_QualiRef As String
		Get
			If Me.IsColumnNull(ColumnNames.RazaoSocial_QualiRef) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(Me.GetField(fields.RazaoSocial_QualiRef, "RazaoSocial_QualiRef"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.RazaoSocial_QualiRef)
			Else

				Me.RazaoSocial_QualiRef = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contatos_QualiRef As String
		Get
			If Me.IsColumnNull(ColumnNames.Contatos_QualiRef) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(Me.GetField(fields.Contatos_QualiRef, "Contatos_QualiRef"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Contatos_QualiRef)
			Else

				Me.Contatos_QualiRef = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Fones_QualiRef As String
		Get
			If Me.IsColumnNull(ColumnNames.Fones_QualiRef) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(Me.GetField(fields.Fones_QualiRef, "Fones_QualiRef"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Fones_QualiRef)
			Else

				Me.Fones_QualiRef = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obs_QualiRef As String
		Get
			If Me.IsColumnNull(ColumnNames.Obs_QualiRef) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(Me.GetField(fields.Obs_QualiRef, "Obs_QualiRef"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obs_QualiRef)
			Else

				Me.Obs_QualiRef = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Consultados_QualiRef As String
		Get
			If Me.IsColumnNull(ColumnNames.Consultados_QualiRef) Then
				Return String.Empty
			End If

			Return MyBase.GetByteAsString(Me.GetField(fields.Consultados_QualiRef, "Consultados_QualiRef"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Consultados_QualiRef)
			Else

				Me.Consultados_QualiRef = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Aprovados_QualiRef As String
		Get
			If Me.IsColumnNull(ColumnNames.Aprovados_QualiRef) Then
				Return String.Empty
			End If

			Return MyBase.GetByteAsString(Me.GetField(fields.Aprovados_QualiRef, "Aprovados_QualiRef"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Aprovados_QualiRef)
			Else

				Me.Aprovados_QualiRef = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_QualiRef As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_QualiRef) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(Me.GetField(fields.UsrCad_QualiRef, "UsrCad_QualiRef"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_QualiRef)
			Else

				Me.UsrCad_QualiRef = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text is parsed by the base SetDateTimeAsString and formatted by GetDateTimeAsString, so
	''' the accepted and produced formats are decided there.
	''' </summary>
	Public Overridable Property s_DtCad_QualiRef As String
		Get
			If Me.IsColumnNull(ColumnNames.DtCad_QualiRef) Then
				Return String.Empty
			End If

			Return MyBase.GetDateTimeAsString(Me.GetField(fields.DtCad_QualiRef, "DtCad_QualiRef"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DtCad_QualiRef)
			Else

				Me.DtCad_QualiRef = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_QualiRef As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_QualiRef) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(Me.GetField(fields.UsrAlt_QualiRef, "UsrAlt_QualiRef"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_QualiRef)
			Else

				Me.UsrAlt_QualiRef = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtAlt_QualiRef As String
		Get
			If Me.IsColumnNull(ColumnNames.DtAlt_QualiRef) Then
				Return String.Empty
			End If

			Return MyBase.GetDateTimeAsString(Me.GetField(fields.DtAlt_QualiRef, "DtAlt_QualiRef"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DtAlt_QualiRef)
			Else

				Me.DtAlt_QualiRef = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Emp_QualiRef As String
		Get
			If Me.IsColumnNull(ColumnNames.Emp_QualiRef) Then
				Return String.Empty
			End If

			Return MyBase.GetShortAsString(Me.GetField(fields.Emp_QualiRef, "Emp_QualiRef"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Emp_QualiRef)
			Else

				Me.Emp_QualiRef = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_QualiREf As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_QualiREf) Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(Me.GetField(fields.Anexos_QualiREf, "Anexos_QualiREf"))
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Anexos_QualiREf)
			Else

				Me.Anexos_QualiREf = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	#End Region

	''' <summary>
	''' One Field slot per column, all starting as Nothing. The typed accessors hand these slots to
	''' GetField together with the column name.
	''' </summary>
	Private Class MyFields
		Public Property Cod_QualiRef() As Field
			Get
				Return _Cod_QualiRef
			End Get
			Set(ByVal value As Field)
				_Cod_QualiRef = value
			End Set
		End Property

		Public Property CodPes_QualiRef() As Field
			Get
				Return _CodPes_QualiRef
			End Get
			Set(ByVal value As Field)
				_CodPes_QualiRef = value
			End Set
		End Property

		Public Property CodQuali_QualiRef() As Field
			Get
				Return _CodQuali_QualiRef
			End Get
			Set(ByVal value As Field)
				_CodQuali_QualiRef = value
			End Set
		End Property

		Public Property RazaoSocial_QualiRef() As Field
			Get
				Return _RazaoSocial_QualiRef
			End Get
			Set(ByVal value As Field)
				_RazaoSocial_QualiRef = value
			End Set
		End Property

		Public Property Contatos_QualiRef() As Field
			Get
				Return _Contatos_QualiRef
			End Get
			Set(ByVal value As Field)
				_Contatos_QualiRef = value
			End Set
		End Property

		Public Property Fones_QualiRef() As Field
			Get
				Return _Fones_QualiRef
			End Get
			Set(ByVal value As Field)
				_Fones_QualiRef = value
			End Set
		End Property

		Public Property Obs_QualiRef() As Field
			Get
				Return _Obs_QualiRef
			End Get
			Set(ByVal value As Field)
				_Obs_QualiRef = value
			End Set
		End Property

		Public Property Consultados_QualiRef() As Field
			Get
				Return _Consultados_QualiRef
			End Get
			Set(ByVal value As Field)
				_Consultados_QualiRef = value
			End Set
		End Property

		Public Property Aprovados_QualiRef() As Field
			Get
				Return _Aprovados_QualiRef
			End Get
			Set(ByVal value As Field)
				_Aprovados_QualiRef = value
			End Set
		End Property

		Public Property UsrCad_QualiRef() As Field
			Get
				Return _UsrCad_QualiRef
			End Get
			Set(ByVal value As Field)
				_UsrCad_QualiRef = value
			End Set
		End Property

		Public Property DtCad_QualiRef() As Field
			Get
				Return _DtCad_QualiRef
			End Get
			Set(ByVal value As Field)
				_DtCad_QualiRef = value
			End Set
		End Property

		Public Property UsrAlt_QualiRef() As Field
			Get
				Return _UsrAlt_QualiRef
			End Get
			Set(ByVal value As Field)
				_UsrAlt_QualiRef = value
			End Set
		End Property

		Public Property DtAlt_QualiRef() As Field
			Get
				Return _DtAlt_QualiRef
			End Get
			Set(ByVal value As Field)
				_DtAlt_QualiRef = value
			End Set
		End Property

		Public Property Emp_QualiRef() As Field
			Get
				Return _Emp_QualiRef
			End Get
			Set(ByVal value As Field)
				_Emp_QualiRef = value
			End Set
		End Property

		Public Property Anexos_QualiREf() As Field
			Get
				Return _Anexos_QualiREf
			End Get
			Set(ByVal value As Field)
				_Anexos_QualiREf = value
			End Set
		End Property

		Private _Cod_QualiRef As Field
		Private _CodPes_QualiRef As Field
		Private _CodQuali_QualiRef As Field
		Private _RazaoSocial_QualiRef As Field
		Private _Contatos_QualiRef As Field
		Private _Fones_QualiRef As Field
		Private _Obs_QualiRef As Field
		Private _Consultados_QualiRef As Field
		Private _Aprovados_QualiRef As Field
		Private _UsrCad_QualiRef As Field
		Private _DtCad_QualiRef As Field
		Private _UsrAlt_QualiRef As Field
		Private _DtAlt_QualiRef As Field
		Private _Emp_QualiRef As Field
		Private _Anexos_QualiREf As Field
	End Class

	''' <summary>
	''' Instance field, so every entity keeps its own set of Field slots.
	''' </summary>
	Dim fields As New MyFields()

	''' <summary>
	''' Validation entry point used before AddNew, Insert and Alter. The Catch only rethrows, and
	''' Throw without an argument keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(objQualiForReferenciaInfo As QualiForReferenciaInfo)
		Try
			ValidaDadosNotNull(objQualiForReferenciaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Called by both Delete overloads before anything is removed; with an empty body it accepts
	''' every key value.
	''' </summary>
	Private Sub ValidaDELETE(Cod_QualiRef As Integer)
	End Sub

	''' <summary>
	''' Messages are gathered in strErro, and a non-empty strErro is raised as
	''' ExceptionValoresInvalidos. The surrounding Catch rethrows it unchanged.
	''' </summary>
	Private Sub ValidaDadosNotNull(objQualiForReferenciaInfo As QualiForReferenciaInfo)
		Dim strErro As String = ""
		Try
			If (strErro <> "") Then
				Throw New ExceptionValoresInvalidos("", strErro)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	#Region "Métodos Públicos"
	''' <summary>
	''' Fills a row of the loaded set from an info object. With rows loaded, FindByPrimaryKey is
	''' called with the info and DefaultView.Eof is checked: a new row is added only when the view
	''' is at EOF, otherwise the current row is overwritten. With no rows loaded a new row is always
	''' added. Cod_QualiRef itself is not copied into the row.
	''' </summary>
	Public Overloads Sub AddNew(objQualiForReferenciaInfo As QualiForReferenciaInfo)
		Try
			'Validação dos dados
			ValidaDados(objQualiForReferenciaInfo)

			' Example: with three rows loaded, if the search leaves the view on a row, that row's
			' fields are replaced below and RowCount stays 3. If the search ends at EOF, a fourth
			' row is added.
			If RowCount <> 0 Then
				FindByPrimaryKey(objQualiForReferenciaInfo)
				If Me.DefaultView.Eof Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Each column is copied null-aware. A null in the info becomes a null in the row,
			' instead of whatever value the info's getter would return.
			If objQualiForReferenciaInfo.IsColumnNull(objQualiForReferenciaInfo.ColumnNames.CodPes_QualiRef) Then
				MyBase.SetColumnNull(objQualiForReferenciaInfo.ColumnNames.CodPes_QualiRef)
			Else
				CodPes_QualiRef = objQualiForReferenciaInfo.CodPes_QualiRef
			End If
			If objQualiForReferenciaInfo.IsColumnNull(objQualiForReferenciaInfo.ColumnNames.CodQuali_QualiRef) Then
				MyBase.SetColumnNull(objQualiForReferenciaInfo.ColumnNames.CodQuali_QualiRef)
			Else
				CodQuali_QualiRef = objQualiForReferenciaInfo.CodQuali_QualiRef
			End If
			If objQualiForReferenciaInfo.IsColumnNull(objQualiForReferenciaInfo.ColumnNames.RazaoSocial_QualiRef) Then
				MyBase.SetColumnNull(objQualiForReferenciaInfo.ColumnNames.RazaoSocial_QualiRef)
			Else
				RazaoSocial_QualiRef = objQualiForReferenciaInfo.RazaoSocial_QualiRef
			End If
			If objQualiForReferenciaInfo.IsColumnNull(objQualiForReferenciaInfo.ColumnNames.Contatos_QualiRef) Then
				MyBase.SetColumnNull(objQualiForReferenciaInfo.ColumnNames.Contatos_QualiRef)
			Else
				Contatos_QualiRef = objQualiForReferenciaInfo.Contatos_QualiRef
			End If
			If objQualiForReferenciaInfo.IsColumnNull(objQualiForReferenciaInfo.ColumnNames.Fones_QualiRef) Then
				MyBase.SetColumnNull(objQualiForReferenciaInfo.ColumnNames.Fones_QualiRef)
			Else
				Fones_QualiRef = objQualiForReferenciaInfo.Fones_QualiRef
			End If
			If objQualiForReferenciaInfo.IsColumnNull(objQualiForReferenciaInfo.ColumnNames.Obs_QualiRef) Then
				MyBase.SetColumnNull(objQualiForReferenciaInfo.ColumnNames.Obs_QualiRef)
			Else
				Obs_QualiRef = objQualiForReferenciaInfo.Obs_QualiRef
			End If
			If objQualiForReferenciaInfo.IsColumnNull(objQualiForReferenciaInfo.ColumnNames.Consultados_QualiRef) Then
				MyBase.SetColumnNull(objQualiForReferenciaInfo.ColumnNames.Consultados_QualiRef)
			Else
				Consultados_QualiRef = objQualiForReferenciaInfo.Consultados_QualiRef
			End If
			If objQualiForReferenciaInfo.IsColumnNull(objQualiForReferenciaInfo.ColumnNames.Aprovados_QualiRef) Then
				MyBase.SetColumnNull(objQualiForReferenciaInfo.ColumnNames.Aprovados_QualiRef)
			Else
				Aprovados_QualiRef = objQualiForReferenciaInfo.Aprovados_QualiRef
			End If
			If objQualiForReferenciaInfo.IsColumnNull(objQualiForReferenciaInfo.ColumnNames.UsrCad_QualiRef) Then
				MyBase.SetColumnNull(objQualiForReferenciaInfo.ColumnNames.UsrCad_QualiRef)
			Else
				UsrCad_QualiRef = objQualiForReferenciaInfo.UsrCad_QualiRef
			End If
			If objQualiForReferenciaInfo.IsColumnNull(objQualiForReferenciaInfo.ColumnNames.DtCad_QualiRef) Then
				MyBase.SetColumnNull(objQualiForReferenciaInfo.ColumnNames.DtCad_QualiRef)
			Else
				DtCad_QualiRef = objQualiForReferenciaInfo.DtCad_QualiRef
			End If
			If objQualiForReferenciaInfo.IsColumnNull(objQualiForReferenciaInfo.ColumnNames.UsrAlt_QualiRef) Then
				MyBase.SetColumnNull(objQualiForReferenciaInfo.ColumnNames.UsrAlt_QualiRef)
			Else
				UsrAlt_QualiRef = objQualiForReferenciaInfo.UsrAlt_QualiRef
			End If
			If objQualiForReferenciaInfo.IsColumnNull(objQualiForReferenciaInfo.ColumnNames.DtAlt_QualiRef) Then
				MyBase.SetColumnNull(objQualiForReferenciaInfo.ColumnNames.DtAlt_QualiRef)
			Else
				DtAlt_QualiRef = objQualiForReferenciaInfo.DtAlt_QualiRef
			End If
			If objQualiForReferenciaInfo.IsColumnNull(objQualiForReferenciaInfo.ColumnNames.Emp_QualiRef) Then
				MyBase.SetColumnNull(objQualiForReferenciaInfo.ColumnNames.Emp_QualiRef)
			Else
				Emp_QualiRef = objQualiForReferenciaInfo.Emp_QualiRef
			End If
			If objQualiForReferenciaInfo.IsColumnNull(objQualiForReferenciaInfo.ColumnNames.Anexos_QualiREf) Then
				MyBase.SetColumnNull(objQualiForReferenciaInfo.ColumnNames.Anexos_QualiREf)
			Else
				Anexos_QualiREf = objQualiForReferenciaInfo.Anexos_QualiREf
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, lets the base Insert persist the info, then returns info.Cod_QualiRef. The value
	''' returned is whatever the info holds after MyBase.Insert, so the caller gets the generated
	''' identity only if the base call stores it there.
	''' </summary>
	Public Function Insert(objQualiForReferenciaInfo As QualiForReferenciaInfo) As Integer
		Try
			'Validação dos dados

			ValidaDados(objQualiForReferenciaInfo)


			MyBase.Insert(objQualiForReferenciaInfo)

			Return objQualiForReferenciaInfo.Cod_QualiRef

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Validates and delegates the update to the base Alter. Unlike Delete, it does not touch the
	''' loaded row set.
	''' </summary>
	Public Sub Alter(objQualiForReferenciaInfo As QualiForReferenciaInfo)
		Try
			'Validação dos dados
			ValidaDados(objQualiForReferenciaInfo)
			MyBase.Alter(objQualiForReferenciaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info carrying only the key and passes it to the info overload, so both paths share
	''' the same validation and row cleanup.
	''' </summary>
	Public Overloads Sub Delete(Cod_QualiRef As Integer)
		Try
			'Validação dos dados
			ValidaDELETE(Cod_QualiRef)
			Dim objQualiForReferenciaInfo As QualiForReferenciaInfo
			objQualiForReferenciaInfo = New QualiForReferenciaInfo
			objQualiForReferenciaInfo.Cod_QualiRef = Cod_QualiRef
			Delete(objQualiForReferenciaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then removes the same row from the loaded set. When rows are
	''' loaded, the current position and filter are saved and the view is searched with a fresh info
	''' holding only the key. A found row is deleted and accepted for the current record only, and
	''' then the position and filter are restored. An exception between the save and the restore
	''' skips the restore and is rethrown.
	''' </summary>
	Public Overloads Sub Delete(objQualiForReferenciaInfo As QualiForReferenciaInfo)
		Dim objQualiForReferencia As QualiForReferencia
		objQualiForReferencia = New QualiForReferencia
		Try
			'Validação dos dados
			ValidaDELETE(objQualiForReferenciaInfo.Cod_QualiRef)
			MyBase.Delete(objQualiForReferenciaInfo)

			If Me.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()

				' A fresh info is used so the search is given nothing but the key.
				Dim obj As QualiForReferenciaInfo
				obj = New QualiForReferenciaInfo
				obj.Cod_QualiRef = objQualiForReferenciaInfo.Cod_QualiRef

				MyBase.FindByPrimaryKey(obj)

				' EOF means the key is not among the loaded rows, and the local set is left
				' unchanged.
				If Not Me.DefaultView.EOF Then
					' adAffectCurrent limits both the Delete and the AcceptChanges to the found
					' record, so pending edits in other rows are not accepted as a side effect.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Restores the position and filter saved above, so the caller's cursor and view
				' are as before apart from the removed row.
				MyBase.RestaurarPosicaoFiltro()
			End If


		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "GetInfoData"
	''' <summary>
	''' Returns a new info object on each call, holding copies of the current row's values.
	''' </summary>
	Public Overloads Function GetInfoData() As QualiForReferenciaInfo
		Dim objQualiForReferenciaInfo As QualiForReferenciaInfo
		objQualiForReferenciaInfo = New QualiForReferenciaInfo

		' Fields are read only when there is a current row, that is, when the view is at
		' neither BOF nor EOF. Otherwise a blank info object is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' The key is copied without a null check, unlike the other columns.
			objQualiForReferenciaInfo.Cod_QualiRef = Cod_QualiRef
			' For a null column the info property keeps its default value.
			If Not IsColumnNull("CodPes_QualiRef") Then
				objQualiForReferenciaInfo.CodPes_QualiRef = CodPes_QualiRef
			End If
			If Not IsColumnNull("CodQuali_QualiRef") Then
				objQualiForReferenciaInfo.CodQuali_QualiRef = CodQuali_QualiRef
			End If
			If Not IsColumnNull("RazaoSocial_QualiRef") Then
				objQualiForReferenciaInfo.RazaoSocial_QualiRef = RazaoSocial_QualiRef
			End If
			If Not IsColumnNull("Contatos_QualiRef") Then
				objQualiForReferenciaInfo.Contatos_QualiRef = Contatos_QualiRef
			End If
			If Not IsColumnNull("Fones_QualiRef") Then
				objQualiForReferenciaInfo.Fones_QualiRef = Fones_QualiRef
			End If
			If Not IsColumnNull("Obs_QualiRef") Then
				objQualiForReferenciaInfo.Obs_QualiRef = Obs_QualiRef
			End If
			If Not IsColumnNull("Consultados_QualiRef") Then
				objQualiForReferenciaInfo.Consultados_QualiRef = Consultados_QualiRef
			End If
			If Not IsColumnNull("Aprovados_QualiRef") Then
				objQualiForReferenciaInfo.Aprovados_QualiRef = Aprovados_QualiRef
			End If
			If Not IsColumnNull("UsrCad_QualiRef") Then
				objQualiForReferenciaInfo.UsrCad_QualiRef = UsrCad_QualiRef
			End If
			If Not IsColumnNull("DtCad_QualiRef") Then
				objQualiForReferenciaInfo.DtCad_QualiRef = DtCad_QualiRef
			End If
			If Not IsColumnNull("UsrAlt_QualiRef") Then
				objQualiForReferenciaInfo.UsrAlt_QualiRef = UsrAlt_QualiRef
			End If
			If Not IsColumnNull("DtAlt_QualiRef") Then
				objQualiForReferenciaInfo.DtAlt_QualiRef = DtAlt_QualiRef
			End If
			If Not IsColumnNull("Emp_QualiRef") Then
				objQualiForReferenciaInfo.Emp_QualiRef = Emp_QualiRef
			End If
			If Not IsColumnNull("Anexos_QualiREf") Then
				objQualiForReferenciaInfo.Anexos_QualiREf = Anexos_QualiREf
			End If

		End If
		Return objQualiForReferenciaInfo
	End Function
	#End Region


	#Region "Parameters"
	''' <summary>
	''' Builds the ADO parameter for each column. Every property calls
	''' UAUADODBUtil.CriaADODBAParameter on each read instead of caching, so each command and where
	''' parameter gets its own parameter from the factory. The names, with @ stripped, are used as
	''' column names by GetInsertCommand and AddJoinCondition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Cod_QualiRef As Parameter
			Get
				' Fixed-size types such as Int pass 0 as the size.
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_QualiRef", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPes_QualiRef As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_QualiRef", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodQuali_QualiRef As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodQuali_QualiRef", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property RazaoSocial_QualiRef As Parameter
			Get
				' VarChar sizes give the column lengths: 200 here, 100 for Contatos_QualiRef, 50
				' for Fones_QualiRef, and 8 for UsrCad_QualiRef and UsrAlt_QualiRef.
				Return UAUADODBUtil.CriaADODBAParameter("@RazaoSocial_QualiRef", System.Data.SqlDbType.VarChar, 200)
			End Get
		End Property

		Public Shared ReadOnly Property Contatos_QualiRef As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contatos_QualiRef", System.Data.SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property Fones_QualiRef As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Fones_QualiRef", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Obs_QualiRef As Parameter
			Get
				' 1073741823 is 2^30 - 1, the largest length an NText value can hold.
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_QualiRef", System.Data.SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property Consultados_QualiRef As Parameter
			Get
				' TinyInt pairs with the Byte property; Aprovados_QualiRef uses the same type.
				Return UAUADODBUtil.CriaADODBAParameter("@Consultados_QualiRef", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Aprovados_QualiRef As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Aprovados_QualiRef", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_QualiRef As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_QualiRef", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DtCad_QualiRef As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtCad_QualiRef", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_QualiRef As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_QualiRef", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DtAlt_QualiRef As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtAlt_QualiRef", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Emp_QualiRef As Parameter
			Get
				' SmallInt pairs with the Short property Emp_QualiRef.
				Return UAUADODBUtil.CriaADODBAParameter("@Emp_QualiRef", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_QualiREf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_QualiREf", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

	End Class
	#End Region

	#Region "ColumnNames"
	''' <summary>
	''' Instance-property mirror of ColumnNames, marked ComClass, while ColumnNames itself is
	''' ComVisible(False). ColumnNamesCOM hands out one instance per entity. Each property returns
	''' the matching constant, so the two lists must change together.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class QualiForReferenciaColumnNames

		Public ReadOnly Property Cod_QualiRef As String
			Get
				Return ColumnNames.Cod_QualiRef
			End Get
		End Property
		Public ReadOnly Property CodPes_QualiRef As String
			Get
				Return ColumnNames.CodPes_QualiRef
			End Get
		End Property
		Public ReadOnly Property CodQuali_QualiRef As String
			Get
				Return ColumnNames.CodQuali_QualiRef
			End Get
		End Property
		Public ReadOnly Property RazaoSocial_QualiRef As String
			Get
				Return ColumnNames.RazaoSocial_QualiRef
			End Get
		End Property
		Public ReadOnly Property Contatos_QualiRef As String
			Get
				Return ColumnNames.Contatos_QualiRef
			End Get
		End Property
		Public ReadOnly Property Fones_QualiRef As String
			Get
				Return ColumnNames.Fones_QualiRef
			End Get
		End Property
		Public ReadOnly Property Obs_QualiRef As String
			Get
				Return ColumnNames.Obs_QualiRef
			End Get
		End Property
		Public ReadOnly Property Consultados_QualiRef As String
			Get
				Return ColumnNames.Consultados_QualiRef
			End Get
		End Property
		Public ReadOnly Property Aprovados_QualiRef As String
			Get
				Return ColumnNames.Aprovados_QualiRef
			End Get
		End Property
		Public ReadOnly Property UsrCad_QualiRef As String
			Get
				Return ColumnNames.UsrCad_QualiRef
			End Get
		End Property
		Public ReadOnly Property DtCad_QualiRef As String
			Get
				Return ColumnNames.DtCad_QualiRef
			End Get
		End Property
		Public ReadOnly Property UsrAlt_QualiRef As String
			Get
				Return ColumnNames.UsrAlt_QualiRef
			End Get
		End Property
		Public ReadOnly Property DtAlt_QualiRef As String
			Get
				Return ColumnNames.DtAlt_QualiRef
			End Get
		End Property
		Public ReadOnly Property Emp_QualiRef As String
			Get
				Return ColumnNames.Emp_QualiRef
			End Get
		End Property
		Public ReadOnly Property Anexos_QualiREf As String
			Get
				Return ColumnNames.Anexos_QualiREf
			End Get
		End Property

	End Class

	''' <summary>
	''' Constants naming each column, used by IsColumnNull, SetColumnNull and the where and join
	''' tear-offs. They must equal the Parameters names without the @, because GetInsertCommand
	''' derives its column list from the parameter names and not from these constants.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

		Public Const Cod_QualiRef As String = "Cod_QualiRef"
		Public Const CodPes_QualiRef As String = "CodPes_QualiRef"
		Public Const CodQuali_QualiRef As String = "CodQuali_QualiRef"
		Public Const RazaoSocial_QualiRef As String = "RazaoSocial_QualiRef"
		Public Const Contatos_QualiRef As String = "Contatos_QualiRef"
		Public Const Fones_QualiRef As String = "Fones_QualiRef"
		Public Const Obs_QualiRef As String = "Obs_QualiRef"
		Public Const Consultados_QualiRef As String = "Consultados_QualiRef"
		Public Const Aprovados_QualiRef As String = "Aprovados_QualiRef"
		Public Const UsrCad_QualiRef As String = "UsrCad_QualiRef"
		Public Const DtCad_QualiRef As String = "DtCad_QualiRef"
		Public Const UsrAlt_QualiRef As String = "UsrAlt_QualiRef"
		Public Const DtAlt_QualiRef As String = "DtAlt_QualiRef"
		Public Const Emp_QualiRef As String = "Emp_QualiRef"
		Public Const Anexos_QualiREf As String = "Anexos_QualiREf"
	End Class
	#End Region

	#Region "Item"
	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With
	''' RowCount 5: Index 2 steps twice, to the third row. Index 0 or any negative value stays
	''' on the first row. Index 5 or more steps four times, leaving the cursor on the last
	''' row. Each call costs up to RowCount moves from the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		If Index >= Me.RowCount Then

			Me.Rewind()
			' The upper bound RowCount - 2 gives RowCount - 1 moves. With RowCount 0 or 1 the loop
			' does not run, and the cursor stays where Rewind put it.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

		ElseIf Index <= 0 Then

			Me.Rewind()
		Else

			Me.Rewind()
			For r As Integer = 0 To Index - 1
				Me.MoveNext()
			Next

		End If
	End Sub
	#End Region

	#Region "Joins"

	''' <summary>
	''' The proxy is created on first access and passed to Query.SetJoins only then, so the query is
	''' given this one instance for the entity's lifetime.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	#Region "JoinsProxy"
	''' <summary>
	''' List of join parameters keyed by joined alias. The indexer returns Nothing for an unknown
	''' alias, so callers must check the result before using it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()
		End Sub

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

			Get
				If MyBase.Contains(JoinedAlias) Then
					' The wrapper is new on each read, so its cached _J fields do not survive
					' between indexer reads. Duplicates are still avoided, because the tear-off
					' checks the JoinParameter's own JoinConditions first.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
	#End Region

	'Essa função permite acessar as colunas a partir de uma tabela unida por Join;
	#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter and exposes its conditions per column. The conditions live in the
	''' JoinParameter's JoinConditions dictionary; the _J fields only cache them on this wrapper.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created once per wrapper, around the same JoinParameter.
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
		''' Adds a column of the joined table to the result set through the JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and every cached _J field together. Clearing only the dictionary
		''' would let the cached properties return conditions no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Cod_QualiRef_J = Nothing
			Me._CodPes_QualiRef_J = Nothing
			Me._CodQuali_QualiRef_J = Nothing
			Me._RazaoSocial_QualiRef_J = Nothing
			Me._Contatos_QualiRef_J = Nothing
			Me._Fones_QualiRef_J = Nothing
			Me._Obs_QualiRef_J = Nothing
			Me._Consultados_QualiRef_J = Nothing
			Me._Aprovados_QualiRef_J = Nothing
			Me._UsrCad_QualiRef_J = Nothing
			Me._DtCad_QualiRef_J = Nothing
			Me._UsrAlt_QualiRef_J = Nothing
			Me._DtAlt_QualiRef_J = Nothing
			Me._Emp_QualiRef_J = Nothing
			Me._Anexos_QualiREf_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ColumnName As String

			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				AddJoinCondition = Me._joinparameter.JoinConditions.Item(ColumnName)
			Else
				' New conditions get an empty string and Nothing for the remaining arguments, and
				' no source table name, unlike those built by the tear-off.
				AddJoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(AddJoinCondition)
			End If

		End Function

		''' <summary>
		''' Cached on first read from the tear-off. The tear-off itself reuses any condition already
		''' in the dictionary, so repeated reads never add a second condition for this column.
		''' </summary>
		Public ReadOnly Property Cod_QualiRef() As JoinCondition

			Get
				If _Cod_QualiRef_J Is Nothing Then
					_Cod_QualiRef_J = TearOff.Cod_QualiRef
				End If
				Return _Cod_QualiRef_J

			End Get
		End Property

		Public ReadOnly Property CodPes_QualiRef() As JoinCondition

			Get
				If _CodPes_QualiRef_J Is Nothing Then
					_CodPes_QualiRef_J = TearOff.CodPes_QualiRef
				End If
				Return _CodPes_QualiRef_J

			End Get
		End Property

		Public ReadOnly Property CodQuali_QualiRef() As JoinCondition

			Get
				If _CodQuali_QualiRef_J Is Nothing Then
					_CodQuali_QualiRef_J = TearOff.CodQuali_QualiRef
				End If
				Return _CodQuali_QualiRef_J

			End Get
		End Property

		Public ReadOnly Property RazaoSocial_QualiRef() As JoinCondition

			Get
				If _RazaoSocial_QualiRef_J Is Nothing Then
					_RazaoSocial_QualiRef_J = TearOff.RazaoSocial_QualiRef
				End If
				Return _RazaoSocial_QualiRef_J

			End Get
		End Property

		Public ReadOnly Property Contatos_QualiRef() As JoinCondition

			Get
				If _Contatos_QualiRef_J Is Nothing Then
					_Contatos_QualiRef_J = TearOff.Contatos_QualiRef
				End If
				Return _Contatos_QualiRef_J

			End Get
		End Property

		Public ReadOnly Property Fones_QualiRef() As JoinCondition

			Get
				If _Fones_QualiRef_J Is Nothing Then
					_Fones_QualiRef_J = TearOff.Fones_QualiRef
				End If
				Return _Fones_QualiRef_J

			End Get
		End Property

		Public ReadOnly Property Obs_QualiRef() As JoinCondition

			Get
				If _Obs_QualiRef_J Is Nothing Then
					_Obs_QualiRef_J = TearOff.Obs_QualiRef
				End If
				Return _Obs_QualiRef_J

			End Get
		End Property

		Public ReadOnly Property Consultados_QualiRef() As JoinCondition

			Get
				If _Consultados_QualiRef_J Is Nothing Then
					_Consultados_QualiRef_J = TearOff.Consultados_QualiRef
				End If
				Return _Consultados_QualiRef_J

			End Get
		End Property

		Public ReadOnly Property Aprovados_QualiRef() As JoinCondition

			Get
				If _Aprovados_QualiRef_J Is Nothing Then
					_Aprovados_QualiRef_J = TearOff.Aprovados_QualiRef
				End If
				Return _Aprovados_QualiRef_J

			End Get
		End Property

		Public ReadOnly Property UsrCad_QualiRef() As JoinCondition

			Get
				If _UsrCad_QualiRef_J Is Nothing Then
					_UsrCad_QualiRef_J = TearOff.UsrCad_QualiRef
				End If
				Return _UsrCad_QualiRef_J

			End Get
		End Property

		Public ReadOnly Property DtCad_QualiRef() As JoinCondition

			Get
				If _DtCad_QualiRef_J Is Nothing Then
					_DtCad_QualiRef_J = TearOff.DtCad_QualiRef
				End If
				Return _DtCad_QualiRef_J

			End Get
		End Property

		Public ReadOnly Property UsrAlt_QualiRef() As JoinCondition

			Get
				If _UsrAlt_QualiRef_J Is Nothing Then
					_UsrAlt_QualiRef_J = TearOff.UsrAlt_QualiRef
				End If
				Return _UsrAlt_QualiRef_J

			End Get
		End Property

		Public ReadOnly Property DtAlt_QualiRef() As JoinCondition

			Get
				If _DtAlt_QualiRef_J Is Nothing Then
					_DtAlt_QualiRef_J = TearOff.DtAlt_QualiRef
				End If
				Return _DtAlt_QualiRef_J

			End Get
		End Property

		Public ReadOnly Property Emp_QualiRef() As JoinCondition

			Get
				If _Emp_QualiRef_J Is Nothing Then
					_Emp_QualiRef_J = TearOff.Emp_QualiRef
				End If
				Return _Emp_QualiRef_J

			End Get
		End Property

		Public ReadOnly Property Anexos_QualiREf() As JoinCondition

			Get
				If _Anexos_QualiREf_J Is Nothing Then
					_Anexos_QualiREf_J = TearOff.Anexos_QualiREf
				End If
				Return _Anexos_QualiREf_J

			End Get
		End Property


		#Region "TearOff's"
		''' <summary>
		''' Looks up each column's condition in the JoinParameter's dictionary by bare column name,
		''' and creates it with the Equal operand only when absent. AddJoinCondition without
		''' FromJoinClause uses the same bare key, so both paths share one condition per column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Cod_QualiRef() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Cod_QualiRef") Then
						Return Me._clause.JoinConditions.Item("Cod_QualiRef")
					Else
						' The final argument is the literal table name rather than QuerySource, so
						' changing QuerySource does not change it.
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Cod_QualiRef, Parameters.Cod_QualiRef, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CodPes_QualiRef() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CodPes_QualiRef") Then
						Return Me._clause.JoinConditions.Item("CodPes_QualiRef")
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.CodPes_QualiRef, Parameters.CodPes_QualiRef, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CodQuali_QualiRef() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CodQuali_QualiRef") Then
						Return Me._clause.JoinConditions.Item("CodQuali_QualiRef")
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.CodQuali_QualiRef, Parameters.CodQuali_QualiRef, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property RazaoSocial_QualiRef() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("RazaoSocial_QualiRef") Then
						Return Me._clause.JoinConditions.Item("RazaoSocial_QualiRef")
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.RazaoSocial_QualiRef, Parameters.RazaoSocial_QualiRef, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Contatos_QualiRef() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Contatos_QualiRef") Then
						Return Me._clause.JoinConditions.Item("Contatos_QualiRef")
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Contatos_QualiRef, Parameters.Contatos_QualiRef, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Fones_QualiRef() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Fones_QualiRef") Then
						Return Me._clause.JoinConditions.Item("Fones_QualiRef")
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Fones_QualiRef, Parameters.Fones_QualiRef, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Obs_QualiRef() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Obs_QualiRef") Then
						Return Me._clause.JoinConditions.Item("Obs_QualiRef")
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Obs_QualiRef, Parameters.Obs_QualiRef, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Consultados_QualiRef() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Consultados_QualiRef") Then
						Return Me._clause.JoinConditions.Item("Consultados_QualiRef")
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Consultados_QualiRef, Parameters.Consultados_QualiRef, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Aprovados_QualiRef() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Aprovados_QualiRef") Then
						Return Me._clause.JoinConditions.Item("Aprovados_QualiRef")
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Aprovados_QualiRef, Parameters.Aprovados_QualiRef, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property UsrCad_QualiRef() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("UsrCad_QualiRef") Then
						Return Me._clause.JoinConditions.Item("UsrCad_QualiRef")
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_QualiRef, Parameters.UsrCad_QualiRef, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DtCad_QualiRef() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DtCad_QualiRef") Then
						Return Me._clause.JoinConditions.Item("DtCad_QualiRef")
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DtCad_QualiRef, Parameters.DtCad_QualiRef, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property UsrAlt_QualiRef() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("UsrAlt_QualiRef") Then
						Return Me._clause.JoinConditions.Item("UsrAlt_QualiRef")
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_QualiRef, Parameters.UsrAlt_QualiRef, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DtAlt_QualiRef() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DtAlt_QualiRef") Then
						Return Me._clause.JoinConditions.Item("DtAlt_QualiRef")
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DtAlt_QualiRef, Parameters.DtAlt_QualiRef, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Emp_QualiRef() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Emp_QualiRef") Then
						Return Me._clause.JoinConditions.Item("Emp_QualiRef")
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Emp_QualiRef, Parameters.Emp_QualiRef, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Anexos_QualiREf() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Anexos_QualiREf") Then
						Return Me._clause.JoinConditions.Item("Anexos_QualiREf")
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Anexos_QualiREf, Parameters.Anexos_QualiREf, "", WhereParameter.Operand.Equal, False, Nothing, "QualiForReferencia")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary holds the conditions.
			''' </summary>
			Private _clause As JoinParameter
		End Class
		#End Region

		''' <summary>
		''' Set once in the constructor. _tearOff and the _J caches belong to this wrapper, while
		''' the conditions belong to the JoinParameter.
		''' </summary>
		Private _joinparameter As JoinParameter = Nothing
		Private _tearOff As TearOffJoinParameter = Nothing
		Private _Cod_QualiRef_J As JoinCondition = Nothing
		Private _CodPes_QualiRef_J As JoinCondition = Nothing
		Private _CodQuali_QualiRef_J As JoinCondition = Nothing
		Private _RazaoSocial_QualiRef_J As JoinCondition = Nothing
		Private _Contatos_QualiRef_J As JoinCondition = Nothing
		Private _Fones_QualiRef_J As JoinCondition = Nothing
		Private _Obs_QualiRef_J As JoinCondition = Nothing
		Private _Consultados_QualiRef_J As JoinCondition = Nothing
		Private _Aprovados_QualiRef_J As JoinCondition = Nothing
		Private _UsrCad_QualiRef_J As JoinCondition = Nothing
		Private _DtCad_QualiRef_J As JoinCondition = Nothing
		Private _UsrAlt_QualiRef_J As JoinCondition = Nothing
		Private _DtAlt_QualiRef_J As JoinCondition = Nothing
		Private _Emp_QualiRef_J As JoinCondition = Nothing
		Private _Anexos_QualiREf_J As JoinCondition = Nothing
	End Class
	#End Region

	#End Region


End Class
