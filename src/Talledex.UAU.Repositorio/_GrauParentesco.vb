' Maps the GrauParentesco table, keyed by the single tinyint column Num_Gpar, onto a
' recordset-backed entity with typed and string accessors for its four columns. Loads go through
' LoadFromSql with text SQL, while inserts, updates and deletes are ADO commands built from the
' Parameters factory. The order in CreateParameters fixes both the insert column list and its
' positional ? markers. Where, Aggregate and Joins each lazily create one helper per entity, and
' those helpers push conditions into the shared Query object, so their reset methods clear both
' the cached helpers and the Query. The Info-based methods validate a GrauParentescoInfo before
' handing it to the base class, and on delete they also remove the matching row from the loaded
' recordset.
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Collections.Specialized


Public MustInherit Class _GrauParentesco
	Inherits SqlClientEntity

	''' <summary>
	''' Per-instance set of field slots, one per column, that every typed property passes to the
	''' base GetField together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields

	Public Sub New()
		' QuerySource is used as the table name in every SQL statement built here, and as the
		' source name for where parameters.
		Me.QuerySource = "GrauParentesco"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' Loads every row with no parameters and no filter, replacing whatever the recordset held
		' before.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Builds a parameter declaration from the single key value, then a SELECT on the bracketed
	''' table name. The primary-key predicate from GetWherePrimaryKey is appended only in the
	''' LoadFromSql call, because sWhere is still empty when it is first concatenated. It returns
	''' whatever LoadFromSql reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_Gpar As Byte) As Boolean
		Dim params As ListDictionary = New ListDictionary
		Dim sWhere As String = ""
		params.Add(_GrauParentesco.Parameters.Num_Gpar, Num_Gpar)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
		sWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & sWhere, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause
		''' <summary>
		''' The entity reference is used only to reach its Query object and QuerySource when
		''' conditions are added.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per clause and cached. Each property read on the tear-off adds a fresh
		''' WhereParameter to the query, so reading it twice for one column gives two separate
		''' conditions, for example a lower and an upper bound.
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
		''' The first read adds one Num_Gpar condition to the query through the tear-off and caches
		''' it. Later reads return the same object, so setting its value again changes that
		''' condition rather than adding another.
		''' </summary>
		Public ReadOnly Property Num_Gpar() As WhereParameter
			Get
				If _Num_Gpar_W Is Nothing Then
					_Num_Gpar_W = TearOff.Num_Gpar
				End If
				Return _Num_Gpar_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Gpar() As WhereParameter
			Get
				If _Descricao_Gpar_W Is Nothing Then
					_Descricao_Gpar_W = TearOff.Descricao_Gpar
				End If
				Return _Descricao_Gpar_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Gpar() As WhereParameter
			Get
				If _UsrAlt_Gpar_W Is Nothing Then
					_UsrAlt_Gpar_W = TearOff.UsrAlt_Gpar
				End If
				Return _UsrAlt_Gpar_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Gpar() As WhereParameter
			Get
				If _DataAlt_Gpar_W Is Nothing Then
					_DataAlt_Gpar_W = TearOff.DataAlt_Gpar
				End If
				Return _DataAlt_Gpar_W
			End Get
		End Property

		Private _Num_Gpar_W As WhereParameter = Nothing
		Private _Descricao_Gpar_W As WhereParameter = Nothing
		Private _UsrAlt_Gpar_W As WhereParameter = Nothing
		Private _DataAlt_Gpar_W As WhereParameter = Nothing

		''' <summary>
		''' Nulls the four cached parameters and flushes them from the query in the same call. If
		''' only the query were flushed, the cached properties would keep handing out parameters
		''' that no longer take part in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_Gpar_W = Nothing
			_Descricao_Gpar_W = Nothing
			_UsrAlt_Gpar_W = Nothing
			_DataAlt_Gpar_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_Gpar() As WhereParameter
				Get
					' Every condition starts with the Equal operand and the named SQL parameter
					' from Parameters. The column name and the entity's QuerySource identify where
					' it applies.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Gpar, Parameters.Num_Gpar, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Gpar() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Gpar, Parameters.Descricao_Gpar, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Gpar() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Gpar, Parameters.UsrAlt_Gpar, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Gpar() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Gpar, Parameters.DataAlt_Gpar, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
#End Region

	End Class
#End Region

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Works like WhereClause.TearOff: each read of a tear-off property registers a new
		''' AggregateParameter, while the clause's own properties register one per column and cache
		''' it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Num_Gpar() As AggregateParameter
			Get
				If _Num_Gpar_W Is Nothing Then
					_Num_Gpar_W = TearOff.Num_Gpar
				End If
				Return _Num_Gpar_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Gpar() As AggregateParameter
			Get
				If _Descricao_Gpar_W Is Nothing Then
					_Descricao_Gpar_W = TearOff.Descricao_Gpar
				End If
				Return _Descricao_Gpar_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Gpar() As AggregateParameter
			Get
				If _UsrAlt_Gpar_W Is Nothing Then
					_UsrAlt_Gpar_W = TearOff.UsrAlt_Gpar
				End If
				Return _UsrAlt_Gpar_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Gpar() As AggregateParameter
			Get
				If _DataAlt_Gpar_W Is Nothing Then
					_DataAlt_Gpar_W = TearOff.DataAlt_Gpar
				End If
				Return _DataAlt_Gpar_W
			End Get
		End Property

		Private _Num_Gpar_W As AggregateParameter = Nothing
		Private _Descricao_Gpar_W As AggregateParameter = Nothing
		Private _UsrAlt_Gpar_W As AggregateParameter = Nothing
		Private _DataAlt_Gpar_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the query together, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_Gpar_W = Nothing
			_Descricao_Gpar_W = Nothing
			_UsrAlt_Gpar_W = Nothing
			_DataAlt_Gpar_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_Gpar() As AggregateParameter
				Get
					' Unlike a where condition, an aggregate parameter is added to the query
					' without the QuerySource name.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Gpar, Parameters.Num_Gpar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Gpar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Gpar, Parameters.Descricao_Gpar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Gpar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Gpar, Parameters.UsrAlt_Gpar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Gpar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Gpar, Parameters.DataAlt_Gpar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

	End Class
#End Region

#Region "Properties"
	''' <summary>
	''' Typed accessor for the key column. Reads and writes go through the base helpers using this
	''' entity's field slot and the column name.
	''' </summary>
	Public Overridable Property Num_Gpar As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Num_Gpar, ColumnNames.Num_Gpar))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Num_Gpar, ColumnNames.Num_Gpar), Value)
		End Set
	End Property

	Public Overridable Property Descricao_Gpar As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_Gpar, ColumnNames.Descricao_Gpar))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descricao_Gpar, ColumnNames.Descricao_Gpar), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_Gpar As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Gpar, ColumnNames.UsrAlt_Gpar))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_Gpar, ColumnNames.UsrAlt_Gpar), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_Gpar As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Gpar, ColumnNames.DataAlt_Gpar))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Gpar, ColumnNames.DataAlt_Gpar), Value)
		End Set
	End Property


	''' <summary>
	''' String view of Num_Gpar in which a database null and an empty string are treated as the same
	''' thing. The getter returns String.Empty for a null column. The setter turns "" into a null
	''' column, and passes any other text through SetByteAsString before assigning it to the typed
	''' property.
	''' </summary>
	Public Overridable Property s_Num_Gpar() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_Gpar) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Num_Gpar, ColumnNames.Num_Gpar))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_Gpar)
			Else
				Num_Gpar = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same null-to-empty mapping as s_Num_Gpar. A description can therefore never be stored as an
	''' empty string through this property, because "" always becomes a null.
	''' </summary>
	Public Overridable Property s_Descricao_Gpar() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descricao_Gpar) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_Gpar, ColumnNames.Descricao_Gpar))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Descricao_Gpar)
			Else
				Descricao_Gpar = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrAlt_Gpar() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAlt_Gpar) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Gpar, ColumnNames.UsrAlt_Gpar))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrAlt_Gpar)
			Else
				UsrAlt_Gpar = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same null-to-empty mapping. Non-empty text is converted with SetDateTimeAsString before it
	''' is assigned to DataAlt_Gpar.
	''' </summary>
	Public Overridable Property s_DataAlt_Gpar() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAlt_Gpar) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Gpar, ColumnNames.DataAlt_Gpar))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAlt_Gpar)
			Else
				DataAlt_Gpar = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"

	''' <summary>
	''' Created on the first read of Where and kept for the life of the entity, so all callers share
	''' one set of cached conditions.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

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

	''' <summary>
	''' Created on the first read of Aggregate and kept for the life of the entity, like the where
	''' clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

#End Region

#Region "Insert"
	''' <summary>
	''' Appends all four parameters, then builds the column list and the ? markers in the same loop,
	''' so both stay in parameter order. With the four columns this produces INSERT INTO
	''' [GrauParentesco] ([Num_Gpar],[Descricao_Gpar],[UsrAlt_Gpar],[DataAlt_Gpar]) VALUES
	''' (?,?,?,?). ToString(0, Length - 1) drops each list's trailing comma.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim NameSql As StringBuilder = New StringBuilder
		Dim ValueSql As StringBuilder = New StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		For Each parameter As UAUADODB.Parameter In cmd.Parameters
			' The leading @ is stripped so the parameter name doubles as the column name. For
			' example, @UsrAlt_Gpar becomes [UsrAlt_Gpar].
			NameSql.Append("[" & parameter.Name.Replace("@", ""))
			NameSql.Append("],")
			ValueSql.Append("?,")
		Next
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, NameSql.ToString(0, NameSql.Length - 1), ValueSql.ToString(0, ValueSql.Length - 1))
		Return cmd
	End Function
