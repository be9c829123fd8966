' Maps the OrcaPlanTotal table onto an ADO-backed entity whose current row is read and written
' through typed properties, with string twins that turn an empty string into a database null and
' back. Where, Aggregate and Joins hand out clause objects that register WhereParameter,
' AggregateParameter and JoinCondition objects on the base Query. Each clause object is created
' once per entity and caches one parameter per column until its reset method runs. The command
' builders produce insert, update and delete text, and the insert reads back the new identity into
' Num_opt. The Info-based AddNew, Insert, Alter and Delete run validation first and then hand the
' info object to the base class.
Option Explicit On

Imports System
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Num_opt is both the only primary key field and the identity field, so every load, delete and
''' insert path below keys on that one column.
''' </summary>
Public MustInherit Class _OrcaPlanTotal
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is concatenated into every statement this class builds and is passed when
		' where parameters register, so it must be set before any of those run.
		Me.QuerySource = "OrcaPlanTotal"
	End Sub

#Region "Standard Persistence - AddNew, LoadAll, LoadByPrimaryKey"
	''' <summary>
	''' Adds a new row.
	''' </summary>
	''' <remarks>Use AddNew() to create a new row. Then, fill the columns that you
	''' want with values and call Insert().</remarks>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


	''' <summary>
	''' Loads all of the records in the database, and sets the currentRow to the first row
	''' </summary>
	Public Function LoadAll() As Boolean

	    Dim parametros As ListDictionary = Nothing

	    ' A Nothing parameter list with adCmdText runs plain text with no declarations; every
	    ' column of every row is loaded, and the Boolean comes straight from LoadFromSql.
	    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads a single row of via the PrimaryKey(s)
	''' </summary>
	''' <param name="Num_opt">System.Int32</param>
	''' <remarks>Loads the non-primary key fields as well.</remarks>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_opt As Integer) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim __cmdText as String = ""

		' The key value travels in the dictionary, and CriaDeclaracaoParametros turns that
		' dictionary into declaration text that is placed ahead of the SELECT.
		parametros.Add(_OrcaPlanTotal.Parameters.Num_opt, Num_opt)
		Dim __declaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' __cmdText is still empty here, so this text ends in "WHERE "; the primary-key condition
		' from GetWherePrimaryKey is appended only in the LoadFromSql call, so the assignment
		' below must stay before that call.
		__declaracao += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + __cmdText
		__cmdText = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(__declaracao + __cmdText, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The first call creates the column-name object and stores it in agr; every later call returns
	''' that same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As OrcaPlanTotalColumnNames
		If agr Is Nothing Then
			agr = New OrcaPlanTotalColumnNames()
		End If
		Return agr
	End Function

#End Region

#Region "Where Clause"
	''' <summary>
	''' Holds one cached WhereParameter per column for its entity: the first read of a column
	''' property builds it through TearOff, which registers it on the entity's Query, and later
	''' reads return the same object without registering again.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

