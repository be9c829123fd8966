' Wraps the database table named by QuerySource ("VincDesViab") as an ADO recordset entity with
' three columns: CodCatViab_vdv, Num_vdv and CategVinc_vdv. The key is CodCatViab_vdv plus
' Num_vdv, and Num_vdv is the identity. Nested Where, Aggregate and Join builders register their
' parameters on the entity's shared Query object, so any later load that uses that Query sees
' them. The insert, update and delete commands are built from the Parameters factory, and the
' order in which parameters are appended decides how positional placeholders bind. The public
' AddNew, Insert, Alter and Delete methods take a VincDesViabInfo, validate it where the method
' calls ValidaDados, and then call the base entity, keeping the loaded recordset in step on AddNew
' and Delete.
#If Not COMPACT_FRAMEWORK Then
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB


Public MustInherit Class _VincDesViab
	Inherits SqlClientEntity

	Public Sub New()
		' Every SQL text built in this class uses QuerySource as the table name, and the Where
		' tear-offs pass it to AddWhereParemeter, so it must be set before any load or command is
		' built.
		Me.QuerySource = "VincDesViab"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passes no parameter dictionary and selects every row and column of the table as plain text.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Builds a parameter declaration prefix from the dictionary, then the SELECT, then the key
	''' condition from GetWherePrimaryKey. The keys are added as CodCatViab_vdv then Num_vdv, the
	''' same order GetPrimaryKeyFields returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodCatViab_vdv As String, ByVal Num_vdv As Integer) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim whereSql As String = ""
		parametros.Add(Parameters.CodCatViab_vdv, CodCatViab_vdv)
		parametros.Add(Parameters.Num_vdv, Num_vdv)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSql
		' whereSql is still empty when the SELECT text is formed, so that text ends with "WHERE "
		' and the key condition is only joined on in the LoadFromSql call below.
		whereSql = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql + whereSql, parametros, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	''' <summary>
	''' Caches one WhereParameter per column. The first read of a column property creates the
	''' parameter and registers it on the entity's Query, and later reads return that same object
	''' until WhereClauseReset.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, each read here builds a new Equal-operand
		''' WhereParameter and adds it to the Query under QuerySource, so reading the same property
		''' twice registers two conditions.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property CodCatViab_vdv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCatViab_vdv, Parameters.CodCatViab_vdv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_vdv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_vdv, Parameters.Num_vdv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategVinc_vdv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CategVinc_vdv, Parameters.CategVinc_vdv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class