#End Region
#Region "Update"
	''' <summary>
	''' Passes all four parameters, key included, to the base GetSQLUpdate, which builds the
	''' statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function
#End Region
#Region "Delete"
	''' <summary>
	''' Only the key parameter is appended. The declaration text built from it comes before the
	''' DELETE, and the base class's primary-key predicate follows the WHERE.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim whereSql As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_Gpar)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function
#End Region
#Region "Create Parameters"
	''' <summary>
	''' The append order here determines the positional binding of the insert's ? markers.
	''' Reordering these lines changes the column list as well, so the two stay matched.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Num_Gpar)
		cmd.Parameters.Append(Parameters.Descricao_Gpar)
		cmd.Parameters.Append(Parameters.UsrAlt_Gpar)
		cmd.Parameters.Append(Parameters.DataAlt_Gpar)
	End Sub
#End Region

	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_Gpar"}
	End Function

#Region "Parameters"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		''' <summary>
		''' Each read asks CriaADODBAParameter for the parameter again rather than returning a
		''' stored one. The two varchar columns are given sizes 50 and 8, and the fixed-size types
		''' are given 0.
		''' </summary>
		Public Shared ReadOnly Property Num_Gpar As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_Gpar", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_Gpar As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Gpar", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_Gpar As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Gpar", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_Gpar As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Gpar", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames

		Public Const Num_Gpar As String = "Num_Gpar"
		Public Const Descricao_Gpar As String = "Descricao_Gpar"
		Public Const UsrAlt_Gpar As String = "UsrAlt_Gpar"
		Public Const DataAlt_Gpar As String = "DataAlt_Gpar"
	End Class
