' Maps the InfoUAUSMS table, whose five columns are keyed by the integer NumIAgd_Isms, onto a
' record-set entity built on SqlClientEntity. Rows are loaded with SQL text, and the current row
' is read and written through typed properties or through string properties that map null to an
' empty string. Insert, update and delete commands are built from the shared Parameters factory,
' so column names, parameter names and command text all line up. The Where, Aggregate and Joins
' builders add conditions to the base Query object that this entity owns. The InfoUAUSMSInfo
' overloads validate required values first, then copy them into the current row or pass them to
' the base persistence calls.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Imports UAUADODB

Public MustInherit Class _InfoUAUSMS
	Inherits SqlClientEntity

	''' <summary>
	''' One instance per entity. Each property passes its Field slot to GetField together with the
	''' column name, so all five column properties share this object.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' Every SQL string built in this class uses this value as the table name, so changing it
		' retargets all loads and commands.
		Me.QuerySource = "InfoUAUSMS"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing

		' Passes Nothing as the parameter list, because the statement has no placeholders and
		' returns every row of the table.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal NumIAgd_Isms As Integer) As Boolean
		Dim parameters As ListDictionary = New ListDictionary()
		Dim scripWhere As String = ""

		' The key value travels as a named parameter. CriaDeclaracaoParametros turns the list into
		' a declaration prefix that is placed before the SELECT text.
		parameters.Add(_InfoUAUSMS.Parameters.NumIAgd_Isms, NumIAgd_Isms)
		Dim querysql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' scripWhere is still empty here, so this only appends the SELECT and WHERE keyword. The
		' key predicate is added after it on the Return line.
		querysql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + scripWhere

		' The WHERE body comes from the base class and is appended only when the query runs,
		' giving declarations, then SELECT ... WHERE, then the predicate.
		scripWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(querysql + scripWhere, parameters, CommandTypeEnum.adCmdText)
	End Function


	''' <summary>
	''' Filled lazily by ColumnNamesCOM, so every caller gets the same column-name instance.
	''' </summary>
	Private ws As InfoUAUSMSColumnNames

	Public Function ColumnNamesCOM() As InfoUAUSMSColumnNames

		If ws Is Nothing Then
			ws = New InfoUAUSMSColumnNames()
		End If
		Return ws
	End Function

	Public Overridable Property NumIAgd_Isms() As Integer
		Get
			' Reads the current row's cell through the base helpers, so which row is read depends
			' on the record-set position set by loads, AddNew or Item.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumIAgd_Isms, ColumnNames.NumIAgd_Isms))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumIAgd_Isms, ColumnNames.NumIAgd_Isms), Value)
		End Set
	End Property

	Public Overridable Property Mensagem_psms() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Mensagem_psms, ColumnNames.Mensagem_psms))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Mensagem_psms, ColumnNames.Mensagem_psms), Value)
		End Set
	End Property

	Public Overridable Property DataHoraEnvio_psms() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataHoraEnvio_psms, ColumnNames.DataHoraEnvio_psms))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataHoraEnvio_psms, ColumnNames.DataHoraEnvio_psms), Value)
		End Set
	End Property

	Public Overridable Property NumCelular_psms() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumCelular_psms, ColumnNames.NumCelular_psms))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NumCelular_psms, ColumnNames.NumCelular_psms), Value)
		End Set
	End Property

	Public Overridable Property CampoCelular_psms() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CampoCelular_psms, ColumnNames.CampoCelular_psms))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CampoCelular_psms, ColumnNames.CampoCelular_psms), Value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties store and return text. A null cell reads as an empty string, and writing
	''' an empty string stores null instead of a value.
	''' </summary>
	Public Overridable Property s_NumIAgd_Isms() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumIAgd_Isms) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumIAgd_Isms, ColumnNames.NumIAgd_Isms))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumIAgd_Isms)
			Else
				' Non-empty text is converted by the base helper and then goes through the typed
				' setter, so it ends up in the same cell as the NumIAgd_Isms property.
				Me.NumIAgd_Isms = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Mensagem_psms() As String
		Get
			If Me.IsColumnNull(ColumnNames.Mensagem_psms) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Mensagem_psms, ColumnNames.Mensagem_psms))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty message is stored as null, not as an empty string, so after this write
			' ValidaDadosNotNull-style checks and IsColumnNull both see it as missing.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Mensagem_psms)
			Else
				Me.Mensagem_psms = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataHoraEnvio_psms() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataHoraEnvio_psms) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataHoraEnvio_psms, ColumnNames.DataHoraEnvio_psms))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataHoraEnvio_psms)
			Else
				' The text is converted by SetDateTimeAsString before the typed setter runs. Any
				' format that helper rejects fails here, before the row changes.
				Me.DataHoraEnvio_psms = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCelular_psms() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCelular_psms) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NumCelular_psms, ColumnNames.NumCelular_psms))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumCelular_psms)
			Else
				Me.NumCelular_psms = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CampoCelular_psms() As String
		Get
			If Me.IsColumnNull(ColumnNames.CampoCelular_psms) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CampoCelular_psms, ColumnNames.CampoCelular_psms))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CampoCelular_psms)
			Else
				Me.CampoCelular_psms = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property NumIAgd_Isms() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumIAgd_Isms", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Mensagem_psms() As UAUADODB.Parameter
			Get
				' The message column is declared as VarChar with size 160. The two phone-related
				' columns below use size 250, and the Int and DateTime parameters pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Mensagem_psms", SqlDbType.VarChar, 160)
			End Get
		End Property

		Public Shared ReadOnly Property DataHoraEnvio_psms() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataHoraEnvio_psms", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCelular_psms() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCelular_psms", SqlDbType.VarChar, 250)
			End Get
		End Property

		Public Shared ReadOnly Property CampoCelular_psms() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CampoCelular_psms", SqlDbType.VarChar, 250)
			End Get
		End Property

	End Class


	<ComClass()> _
	Public Class InfoUAUSMSColumnNames

		Public ReadOnly Property NumIAgd_Isms() As String
			Get
				Return ColumnNames.NumIAgd_Isms
			End Get
		End Property

		Public ReadOnly Property Mensagem_psms() As String
			Get
				Return ColumnNames.Mensagem_psms
			End Get
		End Property

		Public ReadOnly Property DataHoraEnvio_psms() As String
			Get
				Return ColumnNames.DataHoraEnvio_psms
			End Get
		End Property

		Public ReadOnly Property NumCelular_psms() As String
			Get
				Return ColumnNames.NumCelular_psms
			End Get
		End Property

		Public ReadOnly Property CampoCelular_psms() As String
			Get
				Return ColumnNames.CampoCelular_psms
			End Get
		End Property


	End Class


	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

		''' <summary>
		''' These names must match both the table columns and the parameter names without their "@",
		''' because GetInsertCommand derives column names from the parameters.
		''' </summary>
		Public Const NumIAgd_Isms As String = "NumIAgd_Isms"

		Public Const Mensagem_psms As String = "Mensagem_psms"
		Public Const DataHoraEnvio_psms As String = "DataHoraEnvio_psms"
		Public Const NumCelular_psms As String = "NumCelular_psms"
		Public Const CampoCelular_psms As String = "CampoCelular_psms"

	End Class

	Private Class MyFields

		Public Property NumIAgd_Isms As Field
		Public Property Mensagem_psms As Field
		Public Property DataHoraEnvio_psms As Field
		Public Property NumCelular_psms As Field
		Public Property CampoCelular_psms As Field
	End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					' Created once per WhereClause and bound to it, so the tear-off reaches the
					' entity's Query through this clause.
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property NumIAgd_Isms() As WhereParameter
			Get
				If _NumIAgd_Isms_W Is Nothing Then
					' Only the first read goes through TearOff, so only one condition per column
					' is registered this way. To get two conditions on one column, read
					' TearOff.NumIAgd_Isms twice.
					_NumIAgd_Isms_W = TearOff.NumIAgd_Isms
				End If
				Return _NumIAgd_Isms_W
			End Get
		End Property

		Public ReadOnly Property Mensagem_psms() As WhereParameter
			Get
				If _Mensagem_psms_W Is Nothing Then
					_Mensagem_psms_W = TearOff.Mensagem_psms
				End If
				Return _Mensagem_psms_W
			End Get
		End Property

		Public ReadOnly Property DataHoraEnvio_psms() As WhereParameter
			Get
				If _DataHoraEnvio_psms_W Is Nothing Then
					_DataHoraEnvio_psms_W = TearOff.DataHoraEnvio_psms
				End If
				Return _DataHoraEnvio_psms_W
			End Get
		End Property

		Public ReadOnly Property NumCelular_psms() As WhereParameter
			Get
				If _NumCelular_psms_W Is Nothing Then
					_NumCelular_psms_W = TearOff.NumCelular_psms
				End If
				Return _NumCelular_psms_W
			End Get
		End Property

		Public ReadOnly Property CampoCelular_psms() As WhereParameter
			Get
				If _CampoCelular_psms_W Is Nothing Then
					_CampoCelular_psms_W = TearOff.CampoCelular_psms
				End If
				Return _CampoCelular_psms_W
			End Get
		End Property

		Public Sub WhereClauseReset()

			' The caches are cleared together with the Query's list. Without nulling them, the
			' next property read would return a parameter that the flushed Query no longer holds.
			_NumIAgd_Isms_W = Nothing
			_Mensagem_psms_W = Nothing
			_DataHoraEnvio_psms_W = Nothing
			_NumCelular_psms_W = Nothing
			_CampoCelular_psms_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _NumIAgd_Isms_W As WhereParameter = Nothing
		Private _Mensagem_psms_W As WhereParameter = Nothing
		Private _DataHoraEnvio_psms_W As WhereParameter = Nothing
		Private _NumCelular_psms_W As WhereParameter = Nothing
		Private _CampoCelular_psms_W As WhereParameter = Nothing

		Private _entity As BusinessEntity

		Private _tearOff As TearOffWhereParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumIAgd_Isms() As WhereParameter
				Get
					' Every read creates a new Equal condition on this column and adds it to the
					' entity's Query under QuerySource, so each access adds one more condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIAgd_Isms, Parameters.NumIAgd_Isms, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mensagem_psms() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mensagem_psms, Parameters.Mensagem_psms, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataHoraEnvio_psms() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataHoraEnvio_psms, Parameters.DataHoraEnvio_psms, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCelular_psms() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCelular_psms, Parameters.NumCelular_psms, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CampoCelular_psms() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CampoCelular_psms, Parameters.CampoCelular_psms, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
	End Class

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

		Public ReadOnly Property NumIAgd_Isms() As AggregateParameter
			Get
				If _NumIAgd_Isms_W Is Nothing Then
					' Only the first read goes through TearOff, so repeated reads of
					' Aggregate.NumIAgd_Isms add one aggregate, not several.
					_NumIAgd_Isms_W = TearOff.NumIAgd_Isms
				End If
				Return _NumIAgd_Isms_W
			End Get
		End Property

		Public ReadOnly Property Mensagem_psms() As AggregateParameter
			Get
				If _Mensagem_psms_W Is Nothing Then
					_Mensagem_psms_W = TearOff.Mensagem_psms
				End If
				Return _Mensagem_psms_W
			End Get
		End Property

		Public ReadOnly Property DataHoraEnvio_psms() As AggregateParameter
			Get
				If _DataHoraEnvio_psms_W Is Nothing Then
					_DataHoraEnvio_psms_W = TearOff.DataHoraEnvio_psms
				End If
				Return _DataHoraEnvio_psms_W
			End Get
		End Property

		Public ReadOnly Property NumCelular_psms() As AggregateParameter
			Get
				If _NumCelular_psms_W Is Nothing Then
					_NumCelular_psms_W = TearOff.NumCelular_psms
				End If
				Return _NumCelular_psms_W
			End Get
		End Property

		Public ReadOnly Property CampoCelular_psms() As AggregateParameter
			Get
				If _CampoCelular_psms_W Is Nothing Then
					_CampoCelular_psms_W = TearOff.CampoCelular_psms
				End If
				Return _CampoCelular_psms_W
			End Get
		End Property

		Public Sub AggregateClauseReset()

			_NumIAgd_Isms_W = Nothing
			_Mensagem_psms_W = Nothing
			_DataHoraEnvio_psms_W = Nothing
			_NumCelular_psms_W = Nothing
			_CampoCelular_psms_W = Nothing
			' The cache and the Query's aggregate list are cleared together, so later reads build
			' and register new aggregate parameters.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _NumIAgd_Isms_W As AggregateParameter = Nothing
		Private _Mensagem_psms_W As AggregateParameter = Nothing
		Private _DataHoraEnvio_psms_W As AggregateParameter = Nothing
		Private _NumCelular_psms_W As AggregateParameter = Nothing
		Private _CampoCelular_psms_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity

		Private _tearOff As TearOffAggregateParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumIAgd_Isms() As AggregateParameter
				Get
					' Unlike the where tear-off, no operand is passed, and registration uses
					' AddAggregateParameter without the QuerySource argument.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIAgd_Isms, Parameters.NumIAgd_Isms)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mensagem_psms() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mensagem_psms, Parameters.Mensagem_psms)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataHoraEnvio_psms() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataHoraEnvio_psms, Parameters.DataHoraEnvio_psms)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCelular_psms() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCelular_psms, Parameters.NumCelular_psms)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CampoCelular_psms() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CampoCelular_psms, Parameters.CampoCelular_psms)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
	End Class

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits UAU.DAL.DynamicQuery.ListJoinsParameter

		Public ReadOnly Default Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Returns Nothing for an unknown alias. A known alias gets a new JoinClause
				' wrapper on each lookup, so per-column caches are not shared between two indexer
				' reads.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off holds the JoinParameter itself, not this wrapper, so conditions
					' it adds go straight into the shared JoinConditions dictionary.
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

		Protected Sub ClearJoinConditions()
			' The dictionary and the five cached conditions are cleared together, so the column
			' properties create new conditions on their next read.
			_joinparameter.JoinConditions.Clear()
			_NumIAgd_Isms_J = Nothing
			_Mensagem_psms_J = Nothing
			_DataHoraEnvio_psms_J = Nothing
			_NumCelular_psms_J = Nothing
			_CampoCelular_psms_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As _InfoUAUSMS.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As UAU.DAL.JoinCondition
			Dim join As UAU.DAL.JoinCondition
			Dim key As String
			If FromJoinClause Is Nothing Then
				' With no source clause the key is the bare column name. For example, parameter
				' "@NumIAgd_Isms" gives key "NumIAgd_Isms", the same key the column properties of
				' TearOffJoinParameter use.
				key = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the key is qualified by that clause's alias. For alias A
				' and parameter "@Mensagem_psms", the key is "[A].[Mensagem_psms]".
				key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(key) Then
				' A condition already stored under this key is returned unchanged, so the Operand
				' argument only takes effect the first time the key is added.
				join = _joinparameter.JoinConditions(key)
			Else
				join = New UAU.DAL.JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(join)
			End If

			Return join
		End Function

		Public ReadOnly Property NumIAgd_Isms() As UAU.DAL.JoinCondition
			Get
				If _NumIAgd_Isms_J Is Nothing Then
					' The first read fetches or creates the condition through TearOff and caches
					' it on this wrapper. A new wrapper from the JoinsProxy indexer finds the same
					' condition through the dictionary key.
					_NumIAgd_Isms_J = TearOff.NumIAgd_Isms
				End If
				Return _NumIAgd_Isms_J
			End Get
		End Property

		Public ReadOnly Property Mensagem_psms() As UAU.DAL.JoinCondition
			Get
				If _Mensagem_psms_J Is Nothing Then
					_Mensagem_psms_J = TearOff.Mensagem_psms
				End If
				Return _Mensagem_psms_J
			End Get
		End Property

		Public ReadOnly Property DataHoraEnvio_psms() As UAU.DAL.JoinCondition
			Get
				If _DataHoraEnvio_psms_J Is Nothing Then
					_DataHoraEnvio_psms_J = TearOff.DataHoraEnvio_psms
				End If
				Return _DataHoraEnvio_psms_J
			End Get
		End Property

		Public ReadOnly Property NumCelular_psms() As UAU.DAL.JoinCondition
			Get
				If _NumCelular_psms_J Is Nothing Then
					_NumCelular_psms_J = TearOff.NumCelular_psms
				End If
				Return _NumCelular_psms_J
			End Get
		End Property

		Public ReadOnly Property CampoCelular_psms() As UAU.DAL.JoinCondition
			Get
				If _CampoCelular_psms_J Is Nothing Then
					_CampoCelular_psms_J = TearOff.CampoCelular_psms
				End If
				Return _CampoCelular_psms_J
			End Get
		End Property

		Private _NumIAgd_Isms_J As UAU.DAL.JoinCondition = Nothing
		Private _Mensagem_psms_J As UAU.DAL.JoinCondition = Nothing
		Private _DataHoraEnvio_psms_J As UAU.DAL.JoinCondition = Nothing
		Private _NumCelular_psms_J As UAU.DAL.JoinCondition = Nothing
		Private _CampoCelular_psms_J As UAU.DAL.JoinCondition = Nothing

		Private _joinparameter As UAU.DAL.JoinParameter

		Private _tearOff As TearOffJoinParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumIAgd_Isms() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition
					' The lookup by plain column name means repeated reads, even through different
					' wrappers, return one condition per column instead of adding duplicates.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumIAgd_Isms) Then
						where = _clause.JoinConditions(ColumnNames.NumIAgd_Isms)
					Else
						' Newly created conditions default to Equal and pass "InfoUAUSMS" as the
						' last constructor argument. The AddJoinCondition overload of the outer
						' class passes Nothing there instead.
						where = New UAU.DAL.JoinCondition(ColumnNames.NumIAgd_Isms, Parameters.NumIAgd_Isms, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUSMS")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Mensagem_psms() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Mensagem_psms) Then
						where = _clause.JoinConditions(ColumnNames.Mensagem_psms)
					Else
						where = New UAU.DAL.JoinCondition(ColumnNames.Mensagem_psms, Parameters.Mensagem_psms, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUSMS")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataHoraEnvio_psms() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataHoraEnvio_psms) Then
						where = _clause.JoinConditions(ColumnNames.DataHoraEnvio_psms)
					Else
						where = New UAU.DAL.JoinCondition(ColumnNames.DataHoraEnvio_psms, Parameters.DataHoraEnvio_psms, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUSMS")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCelular_psms() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCelular_psms) Then
						where = _clause.JoinConditions(ColumnNames.NumCelular_psms)
					Else
						where = New UAU.DAL.JoinCondition(ColumnNames.NumCelular_psms, Parameters.NumCelular_psms, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUSMS")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CampoCelular_psms() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CampoCelular_psms) Then
						where = _clause.JoinConditions(ColumnNames.CampoCelular_psms)
					Else
						where = New UAU.DAL.JoinCondition(ColumnNames.CampoCelular_psms, Parameters.CampoCelular_psms, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUSMS")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause As UAU.DAL.JoinParameter
		End Class

	End Class
	Public ReadOnly Property Where As WhereClause
		Get
			' Created on first use and kept for the entity's lifetime, so conditions added through
			' it stay in the Query until WhereClauseReset flushes them.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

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
	Private _joins As JoinsProxy = Nothing

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				' The proxy is created once and handed to Query.SetJoins on that first access, so
				' later accesses reuse the registered list instead of replacing it.
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#End Region

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As Command = New Command()
		Dim StrCampos As New Text.StringBuilder
		Dim StrValues As New Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters appends all five parameters in a fixed order. The positional "?"
		' placeholders below depend on that order matching the column list.
		CreateParameters(cmd)

		For Each objParam As Parameter In cmd.Parameters
			StrCampos.Append("[")
			' Each column name is the parameter name without "@". The five parameters give
			' "[NumIAgd_Isms],[Mensagem_psms],[DataHoraEnvio_psms],[NumCelular_psms],[CampoCelular_psms],"
			' and "?,?,?,?,?,".
			StrCampos.Append(objParam.Name.Replace("@", ""))
			StrCampos.Append("],")
			StrValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from both lists. CreateParameters
		' always appends five parameters, so neither builder is empty at this point.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, StrCampos.ToString(0, StrCampos.Length - 1), StrValues.ToString(0, StrValues.Length - 1))

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The update text comes from the base GetSQLUpdate, built from the same five parameters
		' that the insert uses.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim WhereSQL As New Text.StringBuilder
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the key parameter is appended. The declaration prefix is built from this command's
		' parameters, and the base GetWherePrimaryKey text supplies the predicate.
		cmd.Parameters.Append(Parameters.NumIAgd_Isms)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function


	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' This order defines the order of columns and placeholders in the insert, so adding a
		' column means adding it here and in Parameters and ColumnNames.
		cmd.Parameters.Append(Parameters.NumIAgd_Isms)
		cmd.Parameters.Append(Parameters.Mensagem_psms)
		cmd.Parameters.Append(Parameters.DataHoraEnvio_psms)
		cmd.Parameters.Append(Parameters.NumCelular_psms)
		cmd.Parameters.Append(Parameters.CampoCelular_psms)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()

		' An array with one element, holding the single key column NumIAgd_Isms.
		Dim stringTemp(0) As String
		stringTemp(0) = ColumnNames.NumIAgd_Isms
		Return stringTemp

	End Function

	''' <summary>
	''' Positions the recordset on a zero-based row. Index 0 or below leaves it on the first
	''' row. Index at or past RowCount moves to the last row. With RowCount 3, Index 2 gives
	''' Rewind and two MoveNext calls, landing on the third row. Index 5 gives Rewind and two
	''' MoveNext calls, ending on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' RowCount is read from the base class. With RowCount 0 every Index takes the last-row
		' path: Rewind runs and the loop to -2 makes no moves.
		If Not (Index >= MyBase.RowCount) Then
			If Index <= 0 Then
				Rewind()
				Return
			Else
				Rewind()
				For i As Integer = 0 To Index - 1
					MoveNext()
				Next
				Return
			End If
		End If

		Rewind()
		' The loop makes RowCount - 1 moves from the first row, so it ends on the last row. With
		' RowCount 4 that is three MoveNext calls.
		For i As Integer = 0 To RowCount - 2
			MoveNext()
		Next
	End Sub


''' <summary>
'Responsável por validar os dados para inserção de um novo registro.
''' </summary>
''' <remarks>
'Geração automática pelo FrameWork
''' </remarks>
Private Sub ValidaDados(ByVal objInfoUAUSMSInfo As InfoUAUSMSInfo)

	Try
	' Required-value checks run before any caller touches the record set or the database. A bare
	' Throw rethrows with the original stack trace.
	ValidaDadosNotNull(objInfoUAUSMSInfo)

	 Catch excp As System.Exception

		 Throw
	 End Try
End Sub


''' <summary>
'Responsável por validar os dados para exclusão de um registro.
''' </summary>
''' <remarks>
'Geração automática pelo FrameWork
''' </remarks>
	Private Sub ValidaDELETE(ByVal NumIAgd_Isms As Integer)

	End Sub
''' <summary>
'Responsável por validar os campos obrigatórios
''' </summary>
''' <remarks>
'Geração automática pelo FrameWork
''' </remarks>
Private Sub ValidaDadosNotNull(ByVal objInfoUAUSMSInfo As InfoUAUSMSInfo)

	Dim ColunasNulas As String = ""

	Try
		' A message counts as missing only when it is Nothing. An empty string passes this check,
		' although s_Mensagem_psms would store it as null.
		If objInfoUAUSMSInfo.Mensagem_psms Is Nothing Then
			ColunasNulas = ColunasNulas & "Mensagem_psms" & ","
		End If

		' The send date counts as missing when it equals the DateTime that CDate produces from
		' this midnight time string.
		If objInfoUAUSMSInfo.DataHoraEnvio_psms = CDate("#12:00:00 AM#") Then
			ColunasNulas = ColunasNulas & "DataHoraEnvio_psms" & ","
		End If

		If ColunasNulas <> "" Then
			' All missing names are reported in one exception, each followed by a comma. If both
			' are missing, the list is "Mensagem_psms,DataHoraEnvio_psms,".
			Throw New ExceptionValoresInvalidos("", ColunasNulas)
		End If
	 Catch excp As System.Exception

		 Throw
	 End Try
End Sub

	Public Overloads Sub AddNew(ByVal objInfoUAUSMSInfo As InfoUAUSMSInfo)

		 Try
		' Validation comes first, so an invalid Info throws before any row is added or positioned.
		ValidaDados(objInfoUAUSMSInfo)

		' When rows are loaded, the key is looked up first. A match is overwritten in place, and a
		' new row is added only when the search ends at EOF.
		If (MyBase.RowCount <> 0) Then
			MyBase.FindByPrimaryKey(objInfoUAUSMSInfo)
			If (Me.DefaultView.EOF) Then
				MyBase.AddNew()
			End If
		Else
			' With an empty record set nothing is searched, and a row is always added.
			MyBase.AddNew()
		End If

		Me.NumIAgd_Isms = objInfoUAUSMSInfo.NumIAgd_Isms
		Me.Mensagem_psms = objInfoUAUSMSInfo.Mensagem_psms
		Me.DataHoraEnvio_psms = objInfoUAUSMSInfo.DataHoraEnvio_psms
		' The two phone-related columns are optional. A null in the source Info becomes a null
		' cell here instead of copying a default value.
		If objInfoUAUSMSInfo.IsColumnNull(objInfoUAUSMSInfo.ColumnNames().NumCelular_psms) Then
			MyBase.SetColumnNull(objInfoUAUSMSInfo.ColumnNames().NumCelular_psms)
		Else
			Me.NumCelular_psms = objInfoUAUSMSInfo.NumCelular_psms
		End If
		If objInfoUAUSMSInfo.IsColumnNull(objInfoUAUSMSInfo.ColumnNames().CampoCelular_psms) Then
			MyBase.SetColumnNull(objInfoUAUSMSInfo.ColumnNames().CampoCelular_psms)
		Else
			Me.CampoCelular_psms = objInfoUAUSMSInfo.CampoCelular_psms
		End If

	 Catch excp As System.Exception

		 Throw
	 End Try

	End Sub

	Public Sub Insert(ByVal objInfoUAUSMSInfo As InfoUAUSMSInfo)

		 Try
		' Insert and Alter run the same required-value check as AddNew before handing the Info to
		' the base class.
		ValidaDados(objInfoUAUSMSInfo)

		MyBase.Insert(objInfoUAUSMSInfo)

	 Catch excp As System.Exception

		 Throw
	 End Try

	End Sub

	Public Sub Alter(ByVal objInfoUAUSMSInfo As InfoUAUSMSInfo)

		 Try
		ValidaDados(objInfoUAUSMSInfo)
		MyBase.Alter(objInfoUAUSMSInfo)
	 Catch excp As System.Exception

		 Throw
	 End Try

	End Sub

	Public Sub Delete(ByVal NumIAgd_Isms As Integer)

		 Try
		' The check method has an empty body, so every key value passes through to the Info-based
		' Delete.
		ValidaDELETE(NumIAgd_Isms)
		' Only the key is set on the Info object, since the Info-based Delete uses nothing else
		' from it.
		Dim objInfoUAUSMSInfo As InfoUAUSMSInfo = New InfoUAUSMSInfo()

		objInfoUAUSMSInfo.NumIAgd_Isms = NumIAgd_Isms

		Delete(objInfoUAUSMSInfo)

	 Catch excp As System.Exception

		 Throw
	 End Try
	End Sub


	Public Sub Delete(ByVal objInfoUAUSMSInfo As InfoUAUSMSInfo)

		Dim objInfoUAUSMS As InfoUAUSMS = New InfoUAUSMS()
		 Try
		ValidaDELETE(objInfoUAUSMSInfo.NumIAgd_Isms)
		' The base Delete runs first. The code below then removes the matching row from the loaded
		' record set, if one is there.
		MyBase.Delete(objInfoUAUSMSInfo)

		If (MyBase.RowCount <> 0) Then
			' The current position and filter are saved before FindByPrimaryKey moves the cursor,
			' and they are restored afterward so the caller's view is unchanged.
			MyBase.ArmazenarPosicaoEFiltro()
			' A fresh Info holding only the key is used for the lookup, so the search matches on
			' NumIAgd_Isms alone.
			Dim objInfoUAUSMSInfo_PK As InfoUAUSMSInfo = New InfoUAUSMSInfo()
			objInfoUAUSMSInfo_PK.NumIAgd_Isms = objInfoUAUSMSInfo.NumIAgd_Isms
			MyBase.FindByPrimaryKey(objInfoUAUSMSInfo_PK)
			If (Not Me.DefaultView.EOF) Then
				' The row is deleted in the view and the change is accepted for that row only, so
				' the removal is not sent again as a pending change.
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If
			MyBase.RestaurarPosicaoFiltro()
		End If
	 Catch excp As System.Exception

		 Throw
	 End Try

	End Sub

	Public Function GetInfoData() As InfoUAUSMSInfo
		Dim infoUAUSMSInfo As InfoUAUSMSInfo = New InfoUAUSMSInfo()
		' A value is copied only when the cursor is on a row. At EOF or BOF, for example right
		' after loading zero rows, a new empty Info is returned.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
		infoUAUSMSInfo.NumIAgd_Isms = Me.NumIAgd_Isms
		infoUAUSMSInfo.Mensagem_psms = Me.Mensagem_psms
		infoUAUSMSInfo.DataHoraEnvio_psms = Me.DataHoraEnvio_psms
		' Null phone-related cells are skipped, so those Info fields keep whatever the new Info
		' starts with instead of taking a converted null.
		If (Not MyBase.IsColumnNull(ColumnNames.NumCelular_psms)) Then
		infoUAUSMSInfo.NumCelular_psms = Me.NumCelular_psms
		End If
		If (Not MyBase.IsColumnNull(ColumnNames.CampoCelular_psms)) Then
		infoUAUSMSInfo.CampoCelular_psms = Me.CampoCelular_psms
		End If
		End If
		Return infoUAUSMSInfo
	End Function


End Class