#End Region

		''' <summary>
		''' Creates the tear-off lazily and keeps it for the life of this clause.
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
		''' The cache keeps repeated reads from stacking duplicate conditions on the Query.
		''' </summary>
		Public ReadOnly Property CodCatViab_vdv() As WhereParameter
			Get
				If _CodCatViab_vdv_W Is Nothing Then
					_CodCatViab_vdv_W = TearOff.CodCatViab_vdv
				End If
				Return _CodCatViab_vdv_W
			End Get
		End Property

		Public ReadOnly Property Num_vdv() As WhereParameter
			Get
				If _Num_vdv_W Is Nothing Then
					_Num_vdv_W = TearOff.Num_vdv
				End If
				Return _Num_vdv_W
			End Get
		End Property

		Public ReadOnly Property CategVinc_vdv() As WhereParameter
			Get
				If _CategVinc_vdv_W Is Nothing Then
					_CategVinc_vdv_W = TearOff.CategVinc_vdv
				End If
				Return _CategVinc_vdv_W
			End Get
		End Property

		Private _CodCatViab_vdv_W As WhereParameter = Nothing
		Private _Num_vdv_W As WhereParameter = Nothing
		Private _CategVinc_vdv_W As WhereParameter = Nothing

		''' <summary>
		''' Both the caches and the Query's where list must be cleared together. Otherwise a
		''' property would keep returning a parameter that was flushed from the Query, and setting
		''' its value would no longer affect any load.
		''' </summary>
		Public Sub WhereClauseReset()

			_CodCatViab_vdv_W = Nothing
			_Num_vdv_W = Nothing
			_CategVinc_vdv_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first use and bound to this entity's Query.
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
	''' Works like WhereClause but adds AggregateParameter objects through AddAggregateParameter,
	''' with no table name. Each column is cached after its first read.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property CodCatViab_vdv() As AggregateParameter
			Get
				If _CodCatViab_vdv_W Is Nothing Then
					_CodCatViab_vdv_W = TearOff.CodCatViab_vdv
				End If
				Return _CodCatViab_vdv_W
			End Get
		End Property

		Public ReadOnly Property Num_vdv() As AggregateParameter
			Get
				If _Num_vdv_W Is Nothing Then
					_Num_vdv_W = TearOff.Num_vdv
				End If
				Return _Num_vdv_W
			End Get
		End Property

		Public ReadOnly Property CategVinc_vdv() As AggregateParameter
			Get
				If _CategVinc_vdv_W Is Nothing Then
					_CategVinc_vdv_W = TearOff.CategVinc_vdv
				End If
				Return _CategVinc_vdv_W
			End Get
		End Property

		Private _CodCatViab_vdv_W As AggregateParameter = Nothing
		Private _Num_vdv_W As AggregateParameter = Nothing
		Private _CategVinc_vdv_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's aggregate list so the next property
		''' read registers a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

			_CodCatViab_vdv_W = Nothing
			_Num_vdv_W = Nothing
			_CategVinc_vdv_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates and registers a new AggregateParameter, so the caching in
		''' AggregateClause is what prevents duplicates.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodCatViab_vdv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCatViab_vdv, Parameters.CodCatViab_vdv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_vdv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_vdv, Parameters.Num_vdv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategVinc_vdv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategVinc_vdv, Parameters.CategVinc_vdv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter = Nothing

		Private _entity As BusinessEntity

	End Class

	''' <summary>
	''' Created lazily, one per entity.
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
	''' Builds an INSERT that omits the identity column and returns the new identity through Num_vdv
	''' as an output parameter. With the parameter order CodCatViab_vdv, CategVinc_vdv, Num_vdv, the
	''' text becomes INSERT INTO [VincDesViab] ([CodCatViab_vdv],[CategVinc_vdv]) VALUES (?,?)
	''' SELECT ? = SCOPE_IDENTITY(). The three positional "?" marks bind in that order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()
		Dim strbld As StringBuilder = New StringBuilder()
		Dim strParam As StringBuilder = New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			' Num_vdv is the identity, so it gets neither a column nor a value placeholder here.
			' It is bound only to the trailing output "?".
			If p.Name <> Parameters.Num_vdv.Name Then
				strbld.Append("[")
				strbld.Append(p.Name.Replace("@", ""))
				strbld.Append("],")
				strParam.Append("?,")
			End If
		Next

		Dim idparam As Parameter = New Parameter()
		' The direction change is applied to the parameter fetched by name from cmd.Parameters,
		' which is the one the command executes with.
		idparam = cmd.Parameters(Parameters.Num_vdv.Name)

		idparam.Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma left by the loop in both the column
		' list and the placeholder list.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
		Me.QuerySource, _
		strbld.ToString(0, strbld.Length - 1), _
		strParam.ToString(0, strParam.Length - 1), _
		"?")

		Return cmd
	End Function

	''' <summary>
	''' The SQL text comes from the base GetSQLUpdate, built over the same three parameters that
	''' CreateParameters appends.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the two key parameters are appended. The text is the declaration prefix from
	''' UAUADODBUtil, followed by DELETE and the base key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim whereSql As System.Text.StringBuilder = New System.Text.StringBuilder()

		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.CodCatViab_vdv)
		cmd.Parameters.Append(Parameters.Num_vdv)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' The append order must keep Num_vdv last, because GetInsertCommand's trailing output "?"
	''' binds to the last parameter.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.CodCatViab_vdv)
		cmd.Parameters.Append(Parameters.CategVinc_vdv)
		cmd.Parameters.Append(Parameters.Num_vdv)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodCatViab_vdv", "Num_vdv"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Num_vdv"
	End Function

	''' <summary>
	''' Positions the recordset by counting MoveNext calls from the first row. For RowCount 3, Index
	''' 2 moves twice and lands on the third row. Index 5 moves twice, to the last row. Zero or a
	''' negative index stays on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		If Index >= Me.RowCount Then
			Me.Rewind()
			' Runs RowCount - 1 moves, ending on the last row. With RowCount 0 the range 0 To -2
			' is empty, so only Rewind runs.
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

	''' <summary>
	''' Each property read calls CriaADODBAParameter again, so every command appends its own
	''' Parameter objects. The strings are VarChar of size 30, and Num_vdv is Int with size 0.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property CodCatViab_vdv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCatViab_vdv", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Num_vdv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_vdv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CategVinc_vdv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CategVinc_vdv", SqlDbType.VarChar, 30)
			End Get
		End Property
	End Class

	''' <summary>
	''' Returns a lazily created COM-visible object that exposes the same names as the ColumnNames
	''' constants, because ColumnNames itself is hidden from COM.
	''' </summary>
	Public Function ColumnNamesCOM() As VincDesViabColumnNames
		If _VColumnNames Is Nothing Then
			_VColumnNames = New VincDesViabColumnNames
		End If
		Return _VColumnNames
	End Function

	Private _VColumnNames As VincDesViabColumnNames

	<ComClass()> Public Class VincDesViabColumnNames

		Public ReadOnly Property CodCatViab_vdv As String
			Get
				Return ColumnNames.CodCatViab_vdv
			End Get
		End Property

		Public ReadOnly Property Num_vdv As String
			Get
				Return ColumnNames.Num_vdv
			End Get
		End Property

		Public ReadOnly Property CategVinc_vdv As String
			Get
				Return ColumnNames.CategVinc_vdv
			End Get
		End Property

	End Class

	''' <summary>
	''' Column-name constants shared by the where, aggregate and join builders and by the COM
	''' wrapper above.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const CodCatViab_vdv As String = "CodCatViab_vdv"
		Public Const Num_vdv As String = "Num_vdv"
		Public Const CategVinc_vdv As String = "CategVinc_vdv"
	End Class