#End Region

	''' <summary>
	''' Returns the same four names as ColumnNames, but as instance properties on a ComClass type.
	''' </summary>
	<ComClass()>
	Public Class GrauParentescoColumnNames
		Public ReadOnly Property Num_Gpar As String
			Get
				Return "Num_Gpar"
			End Get
		End Property

		Public ReadOnly Property Descricao_Gpar As String
			Get
				Return "Descricao_Gpar"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Gpar As String
			Get
				Return "UsrAlt_Gpar"
			End Get
		End Property

		Public ReadOnly Property DataAlt_Gpar As String
			Get
				Return "DataAlt_Gpar"
			End Get
		End Property
	End Class

	''' <summary>
	''' Because com is a Static local in an instance method, each entity creates its own
	''' GrauParentescoColumnNames on the first call and returns that same object afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As GrauParentescoColumnNames
		Static com As GrauParentescoColumnNames
		If com Is Nothing Then
			com = New GrauParentescoColumnNames
		End If
		Return com
	End Function

#Region "MyFields"
	Private Class MyFields
		Private _Num_Gpar As UAUADODB.Field
		Private _Descricao_Gpar As UAUADODB.Field
		Private _UsrAlt_Gpar As UAUADODB.Field
		Private _DataAlt_Gpar As UAUADODB.Field

		Public Property Num_Gpar As UAUADODB.Field
			Get
				Return _Num_Gpar
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_Gpar = Value
			End Set
		End Property

		Public Property Descricao_Gpar As UAUADODB.Field
			Get
				Return _Descricao_Gpar
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Descricao_Gpar = Value
			End Set
		End Property

		Public Property UsrAlt_Gpar As UAUADODB.Field
			Get
				Return _UsrAlt_Gpar
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrAlt_Gpar = Value
			End Set
		End Property

		Public Property DataAlt_Gpar As UAUADODB.Field
			Get
				Return _DataAlt_Gpar
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAlt_Gpar = Value
			End Set
		End Property
	End Class
