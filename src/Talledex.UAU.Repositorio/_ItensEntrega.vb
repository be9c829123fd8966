' Maps the ItensEntrega table onto a SqlClientEntity. Typed and string-form accessors read and
' write the nine columns of the current row. Nested clause classes let callers add where,
' aggregate and join conditions to the entity's shared Query before loading. LoadAll and
' LoadByPrimaryKey pass SQL text and parameters to the base LoadFromSql, while saving asks this
' class for insert, update and delete commands built from the same Parameters definitions.
' Num_ItensEnt is both the only key and the identity column, so inserts leave it out of the column
' list and read it back as an output. The Info-based methods copy values between an
' ItensEntregaInfo and the current row, and keep the loaded rows in step after a delete.
#Region "Include"

Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Imports UAUADODB

#End Region
''' <summary>
''' Base class for the ItensEntrega entity; every statement it builds targets QuerySource, which the
''' constructor sets.
''' </summary>
Public MustInherit Class _ItensEntrega
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Keeps one cached WhereParameter per column for the entity it was built with. The first read
	''' of a column property adds a condition through TearOff, and later reads return that same
	''' object. As a result, a column gets at most one condition through these properties until
	''' WhereClauseReset runs.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and kept for the life of the clause, so every cached property
		''' shares one tear-off bound to this clause.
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
		''' Unlike the cached properties of WhereClause, every read here builds a new equality
		''' WhereParameter and adds it to the query. Reading the same property twice therefore adds
		''' two conditions on that column, which is the route to take when one column needs more
		''' than one condition.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_ItensEnt() As WhereParameter
				Get
					' The column name, the matching definition from Parameters and Operand.Equal
					' as the starting operand are combined. The condition is registered against
					' the entity's QuerySource before it is returned to the caller.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Empresa_ItensEnt, Parameters.Empresa_ItensEnt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumCot_ItensEnt() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumCot_ItensEnt, Parameters.NumCot_ItensEnt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CondPag_ItensEnt() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CondPag_ItensEnt, Parameters.CondPag_ItensEnt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodIns_ItensEnt() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodIns_ItensEnt, Parameters.CodIns_ItensEnt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodForn_ItensEnt() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodForn_ItensEnt, Parameters.CodForn_ItensEnt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumEnt_ItensEnt() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumEnt_ItensEnt, Parameters.NumEnt_ItensEnt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Qtde_ItensEnt() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Qtde_ItensEnt, Parameters.Qtde_ItensEnt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Num_ItensEnt() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Num_ItensEnt, Parameters.Num_ItensEnt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodServ_ItensEnt() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodServ_ItensEnt, Parameters.CodServ_ItensEnt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the owning entity's Query and QuerySource.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' Example: reading Where.Empresa_ItensEnt twice adds one condition and returns the same
		''' object both times, because the second read finds _Empresa_ItensEnt_W already set.
		''' </summary>
		Public ReadOnly Property Empresa_ItensEnt() As WhereParameter
			Get
				If _Empresa_ItensEnt_W Is Nothing Then
					_Empresa_ItensEnt_W = TearOff.Empresa_ItensEnt
				End If
				Return _Empresa_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property NumCot_ItensEnt() As WhereParameter
			Get
				If _NumCot_ItensEnt_W Is Nothing Then
					_NumCot_ItensEnt_W = TearOff.NumCot_ItensEnt
				End If
				Return _NumCot_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property CondPag_ItensEnt() As WhereParameter
			Get
				If _CondPag_ItensEnt_W Is Nothing Then
					_CondPag_ItensEnt_W = TearOff.CondPag_ItensEnt
				End If
				Return _CondPag_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property CodIns_ItensEnt() As WhereParameter
			Get
				If _CodIns_ItensEnt_W Is Nothing Then
					_CodIns_ItensEnt_W = TearOff.CodIns_ItensEnt
				End If
				Return _CodIns_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property CodForn_ItensEnt() As WhereParameter
			Get
				If _CodForn_ItensEnt_W Is Nothing Then
					_CodForn_ItensEnt_W = TearOff.CodForn_ItensEnt
				End If
				Return _CodForn_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property NumEnt_ItensEnt() As WhereParameter
			Get
				If _NumEnt_ItensEnt_W Is Nothing Then
					_NumEnt_ItensEnt_W = TearOff.NumEnt_ItensEnt
				End If
				Return _NumEnt_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property Qtde_ItensEnt() As WhereParameter
			Get
				If _Qtde_ItensEnt_W Is Nothing Then
					_Qtde_ItensEnt_W = TearOff.Qtde_ItensEnt
				End If
				Return _Qtde_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property Num_ItensEnt() As WhereParameter
			Get
				If _Num_ItensEnt_W Is Nothing Then
					_Num_ItensEnt_W = TearOff.Num_ItensEnt
				End If
				Return _Num_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property CodServ_ItensEnt() As WhereParameter
			Get
				If _CodServ_ItensEnt_W Is Nothing Then
					_CodServ_ItensEnt_W = TearOff.CodServ_ItensEnt
				End If
				Return _CodServ_ItensEnt_W
			End Get
		End Property

		''' <summary>
		''' Cache slots, one per column; Nothing means no condition has been added through that
		''' property since the last reset.
		''' </summary>
		Private _Empresa_ItensEnt_W As WhereParameter = Nothing
		Private _NumCot_ItensEnt_W As WhereParameter = Nothing
		Private _CondPag_ItensEnt_W As WhereParameter = Nothing
		Private _CodIns_ItensEnt_W As WhereParameter = Nothing
		Private _CodForn_ItensEnt_W As WhereParameter = Nothing
		Private _NumEnt_ItensEnt_W As WhereParameter = Nothing
		Private _Qtde_ItensEnt_W As WhereParameter = Nothing
		Private _Num_ItensEnt_W As WhereParameter = Nothing
		Private _CodServ_ItensEnt_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both sides: the cached slots here and the parameters already registered on the
		''' query. Clearing only the slots would leave old conditions in the query. Flushing only
		''' the query would leave the properties returning parameters the query no longer holds, and
		''' no new condition would be added on the next read.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_ItensEnt_W = Nothing
			_NumCot_ItensEnt_W = Nothing
			_CondPag_ItensEnt_W = Nothing
			_CodIns_ItensEnt_W = Nothing
			_CodForn_ItensEnt_W = Nothing
			_NumEnt_ItensEnt_W = Nothing
			_Qtde_ItensEnt_W = Nothing
			_Num_ItensEnt_W = Nothing
			_CodServ_ItensEnt_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first access and bound to this instance, so
	''' conditions added through it land on this entity's Query.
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
	''' Same caching pattern as WhereClause, but for aggregate parameters: the first read of a
	''' column property adds an aggregate through TearOff, and later reads return the cached object
	''' until AggregateClauseReset.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created lazily and kept, so all cached aggregate properties go through one tear-off.
		''' </summary>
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
		''' Each read builds a fresh AggregateParameter from the column name and its parameter
		''' definition and adds it to the query. No operand is involved, and repeated reads add
		''' repeated aggregates.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_ItensEnt() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ItensEnt, Parameters.Empresa_ItensEnt)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumCot_ItensEnt() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_ItensEnt, Parameters.NumCot_ItensEnt)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CondPag_ItensEnt() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CondPag_ItensEnt, Parameters.CondPag_ItensEnt)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodIns_ItensEnt() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_ItensEnt, Parameters.CodIns_ItensEnt)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodForn_ItensEnt() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_ItensEnt, Parameters.CodForn_ItensEnt)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumEnt_ItensEnt() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumEnt_ItensEnt, Parameters.NumEnt_ItensEnt)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Qtde_ItensEnt() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_ItensEnt, Parameters.Qtde_ItensEnt)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Num_ItensEnt() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Num_ItensEnt, Parameters.Num_ItensEnt)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodServ_ItensEnt() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodServ_ItensEnt, Parameters.CodServ_ItensEnt)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the owning entity's Query.
			''' </summary>
			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Example: reading Aggregate.Empresa_ItensEnt twice adds one aggregate parameter, because
		''' the second read finds _Empresa_ItensEnt_W already set.
		''' </summary>
		Public ReadOnly Property Empresa_ItensEnt() As AggregateParameter
			Get
				If _Empresa_ItensEnt_W Is Nothing Then
					_Empresa_ItensEnt_W = TearOff.Empresa_ItensEnt
				End If
				Return _Empresa_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property NumCot_ItensEnt() As AggregateParameter
			Get
				If _NumCot_ItensEnt_W Is Nothing Then
					_NumCot_ItensEnt_W = TearOff.NumCot_ItensEnt
				End If
				Return _NumCot_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property CondPag_ItensEnt() As AggregateParameter
			Get
				If _CondPag_ItensEnt_W Is Nothing Then
					_CondPag_ItensEnt_W = TearOff.CondPag_ItensEnt
				End If
				Return _CondPag_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property CodIns_ItensEnt() As AggregateParameter
			Get
				If _CodIns_ItensEnt_W Is Nothing Then
					_CodIns_ItensEnt_W = TearOff.CodIns_ItensEnt
				End If
				Return _CodIns_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property CodForn_ItensEnt() As AggregateParameter
			Get
				If _CodForn_ItensEnt_W Is Nothing Then
					_CodForn_ItensEnt_W = TearOff.CodForn_ItensEnt
				End If
				Return _CodForn_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property NumEnt_ItensEnt() As AggregateParameter
			Get
				If _NumEnt_ItensEnt_W Is Nothing Then
					_NumEnt_ItensEnt_W = TearOff.NumEnt_ItensEnt
				End If
				Return _NumEnt_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property Qtde_ItensEnt() As AggregateParameter
			Get
				If _Qtde_ItensEnt_W Is Nothing Then
					_Qtde_ItensEnt_W = TearOff.Qtde_ItensEnt
				End If
				Return _Qtde_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property Num_ItensEnt() As AggregateParameter
			Get
				If _Num_ItensEnt_W Is Nothing Then
					_Num_ItensEnt_W = TearOff.Num_ItensEnt
				End If
				Return _Num_ItensEnt_W
			End Get
		End Property

		Public ReadOnly Property CodServ_ItensEnt() As AggregateParameter
			Get
				If _CodServ_ItensEnt_W Is Nothing Then
					_CodServ_ItensEnt_W = TearOff.CodServ_ItensEnt
				End If
				Return _CodServ_ItensEnt_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the aggregate properties; Nothing means the column has not been added
		''' since the last reset.
		''' </summary>
		Private _Empresa_ItensEnt_W As AggregateParameter = Nothing
		Private _NumCot_ItensEnt_W As AggregateParameter = Nothing
		Private _CondPag_ItensEnt_W As AggregateParameter = Nothing
		Private _CodIns_ItensEnt_W As AggregateParameter = Nothing
		Private _CodForn_ItensEnt_W As AggregateParameter = Nothing
		Private _NumEnt_ItensEnt_W As AggregateParameter = Nothing
		Private _Qtde_ItensEnt_W As AggregateParameter = Nothing
		Private _Num_ItensEnt_W As AggregateParameter = Nothing
		Private _CodServ_ItensEnt_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the slots and flushes the aggregates from the query together, for the same reason
		''' as WhereClauseReset: either half alone leaves the cache and the query disagreeing.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_ItensEnt_W = Nothing
			_NumCot_ItensEnt_W = Nothing
			_CondPag_ItensEnt_W = Nothing
			_CodIns_ItensEnt_W = Nothing
			_CodForn_ItensEnt_W = Nothing
			_NumEnt_ItensEnt_W = Nothing
			_Qtde_ItensEnt_W = Nothing
			_Num_ItensEnt_W = Nothing
			_CodServ_ItensEnt_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created once per entity on first access and bound to this instance.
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
	''' QuerySource names the table for LoadAll, LoadByPrimaryKey and the insert and delete
	''' commands. The join conditions below pass the literal "ItensEntrega" instead, so a change
	''' here has to be repeated there.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "ItensEntrega"
	End Sub

	''' <summary>
	''' Adds a blank row through the base class; the overload that takes an ItensEntregaInfo also
	''' fills the row from that object.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "LoadAll Methods"

	''' <summary>
	''' Returns whatever LoadFromSql reports for a plain SELECT * over QuerySource with no parameter
	''' list.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
	End Function


