' Maps rows of the OcorrenciaRestVinc table onto an entity built on SqlClientEntity, with a
' composite key of NumOco_orv and NumOcr_orv. Typed properties read and write the current row's
' fields through base helpers. Nested clause classes put WHERE, aggregate and join conditions on
' the base Query object the entity shares. Command builders produce INSERT, UPDATE and DELETE text
' from positional ADODB parameters. The methods that take an OcorrenciaRestVincInfo check it with
' ValidaDados before handing it to the base, and the Delete overload that takes an Info also
' updates the loaded recordset.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

Public MustInherit Class _OcorrenciaRestVinc
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column, and each property passes its slot to GetField together with
	''' the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' These three are created on first access by Where, Aggregate and Joins, so every caller on
	''' this entity shares one instance of each.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	Public Sub New()
		' QuerySource is the table name that every SQL string in this class uses, and where
		' conditions are registered under it.
		Me.QuerySource = "OcorrenciaRestVinc"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "Load"
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		' Passes no parameters and no filter, so every row of the table is loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The two key values are added in the same order as GetPrimaryKeyFields.
	''' CriaDeclaracaoParametros turns them into a declaration prefix placed before the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumOco_orv As Integer, ByVal NumOcr_orv As Integer) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""

		parametros.Add(Parameters.NumOco_orv, NumOco_orv)
		parametros.Add(Parameters.NumOcr_orv, NumOcr_orv)

		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' strWhere is still empty here, so this line ends at "WHERE ", and the key condition is
		' only joined on in the LoadFromSql call.
		strSql = strSql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
		' The key condition text comes from the base class and uses the parameters declared in the
		' prefix.
		strWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSql + strWhere, parametros, CommandTypeEnum.adCmdText)
	End Function
#End Region

	#Region "Where Clause"
	''' <summary>
	''' Each column property creates its WhereParameter once through TearOff and caches it, so
	''' reading Where.NumOco_orv twice returns the same condition. Reading TearOff.NumOco_orv
	''' directly adds a new condition each time, which lets one column carry more than one
	''' condition.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _entity As BusinessEntity

		Private _tearOff As TearOffWhereParameter

		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Private _clause As WhereClause

			Public ReadOnly Property NumOco_orv() As WhereParameter
				Get
					' Equal is only the starting operand. The condition is registered in the
					' shared Query under the table name, so it takes part in the next dynamic
					' load.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOco_orv, Parameters.NumOco_orv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOcr_orv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOcr_orv, Parameters.NumOcr_orv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_orv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_orv, Parameters.DataCad_orv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_orv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_orv, Parameters.UsrCad_orv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class

		Private _NumOco_orv_W As WhereParameter = Nothing
		Private _NumOcr_orv_W As WhereParameter = Nothing
		Private _DataCad_orv_W As WhereParameter = Nothing
		Private _UsrCad_orv_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing only the caches would leave old conditions in Query, and
		''' flushing only Query would leave cached parameters that are no longer part of it.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumOco_orv_W = Nothing
			_NumOcr_orv_W = Nothing
			_DataCad_orv_W = Nothing
			_UsrCad_orv_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The tear-off object is created once and kept. It holds no conditions of its own, because
		''' each of its properties adds straight to the entity's Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property NumOco_orv() As WhereParameter
			Get
				If _NumOco_orv_W Is Nothing Then
					_NumOco_orv_W = TearOff.NumOco_orv
				End If
				Return _NumOco_orv_W
			End Get
		End Property

		Public ReadOnly Property NumOcr_orv() As WhereParameter
			Get
				If _NumOcr_orv_W Is Nothing Then
					_NumOcr_orv_W = TearOff.NumOcr_orv
				End If
				Return _NumOcr_orv_W
			End Get
		End Property

		Public ReadOnly Property DataCad_orv() As WhereParameter
			Get
				If _DataCad_orv_W Is Nothing Then
					_DataCad_orv_W = TearOff.DataCad_orv
				End If
				Return _DataCad_orv_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_orv() As WhereParameter
			Get
				If _UsrCad_orv_W Is Nothing Then
					_UsrCad_orv_W = TearOff.UsrCad_orv
				End If
				Return _UsrCad_orv_W
			End Get
		End Property

	End Class

	''' <summary>
	''' Built on first access with this entity, so its conditions go into this entity's Query.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	#End Region

	#Region "Aggregate Clause"
	''' <summary>
	''' Follows the same cached versus tear-off pattern as WhereClause, but for aggregate
	''' parameters, which are added without a table qualifier.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _entity As BusinessEntity

		Private _tearOff As TearOffAggregateParameter

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Private _clause As AggregateClause

			Public ReadOnly Property NumOco_orv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOco_orv, Parameters.NumOco_orv)
					' Each read of a TearOffAggregateParameter property adds another aggregate
					' entry to Query.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOcr_orv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOcr_orv, Parameters.NumOcr_orv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_orv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_orv, Parameters.DataCad_orv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_orv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_orv, Parameters.UsrCad_orv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		End Class

		Private _NumOco_orv_W As AggregateParameter = Nothing
		Private _NumOcr_orv_W As AggregateParameter = Nothing
		Private _DataCad_orv_W As AggregateParameter = Nothing
		Private _UsrCad_orv_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and the Query's aggregate list together, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumOco_orv_W = Nothing
			_NumOcr_orv_W = Nothing
			_DataCad_orv_W = Nothing
			_UsrCad_orv_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property NumOco_orv() As AggregateParameter
			Get
				If _NumOco_orv_W Is Nothing Then
					_NumOco_orv_W = TearOff.NumOco_orv
				End If
				Return _NumOco_orv_W
			End Get
		End Property

		Public ReadOnly Property NumOcr_orv() As AggregateParameter
			Get
				If _NumOcr_orv_W Is Nothing Then
					_NumOcr_orv_W = TearOff.NumOcr_orv
				End If
				Return _NumOcr_orv_W
			End Get
		End Property

		Public ReadOnly Property DataCad_orv() As AggregateParameter
			Get
				If _DataCad_orv_W Is Nothing Then
					_DataCad_orv_W = TearOff.DataCad_orv
				End If
				Return _DataCad_orv_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_orv() As AggregateParameter
			Get
				If _UsrCad_orv_W Is Nothing Then
					_UsrCad_orv_W = TearOff.UsrCad_orv
				End If
				Return _UsrCad_orv_W
			End Get
		End Property

	End Class

	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
	#End Region

	''' <summary>
	''' Each property calls CriaADODBAParameter again on every access, so callers building one
	''' command get separate parameter objects. The names carry a leading "@", which other code
	''' removes to get column names.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property NumOco_orv As Parameter
			Get
				' Integer parameters are created with size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@NumOco_orv", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumOcr_orv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumOcr_orv", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_orv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_orv", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_orv As Parameter
			Get
				' UsrCad_orv is the only column with an explicit length, set to 8.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_orv", SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class

	''' <summary>
	''' Gives COM clients the column names as instance properties, because the constants in
	''' ColumnNames are marked not visible to COM.
	''' </summary>
	<ComClass()> _
	Public Class OcorrenciaRestVincColumnNames
		Public ReadOnly Property NumOco_orv() As String
			Get
				Return "NumOco_orv"
			End Get
		End Property
		Public ReadOnly Property NumOcr_orv() As String
			Get
				Return "NumOcr_orv"
			End Get
		End Property
		Public ReadOnly Property DataCad_orv() As String
			Get
				Return "DataCad_orv"
			End Get
		End Property
		Public ReadOnly Property UsrCad_orv() As String
			Get
				Return "UsrCad_orv"
			End Get
		End Property

	End Class

	Private _columnNamesCOM As OcorrenciaRestVincColumnNames
	''' <summary>
	''' Creates the column-name object once per entity and returns the same instance after that.
	''' </summary>
	Public Function ColumnNamesCOM() As OcorrenciaRestVincColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New OcorrenciaRestVincColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const NumOco_orv As String = "NumOco_orv"
		Public Const NumOcr_orv As String = "NumOcr_orv"
		Public Const DataCad_orv As String = "DataCad_orv"
		Public Const UsrCad_orv As String = "UsrCad_orv"
	End Class

	''' <summary>
	''' Has no logic. Its properties only hold the Field references that GetField receives along
	''' with the column name.
	''' </summary>
	Private Class MyFields
		Public Property NumOco_orv As Field
		Public Property NumOcr_orv As Field
		Public Property DataCad_orv As Field
		Public Property UsrCad_orv As Field
	End Class