#End Region


#Region "Join Functionality"

	''' <summary>
	''' On the first read, the proxy is created and registered with the query through SetJoins. This
	''' happens only once per entity, so later joins are added to the proxy that the query already
	''' holds.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

#Region "JoinClause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are recorded on the underlying JoinParameter, so they survive even though
		''' JoinsProxy hands out a new JoinClause on every lookup.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub



		''' <summary>
		''' Clears the join-condition dictionary and the four cached conditions together, so no
		''' cached property keeps returning a condition that has been removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_Gpar_J = Nothing
			Me._Descricao_Gpar_J = Nothing
			Me._UsrAlt_Gpar_J = Nothing
			Me._DataAlt_Gpar_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim strColName As String
			Dim joinc As JoinCondition
			If FromJoinClause Is Nothing Then
				strColName = ColumnParameter.Name.Replace("@", "")
			Else
				strColName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(strColName) Then
				joinc = Me._joinparameter.JoinConditions(strColName)
			Else
				joinc = New JoinCondition(strColName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joinc)
			End If
			Return joinc
		End Function

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Cached per JoinClause instance. Because JoinsProxy.Item builds a new JoinClause on each
		''' lookup, this cache only helps within one retrieved clause, while the underlying
		''' dictionary still prevents duplicate conditions.
		''' </summary>
		Public ReadOnly Property Num_Gpar() As JoinCondition
			Get
				If _Num_Gpar_J Is Nothing Then
					_Num_Gpar_J = Me.TearOff.Num_Gpar
				End If
				Return _Num_Gpar_J
			End Get
		End Property
		Private _Num_Gpar_J As JoinCondition = Nothing

		Public ReadOnly Property Descricao_Gpar() As JoinCondition
			Get
				If _Descricao_Gpar_J Is Nothing Then
					_Descricao_Gpar_J = Me.TearOff.Descricao_Gpar
				End If
				Return _Descricao_Gpar_J
			End Get
		End Property
		Private _Descricao_Gpar_J As JoinCondition = Nothing

		Public ReadOnly Property UsrAlt_Gpar() As JoinCondition
			Get
				If _UsrAlt_Gpar_J Is Nothing Then
					_UsrAlt_Gpar_J = Me.TearOff.UsrAlt_Gpar
				End If
				Return _UsrAlt_Gpar_J
			End Get
		End Property
		Private _UsrAlt_Gpar_J As JoinCondition = Nothing

		Public ReadOnly Property DataAlt_Gpar() As JoinCondition
			Get
				If _DataAlt_Gpar_J Is Nothing Then
					_DataAlt_Gpar_J = Me.TearOff.DataAlt_Gpar
				End If
				Return _DataAlt_Gpar_J
			End Get
		End Property
		Private _DataAlt_Gpar_J As JoinCondition = Nothing

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub



			''' <summary>
			''' Looks up or creates the condition under the bare key Num_Gpar with the Equal
			''' operand, tagging it with the GrauParentesco table name. A repeated read therefore
			''' never adds a second condition for the column.
			''' </summary>
			Public ReadOnly Property Num_Gpar() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Num_Gpar") Then
						where = Me._clause.JoinConditions("Num_Gpar")
					Else
						where = New JoinCondition("Num_Gpar", _GrauParentesco.Parameters.Num_Gpar, "", WhereParameter.Operand.Equal, False, Nothing, "GrauParentesco")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Gpar() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Descricao_Gpar") Then
						where = Me._clause.JoinConditions("Descricao_Gpar")
					Else
						where = New JoinCondition("Descricao_Gpar", _GrauParentesco.Parameters.Descricao_Gpar, "", WhereParameter.Operand.Equal, False, Nothing, "GrauParentesco")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Gpar() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrAlt_Gpar") Then
						where = Me._clause.JoinConditions("UsrAlt_Gpar")
					Else
						where = New JoinCondition("UsrAlt_Gpar", _GrauParentesco.Parameters.UsrAlt_Gpar, "", WhereParameter.Operand.Equal, False, Nothing, "GrauParentesco")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Gpar() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataAlt_Gpar") Then
						where = Me._clause.JoinConditions("DataAlt_Gpar")
					Else
						where = New JoinCondition("DataAlt_Gpar", _GrauParentesco.Parameters.DataAlt_Gpar, "", WhereParameter.Operand.Equal, False, Nothing, "GrauParentesco")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause As JoinParameter
		End Class

	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias. For a known alias, each call wraps the stored
		''' JoinParameter in a new JoinClause.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
#End Region

#Region "Interfaces da Classe"

	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and stepping forward, and clamps
	''' out-of-range indexes. With RowCount 5 and Index 7, it makes 4 MoveNext calls and lands on
	''' the last row. An Index of 0 or below stays on the first row. With RowCount 0, the loop body
	''' never runs.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		If Index >= RowCount Then
			Rewind()
			For i As Integer = 0 To RowCount - 2
				MoveNext()
			Next
			Exit Sub
		End If

		If Index <= 0 Then
			Rewind()
			Exit Sub
		End If

		Rewind()
		For i As Integer = 0 To Index - 1
			MoveNext()
		Next

	End Sub

	Private Sub ValidaDados(ByVal objGrauParentescoInfo As GrauParentescoInfo)

		Try

			' All field checks are made in ValidaDadosNotNull, and any exception is rethrown
			' unchanged.
			Call ValidaDadosNotNull(objGrauParentescoInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Num_Gpar As Byte)
	End Sub

	''' <summary>
	''' Collects the name of every missing field before throwing, so a single exception reports all
	''' of them. For example, two missing strings give "Descricao_Gpar,UsrAlt_Gpar," with a trailing
	''' comma. Num_Gpar is a Byte and is not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objGrauParentescoInfo As GrauParentescoInfo)

		Dim ValoresInvalidos As String = ""

		Try

			If objGrauParentescoInfo.Descricao_Gpar Is Nothing Then
				ValoresInvalidos = ValoresInvalidos + "Descricao_Gpar,"
			End If
			If objGrauParentescoInfo.UsrAlt_Gpar Is Nothing Then
				ValoresInvalidos = ValoresInvalidos + "UsrAlt_Gpar,"
			End If
			' DataAlt_Gpar is a DateTime and cannot be Nothing, so it is compared against a fixed
			' midnight value instead.
			If objGrauParentescoInfo.DataAlt_Gpar = CDate("#12:00:00 AM#") Then
				ValoresInvalidos = ValoresInvalidos + "DataAlt_Gpar,"
			End If

			If ValoresInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", ValoresInvalidos)
			End If

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Validates before touching the recordset, so invalid input leaves it unchanged. If rows are
	''' loaded and one matches the key, that row's values are overwritten. Otherwise a new row is
	''' added. With no rows loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objGrauParentescoInfo As GrauParentescoInfo)

		Try

			ValidaDados(objGrauParentescoInfo)

			If Me.RowCount <> 0 Then

				Me.FindByPrimaryKey(objGrauParentescoInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.Num_Gpar = objGrauParentescoInfo.Num_Gpar
			Me.Descricao_Gpar = objGrauParentescoInfo.Descricao_Gpar
			Me.UsrAlt_Gpar = objGrauParentescoInfo.UsrAlt_Gpar
			Me.DataAlt_Gpar = objGrauParentescoInfo.DataAlt_Gpar
		Catch ex As Exception

			Throw

		End Try



	End Sub

	''' <summary>
	''' Validation runs first, so the base Insert is only reached with all required fields present.
	''' </summary>
	Public Sub Insert(ByVal objGrauParentescoInfo As GrauParentescoInfo)

		Try

			ValidaDados(objGrauParentescoInfo)

			MyBase.Insert(objGrauParentescoInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Same validate-then-delegate order as Insert, applied to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objGrauParentescoInfo As GrauParentescoInfo)

		Try

			ValidaDados(objGrauParentescoInfo)

			MyBase.Alter(objGrauParentescoInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Wraps the key in an otherwise empty GrauParentescoInfo. No field validation runs on this
	''' path, because the Info overload of Delete does not call ValidaDados.
	''' </summary>
	Public Sub Delete(ByVal Num_Gpar As Byte)

		Try

			Call ValidaDELETE(Num_Gpar)

			Dim objGrauParentesco As GrauParentescoInfo = New GrauParentescoInfo()
			objGrauParentesco.Num_Gpar = Num_Gpar
			Me.Delete(objGrauParentesco)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' After the base Delete, the matching row is also removed from the loaded recordset. This
	''' happens only when rows are loaded, and AcceptChanges is applied to that row alone.
	''' </summary>
	Public Sub Delete(ByVal objGrauParentescoInfo As GrauParentescoInfo)

		Dim objGrauParentesco As GrauParentesco = New GrauParentesco()


		Try

			Call ValidaDELETE(objGrauParentescoInfo.Num_Gpar)
			MyBase.Delete(objGrauParentescoInfo)

			If Me.RowCount <> 0 Then

				' The position and filter are saved before FindByPrimaryKey moves the cursor, and
				' restored afterwards, so the caller's place in the recordset survives the delete.
				Me.ArmazenarPosicaoEFiltro()

				Dim whereInfo As GrauParentescoInfo = New GrauParentescoInfo()
				whereInfo.Num_Gpar = objGrauParentescoInfo.Num_Gpar
				Me.FindByPrimaryKey(whereInfo)

				If Me.DefaultView.EOF = False Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new GrauParentescoInfo, the same type that AddNew, Insert and
	''' Alter accept.
	''' </summary>
	Public Function GetInfoData() As GrauParentescoInfo

		Dim ob As GrauParentescoInfo = New GrauParentescoInfo()

		' The info object is filled unless the view is at BOF or EOF, which means it has no
		' current row. In that case every field keeps its default value.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			ob.Num_Gpar = Me.Num_Gpar
			ob.Descricao_Gpar = Me.Descricao_Gpar
			ob.UsrAlt_Gpar = Me.UsrAlt_Gpar
			ob.DataAlt_Gpar = Me.DataAlt_Gpar
		End If
		Return ob

	End Function


#End Region

End Class