#End Region

#Region "LoadByPrimaryKey Method"

	''' <summary>
	''' The command text is built as the parameter declarations from CriaDeclaracaoParametros, then
	''' the SELECT, then the key condition from GetWherePrimaryKey. The key value itself travels in
	''' parametros under the Num_ItensEnt parameter, not inside the text.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_ItensEnt As Integer) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()

		Dim w As String = ""
		parametros.Add(_ItensEntrega.Parameters.Num_ItensEnt, Num_ItensEnt)

		Dim cmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' At this point w is still empty, so the text ends with "WHERE ".
		cmd = cmd & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & w

		w = MyBase.GetWherePrimaryKey()

		' The key condition read into w just above is appended here, so the final text is
		' declarations, SELECT, WHERE and the key condition, in that order.
		Return MyBase.LoadFromSql(cmd & w, parametros, CommandTypeEnum.adCmdText)


	End Function
#End Region

#Region "ColumnNames Method"


	''' <summary>
	''' ColumnNames is marked ComVisible(False), so COM callers get the column names from here
	''' instead. The helper object is created on the first call and reused afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensEntregaColumnNames
		If m_ItensEntregaColumnNames Is Nothing Then
			m_ItensEntregaColumnNames = New ItensEntregaColumnNames()
		End If
		Return m_ItensEntregaColumnNames
	End Function

	Private m_ItensEntregaColumnNames As ItensEntregaColumnNames

	''' <summary>
	''' Each property returns the matching constant from ColumnNames, so a new column needs an entry
	''' in both classes to be reachable from COM.
	''' </summary>
	<ComClass()>
	Public Class ItensEntregaColumnNames

		Public ReadOnly Property Empresa_ItensEnt() As String
			Get
				Return ColumnNames.Empresa_ItensEnt
			End Get
		End Property

		Public ReadOnly Property NumCot_ItensEnt() As String
			Get
				Return ColumnNames.NumCot_ItensEnt
			End Get
		End Property

		Public ReadOnly Property CondPag_ItensEnt() As String
			Get
				Return ColumnNames.CondPag_ItensEnt
			End Get
		End Property

		Public ReadOnly Property CodIns_ItensEnt() As String
			Get
				Return ColumnNames.CodIns_ItensEnt
			End Get
		End Property

		Public ReadOnly Property CodForn_ItensEnt() As String
			Get
				Return ColumnNames.CodForn_ItensEnt
			End Get
		End Property

		Public ReadOnly Property NumEnt_ItensEnt() As String
			Get
				Return ColumnNames.NumEnt_ItensEnt
			End Get
		End Property

		Public ReadOnly Property Qtde_ItensEnt() As String
			Get
				Return ColumnNames.Qtde_ItensEnt
			End Get
		End Property

		Public ReadOnly Property Num_ItensEnt() As String
			Get
				Return ColumnNames.Num_ItensEnt
			End Get
		End Property

		Public ReadOnly Property CodServ_ItensEnt() As String
			Get
				Return ColumnNames.CodServ_ItensEnt
			End Get
		End Property

	End Class


#End Region

#Region "Columns Struct"
	''' <summary>
	''' Each constant equals its own identifier. The constants are passed to GetField, IsColumnNull
	''' and SetColumnNull, and they serve as the keys of JoinConditions.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const Empresa_ItensEnt As String = "Empresa_ItensEnt"
		Public Const NumCot_ItensEnt As String = "NumCot_ItensEnt"
		Public Const CondPag_ItensEnt As String = "CondPag_ItensEnt"
		Public Const CodIns_ItensEnt As String = "CodIns_ItensEnt"
		Public Const CodForn_ItensEnt As String = "CodForn_ItensEnt"
		Public Const NumEnt_ItensEnt As String = "NumEnt_ItensEnt"
		Public Const Qtde_ItensEnt As String = "Qtde_ItensEnt"
		Public Const Num_ItensEnt As String = "Num_ItensEnt"
		Public Const CodServ_ItensEnt As String = "CodServ_ItensEnt"

	End Class