#Region "TearOff's"
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_opt() As WhereParameter
				Get
					' Each read of a TearOff property builds and registers a new Equal parameter,
					' so reading TearOff.Num_opt twice adds two conditions on the same column,
					' while the WhereClause property of the same name registers only once.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_opt, Parameters.Num_opt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOp_opt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOp_opt, Parameters.NumOp_opt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_opt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_opt, Parameters.Empresa_opt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_opt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_opt, Parameters.Obra_opt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdPlt_opt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IdPlt_opt, Parameters.IdPlt_opt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region

		Public ReadOnly Property Num_opt() As WhereParameter
			Get
			    ' After the first read the cached parameter is returned, so values or operands set
			    ' on it earlier are still in place on later reads.
			    If _Num_opt_W Is Nothing Then
			        _Num_opt_W = TearOff.Num_opt
				End If
				Return _Num_opt_W
			End Get
		End Property

		Public ReadOnly Property NumOp_opt() As WhereParameter
			Get
			    If _NumOp_opt_W Is Nothing Then
			        _NumOp_opt_W = TearOff.NumOp_opt
				End If
				Return _NumOp_opt_W
			End Get
		End Property

		Public ReadOnly Property Empresa_opt() As WhereParameter
			Get
			    If _Empresa_opt_W Is Nothing Then
			        _Empresa_opt_W = TearOff.Empresa_opt
				End If
				Return _Empresa_opt_W
			End Get
		End Property

		Public ReadOnly Property Obra_opt() As WhereParameter
			Get
			    If _Obra_opt_W Is Nothing Then
			        _Obra_opt_W = TearOff.Obra_opt
				End If
				Return _Obra_opt_W
			End Get
		End Property

		Public ReadOnly Property IdPlt_opt() As WhereParameter
			Get
			    If _IdPlt_opt_W Is Nothing Then
			        _IdPlt_opt_W = TearOff.IdPlt_opt
				End If
				Return _IdPlt_opt_W
			End Get
		End Property

		Private _Num_opt_W As WhereParameter = Nothing
		Private _NumOp_opt_W As WhereParameter = Nothing
		Private _Empresa_opt_W As WhereParameter = Nothing
		Private _Obra_opt_W As WhereParameter = Nothing
		Private _IdPlt_opt_W As WhereParameter = Nothing

		''' <summary>
		''' Clearing the cached fields and flushing the query's where list together means the next
		''' column read builds and registers a fresh parameter instead of returning one the query no
		''' longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_opt_W = Nothing
			_NumOp_opt_W = Nothing
			_Empresa_opt_W = Nothing
			_Obra_opt_W = Nothing
			_IdPlt_opt_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity

		Public Sub New(ByVal entity As BusinessEntity)
		    Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created once per WhereClause and keeps a reference back to it, which is
		''' how its properties reach _entity.Query.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause, but its parameters register through AddAggregateParameter and carry
	''' only a column name and parameter, with no operand.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Num_opt() As AggregateParameter
			Get
				' Cached like the where properties: only the first read adds an aggregate
				' parameter to the query; later reads return that one.
				If _Num_opt_W Is Nothing Then
					_Num_opt_W = TearOff.Num_opt
				End If
				Return _Num_opt_W
			End Get
		End Property

		Public ReadOnly Property NumOp_opt() As AggregateParameter
			Get
				If _NumOp_opt_W Is Nothing Then
					_NumOp_opt_W = TearOff.NumOp_opt
				End If
				Return _NumOp_opt_W
			End Get
		End Property

		Public ReadOnly Property Empresa_opt() As AggregateParameter
			Get
				If _Empresa_opt_W Is Nothing Then
					_Empresa_opt_W = TearOff.Empresa_opt
				End If
				Return _Empresa_opt_W
			End Get
		End Property

		Public ReadOnly Property Obra_opt() As AggregateParameter
			Get
				If _Obra_opt_W Is Nothing Then
					_Obra_opt_W = TearOff.Obra_opt
				End If
				Return _Obra_opt_W
			End Get
		End Property

		Public ReadOnly Property IdPlt_opt() As AggregateParameter
			Get
				If _IdPlt_opt_W Is Nothing Then
					_IdPlt_opt_W = TearOff.IdPlt_opt
				End If
				Return _IdPlt_opt_W
			End Get
		End Property

		Private _Num_opt_W As AggregateParameter = Nothing
		Private _NumOp_opt_W As AggregateParameter = Nothing
		Private _Empresa_opt_W As AggregateParameter = Nothing
		Private _Obra_opt_W As AggregateParameter = Nothing
		Private _IdPlt_opt_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops every cached aggregate parameter and flushes the query's aggregate list, so the
		''' next read registers anew.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_opt_W = Nothing
			_NumOp_opt_W = Nothing
			_Empresa_opt_W = Nothing
			_Obra_opt_W = Nothing
			_IdPlt_opt_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity

		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_opt() As AggregateParameter
				Get
					' Every read registers another aggregate parameter, so the same column can be
					' aggregated more than once by reading the tear-off repeatedly.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_opt, Parameters.Num_opt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOp_opt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOp_opt, Parameters.NumOp_opt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_opt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_opt, Parameters.Empresa_opt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_opt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_opt, Parameters.Obra_opt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdPlt_opt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdPlt_opt, Parameters.IdPlt_opt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	End Class

#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter whose JoinConditions dictionary is keyed by a column string; asking
	''' for a key that is already present returns the stored condition instead of adding a second
	''' one.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Private _Num_opt_J As JoinCondition = Nothing
		Private _NumOp_opt_J As JoinCondition = Nothing
		Private _Empresa_opt_J As JoinCondition = Nothing
		Private _Obra_opt_J As JoinCondition = Nothing
		Private _IdPlt_opt_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' The clause does not own the join state; everything it adds or clears lands on the
		''' JoinParameter passed here.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is given the JoinParameter itself, not this clause, so it
					' shares the same JoinConditions dictionary.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and the cached condition fields together, so the next column read
		''' builds a new condition rather than returning one that is no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_opt_J = Nothing
			Me._NumOp_opt_J = Nothing
			Me._Empresa_opt_J = Nothing
			Me._Obra_opt_J = Nothing
			Me._IdPlt_opt_J = Nothing
		End Sub

		''' <summary>
		''' With FromJoinClause Nothing the key is the parameter name without "@", so
		''' Parameters.Obra_opt gives "Obra_opt"; with a clause whose JoinedAlias is "p" the key
		''' becomes "[p].[Obra_opt]", qualifying the column by that joined alias.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnKey As String

			If FromJoinClause Is Nothing Then
				columnKey = ColumnParameter.Name.Replace("@", "")
			Else
				columnKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' A condition already stored under the key is returned as it is, so an Operand passed
			' on a later call for the same key does not change it.
			If Me._joinparameter.JoinConditions.ContainsKey(columnKey) Then
				condition = Me._joinparameter.JoinConditions(columnKey)
			Else
				' New conditions get an empty third argument and the Operand supplied, Equal when
				' the caller passes none, and are added to the JoinParameter before being
				' returned.
				condition = New JoinCondition(columnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function

		Public ReadOnly Property Num_opt() As JoinCondition
			Get
				' Only the first read goes through the tear-off; the cached condition is returned
				' afterwards until ClearJoinConditions sets it back to Nothing.
				If _Num_opt_J Is Nothing Then
					_Num_opt_J = TearOff.Num_opt
				End If
				Return _Num_opt_J
			End Get
		End Property

		Public ReadOnly Property NumOp_opt() As JoinCondition
			Get
				If _NumOp_opt_J Is Nothing Then
					_NumOp_opt_J = TearOff.NumOp_opt
				End If
				Return _NumOp_opt_J
			End Get
		End Property

		Public ReadOnly Property Empresa_opt() As JoinCondition
			Get
				If _Empresa_opt_J Is Nothing Then
					_Empresa_opt_J = TearOff.Empresa_opt
				End If
				Return _Empresa_opt_J
			End Get
		End Property

		Public ReadOnly Property Obra_opt() As JoinCondition
			Get
				If _Obra_opt_J Is Nothing Then
					_Obra_opt_J = TearOff.Obra_opt
				End If
				Return _Obra_opt_J
			End Get
		End Property

		Public ReadOnly Property IdPlt_opt() As JoinCondition
			Get
				If _IdPlt_opt_J Is Nothing Then
					_IdPlt_opt_J = TearOff.IdPlt_opt
				End If
				Return _IdPlt_opt_J
			End Get
		End Property

		''' <summary>
		''' Looks up conditions by the plain column name, the same key AddJoinCondition builds when
		''' FromJoinClause is Nothing, so AddJoinCondition(Nothing, Parameters.Obra_opt) and the
		''' Obra_opt property here return the same condition.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Private _clause As JoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_opt() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_opt) Then
						condition = Me._clause.JoinConditions(ColumnNames.Num_opt)
					Else
						' Unlike AddJoinCondition, conditions created here pass "OrcaPlanTotal" as
						' the last constructor argument instead of Nothing.
						condition = New JoinCondition(ColumnNames.Num_opt, Parameters.Num_opt, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanTotal")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumOp_opt() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumOp_opt) Then
						condition = Me._clause.JoinConditions(ColumnNames.NumOp_opt)
					Else
						condition = New JoinCondition(ColumnNames.NumOp_opt, Parameters.NumOp_opt, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanTotal")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Empresa_opt() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_opt) Then
						condition = Me._clause.JoinConditions(ColumnNames.Empresa_opt)
					Else
						condition = New JoinCondition(ColumnNames.Empresa_opt, Parameters.Empresa_opt, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanTotal")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Obra_opt() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_opt) Then
						condition = Me._clause.JoinConditions(ColumnNames.Obra_opt)
					Else
						condition = New JoinCondition(ColumnNames.Obra_opt, Parameters.Obra_opt, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanTotal")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property IdPlt_opt() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.IdPlt_opt) Then
						condition = Me._clause.JoinConditions(ColumnNames.IdPlt_opt)
					Else
						condition = New JoinCondition(ColumnNames.IdPlt_opt, Parameters.IdPlt_opt, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanTotal")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

		End Class
	End Class

	''' <summary>
	''' Lets Joins be indexed by joined alias and returns a JoinClause typed for this table instead
	''' of the base list's item.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clause As JoinClause
				' An unknown alias gives Nothing. Each lookup wraps the stored JoinParameter in a
				' new JoinClause, so cached condition fields do not carry over between lookups,
				' but conditions already in the dictionary are still found by key.
				If MyBase.Contains(JoinedAlias) Then
					clause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					clause = Nothing
				End If
				Return clause
			End Get
		End Property

	End Class