#Region "String Properties"

	''' <summary>
	''' Each typed property resolves its Field through GetField, passing the cached Field from
	''' MyFields and the column name. The value is then read or written with the base typed
	''' accessor.
	''' </summary>
	Public Overridable Property CodCatViab_vdv As String
		Get
			Dim Len As Integer = Me.GetColumnMaxSize("CodCatViab_vdv")

			Return Me.GetString(Me.GetField(Me.fields.CodCatViab_vdv, "CodCatViab_vdv"))
		End Get
		Set(ByVal Value As String)

			Me.SetString(Me.GetField(Me.fields.CodCatViab_vdv, "CodCatViab_vdv"), Value)
		End Set
	End Property

	Public Overridable Property Num_vdv As Integer
		Get
			Dim Len As Integer = Me.GetColumnMaxSize("Num_vdv")

			Return Me.GetInteger(Me.GetField(Me.fields.Num_vdv, "Num_vdv"))
		End Get
		Set(ByVal Value As Integer)

			Me.SetInteger(Me.GetField(Me.fields.Num_vdv, "Num_vdv"), Value)
		End Set
	End Property

	Public Overridable Property CategVinc_vdv As String
		Get
			Dim Len As Integer = Me.GetColumnMaxSize("CategVinc_vdv")

			Return Me.GetString(Me.GetField(Me.fields.CategVinc_vdv, "CategVinc_vdv"))
		End Get
		Set(ByVal Value As String)

			Me.SetString(Me.GetField(Me.fields.CategVinc_vdv, "CategVinc_vdv"), Value)
		End Set
	End Property


#End Region

#Region "String Property Wrappers"

	''' <summary>
	''' The s_ wrappers treat an empty string as database null in both directions. A null column
	''' reads as "", and assigning "" sets the column to null instead of storing an empty string.
	''' For example, s_Num_vdv = "12" goes through SetIntegerAsString and then the Num_vdv setter,
	''' while s_Num_vdv = "" nulls Num_vdv.
	''' </summary>
	Public Overridable Property s_CodCatViab_vdv As String
		Get

			If Me.IsColumnNull("CodCatViab_vdv") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.CodCatViab_vdv, "CodCatViab_vdv"))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull("CodCatViab_vdv")
			Else
				Me.CodCatViab_vdv = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_vdv As String
		Get

			If Me.IsColumnNull("Num_vdv") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_vdv, "Num_vdv"))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull("Num_vdv")
			Else
				Me.Num_vdv = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CategVinc_vdv As String
		Get

			If Me.IsColumnNull("CategVinc_vdv") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.CategVinc_vdv, "CategVinc_vdv"))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull("CategVinc_vdv")
			Else
				Me.CategVinc_vdv = Me.SetStringAsString(Value)
			End If
		End Set
	End Property


#End Region

#Region "Fields"
	''' <summary>
	''' Holds one Field reference per column, which is handed to GetField by each typed property.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Private Class MyFields
		Public Property CodCatViab_vdv() As Field
			Get
				Return _CodCatViab_vdv
			End Get
			Set(ByVal Value As Field)
				_CodCatViab_vdv = Value
			End Set
		End Property
		Public Property Num_vdv() As Field
			Get
				Return _Num_vdv
			End Get
			Set(ByVal Value As Field)
				_Num_vdv = Value
			End Set
		End Property
		Public Property CategVinc_vdv() As Field
			Get
				Return _CategVinc_vdv
			End Get
			Set(ByVal Value As Field)
				_CategVinc_vdv = Value
			End Set
		End Property


		Private _CodCatViab_vdv As Field
		Private _Num_vdv As Field
		Private _CategVinc_vdv As Field
	End Class
#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter. The column properties cache the JoinCondition returned by the
	''' tear-off, and ClearJoinConditions empties both the parameter's condition dictionary and
	''' those caches.
	''' </summary>
	<ComVisible(False)> _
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

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_CodCatViab_vdv_J = Nothing
			_Num_vdv_J = Nothing
			_CategVinc_vdv_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnName As String
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = _joinparameter.JoinConditions(columnName)
			Else
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If
			Return condition
		End Function

		Public ReadOnly Property CodCatViab_vdv() As JoinCondition
			Get
				If _CodCatViab_vdv_J Is Nothing Then
					_CodCatViab_vdv_J = TearOff.CodCatViab_vdv
				End If
				Return _CodCatViab_vdv_J
			End Get
		End Property

		Public ReadOnly Property Num_vdv() As JoinCondition
			Get
				If _Num_vdv_J Is Nothing Then
					_Num_vdv_J = TearOff.Num_vdv
				End If
				Return _Num_vdv_J
			End Get
		End Property

		Public ReadOnly Property CategVinc_vdv() As JoinCondition
			Get
				If _CategVinc_vdv_J Is Nothing Then
					_CategVinc_vdv_J = TearOff.CategVinc_vdv
				End If
				Return _CategVinc_vdv_J
			End Get
		End Property

		''' <summary>
		''' Conditions are keyed by the bare column name with table "VincDesViab". A key that
		''' already exists in JoinConditions is reused instead of added again, including one added
		''' through AddJoinCondition with no FromJoinClause.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodCatViab_vdv() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodCatViab_vdv) Then
						condition = _clause.JoinConditions(ColumnNames.CodCatViab_vdv)
					Else
						condition = New JoinCondition(ColumnNames.CodCatViab_vdv, Parameters.CodCatViab_vdv, "", WhereParameter.Operand.Equal, False, Nothing, "VincDesViab")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Num_vdv() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_vdv) Then
						condition = _clause.JoinConditions(ColumnNames.Num_vdv)
					Else
						condition = New JoinCondition(ColumnNames.Num_vdv, Parameters.Num_vdv, "", WhereParameter.Operand.Equal, False, Nothing, "VincDesViab")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CategVinc_vdv() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CategVinc_vdv) Then
						condition = _clause.JoinConditions(ColumnNames.CategVinc_vdv)
					Else
						condition = New JoinCondition(ColumnNames.CategVinc_vdv, Parameters.CategVinc_vdv, "", WhereParameter.Operand.Equal, False, Nothing, "VincDesViab")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		Private _CodCatViab_vdv_J As JoinCondition = Nothing
		Private _Num_vdv_J As JoinCondition = Nothing
		Private _CategVinc_vdv_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' The indexer wraps the stored JoinParameter in a new JoinClause on every call, or returns
	''' Nothing for an unknown alias. Its cached conditions therefore do not carry over between
	''' calls, but the conditions stored in the JoinParameter do.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clause As JoinClause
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

	''' <summary>
	''' Created once and registered on the Query through SetJoins at that moment, so later additions
	''' to the proxy are visible to the Query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If Object.ReferenceEquals(_joins, Nothing) Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

#Region "Métodos PRIVADOS"

	''' <summary>
	''' Validation is limited to the not-null check. Any exception is rethrown unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objVincDesViabInfo As VincDesViabInfo)

		Try

			ValidaDadosNotNull(objVincDesViabInfo)


		Catch ex As Exception

			Throw

		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal CodCatViab_vdv As String, ByVal Num_vdv As Integer)

	End Sub

	''' <summary>
	''' Collects the names of missing required values in a comma-terminated list, such as
	''' "CodCatViab_vdv,", and throws ExceptionValoresInvalidos with that list. Only CodCatViab_vdv
	''' is checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objVincDesViabInfo As VincDesViabInfo)

		Dim ErroNotnull As String = ""

		Try

			'NotNull
			If objVincDesViabInfo.CodCatViab_vdv Is Nothing Then
				ErroNotnull &= "CodCatViab_vdv,"
			End If


			If ErroNotnull <> "" Then
				Throw New ExceptionValoresInvalidos("", ErroNotnull)
			End If

		Catch ex As Exception

			Throw

		End Try

	End Sub

#End Region

#Region "Métodos PUBLICOS"
	''' <summary>
	''' Adds a row to the loaded recordset unless a row with the info's key is already loaded. In
	''' that case FindByPrimaryKey leaves the match current and its values are overwritten. Num_vdv
	''' is never assigned here.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objVincDesViabInfo As VincDesViabInfo)

		Try

			ValidaDados(objVincDesViabInfo)

			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objVincDesViabInfo)

				' EOF after FindByPrimaryKey means no loaded row matched the key, so a new row is
				' needed.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If


			Me.CodCatViab_vdv = objVincDesViabInfo.CodCatViab_vdv
			' A null CategVinc_vdv in the info is copied as a database null instead of reading the
			' typed property.
			If objVincDesViabInfo.IsColumnNull(objVincDesViabInfo.ColumnNames().CategVinc_vdv) Then
				Me.SetColumnNull(objVincDesViabInfo.ColumnNames().CategVinc_vdv)
			Else
				Me.CategVinc_vdv = objVincDesViabInfo.CategVinc_vdv
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Returns the Num_vdv held by the info object after MyBase.Insert returns.
	''' </summary>
	Public Function Insert(ByVal objVincDesViabInfo As VincDesViabInfo) As Integer

		Try

			ValidaDados(objVincDesViabInfo)

			MyBase.Insert(objVincDesViabInfo)
			Return objVincDesViabInfo.Num_vdv

		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Validates the info and passes it to MyBase.Alter.
	''' </summary>
	Public Sub Alter(ByVal objVincDesViabInfo As VincDesViabInfo)

		Try

			ValidaDados(objVincDesViabInfo)

			MyBase.Alter(objVincDesViabInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an info object carrying only the two key fields and delegates to the overload below.
	''' </summary>
	Public Sub Delete(ByVal CodCatViab_vdv As String, ByVal Num_vdv As Integer)

		Try
			ValidaDELETE(CodCatViab_vdv, Num_vdv)
			Dim TmpVincDesViabInfo As VincDesViabInfo = New VincDesViabInfo()
			TmpVincDesViabInfo.CodCatViab_vdv = CodCatViab_vdv
			TmpVincDesViabInfo.Num_vdv = Num_vdv
			Delete(TmpVincDesViabInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes through the base entity and then, if rows are loaded, removes the row with the same
	''' key from the local recordset so the loaded rows no longer include it.
	''' </summary>
	Public Sub Delete(ByVal objVincDesViabInfo As VincDesViabInfo)

		Dim TmpVincDesViab As VincDesViab = New VincDesViab()

		Try

			ValidaDELETE(objVincDesViabInfo.CodCatViab_vdv, objVincDesViabInfo.Num_vdv)

			MyBase.Delete(objVincDesViabInfo)

			If (Me.RowCount <> 0) Then

				' The current position and filter are saved first, because FindByPrimaryKey moves
				' the current row and RestaurarPosicaoFiltro puts it back afterwards.
				Me.ArmazenarPosicaoEFiltro()

				Dim TmpVincDesViabInfo As VincDesViabInfo = New VincDesViabInfo()

				TmpVincDesViabInfo.CodCatViab_vdv = objVincDesViabInfo.CodCatViab_vdv
				TmpVincDesViabInfo.Num_vdv = objVincDesViabInfo.Num_vdv

				Me.FindByPrimaryKey(TmpVincDesViabInfo)

				' A row is removed and accepted only when the key is found among the loaded rows.
				' Otherwise the recordset is left as it was.
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Function GetInfoData() As VincDesViabInfo

		Dim objVincDesViabInfo As VincDesViabInfo = New VincDesViabInfo()

		' Reads the current row only when neither EOF nor BOF is set. Otherwise it returns an
		' info object with no values assigned.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then

			objVincDesViabInfo.CodCatViab_vdv = Me.CodCatViab_vdv

			objVincDesViabInfo.Num_vdv = Me.Num_vdv

			' CategVinc_vdv is copied only when it is not null, so a null column leaves the info's
			' value unassigned.
			If Not Me.IsColumnNull(ColumnNames.CategVinc_vdv) Then
				objVincDesViabInfo.CategVinc_vdv = Me.CategVinc_vdv
			End If

		End If

		Return objVincDesViabInfo

	End Function

#End Region

End Class
#End If