#End Region

#Region "Properties"
	''' <summary>
	''' Typed accessors for the current row. The .NET types follow Parameters: Empresa_ItensEnt is
	''' Short for SmallInt, CondPag_ItensEnt is Byte for TinyInt, Qtde_ItensEnt is Double, the two
	''' code columns are String for VarChar, and the rest are Integer. Change both places together
	''' when a column type changes.
	''' </summary>
	Public Overridable Property [Empresa_ItensEnt] As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ItensEnt, ColumnNames.Empresa_ItensEnt))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_ItensEnt, ColumnNames.Empresa_ItensEnt), Value)
		End Set
	End Property

	Public Overridable Property [NumCot_ItensEnt] As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_ItensEnt, ColumnNames.NumCot_ItensEnt))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumCot_ItensEnt, ColumnNames.NumCot_ItensEnt), Value)
		End Set
	End Property

	Public Overridable Property [CondPag_ItensEnt] As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CondPag_ItensEnt, ColumnNames.CondPag_ItensEnt))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.CondPag_ItensEnt, ColumnNames.CondPag_ItensEnt), Value)
		End Set
	End Property

	Public Overridable Property [CodIns_ItensEnt] As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodIns_ItensEnt, ColumnNames.CodIns_ItensEnt))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodIns_ItensEnt, ColumnNames.CodIns_ItensEnt), Value)
		End Set
	End Property

	Public Overridable Property [CodForn_ItensEnt] As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_ItensEnt, ColumnNames.CodForn_ItensEnt))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodForn_ItensEnt, ColumnNames.CodForn_ItensEnt), Value)
		End Set
	End Property

	Public Overridable Property [NumEnt_ItensEnt] As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEnt_ItensEnt, ColumnNames.NumEnt_ItensEnt))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumEnt_ItensEnt, ColumnNames.NumEnt_ItensEnt), Value)
		End Set
	End Property

	Public Overridable Property [Qtde_ItensEnt] As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_ItensEnt, ColumnNames.Qtde_ItensEnt))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_ItensEnt, ColumnNames.Qtde_ItensEnt), Value)
		End Set
	End Property

	Public Overridable Property [Num_ItensEnt] As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_ItensEnt, ColumnNames.Num_ItensEnt))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Num_ItensEnt, ColumnNames.Num_ItensEnt), Value)
		End Set
	End Property

	Public Overridable Property [CodServ_ItensEnt] As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodServ_ItensEnt, ColumnNames.CodServ_ItensEnt))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodServ_ItensEnt, ColumnNames.CodServ_ItensEnt), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' String forms map a null column to String.Empty and back. Setting "" nulls the column, and
	''' any other text is converted by the base SetXxxAsString helper and stored through the typed
	''' property. Example: s_Empresa_ItensEnt = "" nulls the column, and reading s_Empresa_ItensEnt
	''' then returns "".
	''' </summary>
	Public Overridable Property [s_Empresa_ItensEnt] As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_ItensEnt) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ItensEnt, ColumnNames.Empresa_ItensEnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_ItensEnt)
			Else
				' Assigning through Me.[Empresa_ItensEnt] rather than a base setter keeps any
				' override of the Overridable typed property in effect; every string setter below
				' does the same.
				Me.[Empresa_ItensEnt] = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_NumCot_ItensEnt] As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumCot_ItensEnt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_ItensEnt, ColumnNames.NumCot_ItensEnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumCot_ItensEnt)
			Else
				Me.[NumCot_ItensEnt] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_CondPag_ItensEnt] As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CondPag_ItensEnt) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CondPag_ItensEnt, ColumnNames.CondPag_ItensEnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CondPag_ItensEnt)
			Else
				Me.[CondPag_ItensEnt] = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For the two string columns, an empty value can never be stored through this property: ""
	''' always becomes a null column.
	''' </summary>
	Public Overridable Property [s_CodIns_ItensEnt] As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodIns_ItensEnt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_ItensEnt, ColumnNames.CodIns_ItensEnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodIns_ItensEnt)
			Else
				Me.[CodIns_ItensEnt] = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_CodForn_ItensEnt] As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodForn_ItensEnt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_ItensEnt, ColumnNames.CodForn_ItensEnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodForn_ItensEnt)
			Else
				Me.[CodForn_ItensEnt] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_NumEnt_ItensEnt] As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumEnt_ItensEnt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEnt_ItensEnt, ColumnNames.NumEnt_ItensEnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumEnt_ItensEnt)
			Else
				Me.[NumEnt_ItensEnt] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Qtde_ItensEnt follows the same null rule; turning the text into a Double is left to
	''' SetDoubleAsString.
	''' </summary>
	Public Overridable Property [s_Qtde_ItensEnt] As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Qtde_ItensEnt) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_ItensEnt, ColumnNames.Qtde_ItensEnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Qtde_ItensEnt)
			Else
				Me.[Qtde_ItensEnt] = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_Num_ItensEnt] As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_ItensEnt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ItensEnt, ColumnNames.Num_ItensEnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Num_ItensEnt)
			Else
				Me.[Num_ItensEnt] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_CodServ_ItensEnt] As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodServ_ItensEnt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodServ_ItensEnt, ColumnNames.CodServ_ItensEnt))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodServ_ItensEnt)
			Else
				Me.[CodServ_ItensEnt] = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


