' Maps one database table, named by QuerySource, onto the SqlClientEntity base, with typed
' properties that read and write the current row's five columns. The nested Where, Aggregate and
' Join clause classes build filter, aggregate and join conditions, and reading their column
' properties registers those conditions on the entity's Query as a side effect. The Parameters
' class supplies the ADO parameter definitions used by LoadByPrimaryKey and by the insert, update
' and delete command builders. The Info methods validate a TabNaturezaRendimentoReinfInfo before
' handing it to the base class, and keep the loaded recordset in step with the database.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Public MustInherit Class _TabNaturezaRendimentoReinf
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New()
		' QuerySource is the table name used by every SQL text built below and by each where
		' parameter registered. It must be set before any load or command is built.
		Me.QuerySource = "TabNaturezaRendimentoReinf"
	End Sub

#Region "Where Clauses"
	''' <summary>
	''' Caches one WhereParameter per column, so the first read of a column property adds a filter
	''' to the query and later reads return that same object instead of adding another. The filter
	''' object is returned so the caller can give it a value or a different operator.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once and then shared. Each of its column properties adds a new parameter on
		''' every read.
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


		''' <summary>
		''' Reading Where.Codigo_tnrr twice adds one condition to the query. Reading
		''' Where.TearOff.Codigo_tnrr twice adds two, which is how two conditions on the same
		''' column, such as a range, are built.
		''' </summary>
		Public ReadOnly Property Codigo_tnrr() As WhereParameter
			Get
				If _Codigo_tnrr_W Is Nothing Then
					_Codigo_tnrr_W = TearOff.Codigo_tnrr
				End If
				Return _Codigo_tnrr_W
			End Get
		End Property

		Public ReadOnly Property Descr_tnrr() As WhereParameter
			Get
				If _Descr_tnrr_W Is Nothing Then
					_Descr_tnrr_W = TearOff.Descr_tnrr
				End If
				Return _Descr_tnrr_W
			End Get
		End Property

		Public ReadOnly Property AtInat_tnrr() As WhereParameter
			Get
				If _AtInat_tnrr_W Is Nothing Then
					_AtInat_tnrr_W = TearOff.AtInat_tnrr
				End If
				Return _AtInat_tnrr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_tnrr() As WhereParameter
			Get
				If _DataCad_tnrr_W Is Nothing Then
					_DataCad_tnrr_W = TearOff.DataCad_tnrr
				End If
				Return _DataCad_tnrr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_tnrr() As WhereParameter
			Get
				If _UsrCad_tnrr_W Is Nothing Then
					_UsrCad_tnrr_W = TearOff.UsrCad_tnrr
				End If
				Return _UsrCad_tnrr_W
			End Get
		End Property

		Private _Codigo_tnrr_W As WhereParameter = Nothing
		Private _Descr_tnrr_W As WhereParameter = Nothing
		Private _AtInat_tnrr_W As WhereParameter = Nothing
		Private _DataCad_tnrr_W As WhereParameter = Nothing
		Private _UsrCad_tnrr_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed together. Clearing only the cached fields would leave the old
		''' filters in the query. Flushing only the query would leave cached parameters that are no
		''' longer registered, so reading a property again would return them without adding them
		''' back.
		''' </summary>
		Public Sub WhereClauseReset()

			_Codigo_tnrr_W = Nothing
			_Descr_tnrr_W = Nothing
			_AtInat_tnrr_W = Nothing
			_DataCad_tnrr_W = Nothing
			_UsrCad_tnrr_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query receives the parameters. The tear-off reaches it through its
		''' clause reference.
		''' </summary>
		Private _entity As BusinessEntity

		''' <summary>
		''' Each getter builds a fresh parameter for its column with the Equal operand and that
		''' column's ADO parameter definition. It registers the parameter under the entity's
		''' QuerySource and returns it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Codigo_tnrr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_tnrr, Parameters.Codigo_tnrr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_tnrr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_tnrr, Parameters.Descr_tnrr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_tnrr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_tnrr, Parameters.AtInat_tnrr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_tnrr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_tnrr, Parameters.DataCad_tnrr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_tnrr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_tnrr, Parameters.UsrCad_tnrr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
	End Class


	''' <summary>
	''' Kept as an override that only calls the base. The Info overload further down reuses the name
	''' with validation and a key lookup.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause, with one cached parameter per column and a tear-off that adds a new
	''' one on each read. The difference is that parameters are added with AddAggregateParameter,
	''' which takes no query source.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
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

		Private _tearOff As TearOffAggregateParameter


		Public ReadOnly Property Codigo_tnrr() As AggregateParameter
			Get
				If _Codigo_tnrr_W Is Nothing Then
					_Codigo_tnrr_W = TearOff.Codigo_tnrr
				End If
				Return _Codigo_tnrr_W
			End Get
		End Property

		Public ReadOnly Property Descr_tnrr() As AggregateParameter
			Get
				If _Descr_tnrr_W Is Nothing Then
					_Descr_tnrr_W = TearOff.Descr_tnrr
				End If
				Return _Descr_tnrr_W
			End Get
		End Property

		Public ReadOnly Property AtInat_tnrr() As AggregateParameter
			Get
				If _AtInat_tnrr_W Is Nothing Then
					_AtInat_tnrr_W = TearOff.AtInat_tnrr
				End If
				Return _AtInat_tnrr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_tnrr() As AggregateParameter
			Get
				If _DataCad_tnrr_W Is Nothing Then
					_DataCad_tnrr_W = TearOff.DataCad_tnrr
				End If
				Return _DataCad_tnrr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_tnrr() As AggregateParameter
			Get
				If _UsrCad_tnrr_W Is Nothing Then
					_UsrCad_tnrr_W = TearOff.UsrCad_tnrr
				End If
				Return _UsrCad_tnrr_W
			End Get
		End Property

		Private _Codigo_tnrr_W As AggregateParameter = Nothing
		Private _Descr_tnrr_W As AggregateParameter = Nothing
		Private _AtInat_tnrr_W As AggregateParameter = Nothing
		Private _DataCad_tnrr_W As AggregateParameter = Nothing
		Private _UsrCad_tnrr_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached fields and flushes the query's aggregate list together, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Codigo_tnrr_W = Nothing
			_Descr_tnrr_W = Nothing
			_AtInat_tnrr_W = Nothing
			_DataCad_tnrr_W = Nothing
			_UsrCad_tnrr_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity

		''' <summary>
		''' Each getter creates a new aggregate parameter for its column and adds it to the entity's
		''' query before returning it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Codigo_tnrr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_tnrr, Parameters.Codigo_tnrr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_tnrr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_tnrr, Parameters.Descr_tnrr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_tnrr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_tnrr, Parameters.AtInat_tnrr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_tnrr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_tnrr, Parameters.DataCad_tnrr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_tnrr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_tnrr, Parameters.UsrCad_tnrr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
	End Class