#End Region

#Region "Properties Collection - public Properties of type Field Objects"
	''' <summary>
	''' Typed properties work on the current row; GetField is handed this column's slot in fields
	''' together with its name, and the base getters and setters convert the value.
	''' </summary>
	Public Overridable Property Num_opt As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_opt, ColumnNames.Num_opt))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_opt, ColumnNames.Num_opt), Value)
		End Set
	End Property

	Public Overridable Property NumOp_opt As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumOp_opt, ColumnNames.NumOp_opt))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumOp_opt, ColumnNames.NumOp_opt), Value)
		End Set
	End Property

	Public Overridable Property Empresa_opt As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_opt, ColumnNames.Empresa_opt))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_opt, ColumnNames.Empresa_opt), Value)
		End Set
	End Property

	Public Overridable Property Obra_opt As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_opt, ColumnNames.Obra_opt))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_opt, ColumnNames.Obra_opt), Value)
		End Set
	End Property

	Public Overridable Property IdPlt_opt As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.IdPlt_opt, ColumnNames.IdPlt_opt))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.IdPlt_opt, ColumnNames.IdPlt_opt), Value)
		End Set
	End Property


#End Region

#Region "String Properties - public Properties of type String Representation of Field Objects"
	''' <summary>
	''' String twins map a database null to an empty string on read, and an empty string to a null
	''' on write; a non-empty value is converted and written through the typed property.
	''' </summary>
	Public Overridable Property s_Num_opt As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_opt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_opt, ColumnNames.Num_opt))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic a Nothing string compares equal to String.Empty, so assigning
			' Nothing also sets the column to null. Assigning "42" goes through SetIntegerAsString
			' and then the Num_opt setter.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Num_opt)
			Else
				Me.Num_opt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumOp_opt As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumOp_opt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOp_opt, ColumnNames.NumOp_opt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumOp_opt)
			Else
				Me.NumOp_opt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_opt As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_opt) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_opt, ColumnNames.Empresa_opt))
			End If
		End Get
		Set(ByVal Value As String)
			' The Short conversion applies here, so the text must fit the range of a Short, unlike
			' the Integer columns.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_opt)
			Else
				Me.Empresa_opt = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_opt As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_opt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_opt, ColumnNames.Obra_opt))
			End If
		End Get
		Set(ByVal Value As String)
			' For the string column an empty value still becomes null rather than an empty string
			' in the database.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_opt)
			Else
				Me.Obra_opt = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdPlt_opt As String
		Get
			If MyBase.IsColumnNull(ColumnNames.IdPlt_opt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.IdPlt_opt, ColumnNames.IdPlt_opt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.IdPlt_opt)
			Else
				Me.IdPlt_opt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