#End Region

#Region "Fields Struct"
	''' <summary>
	''' One Field slot per column, handed to GetField together with the column name by every typed
	''' accessor.
	''' </summary>
	Private Class MyFields

		Public Property [Empresa_ItensEnt] As Field
		Public Property [NumCot_ItensEnt] As Field
		Public Property [CondPag_ItensEnt] As Field
		Public Property [CodIns_ItensEnt] As Field
		Public Property [CodForn_ItensEnt] As Field
		Public Property [NumEnt_ItensEnt] As Field
		Public Property [Qtde_ItensEnt] As Field
		Public Property [Num_ItensEnt] As Field
		Public Property [CodServ_ItensEnt] As Field

	End Class

	''' <summary>
	''' A single instance per entity, shared by all typed and string accessors.
	''' </summary>
	Private fields As New MyFields()
#End Region

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter again on every read; nothing is stored here.
	''' Parameter names are the column names prefixed with @. GetInsertCommand and AddJoinCondition
	''' rely on this when they strip the @ to get the column names back.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_ItensEnt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ItensEnt", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCot_ItensEnt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCot_ItensEnt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CondPag_ItensEnt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CondPag_ItensEnt", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodIns_ItensEnt() As Parameter
			Get
				' Declared as VarChar with length 10, like CodServ_ItensEnt.
				Return UAUADODBUtil.CriaADODBAParameter("@CodIns_ItensEnt", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property CodForn_ItensEnt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodForn_ItensEnt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumEnt_ItensEnt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEnt_ItensEnt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_ItensEnt() As Parameter
			Get
				' This is the only parameter declared with an ADO DataTypeEnum value and two extra
				' arguments, 18 and 6, instead of a SqlDbType.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_ItensEnt", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property Num_ItensEnt() As Parameter
			Get
				' GetInsertCommand and GetDeleteCommand find the key parameter through this name.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ItensEnt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodServ_ItensEnt() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodServ_ItensEnt", SqlDbType.VarChar, 10)
			End Get
		End Property

	End Class
#End Region

#Region "GetInsertCommand Method - Overrides"

	''' <summary>
	''' Builds a positional INSERT from the same nine parameters used for updates. Every parameter
	''' except Num_ItensEnt adds a bracketed column and a ? placeholder. The key parameter, appended
	''' last by CreateParameters, becomes an output bound to the trailing ? in SELECT ? =
	''' SCOPE_IDENTITY(). For this table the result is INSERT INTO [ItensEntrega]
	''' ([Empresa_ItensEnt],...,[CodServ_ItensEnt]) VALUES (?,?,?,?,?,?,?,?) followed by the
	''' identity select.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim paramValues As New StringBuilder()
		Dim columns As New StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			' Compared by name, so the key is skipped no matter where it sits in the collection;
			' only the placeholder order depends on its position.
			If p.Name <> _ItensEntrega.Parameters.Num_ItensEnt.Name Then
				columns.Append("[")
				' Turns a parameter name back into a column name, for example "@NumCot_ItensEnt"
				' into "NumCot_ItensEnt".
				columns.Append(p.Name.Replace("@", ""))
				columns.Append("],")
				paramValues.Append("?,")
			End If
		Next

		Dim p2 As Parameter = New Parameter()
		' The key is marked as an output so the value from SCOPE_IDENTITY() can be read back after
		' execution.
		cmd.Parameters(_ItensEntrega.Parameters.Num_ItensEnt.Name).Direction = ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma, turning "[A],[B]," into "[A],[B]". The
		' ? markers bind by position, so Num_ItensEnt must stay last in CreateParameters. Moving
		' it earlier would bind a value placeholder to the output parameter and the identity
		' marker to a data column.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
			Me.QuerySource, _
			columns.ToString(0, columns.Length - 1), _
			paramValues.ToString(0, paramValues.Length - 1), _
			"?")

		Return cmd

	End Function