#End Region

#Region "Join Clause"
	''' <summary>
	''' A wrapper around one JoinParameter held by the joins list. Conditions are stored in that
	''' parameter's JoinConditions dictionary, keyed by column text, so asking again for the same
	''' key returns the existing condition rather than adding a duplicate.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Adds or clears result columns on the joined table through the shared JoinParameter.
		''' Nothing is kept in this wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The cached fields must be reset along with the dictionary. Otherwise the column
		''' properties would keep returning conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Codigo_tnrr_J = Nothing
			_Descr_tnrr_J = Nothing
			_AtInat_tnrr_J = Nothing
			_DataCad_tnrr_J = Nothing
			_UsrCad_tnrr_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnKey As String
			If FromJoinClause Is Nothing Then
				columnKey = ColumnParameter.Name.Replace("@", "")
			Else
				columnKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			If _joinparameter.JoinConditions.ContainsKey(columnKey) Then
				condition = _joinparameter.JoinConditions(columnKey)
			Else
				condition = New JoinCondition(columnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If
			Return condition
		End Function

		''' <summary>
		''' Caches the condition from the tear-off. Because the tear-off also looks it up by key,
		''' repeated reads and reads through other wrappers all reach the one dictionary entry.
		''' </summary>
		Public ReadOnly Property Codigo_tnrr() As JoinCondition
			Get
				If _Codigo_tnrr_J Is Nothing Then
					_Codigo_tnrr_J = TearOff.Codigo_tnrr
				End If
				Return _Codigo_tnrr_J
			End Get
		End Property

		Public ReadOnly Property Descr_tnrr() As JoinCondition
			Get
				If _Descr_tnrr_J Is Nothing Then
					_Descr_tnrr_J = TearOff.Descr_tnrr
				End If
				Return _Descr_tnrr_J
			End Get
		End Property

		Public ReadOnly Property AtInat_tnrr() As JoinCondition
			Get
				If _AtInat_tnrr_J Is Nothing Then
					_AtInat_tnrr_J = TearOff.AtInat_tnrr
				End If
				Return _AtInat_tnrr_J
			End Get
		End Property

		Public ReadOnly Property DataCad_tnrr() As JoinCondition
			Get
				If _DataCad_tnrr_J Is Nothing Then
					_DataCad_tnrr_J = TearOff.DataCad_tnrr
				End If
				Return _DataCad_tnrr_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_tnrr() As JoinCondition
			Get
				If _UsrCad_tnrr_J Is Nothing Then
					_UsrCad_tnrr_J = TearOff.UsrCad_tnrr
				End If
				Return _UsrCad_tnrr_J
			End Get
		End Property

		Private _Codigo_tnrr_J As JoinCondition = Nothing
		Private _Descr_tnrr_J As JoinCondition = Nothing
		Private _AtInat_tnrr_J As JoinCondition = Nothing
		Private _DataCad_tnrr_J As JoinCondition = Nothing
		Private _UsrCad_tnrr_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

		''' <summary>
		''' Keys conditions by the bare column name, the same key that AddJoinCondition builds when
		''' FromJoinClause is Nothing. That means AddJoinCondition(Nothing, Parameters.Codigo_tnrr)
		''' and Codigo_tnrr return the same condition. New conditions carry the literal table name,
		''' not QuerySource.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Codigo_tnrr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Codigo_tnrr) Then
						condition = _clause.JoinConditions(ColumnNames.Codigo_tnrr)
					Else
						condition = New JoinCondition(ColumnNames.Codigo_tnrr, Parameters.Codigo_tnrr, "", WhereParameter.Operand.Equal, False, Nothing, "TabNaturezaRendimentoReinf")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Descr_tnrr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_tnrr) Then
						condition = _clause.JoinConditions(ColumnNames.Descr_tnrr)
					Else
						condition = New JoinCondition(ColumnNames.Descr_tnrr, Parameters.Descr_tnrr, "", WhereParameter.Operand.Equal, False, Nothing, "TabNaturezaRendimentoReinf")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property AtInat_tnrr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_tnrr) Then
						condition = _clause.JoinConditions(ColumnNames.AtInat_tnrr)
					Else
						condition = New JoinCondition(ColumnNames.AtInat_tnrr, Parameters.AtInat_tnrr, "", WhereParameter.Operand.Equal, False, Nothing, "TabNaturezaRendimentoReinf")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataCad_tnrr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_tnrr) Then
						condition = _clause.JoinConditions(ColumnNames.DataCad_tnrr)
					Else
						condition = New JoinCondition(ColumnNames.DataCad_tnrr, Parameters.DataCad_tnrr, "", WhereParameter.Operand.Equal, False, Nothing, "TabNaturezaRendimentoReinf")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UsrCad_tnrr() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_tnrr) Then
						condition = _clause.JoinConditions(ColumnNames.UsrCad_tnrr)
					Else
						condition = New JoinCondition(ColumnNames.UsrCad_tnrr, Parameters.UsrCad_tnrr, "", WhereParameter.Operand.Equal, False, Nothing, "TabNaturezaRendimentoReinf")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
	End Class

	''' <summary>
	''' The indexer returns a new JoinClause for each lookup of a known alias, and Nothing for an
	''' unknown one, so callers must check for Nothing. Cached condition fields are not shared
	''' between wrappers, but the underlying JoinConditions dictionary is, so lookups still find
	''' conditions added through another wrapper.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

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
#End Region

#Region "Fields Collection"
	''' <summary>
	''' Holds one Field handle per column. Each is passed with its column name to GetField, which
	''' supplies the Field used by the typed getters and setters below.
	''' </summary>
	Private Class MyFields
		Public Property Codigo_tnrr As Field
		Public Property Descr_tnrr As Field
		Public Property AtInat_tnrr As Field
		Public Property DataCad_tnrr As Field
		Public Property UsrCad_tnrr As Field
	End Class
	Private fields As New MyFields()
#End Region


#Region "Properties"

	''' <summary>
	''' Reads and writes go to the current row of the loaded recordset, so a row must be positioned,
	''' for example by a load, AddNew or Item.
	''' </summary>
	Public Overridable Property Codigo_tnrr As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Codigo_tnrr, ColumnNames.Codigo_tnrr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Codigo_tnrr, ColumnNames.Codigo_tnrr), Value)
		End Set
	End Property

	Public Overridable Property Descr_tnrr As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_tnrr, ColumnNames.Descr_tnrr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Descr_tnrr, ColumnNames.Descr_tnrr), Value)
		End Set
	End Property

	''' <summary>
	''' Held as Byte, so it covers 0 to 255, matching the TinyInt parameter.
	''' </summary>
	Public Overridable Property AtInat_tnrr As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_tnrr, ColumnNames.AtInat_tnrr))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_tnrr, ColumnNames.AtInat_tnrr), Value)
		End Set
	End Property

	Public Overridable Property DataCad_tnrr As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_tnrr, ColumnNames.DataCad_tnrr))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_tnrr, ColumnNames.DataCad_tnrr), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_tnrr As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_tnrr, ColumnNames.UsrCad_tnrr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_tnrr, ColumnNames.UsrCad_tnrr), Value)
		End Set
	End Property


#End Region

#Region "String Properties"

#Region " .Set - Property "

	''' <summary>
	''' String form of the column, in which the empty string and NULL map onto each other. Setting
	''' "" marks the column NULL, and a NULL column reads back as "". Any other text is converted by
	''' the base and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Codigo_tnrr As String
		Get
			If IsColumnNull(ColumnNames.Codigo_tnrr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Codigo_tnrr, ColumnNames.Codigo_tnrr))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Codigo_tnrr)
			Else
				Me.Codigo_tnrr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_tnrr As String
		Get
			If IsColumnNull(ColumnNames.Descr_tnrr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_tnrr, ColumnNames.Descr_tnrr))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Descr_tnrr)
			Else
				Me.Descr_tnrr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' A non-empty value goes through SetByteAsString and then the Byte setter. For example, "1"
	''' stores 1, and reading it back gives the base's text for that byte.
	''' </summary>
	Public Overridable Property s_AtInat_tnrr As String
		Get
			If IsColumnNull(ColumnNames.AtInat_tnrr) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_tnrr, ColumnNames.AtInat_tnrr))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.AtInat_tnrr)
			Else
				Me.AtInat_tnrr = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text is converted with SetDateTimeAsString before it reaches the DateTime setter. Setting ""
	''' stores NULL instead of a date.
	''' </summary>
	Public Overridable Property s_DataCad_tnrr As String
		Get
			If IsColumnNull(ColumnNames.DataCad_tnrr) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_tnrr, ColumnNames.DataCad_tnrr))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_tnrr)
			Else
				Me.DataCad_tnrr = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_tnrr As String
		Get
			If IsColumnNull(ColumnNames.UsrCad_tnrr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_tnrr, ColumnNames.UsrCad_tnrr))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_tnrr)
			Else
				Me.UsrCad_tnrr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


#End Region

#End Region

#Region "Where Clause"
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first use and kept for the life of the entity, so cached filters persist until
	''' WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property