#Region "Properties"
	Public Overridable Property NumOco_orv As Integer
		Get
			' The typed getters and setters go through the base conversion helpers and act on the
			' current row.
			Return GetInteger(GetField(Me.fields.NumOco_orv, ColumnNames.NumOco_orv))
		End Get
		Set(ByVal Value As Integer)
			SetInteger(GetField(Me.fields.NumOco_orv, ColumnNames.NumOco_orv), Value)
		End Set
	End Property

	Public Overridable Property NumOcr_orv As Integer
		Get
			Return GetInteger(GetField(Me.fields.NumOcr_orv, ColumnNames.NumOcr_orv))
		End Get
		Set(ByVal Value As Integer)
			SetInteger(GetField(Me.fields.NumOcr_orv, ColumnNames.NumOcr_orv), Value)
		End Set
	End Property

	Public Overridable Property DataCad_orv As Date
		Get
			Return GetDateTime(GetField(Me.fields.DataCad_orv, ColumnNames.DataCad_orv))
		End Get
		Set(ByVal Value As Date)
			SetDateTime(GetField(Me.fields.DataCad_orv, ColumnNames.DataCad_orv), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_orv As String
		Get
			Return GetString(GetField(Me.fields.UsrCad_orv, ColumnNames.UsrCad_orv))
		End Get
		Set(ByVal Value As String)
			SetString(GetField(Me.fields.UsrCad_orv, ColumnNames.UsrCad_orv), Value)
		End Set
	End Property

#Region "String Properties"

	''' <summary>
	''' The string properties treat an empty string as a database null in both directions. For
	''' example, setting s_NumOco_orv to "" nulls the column, and reading it back gives "" instead
	''' of a number.
	''' </summary>
	Public Overridable Property s_NumOco_orv As String
		Get
			Return If(Me.IsColumnNull(ColumnNames.NumOco_orv), String.Empty, MyBase.GetIntegerAsString(GetField(Me.fields.NumOco_orv, ColumnNames.NumOco_orv)))
		End Get
		Set(ByVal Value As String)
			If Value = String.Empty Then
				Me.SetColumnNull(ColumnNames.NumOco_orv)
			Else
				' Any non-empty text is converted by the base helper and then stored through the
				' typed property.
				Me.NumOco_orv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumOcr_orv As String
		Get
			Return If(Me.IsColumnNull(ColumnNames.NumOcr_orv), String.Empty, MyBase.GetIntegerAsString(GetField(Me.fields.NumOcr_orv, ColumnNames.NumOcr_orv)))
		End Get
		Set(ByVal Value As String)
			If Value = String.Empty Then
				Me.SetColumnNull(ColumnNames.NumOcr_orv)
			Else
				Me.NumOcr_orv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataCad_orv As String
		Get
			Return If(Me.IsColumnNull(ColumnNames.DataCad_orv), String.Empty, MyBase.GetDateTimeAsString(GetField(Me.fields.DataCad_orv, ColumnNames.DataCad_orv)))
		End Get
		Set(ByVal Value As String)
			If Value = String.Empty Then
				Me.SetColumnNull(ColumnNames.DataCad_orv)
			Else
				' Non-empty text is parsed by SetDateTimeAsString, so its format is whatever that
				' helper accepts.
				Me.DataCad_orv = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrCad_orv As String
		Get
			Return If(Me.IsColumnNull(ColumnNames.UsrCad_orv), String.Empty, MyBase.GetStringAsString(GetField(Me.fields.UsrCad_orv, ColumnNames.UsrCad_orv)))
		End Get
		Set(ByVal Value As String)
			If Value = String.Empty Then
				Me.SetColumnNull(ColumnNames.UsrCad_orv)
			Else
				Me.UsrCad_orv = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region
#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter. JoinsProxy creates a new JoinClause on each lookup, so the _J
	''' caches last only as long as that wrapper. The conditions stay in JoinParameter, and the
	''' tear-off looks them up by column name, so later lookups still reuse them.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties both the join condition dictionary and the cached references, so a later
		''' property read builds fresh conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumOco_orv_J = Nothing
			_NumOcr_orv_J = Nothing
			_DataCad_orv_J = Nothing
			_UsrCad_orv_J = Nothing
		End Sub

		''' <summary>
		''' The column name is the parameter name without "@". When FromJoinClause is given, the
		''' name is qualified with that clause's alias, so alias "T1" with Parameters.NumOco_orv
		''' gives "[T1].[NumOco_orv]". If that key already exists, the existing condition is
		''' returned and the Operand argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ColumnName As String
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				Return _joinparameter.JoinConditions(ColumnName)
			End If
			' No table name is passed here, while the tear-off properties pass
			' "OcorrenciaRestVinc".
			Dim condition As JoinCondition = New JoinCondition(ColumnName, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(condition)
			Return condition
		End Function

		Private _NumOco_orv_J As JoinCondition = Nothing

		Private _NumOcr_orv_J As JoinCondition = Nothing

		Private _DataCad_orv_J As JoinCondition = Nothing

		Private _UsrCad_orv_J As JoinCondition = Nothing

		Public ReadOnly Property NumOco_orv() As JoinCondition
			Get
				If _NumOco_orv_J Is Nothing Then
					_NumOco_orv_J = TearOff.NumOco_orv
				End If
				Return _NumOco_orv_J
			End Get
		End Property
		Public ReadOnly Property NumOcr_orv() As JoinCondition
			Get
				If _NumOcr_orv_J Is Nothing Then
					_NumOcr_orv_J = TearOff.NumOcr_orv
				End If
				Return _NumOcr_orv_J
			End Get
		End Property
		Public ReadOnly Property DataCad_orv() As JoinCondition
			Get
				If _DataCad_orv_J Is Nothing Then
					_DataCad_orv_J = TearOff.DataCad_orv
				End If
				Return _DataCad_orv_J
			End Get
		End Property
		Public ReadOnly Property UsrCad_orv() As JoinCondition
			Get
				If _UsrCad_orv_J Is Nothing Then
					_UsrCad_orv_J = TearOff.UsrCad_orv
				End If
				Return _UsrCad_orv_J
			End Get
		End Property

		''' <summary>
		''' Each property returns the condition already keyed by the bare column name, or else
		''' creates an Equal condition and adds it.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Private _clause As JoinParameter

			Public ReadOnly Property NumOco_orv() As JoinCondition
				Get
					Dim where As JoinCondition
					' An unqualified condition from AddJoinCondition with no FromJoinClause has
					' this same key, so it is returned here instead of a duplicate.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumOco_orv) Then
						Return _clause.JoinConditions(ColumnNames.NumOco_orv)
					End If
					where = New JoinCondition(ColumnNames.NumOco_orv, Parameters.NumOco_orv, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaRestVinc")
					_clause.AddJoinCondition(where)

					Return where
				End Get
			End Property
			Public ReadOnly Property NumOcr_orv() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumOcr_orv) Then
						Return _clause.JoinConditions(ColumnNames.NumOcr_orv)
					End If
					where = New JoinCondition(ColumnNames.NumOcr_orv, Parameters.NumOcr_orv, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaRestVinc")
					_clause.AddJoinCondition(where)

					Return where
				End Get
			End Property
			Public ReadOnly Property DataCad_orv() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_orv) Then
						Return _clause.JoinConditions(ColumnNames.DataCad_orv)
					End If
					where = New JoinCondition(ColumnNames.DataCad_orv, Parameters.DataCad_orv, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaRestVinc")
					_clause.AddJoinCondition(where)

					Return where
				End Get
			End Property
			Public ReadOnly Property UsrCad_orv() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_orv) Then
						Return _clause.JoinConditions(ColumnNames.UsrCad_orv)
					End If
					where = New JoinCondition(ColumnNames.UsrCad_orv, Parameters.UsrCad_orv, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaRestVinc")
					_clause.AddJoinCondition(where)

					Return where
				End Get
			End Property

		End Class

	End Class

	''' <summary>
	''' The indexer returns Nothing for an alias that is not in the list, so callers must check
	''' before using the result.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class

	''' <summary>
	''' The proxy is registered with Query only on first access, and later reads return the same
	''' list.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
#End Region

#Region "GetInsertCommand"
	''' <summary>
	''' The column list and the "?" placeholders are built in the parameter order set by
	''' CreateParameters. ToString(0, Length - 1) removes the trailing comma, giving
	''' "[NumOco_orv],[NumOcr_orv],[DataCad_orv],[UsrCad_orv]" and "?,?,?,?". Because the
	''' placeholders are positional, the parameter order must match the column order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command
		Dim campos As New System.Text.StringBuilder
		Dim params As New System.Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			campos.Append("[")
			campos.Append(p.Name.Replace("@", ""))
			campos.Append("],")
			params.Append("?,")
		Next
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
			Me.QuerySource,
			campos.ToString(0, campos.Length - 1),
			params.ToString(0, params.Length - 1))

		Return cmd
	End Function
#End Region

#Region "GetUpdateCommand"

	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		' The base GetSQLUpdate builds the statement text from the same four parameters that
		' CreateParameters appended.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

#End Region

#Region "GetDeleteCommand"

	''' <summary>
	''' Only the two key parameters are appended. Their declaration is written before the DELETE,
	''' and the WHERE text comes from GetWherePrimaryKey, as in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim Where As New System.Text.StringBuilder
		Dim cmd As Command = New Command

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumOco_orv)
		cmd.Parameters.Append(Parameters.NumOcr_orv)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd

	End Function

#End Region

#Region "CreateParameters"
	''' <summary>
	''' Sets only the parameter order and types. Both the INSERT column list and the UPDATE text
	''' depend on this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.NumOco_orv)
		cmd.Parameters.Append(Parameters.NumOcr_orv)
		cmd.Parameters.Append(Parameters.DataCad_orv)
		cmd.Parameters.Append(Parameters.UsrCad_orv)
	End Sub
#End Region

#Region "PrimaryKeys"

#Region "GetPrimaryKeyFields"

	''' <summary>
	''' Lists the key as NumOco_orv then NumOcr_orv, the same order in which LoadByPrimaryKey and
	''' GetDeleteCommand add their parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return (New String() {"NumOco_orv", "NumOcr_orv"})
	End Function

#End Region

#End Region

#Region "Valida Classe"
	''' <summary>
	''' Rethrowing with a bare Throw keeps the original stack trace of ValidaDadosNotNull.
	''' </summary>
	Private Sub ValidaDados(ByVal objOcorrenciaRestVincInfo As OcorrenciaRestVincInfo)
		Try
			ValidaDadosNotNull(objOcorrenciaRestVincInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal NumOco_orv As Integer, ByVal NumOcr_orv As Integer)

	End Sub

	''' <summary>
	''' Collects every failing field before throwing, so a single exception names them all. For
	''' example, if both fields are missing, the list is "DataCad_orv,UsrCad_orv,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objOcorrenciaRestVincInfo As OcorrenciaRestVincInfo)
		Dim strErro As String = ""
		Try

			' DataCad_orv fails only when it equals the CDate value of this literal.
			If objOcorrenciaRestVincInfo.DataCad_orv = CDate("#12:00:00 AM#") Then
				strErro += "DataCad_orv,"
			End If
			' Only Nothing fails here, so an empty UsrCad_orv passes this check.
			If objOcorrenciaRestVincInfo.UsrCad_orv Is Nothing Then
				strErro += "UsrCad_orv,"
			End If

			If strErro <> "" Then
				Throw New ExceptionValoresInvalidos("", strErro)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

#Region "Add New - AddNew"

	''' <summary>
	''' When rows are loaded, FindByPrimaryKey moves to the row with the same key. If that row
	''' exists, the assignments below overwrite it instead of adding a second row. With no rows
	''' loaded, or no match, a new row is added first.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objOcorrenciaRestVincInfo As OcorrenciaRestVincInfo)
		Try
			ValidaDados(objOcorrenciaRestVincInfo)
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objOcorrenciaRestVincInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.NumOco_orv = objOcorrenciaRestVincInfo.NumOco_orv
			Me.NumOcr_orv = objOcorrenciaRestVincInfo.NumOcr_orv
			Me.DataCad_orv = objOcorrenciaRestVincInfo.DataCad_orv
			Me.UsrCad_orv = objOcorrenciaRestVincInfo.UsrCad_orv

		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "Insert New"

	''' <summary>
	''' Validation runs before the base Insert, so an Info object with missing fields never reaches
	''' the database.
	''' </summary>
	Public Sub Insert(ByVal objOcorrenciaRestVincInfo As OcorrenciaRestVincInfo)
		Try
			ValidaDados(objOcorrenciaRestVincInfo)
			MyBase.Insert(objOcorrenciaRestVincInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "Save Changes - Alter"

	''' <summary>
	''' Same order as Insert: validate first, then let the base apply the change.
	''' </summary>
	Public Sub Alter(ByVal objOcorrenciaRestVincInfo As OcorrenciaRestVincInfo)
		Try
			ValidaDados(objOcorrenciaRestVincInfo)
			MyBase.Alter(objOcorrenciaRestVincInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "Delete Records"

	''' <summary>
	''' Builds an Info object that carries only the key values and then calls the other overload,
	''' which does not call ValidaDados. The other fields can therefore stay at their defaults.
	''' </summary>
	Public Sub Delete(ByVal NumOco_orv As Integer, ByVal NumOcr_orv As Integer)
		Try
			ValidaDELETE(NumOco_orv, NumOcr_orv)
			Dim objOcorrenciaRestVincInfo As OcorrenciaRestVincInfo = New OcorrenciaRestVincInfo()

			objOcorrenciaRestVincInfo.NumOco_orv = NumOco_orv
			objOcorrenciaRestVincInfo.NumOcr_orv = NumOcr_orv

			Me.Delete(objOcorrenciaRestVincInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes in the database through the base, then removes the matching loaded row so the
	''' recordset matches. The position and filter are saved before FindByPrimaryKey moves the
	''' cursor and are restored afterwards. AcceptChanges touches only the current row, so other
	''' pending edits stay pending.
	''' </summary>
	Public Sub Delete(ByVal objOcorrenciaRestVincInfo As OcorrenciaRestVincInfo)
		Dim BD_OcorrenciaRestVinc As OcorrenciaRestVinc = New OcorrenciaRestVinc

		Try
			ValidaDELETE(objOcorrenciaRestVincInfo.NumOco_orv, objOcorrenciaRestVincInfo.NumOcr_orv)
			MyBase.Delete(objOcorrenciaRestVincInfo)
			If Me.RowCount <> 0 Then

				Me.ArmazenarPosicaoEFiltro()
				Dim objInfo As New OcorrenciaRestVincInfo
				objInfo.NumOco_orv = objOcorrenciaRestVincInfo.NumOco_orv
				objInfo.NumOcr_orv = objOcorrenciaRestVincInfo.NumOcr_orv

				Me.FindByPrimaryKey(objInfo)

				' EOF here means the key is not among the loaded rows, and then the loaded data is
				' left as it is.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "Info Classes"

#Region "GetInfoData"

	Public Overloads Function GetInfoData() As OcorrenciaRestVincInfo
		Dim objInfo As OcorrenciaRestVincInfo = New OcorrenciaRestVincInfo()

		' The fields are copied only when neither BOF nor EOF is set. When either is set, the
		' returned object keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objInfo.NumOco_orv = Me.NumOco_orv
			objInfo.NumOcr_orv = Me.NumOcr_orv
			objInfo.DataCad_orv = Me.DataCad_orv
			objInfo.UsrCad_orv = Me.UsrCad_orv
		End If

		Return objInfo

	End Function

#End Region

#End Region

#Region "Dynamic Query"

#Region "Item Default"

	Public Overloads Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' An Index at or past RowCount leaves the cursor on the last row. For example, RowCount 3
		' and Index 5 gives two MoveNext calls from the start, ending on the last row. An empty
		' recordset with Index 0 also takes this branch, and its loop does not run.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i
			Exit Sub
		End If

		' A negative Index is handled like 0 and leaves the cursor on the first row.
		If Index <= 0 Then
			Me.Rewind()
			Exit Sub
		End If

		' In the usual case the cursor moves Index times from the start. For example, Index 2 with
		' 5 rows gives two MoveNext calls and stops on the third row, counting from zero.
		Me.Rewind()

		For i = 0 To Index - 1
			Me.MoveNext()
		Next i
	End Sub

#End Region

#End Region

End Class