#End Region

#Region "GetUpdateCommand Method - Overrides"
	''' <summary>
	''' All nine parameters, the key included, are handed to GetSQLUpdate, which builds the
	''' statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		' Create the Command object and the SQL statement
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function
#End Region

#Region "GetDeleteCommand Method - Overrides"
	''' <summary>
	''' Only the key parameter is appended. The text is its declaration from
	''' CriaDeclaracaoParametros followed by the DELETE with the key condition from
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim whereSql As StringBuilder = New StringBuilder()

		' Create the Command object and the SQL statement
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_ItensEntrega.Parameters.Num_ItensEnt)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "]" & _
					" WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd

	End Function
#End Region


	''' <summary>
	''' Shared by the insert and update commands. The order is the order of the ? placeholders in
	''' the insert, and Num_ItensEnt has to remain the final entry.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
		cmd.Parameters.Append(_ItensEntrega.Parameters.Empresa_ItensEnt)
		cmd.Parameters.Append(_ItensEntrega.Parameters.NumCot_ItensEnt)
		cmd.Parameters.Append(_ItensEntrega.Parameters.CondPag_ItensEnt)
		cmd.Parameters.Append(_ItensEntrega.Parameters.CodIns_ItensEnt)
		cmd.Parameters.Append(_ItensEntrega.Parameters.CodForn_ItensEnt)
		cmd.Parameters.Append(_ItensEntrega.Parameters.NumEnt_ItensEnt)
		cmd.Parameters.Append(_ItensEntrega.Parameters.Qtde_ItensEnt)
		cmd.Parameters.Append(_ItensEntrega.Parameters.CodServ_ItensEnt)
		cmd.Parameters.Append(_ItensEntrega.Parameters.Num_ItensEnt)
	End Sub

#Region "Source"
	''' <summary>
	''' Dim keys(0) declares a one-element array (upper bound 0), so the key is Num_ItensEnt alone.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim keys(0) As String
		keys(0) = ColumnNames.Num_ItensEnt

		Return keys
	End Function

#End Region

	''' <summary>
	''' The identity column is the same column as the key.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Num_ItensEnt
	End Function


#Region "Item Function"
	Public Sub Item(Index As Integer)

		' An index at or past RowCount moves RowCount - 1 times from the first row, which
		' leaves the cursor on the last row. With an empty set, an index of 0 takes this
		' branch and the loop runs zero times.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			Dim i As Integer
			For i = 0 To (MyBase.RowCount - 2)
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' A zero or negative index selects the first row.
			MyBase.Rewind()
		Else
			' Otherwise Index moves from the first row land on row Index, counting from zero.
			' Example: Index 3 runs the loop for i = 0 to 2, making three MoveNext calls and
			' ending on the fourth row.
			MyBase.Rewind()
			Dim i As Integer
			For i = 0 To (Index - 1)
				MyBase.MoveNext()
			Next
		End If
	End Sub

#End Region

#Region "Join Clause"
	''' <summary>
	''' The proxy is created and registered on the Query with SetJoins only on the first access;
	''' later reads return the same proxy without registering it again.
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

	Private _joins As JoinsProxy = Nothing