#End Region

#Region "Aggregate Clause"
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first use and then reused. Cached aggregates remain until AggregateClauseReset is
	''' called.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

#End Region

#Region "Joins"
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' On first access the proxy is created and passed to Query.SetJoins, so the query and the
	''' proxy share one list. Later accesses return that same proxy.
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

#Region "Generated Method LoadBy..."

	Public Function LoadAll() As Boolean
		' Loads every row and column of the table through the base loader.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function


	''' <summary>
	''' The key value goes into a parameter dictionary, and CriaDeclaracaoParametros turns it into
	''' declaration text placed ahead of the SELECT. The local where is still empty when it is
	''' appended at the SELECT step. The key condition from GetWherePrimaryKey reaches the SQL only
	''' through the final sql &amp; where.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_tnrr As [String]) As Boolean
		Dim parametros As New ListDictionary()
		Dim where As String = ""
		parametros.Add(Parameters.Codigo_tnrr, Codigo_tnrr)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & where, parametros, CommandTypeEnum.adCmdText)
	End Function


#End Region

#Region "Column Names COM"
	''' <summary>
	''' The Static local gives one wrapper per entity instance, created on the first call and
	''' returned on later calls.
	''' </summary>
	Public Function ColumnNamesCOM() As TabNaturezaRendimentoReinfColumnNames
		Static colunas As TabNaturezaRendimentoReinfColumnNames
		If colunas Is Nothing Then
			colunas = New TabNaturezaRendimentoReinfColumnNames()
		End If
		Return colunas
	End Function
#End Region

#Region "Commands"
	''' <summary>
	''' Columns come from the parameter names with "@" removed. With the five parameters the column
	''' list is "[Codigo_tnrr],...,[UsrCad_tnrr]" and the value list is "?,?,?,?,?". ToString(0,
	''' Length - 1) trims the trailing comma. The placeholders are positional, so the order in
	''' CreateParameters sets the binding order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim colunas As New StringBuilder()
		Dim valores As New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		For Each param As UAUADODB.Parameter In cmd.Parameters
			colunas.Append("[")
			colunas.Append(param.Name.Replace("@", ""))
			colunas.Append("],")
			valores.Append("?,")
		Next
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Uses the same five parameters as the insert and leaves the SET and WHERE text to the base's
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended. The declaration text built from it is prefixed to the
	''' DELETE, whose condition comes from the base's GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Codigo_tnrr)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' This order defines the column order of the INSERT text and the parameter list passed to
	''' GetSQLUpdate. Both builders depend on it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Codigo_tnrr)
		cmd.Parameters.Append(Parameters.Descr_tnrr)
		cmd.Parameters.Append(Parameters.AtInat_tnrr)
		cmd.Parameters.Append(Parameters.DataCad_tnrr)
		cmd.Parameters.Append(Parameters.UsrCad_tnrr)
	End Sub

	''' <summary>
	''' Codigo_tnrr is the only key column. The base's FindByPrimaryKey and GetWherePrimaryKey are
	''' driven by this list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Codigo_tnrr}
	End Function
#End Region

#Region "Navigation"
	''' <summary>
	''' Moves the cursor by stepping forward from the first row. Index 2 gives two MoveNext
	''' calls, landing on the third row. Zero or a negative index stays on the first row. An
	''' index of RowCount or more steps RowCount - 1 times, which goes to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' With no rows loaded, any index of zero or more takes this branch. The loop from 0 to -2
		' then runs zero times, leaving only the Rewind.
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

#Region "Validation"
	''' <summary>
	''' Runs the null checks before Insert, Alter and the Info AddNew. Any exception is passed on
	''' unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objTabNaturezaRendimentoReinfInfo As TabNaturezaRendimentoReinfInfo)
		Try
			ValidaDadosNotNull(objTabNaturezaRendimentoReinfInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Codigo_tnrr As String)
	End Sub

	''' <summary>
	''' Collects every missing field before throwing, so one exception names them all. For example,
	''' missing Descr_tnrr and UsrCad_tnrr gives "Descr_tnrr,UsrCad_tnrr,". AtInat_tnrr is not among
	''' the checks.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objTabNaturezaRendimentoReinfInfo As TabNaturezaRendimentoReinfInfo)
		Dim campos As String = ""
		Try
			If objTabNaturezaRendimentoReinfInfo.Codigo_tnrr Is Nothing Then
				campos &= "Codigo_tnrr,"
			End If
			If objTabNaturezaRendimentoReinfInfo.Descr_tnrr Is Nothing Then
				campos &= "Descr_tnrr,"
			End If
			' A time-only literal is the default DateTime value, so a date that was never assigned
			' counts as missing.
			If objTabNaturezaRendimentoReinfInfo.DataCad_tnrr = #12:00:00 AM# Then
				campos &= "DataCad_tnrr,"
			End If
			If objTabNaturezaRendimentoReinfInfo.UsrCad_tnrr Is Nothing Then
				campos &= "UsrCad_tnrr,"
			End If
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Info Methods"
	''' <summary>
	''' With rows loaded, the entity looks for the Info's key. If the cursor ends at EOF, the key
	''' was not found and a new row is added. Otherwise the found row becomes current and is
	''' overwritten. For example, loading key "A" and calling with key "A" updates that row instead
	''' of adding a second one. With no rows, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objTabNaturezaRendimentoReinfInfo As TabNaturezaRendimentoReinfInfo)
		Try
			ValidaDados(objTabNaturezaRendimentoReinfInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objTabNaturezaRendimentoReinfInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Codigo_tnrr = objTabNaturezaRendimentoReinfInfo.Codigo_tnrr
			Descr_tnrr = objTabNaturezaRendimentoReinfInfo.Descr_tnrr
			AtInat_tnrr = objTabNaturezaRendimentoReinfInfo.AtInat_tnrr
			DataCad_tnrr = objTabNaturezaRendimentoReinfInfo.DataCad_tnrr
			UsrCad_tnrr = objTabNaturezaRendimentoReinfInfo.UsrCad_tnrr
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates and then lets the base insert build its command through GetInsertCommand.
	''' </summary>
	Public Overloads Sub Insert(ByVal objTabNaturezaRendimentoReinfInfo As TabNaturezaRendimentoReinfInfo)
		Try
			ValidaDados(objTabNaturezaRendimentoReinfInfo)
			MyBase.Insert(objTabNaturezaRendimentoReinfInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates and then lets the base alter build its command through GetUpdateCommand.
	''' </summary>
	Public Overloads Sub Alter(ByVal objTabNaturezaRendimentoReinfInfo As TabNaturezaRendimentoReinfInfo)
		Try
			ValidaDados(objTabNaturezaRendimentoReinfInfo)
			MyBase.Alter(objTabNaturezaRendimentoReinfInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info carrying only the key, so the other fields keep their defaults. The non-null
	''' validation is not run on this path.
	''' </summary>
	Public Overloads Sub Delete(ByVal Codigo_tnrr As String)
		Try
			ValidaDELETE(Codigo_tnrr)
			Dim info As New TabNaturezaRendimentoReinfInfo()
			info.Codigo_tnrr = Codigo_tnrr
			Delete(info)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base and then, if rows are loaded, removes the matching row from the
	''' local recordset as well. The search is made with an Info holding only the key. The current
	''' position and filter are saved before the search and restored afterwards, so the caller's
	''' cursor is not left on the search result.
	''' </summary>
	Public Overloads Sub Delete(ByVal objTabNaturezaRendimentoReinfInfo As TabNaturezaRendimentoReinfInfo)
		Try
			ValidaDELETE(objTabNaturezaRendimentoReinfInfo.Codigo_tnrr)
			MyBase.Delete(objTabNaturezaRendimentoReinfInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				Dim infoBusca As New TabNaturezaRendimentoReinfInfo()
				infoBusca.Codigo_tnrr = objTabNaturezaRendimentoReinfInfo.Codigo_tnrr
				MyBase.FindByPrimaryKey(infoBusca)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As TabNaturezaRendimentoReinfInfo
		Dim info As New TabNaturezaRendimentoReinfInfo()
		' The fields are read only when there is a current row, that is, when the
		' recordset is at neither BOF nor EOF. Otherwise a new info with default values is
		' returned.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			info.Codigo_tnrr = Codigo_tnrr
			info.Descr_tnrr = Descr_tnrr
			info.AtInat_tnrr = AtInat_tnrr
			info.DataCad_tnrr = DataCad_tnrr
			info.UsrCad_tnrr = UsrCad_tnrr
		End If
		Return info
	End Function
#End Region

#Region "Parameters"
	''' <summary>
	''' Each read creates a new parameter object, so every command or condition gets its own
	''' parameter. VarChar sizes are 5, 500 and 8. The fixed-size types pass 0.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Codigo_tnrr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_tnrr", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_tnrr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_tnrr", System.Data.SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_tnrr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_tnrr", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_tnrr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_tnrr", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_tnrr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_tnrr", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
#End Region

#Region "Column Names"
	''' <summary>
	''' These names must equal the parameter names without "@". The INSERT column list and the join
	''' keys are built from parameter names and are compared with these constants.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		Public Const Codigo_tnrr As String = "Codigo_tnrr"
		Public Const Descr_tnrr As String = "Descr_tnrr"
		Public Const AtInat_tnrr As String = "AtInat_tnrr"
		Public Const DataCad_tnrr As String = "DataCad_tnrr"
		Public Const UsrCad_tnrr As String = "UsrCad_tnrr"
	End Class
#End Region

#Region "Generated Class to wrap Columns names"

	''' <summary>
	''' A COM-visible mirror of ColumnNames, exposed through ColumnNamesCOM, that returns the same
	''' column texts as properties.
	''' </summary>
	<ComClass()>
	Public Class TabNaturezaRendimentoReinfColumnNames

		Public Sub New()
		End Sub

		Public ReadOnly Property Codigo_tnrr() As String
			Get
				Return "Codigo_tnrr"
			End Get
		End Property

		Public ReadOnly Property Descr_tnrr() As String
			Get
				Return "Descr_tnrr"
			End Get
		End Property

		Public ReadOnly Property AtInat_tnrr() As String
			Get
				Return "AtInat_tnrr"
			End Get
		End Property

		Public ReadOnly Property DataCad_tnrr() As String
			Get
				Return "DataCad_tnrr"
			End Get
		End Property

		Public ReadOnly Property UsrCad_tnrr() As String
			Get
				Return "UsrCad_tnrr"
			End Get
		End Property

	End Class

#End Region

End Class