#End Region

#Region "Where Clause Properties"
	''' <summary>
	''' Created once per entity and kept for its lifetime, so cached where parameters persist across
	''' reads until WhereClauseReset is called.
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
	''' Same lifetime as Where: one AggregateClause per entity, created on first read.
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

#Region "Standard Persistence - GetInsertCommand, GetUpdateCommand, GetDeleteCommand, CreateParameters"
	''' <summary>
	''' Builds an INSERT listing every parameter except Num_opt, then a SELECT that writes
	''' SCOPE_IDENTITY() into Num_opt set as an output parameter, so the new identity comes back on
	''' the command.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

	    Dim cmd As UAUADODB.Command = New CommandClass()
	    Dim strSql as Text.StringBuilder = new Text.StringBuilder()
	    Dim strSqlParams as Text.StringBuilder = new Text.StringBuilder()
	    cmd.CommandType = CommandTypeEnum.adCmdText
	    Me.CreateParameters(cmd)

	    Dim p As UAUADODB.Parameter
	    ' Each non-identity parameter adds one bracketed column and one "?" marker, with a
	    ' trailing comma that is trimmed below with ToString(0, Length - 1).
	    For Each p In cmd.Parameters
	        If p.Name <> Parameters.Num_opt.Name Then
	            strSql.Append("[")
	            strSql.Append(p.Name.Replace("@", ""))
	            strSql.Append("],")

	            strSqlParams.Append("?,")
	        End If
		Next

	    ' With the parameters from CreateParameters the text becomes INSERT INTO [OrcaPlanTotal]
	    ' ([NumOp_opt],[Empresa_opt],[Obra_opt],[IdPlt_opt]) VALUES (?,?,?,?) SELECT ? =
	    ' SCOPE_IDENTITY(); the fifth marker matches Num_opt, the last parameter appended.
	    Dim paramIdentity As UAUADODB.Parameter = new ParameterClass()
	    paramIdentity = cmd.Parameters(Parameters.Num_opt.Name)
	    paramIdentity.Direction = ParameterDirectionEnum.adParamOutput

	    ' RETORNA NOVO CÓDIGO;
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
	                                    New Object() {Me.QuerySource, _
	                                                  strSql.ToString(0, strSql.Length - 1), _
	                                                  strSqlParams.ToString(0, strSqlParams.Length - 1), _
	                                                  "?"
	                                                  }
	                                    )

		Return cmd

	End Function

	''' <summary>
	''' The update text comes from the base class and is given the full parameter set, the key
	''' Num_opt included.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	    Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only Num_opt is appended, so the delete declares and filters by the primary key alone.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	    Dim strSql as Text.StringBuilder = new Text.StringBuilder()
	    Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_opt)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Order matters: the "?" markers in the insert are positional, and Num_opt must stay last so
	''' the final marker, the one receiving SCOPE_IDENTITY(), lines up with it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.NumOp_opt)
		cmd.Parameters.Append(Parameters.Empresa_opt)
		cmd.Parameters.Append(Parameters.Obra_opt)
		cmd.Parameters.Append(Parameters.IdPlt_opt)
		cmd.Parameters.Append(Parameters.Num_opt)
	End Sub

	''' <summary>
	''' Num_opt is the single key column; GetWherePrimaryKey in the base class is used by the load
	''' and delete paths above.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Num_opt}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Num_opt
	End Function

	''' <summary>
	''' Index is clamped rather than rejected. At 0 or below the cursor stays on the first row. At
	''' RowCount or above it moves RowCount - 1 times, to the last row. For example, with 3 rows
	''' Index 2 moves twice to reach the third row, and Index 5 moves twice.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' With no rows RowCount is 0, so any Index of 0 or more takes this branch, and the loop to
		' RowCount - 2 runs zero times after the rewind.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

#End Region

#Region "Parameters"
	''' <summary>
	''' Each property read calls CriaADODBAParameter again with the parameter's name, SQL type and
	''' size; commands and dictionaries above call these per build.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Num_opt As UAUADODB.Parameter
			Get			'@Num_opt,IDENTITY,NOTNULL
				Return UAUADODBUtil.CriaADODBAParameter("@Num_opt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumOp_opt As UAUADODB.Parameter
			Get			'@NumOp_opt,,NOTNULL
				Return UAUADODBUtil.CriaADODBAParameter("@NumOp_opt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_opt As UAUADODB.Parameter
			Get			'@Empresa_opt,,NOTNULL
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_opt", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_opt As UAUADODB.Parameter
			Get			'@Obra_opt,,NOTNULL
				' Obra_opt is the only parameter with a nonzero size, a VarChar of length 5.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_opt", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property IdPlt_opt As UAUADODB.Parameter
			Get			'@IdPlt_opt,,NOTNULL
				Return UAUADODBUtil.CriaADODBAParameter("@IdPlt_opt", SqlDbType.Int, 0)
			End Get
		End Property


	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' This represents the columns that the class can work with.
	''' This is the best way to refer to columns
	''' so you are aren't typing in literal strings.
	''' </summary>
	<ComClass()>
	Public Class OrcaPlanTotalColumnNames

#Region "Construtores"
		''' <summary>
		''' COM creation needs a public parameterless constructor, which is why this empty one is
		''' declared.
		''' </summary>
		Public Sub New()
		End Sub
#End Region

		Public ReadOnly Property Num_opt() As String
			Get
				Return ColumnNames.Num_opt
			End Get
		End Property

		Public ReadOnly Property NumOp_opt() As String
			Get
				Return ColumnNames.NumOp_opt
			End Get
		End Property

		Public ReadOnly Property Empresa_opt() As String
			Get
				Return ColumnNames.Empresa_opt
			End Get
		End Property

		Public ReadOnly Property Obra_opt() As String
			Get
				Return ColumnNames.Obra_opt
			End Get
		End Property

		Public ReadOnly Property IdPlt_opt() As String
			Get
				Return ColumnNames.IdPlt_opt
			End Get
		End Property

	End Class

	''' <summary>
	''' The constant names are the strings used as GetField column names, IsColumnNull checks and
	''' JoinConditions keys across this class.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const Num_opt As String = "Num_opt"
		Public Const NumOp_opt As String = "NumOp_opt"
		Public Const Empresa_opt As String = "Empresa_opt"
		Public Const Obra_opt As String = "Obra_opt"
		Public Const IdPlt_opt As String = "IdPlt_opt"

	End Class
#End Region

#Region "Private Members"
	''' <summary>
	''' Holds the lazily created column-name object returned by ColumnNamesCOM.
	''' </summary>
	Private agr As OrcaPlanTotalColumnNames
#End Region

#Region "Where Clause Definition"

	''' <summary>
	''' One Field slot per column, handed to GetField along with the column name by each typed
	''' property.
	''' </summary>
	Private Class MyFields

		Public Property Num_opt As UAUADODB.Field
		Public Property NumOp_opt As UAUADODB.Field
		Public Property Empresa_opt As UAUADODB.Field
		Public Property Obra_opt As UAUADODB.Field
		Public Property IdPlt_opt As UAUADODB.Field

	End Class

	''' <summary>
	''' A single MyFields instance per entity, shared by all typed and string properties.
	''' </summary>
	Private fields As MyFields = New MyFields()

#End Region

#Region "Implementação de recurso"

	Private _joins As JoinsProxy = Nothing

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and passed to Query.SetJoins only once, so later reads return
			' the same registered list.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#End Region

#Region "Implementação padrão"

#Region "ValidaDados"

    ''' <summary>
    ''' Implementação padrão da validação de dados a serem inseridos na base de dados. Esta função pode ser reimplementada.
    ''' </summary>
    ''' <param name="objOrcaPlanTotalInfo"></param>
    ''' <remarks></remarks>
    Private Sub ValidaDados(ByVal objOrcaPlanTotalInfo As OrcaPlanTotalInfo)
        ' The bare Throw rethrows with the original stack; the only check run is the not-null one.
        Try
            ValidaDadosNotNull(objOrcaPlanTotalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Implementação padrão de validação para a exclusão de dados. Esta função pode ser reimplementada.
    ''' </summary>
    ''' <param name="Num_opt">Código de identificação do registro a ser alterado.</param>
    Private Sub ValidaDELETE(ByVal Num_opt As Integer)

    End Sub

#Region "ValidaDadosNotNull"

    ''' <summary>
    ''' Implementação padrão de validação para colunas de banco de dados que não admitem valores null (nulos). Esta função não pode ser reimplementada.
    ''' </summary>
    ''' <param name="objOrcaPlanTotalInfo">Informações obtidas para inserir na base de dados.</param>
    Private Sub ValidaDadosNotNull(ByVal objOrcaPlanTotalInfo As OrcaPlanTotalInfo)
        ' Names of missing columns are collected here as a comma-separated list so one exception
        ' can report them all.
        Dim errorMessage As String = ""

        Try

            ' Obra_opt is the only column checked for Nothing.
            If objOrcaPlanTotalInfo.Obra_opt Is Nothing Then
                errorMessage &= "Obra_opt,"
            End If


            If errorMessage <> "" Then
                ' With Obra_opt missing the message argument is "Obra_opt," with its trailing
                ' comma, and an empty first argument.
                Throw New ExceptionValoresInvalidos("", errorMessage)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "AddNew"
    ''' <summary>
    ''' Implementação padrão do método AddNew(OrcaPlanTotalInfo) da camada Repositorio.SqlClient. Esta função não deve ser reimplementada.
    ''' </summary>
    ''' <param name="objOrcaPlanTotalInfo">Informações para serem armazenadas na base de dados. Este parâmetro contém os valores que serão armazenados na base de dados.</param>
    Public Overloads Sub AddNew(ByVal objOrcaPlanTotalInfo As OrcaPlanTotalInfo)
        Try


            ValidaDados(objOrcaPlanTotalInfo)

            ' With no rows loaded a new row is always added; otherwise the key lookup decides, and
            ' a found row is overwritten in place instead of adding a duplicate.
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                MyBase.FindByPrimaryKey(objOrcaPlanTotalInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If


            ' Num_opt is not copied because it is the identity column, filled by the insert
            ' command's output parameter.
            Me.NumOp_opt = objOrcaPlanTotalInfo.NumOp_opt
            Me.Empresa_opt = objOrcaPlanTotalInfo.Empresa_opt
            Me.Obra_opt = objOrcaPlanTotalInfo.Obra_opt
            Me.IdPlt_opt = objOrcaPlanTotalInfo.IdPlt_opt

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Insert"

    ''' <summary>
    ''' Implementação padrão do método Insert(OrcaPlanTotalInfo) da camada Repositorio.SqlClient. Esta função não deve ser reimplementada.
    ''' </summary>
    ''' <param name="objOrcaPlanTotalInfo">Informações para serem armazenadas na base de dados. Este parâmetro contém os valores que serão armazenados na base de dados.</param>
    Public Function Insert(ByVal objOrcaPlanTotalInfo As OrcaPlanTotalInfo) As Int32
        Try
            ' Validation runs before the base Insert, so a missing Obra_opt throws before any
            ' command is built.
            ValidaDados(objOrcaPlanTotalInfo)
            MyBase.Insert(objOrcaPlanTotalInfo)
            ' The value returned is whatever Num_opt holds on the info object once MyBase.Insert
            ' has run.
            Return objOrcaPlanTotalInfo.Num_opt

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Alter"

    ''' <summary>
    ''' Implementação padrão do método Alter(OrcaPlanTotalInfo) da camada Repositorio.SqlClient. Esta função não deve ser reimplementada.
    ''' </summary>
    ''' <param name="objOrcaPlanTotalInfo">Informações para serem armazenadas na base de dados. Este parâmetro contém os valores que serão armazenados na base de dados.</param>
    Public Sub Alter(ByVal objOrcaPlanTotalInfo As OrcaPlanTotalInfo)
        Try
            ' The same not-null check as Insert runs before the base update.
            ValidaDados(objOrcaPlanTotalInfo)
            MyBase.Alter(objOrcaPlanTotalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Implementação padrão do método Delete(Num_opt) da camada Repositorio.SqlClient. Esta função não deve ser reimplementada.
    ''' </summary>
    ''' <param name="Num_opt">Código de identificação do registro a ser excluído.</param>
    Public Sub Delete(ByVal Num_opt As Integer)
        Try
            ValidaDELETE(Num_opt)
            ' Only the key is set on this info object; the overload below needs nothing else to
            ' delete.
            Dim info As OrcaPlanTotalInfo = New OrcaPlanTotalInfo()

            info.Num_opt = Num_opt

            Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Implementação padrão do método Delete(OrcaPlanTotalInfo) da camada Repositorio.SqlClient. Esta função não deve ser reimplementada.
    ''' </summary>
    ''' <param name="objOrcaPlanTotalInfo">Informações para serem armazenadas na base de dados. Este parâmetro contém os valores que serão armazenados na base de dados.</param>
    Public Sub Delete(ByVal objOrcaPlanTotalInfo As OrcaPlanTotalInfo)
        Dim obj As OrcaPlanTotal
        obj = New OrcaPlanTotal()
        Try

            ValidaDELETE(objOrcaPlanTotalInfo.Num_opt)
            ' The base delete runs first; the steps after it only bring the locally loaded rows in
            ' line with it.
            MyBase.Delete(objOrcaPlanTotalInfo)
            If Me.RowCount = 0 Then
                ' With nothing loaded there is no local row to remove, so the method ends here.
                Return
            End If
            ' FindByPrimaryKey moves the cursor, so the current position and filter are saved here
            ' and restored after the local row is removed.
            MyBase.ArmazenarPosicaoEFiltro()

            Dim objOrcaPlanTotalInfoFind As OrcaPlanTotalInfo
            objOrcaPlanTotalInfoFind = New OrcaPlanTotalInfo()

            objOrcaPlanTotalInfoFind.Num_opt = objOrcaPlanTotalInfo.Num_opt

            MyBase.FindByPrimaryKey(objOrcaPlanTotalInfoFind)
            ' If the key is not among the loaded rows nothing is removed locally, but position and
            ' filter are still restored.
            If Me.DefaultView.EOF = False Then
                ' The found row is deleted from the view and the change accepted at once, so it is
                ' not sent to the database again as a pending delete.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If

            MyBase.RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "GetInfoData"

    ''' <summary>
    ''' Implementação padrão do método GetInfoData() da camada Repositorio.SqlClient. Esta função não deve ser reimplementada.
    ''' </summary>
    Public Function GetInfoData() As OrcaPlanTotalInfo
        Dim TmpInfo As OrcaPlanTotalInfo = New OrcaPlanTotalInfo()

        ' With no current row EOF or BOF is true, so the info is returned with default values
        ' (Num_opt 0, Obra_opt Nothing).
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            TmpInfo.Num_opt = Me.Num_opt
            TmpInfo.NumOp_opt = Me.NumOp_opt
            TmpInfo.Empresa_opt = Me.Empresa_opt
            TmpInfo.Obra_opt = Me.Obra_opt
            TmpInfo.IdPlt_opt = Me.IdPlt_opt

        End If
        Return TmpInfo

    End Function
#End Region

#End Region


End Class