#End Region

	''' <summary>
	''' Runs the not-null checks. Throw without an argument rethrows the caught exception with its
	''' original stack trace.
	''' </summary>
	Private Sub ValidaDados(objItensEntregaInfo As ItensEntregaInfo)
		Try
			ValidaDadosNotNull(objItensEntregaInfo)
		Catch exc As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Called by both Delete overloads before anything is removed.
	''' </summary>
	Private Sub ValidaDELETE(Num_ItensEnt As Integer)

	End Sub

	''' <summary>
	''' When Msg holds text, it is raised as ExceptionValoresInvalidos with an empty first argument.
	''' With Msg empty, the method returns without throwing.
	''' </summary>
	Private Sub ValidaDadosNotNull(objItensEntregaInfo As ItensEntregaInfo)
		Dim Msg As String = ""
		Try

			If Msg <> "" Then
				Throw New ExceptionValoresInvalidos("", Msg)
			End If

		Catch exc As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Works as insert-or-update on the loaded rows. When rows are present, FindByPrimaryKey looks
	''' up the info's key, and a new row is added only when that search ends at EOF; on a match,
	''' that row stays current and its values are overwritten below. With no rows loaded, the search
	''' is skipped and a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(objItensEntregaInfo As ItensEntregaInfo)
		Try

			'Valida Dados
			ValidaDados(objItensEntregaInfo)

			If Me.RowCount <> 0 Then

				MyBase.FindByPrimaryKey(objItensEntregaInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If

			Else

				MyBase.AddNew()

			End If

			' Num_ItensEnt is not copied. It is the identity column, and the insert command reads
			' it back as an output.
			Me.Empresa_ItensEnt = objItensEntregaInfo.Empresa_ItensEnt
			Me.NumCot_ItensEnt = objItensEntregaInfo.NumCot_ItensEnt
			Me.CondPag_ItensEnt = objItensEntregaInfo.CondPag_ItensEnt
			' CodIns_ItensEnt, Qtde_ItensEnt and CodServ_ItensEnt are checked for null in the info
			' object, and a null there is written as a null column here. The other columns are
			' copied as they are.
			If objItensEntregaInfo.IsColumnNull(objItensEntregaInfo.ColumnNames().CodIns_ItensEnt) Then
				MyBase.SetColumnNull(objItensEntregaInfo.ColumnNames().CodIns_ItensEnt)
			Else
				Me.CodIns_ItensEnt = objItensEntregaInfo.CodIns_ItensEnt
			End If

			Me.CodForn_ItensEnt = objItensEntregaInfo.CodForn_ItensEnt
			Me.NumEnt_ItensEnt = objItensEntregaInfo.NumEnt_ItensEnt
			If objItensEntregaInfo.IsColumnNull(objItensEntregaInfo.ColumnNames().Qtde_ItensEnt) Then
				MyBase.SetColumnNull(objItensEntregaInfo.ColumnNames().Qtde_ItensEnt)
			Else
				Me.Qtde_ItensEnt = objItensEntregaInfo.Qtde_ItensEnt
			End If

			If objItensEntregaInfo.IsColumnNull(objItensEntregaInfo.ColumnNames().CodServ_ItensEnt) Then
				MyBase.SetColumnNull(objItensEntregaInfo.ColumnNames().CodServ_ItensEnt)
			Else
				Me.CodServ_ItensEnt = objItensEntregaInfo.CodServ_ItensEnt
			End If

		Catch exc As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Validates the info, runs the base Insert with it, and then returns the Num_ItensEnt held by
	''' the same info object once that call has returned.
	''' </summary>
	Public Function Insert(objItensEntregaInfo As ItensEntregaInfo) As Integer

		Try

			'Valida informações 
			ValidaDados(objItensEntregaInfo)

			MyBase.Insert(objItensEntregaInfo)
			Return objItensEntregaInfo.Num_ItensEnt

		Catch exc As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Validates the info, then passes it to the base Alter; any exception is rethrown unchanged.
	''' </summary>
	Public Sub Alter(objItensEntregaInfo As ItensEntregaInfo)

		Try

			'Valida Dados
			ValidaDados(objItensEntregaInfo)

			MyBase.Alter(objItensEntregaInfo)
		Catch exc As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Builds an info object with only the key set and delegates to the overload below, which does
	''' the work.
	''' </summary>
	Public Sub Delete(Num_ItensEnt As Integer)
		Try

			ValidaDELETE(Num_ItensEnt)

			Dim objItensEntregaInfo As New ItensEntregaInfo()

			objItensEntregaInfo.Num_ItensEnt = Num_ItensEnt

			Delete(objItensEntregaInfo)
		Catch exc As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Passes the info to the base Delete. When rows are loaded, it also removes the matching row
	''' from the local set. ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro wrap the search and
	''' removal, so the key lookup runs between those two calls.
	''' </summary>
	Public Sub Delete(objItensEntregaInfo As ItensEntregaInfo)

		Dim delobjItensEntrega As New ItensEntrega

		Try

			ValidaDELETE(objItensEntregaInfo.Num_ItensEnt)
			MyBase.Delete(objItensEntregaInfo)

			If Me.RowCount <> 0 Then

				MyBase.ArmazenarPosicaoEFiltro()

				' A fresh info object with only the key assigned, so the search matches on
				' Num_ItensEnt alone.
				Dim objItensEntregaInfoTemp As New ItensEntregaInfo()

				objItensEntregaInfoTemp.Num_ItensEnt = objItensEntregaInfo.Num_ItensEnt

				MyBase.FindByPrimaryKey(objItensEntregaInfoTemp)

				' EOF after the search means no loaded row has this key, and the local set is left
				' unchanged.
				If Not Me.DefaultView.EOF Then

					' Both calls use adAffectCurrent, so only the row just found is deleted and
					' accepted; other pending edits in the view are not included.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)

				End If

				MyBase.RestaurarPosicaoFiltro()

			End If

		Catch exc As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new ItensEntregaInfo. It is the reverse of AddNew(info),
	''' except that it also copies Num_ItensEnt.
	''' </summary>
	Public Function GetInfoData() As ItensEntregaInfo

		Dim objItensEntregaInfo As New ItensEntregaInfo()

		' The copy is skipped when there is no current row, that is, when the view is at BOF
		' or EOF. In that case a fresh info object with nothing assigned is returned.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
			objItensEntregaInfo.Empresa_ItensEnt = Me.Empresa_ItensEnt
			objItensEntregaInfo.NumCot_ItensEnt = Me.NumCot_ItensEnt
			objItensEntregaInfo.CondPag_ItensEnt = Me.CondPag_ItensEnt
			' The three columns checked for null are assigned to the info only when the row holds
			' a value for them.
			If Not MyBase.IsColumnNull(ColumnNames.CodIns_ItensEnt) Then
				objItensEntregaInfo.CodIns_ItensEnt = Me.CodIns_ItensEnt
			End If
			objItensEntregaInfo.CodForn_ItensEnt = Me.CodForn_ItensEnt
			objItensEntregaInfo.NumEnt_ItensEnt = Me.NumEnt_ItensEnt
			If Not MyBase.IsColumnNull(ColumnNames.Qtde_ItensEnt) Then
				objItensEntregaInfo.Qtde_ItensEnt = Me.Qtde_ItensEnt
			End If
			objItensEntregaInfo.Num_ItensEnt = Me.Num_ItensEnt
			If Not MyBase.IsColumnNull(ColumnNames.CodServ_ItensEnt) Then
				objItensEntregaInfo.CodServ_ItensEnt = Me.CodServ_ItensEnt
			End If

		End If

		Return objItensEntregaInfo

	End Function

#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter, the join to one aliased table, and builds conditions on it.
	''' JoinsProxy creates a new JoinClause on every indexer read, so the _J caches here last only
	''' as long as that wrapper. The TearOff properties still avoid duplicates, because they look
	''' conditions up by column name in JoinConditions first.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
		Public Sub New(JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		Private _joinparameter As JoinParameter

		''' <summary>
		''' Each property returns the condition already stored under its column name, or creates an
		''' equality condition and adds it. Example: reading Empresa_ItensEnt twice on the same
		''' JoinParameter adds one condition keyed "Empresa_ItensEnt".
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				_clause = clause
			End Sub

			Public ReadOnly Property Empresa_ItensEnt() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ItensEnt) Then
						condicao = _clause.JoinConditions(ColumnNames.Empresa_ItensEnt)
					Else
						' The last argument is the literal table name "ItensEntrega", not
						' QuerySource.
						condicao = New JoinCondition(ColumnNames.Empresa_ItensEnt, Parameters.Empresa_ItensEnt, "", WhereParameter.Operand.Equal, False, Nothing, "ItensEntrega")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property NumCot_ItensEnt() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCot_ItensEnt) Then
						condicao = _clause.JoinConditions(ColumnNames.NumCot_ItensEnt)
					Else
						condicao = New JoinCondition(ColumnNames.NumCot_ItensEnt, Parameters.NumCot_ItensEnt, "", WhereParameter.Operand.Equal, False, Nothing, "ItensEntrega")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property CondPag_ItensEnt() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CondPag_ItensEnt) Then
						condicao = _clause.JoinConditions(ColumnNames.CondPag_ItensEnt)
					Else
						condicao = New JoinCondition(ColumnNames.CondPag_ItensEnt, Parameters.CondPag_ItensEnt, "", WhereParameter.Operand.Equal, False, Nothing, "ItensEntrega")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property CodIns_ItensEnt() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodIns_ItensEnt) Then
						condicao = _clause.JoinConditions(ColumnNames.CodIns_ItensEnt)
					Else
						condicao = New JoinCondition(ColumnNames.CodIns_ItensEnt, Parameters.CodIns_ItensEnt, "", WhereParameter.Operand.Equal, False, Nothing, "ItensEntrega")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property CodForn_ItensEnt() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodForn_ItensEnt) Then
						condicao = _clause.JoinConditions(ColumnNames.CodForn_ItensEnt)
					Else
						condicao = New JoinCondition(ColumnNames.CodForn_ItensEnt, Parameters.CodForn_ItensEnt, "", WhereParameter.Operand.Equal, False, Nothing, "ItensEntrega")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property NumEnt_ItensEnt() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumEnt_ItensEnt) Then
						condicao = _clause.JoinConditions(ColumnNames.NumEnt_ItensEnt)
					Else
						condicao = New JoinCondition(ColumnNames.NumEnt_ItensEnt, Parameters.NumEnt_ItensEnt, "", WhereParameter.Operand.Equal, False, Nothing, "ItensEntrega")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property Qtde_ItensEnt() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_ItensEnt) Then
						condicao = _clause.JoinConditions(ColumnNames.Qtde_ItensEnt)
					Else
						condicao = New JoinCondition(ColumnNames.Qtde_ItensEnt, Parameters.Qtde_ItensEnt, "", WhereParameter.Operand.Equal, False, Nothing, "ItensEntrega")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property Num_ItensEnt() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ItensEnt) Then
						condicao = _clause.JoinConditions(ColumnNames.Num_ItensEnt)
					Else
						condicao = New JoinCondition(ColumnNames.Num_ItensEnt, Parameters.Num_ItensEnt, "", WhereParameter.Operand.Equal, False, Nothing, "ItensEntrega")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property CodServ_ItensEnt() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodServ_ItensEnt) Then
						condicao = _clause.JoinConditions(ColumnNames.CodServ_ItensEnt)
					Else
						condicao = New JoinCondition(ColumnNames.CodServ_ItensEnt, Parameters.CodServ_ItensEnt, "", WhereParameter.Operand.Equal, False, Nothing, "ItensEntrega")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property


			''' <summary>
			''' The join this tear-off adds conditions to; the dictionary lookups run against its
			''' JoinConditions.
			''' </summary>
			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' Forwards to the wrapped join; the column is taken from the joined table.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the stored conditions and the cached properties together. Clearing only the
		''' dictionary would leave the properties returning conditions the join no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_ItensEnt_J = Nothing
			_NumCot_ItensEnt_J = Nothing
			_CondPag_ItensEnt_J = Nothing
			_CodIns_ItensEnt_J = Nothing
			_CodForn_ItensEnt_J = Nothing
			_NumEnt_ItensEnt_J = Nothing
			_Qtde_ItensEnt_J = Nothing
			_Num_ItensEnt_J = Nothing
			_CodServ_ItensEnt_J = Nothing
		End Sub

		''' <summary>
		''' Joins a column of this table to a column of another join, or to a bare column when
		''' FromJoinClause is Nothing. As in the tear-off, an existing condition under the same key
		''' is returned instead of adding a second one.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause,
			ColumnParameter As Parameter,
			Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim pname As String = ""
			' With no source clause, the key is the bare column name, the same key the TearOff
			' properties use, so both routes can return the same condition. Example:
			' "@Num_ItensEnt" gives "Num_ItensEnt".
			If FromJoinClause Is Nothing Then
				pname = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause aliased T1, the key becomes "[T1].[Num_ItensEnt]", so the
				' same column reached from different aliases gets separate conditions.
				pname = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim join As JoinCondition
			If _joinparameter.JoinConditions.ContainsKey(pname) Then
				join = _joinparameter.JoinConditions(pname)
			Else
				' Unlike the tear-off conditions, this one is built with Nothing as the table name
				' argument.
				join = New JoinCondition(pname, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(join)
			End If
			Return join
		End Function


		''' <summary>
		''' Per-wrapper caches for the column properties below; Nothing means the property has not
		''' been read since this wrapper was built or last cleared.
		''' </summary>
		Private _Empresa_ItensEnt_J As JoinCondition = Nothing
		Private _NumCot_ItensEnt_J As JoinCondition = Nothing
		Private _CondPag_ItensEnt_J As JoinCondition = Nothing
		Private _CodIns_ItensEnt_J As JoinCondition = Nothing
		Private _CodForn_ItensEnt_J As JoinCondition = Nothing
		Private _NumEnt_ItensEnt_J As JoinCondition = Nothing
		Private _Qtde_ItensEnt_J As JoinCondition = Nothing
		Private _Num_ItensEnt_J As JoinCondition = Nothing
		Private _CodServ_ItensEnt_J As JoinCondition = Nothing

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Created on first use and bound to the wrapped JoinParameter rather than to this wrapper.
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
		''' Example: reading Empresa_ItensEnt twice on one JoinClause makes a single tear-off call;
		''' the second read returns the cached condition.
		''' </summary>
		Public ReadOnly Property Empresa_ItensEnt() As JoinCondition
			Get
				If _Empresa_ItensEnt_J Is Nothing Then
					_Empresa_ItensEnt_J = TearOff.Empresa_ItensEnt
				End If
				Return _Empresa_ItensEnt_J
			End Get
		End Property

		Public ReadOnly Property NumCot_ItensEnt() As JoinCondition
			Get
				If _NumCot_ItensEnt_J Is Nothing Then
					_NumCot_ItensEnt_J = TearOff.NumCot_ItensEnt
				End If
				Return _NumCot_ItensEnt_J
			End Get
		End Property

		Public ReadOnly Property CondPag_ItensEnt() As JoinCondition
			Get
				If _CondPag_ItensEnt_J Is Nothing Then
					_CondPag_ItensEnt_J = TearOff.CondPag_ItensEnt
				End If
				Return _CondPag_ItensEnt_J
			End Get
		End Property

		Public ReadOnly Property CodIns_ItensEnt() As JoinCondition
			Get
				If _CodIns_ItensEnt_J Is Nothing Then
					_CodIns_ItensEnt_J = TearOff.CodIns_ItensEnt
				End If
				Return _CodIns_ItensEnt_J
			End Get
		End Property

		Public ReadOnly Property CodForn_ItensEnt() As JoinCondition
			Get
				If _CodForn_ItensEnt_J Is Nothing Then
					_CodForn_ItensEnt_J = TearOff.CodForn_ItensEnt
				End If
				Return _CodForn_ItensEnt_J
			End Get
		End Property

		Public ReadOnly Property NumEnt_ItensEnt() As JoinCondition
			Get
				If _NumEnt_ItensEnt_J Is Nothing Then
					_NumEnt_ItensEnt_J = TearOff.NumEnt_ItensEnt
				End If
				Return _NumEnt_ItensEnt_J
			End Get
		End Property

		Public ReadOnly Property Qtde_ItensEnt() As JoinCondition
			Get
				If _Qtde_ItensEnt_J Is Nothing Then
					_Qtde_ItensEnt_J = TearOff.Qtde_ItensEnt
				End If
				Return _Qtde_ItensEnt_J
			End Get
		End Property

		Public ReadOnly Property Num_ItensEnt() As JoinCondition
			Get
				If _Num_ItensEnt_J Is Nothing Then
					_Num_ItensEnt_J = TearOff.Num_ItensEnt
				End If
				Return _Num_ItensEnt_J
			End Get
		End Property

		Public ReadOnly Property CodServ_ItensEnt() As JoinCondition
			Get
				If _CodServ_ItensEnt_J Is Nothing Then
					_CodServ_ItensEnt_J = TearOff.CodServ_ItensEnt
				End If
				Return _CodServ_ItensEnt_J
			End Get
		End Property


	End Class

	''' <summary>
	''' Adds an alias indexer to the base join list and wraps each hit in a JoinClause for this
	''' table's columns.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' An unknown alias returns Nothing, so callers must check the result before using it. A
		''' known alias returns a new wrapper on every read.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property

	End Class


#End Region
End Class
