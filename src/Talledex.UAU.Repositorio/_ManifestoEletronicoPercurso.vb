' Maps the ManifestoEletronicoPercurso table onto a SqlClientEntity row cursor. Each of its five
' columns is exposed as a typed property, plus a string property that treats an empty string as
' database null. Loads go through LoadFromSql with QuerySource as the table name. Inserts, updates
' and deletes are built as ADO commands whose parameters come from the Parameters class and whose
' column names come from ColumnNames. The Where, Aggregate and Joins properties lazily create
' helper objects that register parameters on the entity's Query, caching one parameter per column
' until their reset methods run, while the Info-based methods validate the required strings,
' delegate to the base class and keep the loaded rows in step.
Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' MustInherit, so only a derived class can be instantiated; all state beyond the base entity lives
''' in the lazily created clause objects and the fields slots.
''' </summary>
Public MustInherit Class _ManifestoEletronicoPercurso
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource has to be set before any load or command build, because every SQL string and
	''' every where parameter in this class takes the table name from it.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "ManifestoEletronicoPercurso"
	End Sub

	'=================================================================
	'  	Public Overrides Sub AddNew()
	'=================================================================
	'
	'=================================================================
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row and column of the table; the Boolean returned is whatever LoadFromSql
	''' returns.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	Public Overridable Function LoadByPrimaryKey(Num_mep As Integer) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		parameters.Add(_ManifestoEletronicoPercurso.Parameters.Num_mep, Num_mep)

		Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		sqlAccess = sqlAccess & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

		wherePrimaryKey = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlAccess + wherePrimaryKey, parameters)

	End Function

#Region "ComVisible ColumnNames"

	''' <summary>
	''' Created on the first ColumnNamesCOM call and reused afterwards, so each entity hands out one
	''' instance.
	''' </summary>
	Private m_cvColumnNames As ManifestoEletronicoPercursoColumnNames

	Public Function ColumnNamesCOM() As ManifestoEletronicoPercursoColumnNames
		If m_cvColumnNames Is Nothing Then
			m_cvColumnNames = New ManifestoEletronicoPercursoColumnNames()
		End If

		Return m_cvColumnNames

	End Function
#End Region

	'=================================================================
	' Public Overridable Properties:
	'=================================================================

	''' <summary>
	''' Maps to Interno.ManifestoEletronicoPercurso.Num_mep - (Primary Key)
	''' </summary>
	Public Overridable Property Num_mep() As Integer
		Get
			' Each typed accessor passes its MyFields slot and the column name to GetField, then
			' reads or writes through the base converter for the column's type: Integer here and
			' for NumMe_mep, Short for EmpresaMe_mep, String for the two VarChar columns.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_mep, ColumnNames.Num_mep))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_mep, ColumnNames.Num_mep), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to Interno.ManifestoEletronicoPercurso.EmpresaMe_mep
	''' </summary>
	Public Overridable Property EmpresaMe_mep() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaMe_mep, ColumnNames.EmpresaMe_mep))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaMe_mep, ColumnNames.EmpresaMe_mep), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to Interno.ManifestoEletronicoPercurso.NumMe_mep
	''' </summary>
	Public Overridable Property NumMe_mep() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMe_mep, ColumnNames.NumMe_mep))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumMe_mep, ColumnNames.NumMe_mep), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to Interno.ManifestoEletronicoPercurso.CodNacao_mep
	''' </summary>
	Public Overridable Property CodNacao_mep() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodNacao_mep, ColumnNames.CodNacao_mep))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodNacao_mep, ColumnNames.CodNacao_mep), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to Interno.ManifestoEletronicoPercurso.UF_mep
	''' </summary>
	Public Overridable Property UF_mep() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UF_mep, ColumnNames.UF_mep))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UF_mep, ColumnNames.UF_mep), Value)
		End Set
	End Property


	''' <summary>
	''' Maps to Interno.ManifestoEletronicoPercurso.Num_mep - (Primary Key)
	''' </summary>
	Public Overridable Property s_Num_mep() As String
		Get
			' A null column reads as String.Empty, and assigning String.Empty sets the column null
			' instead of converting it; any other text goes through SetIntegerAsString and then
			' the Integer-typed Num_mep setter.
			If MyBase.IsColumnNull(ColumnNames.Num_mep) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_mep, ColumnNames.Num_mep))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_mep)
			Else
				Me.Num_mep = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Interno.ManifestoEletronicoPercurso.EmpresaMe_mep
	''' </summary>
	Public Overridable Property s_EmpresaMe_mep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.EmpresaMe_mep) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaMe_mep, ColumnNames.EmpresaMe_mep))
			End If
		End Get
		Set
			' Same null convention as s_Num_mep; non-empty text is converted by SetShortAsString
			' and stored through the Short-typed EmpresaMe_mep property.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.EmpresaMe_mep)
			Else
				Me.EmpresaMe_mep = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Interno.ManifestoEletronicoPercurso.NumMe_mep
	''' </summary>
	Public Overridable Property s_NumMe_mep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumMe_mep) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMe_mep, ColumnNames.NumMe_mep))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumMe_mep)
			Else
				Me.NumMe_mep = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Interno.ManifestoEletronicoPercurso.CodNacao_mep
	''' </summary>
	Public Overridable Property s_CodNacao_mep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodNacao_mep) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodNacao_mep, ColumnNames.CodNacao_mep))
			End If
		End Get
		Set
			' For the string columns only an exact empty string becomes null; any other value
			' passes through SetStringAsString and the typed setter.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodNacao_mep)
			Else
				Me.CodNacao_mep = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Interno.ManifestoEletronicoPercurso.UF_mep
	''' </summary>
	Public Overridable Property s_UF_mep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UF_mep) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UF_mep, ColumnNames.UF_mep))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UF_mep)
			Else
				Me.UF_mep = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


	'=================================================================
	'  Public Overridable Properties:
	'=================================================================

#Region "Where Clause"
	'=================================================================
	' 	Public Class WhereClause
	'=================================================================
	'	Member of the Where Clause Properties
	'=================================================================
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		''' <summary>
		''' Keeps the owning entity so every where parameter this clause creates is registered on
		''' that entity's Query under its QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub


		''' <summary>
		''' Created once on first access; its properties build and register a fresh WhereParameter
		''' on every read, unlike the cached properties of WhereClause itself.
		''' </summary>
		Public ReadOnly Property TearOff As _
		TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter


			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_mep() As WhereParameter
				Get
					' Each read adds another parameter to the query, so reading TearOff.Num_mep
					' twice yields two separate Num_mep conditions.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_mep, Parameters.Num_mep)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property EmpresaMe_mep() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.EmpresaMe_mep, Parameters.EmpresaMe_mep)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumMe_mep() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumMe_mep, Parameters.NumMe_mep)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CodNacao_mep() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodNacao_mep, Parameters.CodNacao_mep)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UF_mep() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UF_mep, Parameters.UF_mep)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' The first read registers a parameter through TearOff; later reads return that same
		''' object without adding another, until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Num_mep() As WhereParameter
			Get
				If _Num_mep_W Is Nothing Then
					_Num_mep_W = TearOff.Num_mep
				End If
				Return _Num_mep_W
			End Get
		End Property

		Public ReadOnly Property EmpresaMe_mep() As WhereParameter
			Get
				If _EmpresaMe_mep_W Is Nothing Then
					_EmpresaMe_mep_W = TearOff.EmpresaMe_mep
				End If
				Return _EmpresaMe_mep_W
			End Get
		End Property

		Public ReadOnly Property NumMe_mep() As WhereParameter
			Get
				If _NumMe_mep_W Is Nothing Then
					_NumMe_mep_W = TearOff.NumMe_mep
				End If
				Return _NumMe_mep_W
			End Get
		End Property

		Public ReadOnly Property CodNacao_mep() As WhereParameter
			Get
				If _CodNacao_mep_W Is Nothing Then
					_CodNacao_mep_W = TearOff.CodNacao_mep
				End If
				Return _CodNacao_mep_W
			End Get
		End Property

		Public ReadOnly Property UF_mep() As WhereParameter
			Get
				If _UF_mep_W Is Nothing Then
					_UF_mep_W = TearOff.UF_mep
				End If
				Return _UF_mep_W
			End Get
		End Property

		Private _Num_mep_W As WhereParameter = Nothing
		Private _EmpresaMe_mep_W As WhereParameter = Nothing
		Private _NumMe_mep_W As WhereParameter = Nothing
		Private _CodNacao_mep_W As WhereParameter = Nothing
		Private _UF_mep_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed: clearing only the caches would leave old parameters in the query,
		''' and flushing only the query would let the cached properties return parameters that are
		''' no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_mep_W = Nothing
			_EmpresaMe_mep_W = Nothing
			_NumMe_mep_W = Nothing
			_CodNacao_mep_W = Nothing
			_UF_mep_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class


	'=================================================================
	'  	Public Property Where
	'=================================================================
	Public ReadOnly Property Where() As WhereClause
		Get
			' One WhereClause per entity, created on first access, so its cached parameters
			' persist across reads of Where.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Same pattern as the where tear-off: created once, and each of its properties adds a new
		''' aggregate parameter per read.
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
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_mep() As AggregateParameter
				Get
					' Aggregate parameters are added to the query without the QuerySource that
					' where parameters carry.
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_mep, Parameters.Num_mep)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property EmpresaMe_mep() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaMe_mep, Parameters.EmpresaMe_mep)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property NumMe_mep() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumMe_mep, Parameters.NumMe_mep)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property CodNacao_mep() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodNacao_mep, Parameters.CodNacao_mep)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property UF_mep() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UF_mep, Parameters.UF_mep)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' The first read registers one aggregate parameter for the column and later reads reuse
		''' it, so a column is aggregated once until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_mep() As AggregateParameter
			Get
				If _Num_mep_W Is Nothing Then
					_Num_mep_W = TearOff.Num_mep
				End If
				Return _Num_mep_W
			End Get
		End Property

		Public ReadOnly Property EmpresaMe_mep() As AggregateParameter
			Get
				If _EmpresaMe_mep_W Is Nothing Then
					_EmpresaMe_mep_W = TearOff.EmpresaMe_mep
				End If
				Return _EmpresaMe_mep_W
			End Get
		End Property

		Public ReadOnly Property NumMe_mep() As AggregateParameter
			Get
				If _NumMe_mep_W Is Nothing Then
					_NumMe_mep_W = TearOff.NumMe_mep
				End If
				Return _NumMe_mep_W
			End Get
		End Property

		Public ReadOnly Property CodNacao_mep() As AggregateParameter
			Get
				If _CodNacao_mep_W Is Nothing Then
					_CodNacao_mep_W = TearOff.CodNacao_mep
				End If
				Return _CodNacao_mep_W
			End Get
		End Property

		Public ReadOnly Property UF_mep() As AggregateParameter
			Get
				If _UF_mep_W Is Nothing Then
					_UF_mep_W = TearOff.UF_mep
				End If
				Return _UF_mep_W
			End Get
		End Property

		Private _Num_mep_W As AggregateParameter = Nothing
		Private _EmpresaMe_mep_W As AggregateParameter = Nothing
		Private _NumMe_mep_W As AggregateParameter = Nothing
		Private _CodNacao_mep_W As AggregateParameter = Nothing
		Private _UF_mep_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the query together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_mep_W = Nothing
			_EmpresaMe_mep_W = Nothing
			_NumMe_mep_W = Nothing
			_CodNacao_mep_W = Nothing
			_UF_mep_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created once per entity on first access and bound to it.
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
	''' Builds an INSERT whose column list leaves out the identity key, then selects SCOPE_IDENTITY
	''' into an output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()
		Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim fields As System.Text.StringBuilder = New System.Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim p As Parameter
		' Column names come from the parameter names minus @. With the four non-key parameters the
		' text is [EmpresaMe_mep],[NumMe_mep],[CodNacao_mep],[UF_mep], matched by ?,?,?,?; Num_mep
		' is skipped because the database assigns it.
		For Each p In cmd.Parameters
			If p.Name <> Parameters.Num_mep.Name Then
				strSQL.Append("[")
				strSQL.Append(p.Name.Replace("@", ""))
				strSQL.Append("],")
				fields.Append("?,")
			End If
		Next

		Dim p1 As Parameter = New ParameterClass()
		' Num_mep becomes an output parameter; because CreateParameters appends it last, it binds
		' positionally to the final ? in the SELECT that follows the VALUES list.
		cmd.Parameters(Parameters.Num_mep.Name).Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from both lists, which relies on
		' CreateParameters adding at least one non-key parameter.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
			 " SELECT {3} = SCOPE_IDENTITY()  ", _
			 New Object() {Me.QuerySource, strSQL.ToString(0, strSQL.Length - 1), fields.ToString(0, fields.Length - 1), "?"})

		Return cmd

	End Function

	''' <summary>
	''' The SQL text comes from GetSQLUpdate, which receives the parameters in the order
	''' CreateParameters appended them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is attached; the statement is its declaration text followed by DELETE
	''' FROM the table WHERE the primary-key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim strSQL As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Num_mep)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' This order is the order of the ? placeholders in the insert command, and Num_mep has to stay
	''' last for the SCOPE_IDENTITY output to line up.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.EmpresaMe_mep)
		cmd.Parameters.Append(Parameters.NumMe_mep)
		cmd.Parameters.Append(Parameters.CodNacao_mep)
		cmd.Parameters.Append(Parameters.UF_mep)
		cmd.Parameters.Append(Parameters.Num_mep)
	End Sub

	''' <summary>
	''' Num_mep is both the only primary-key column and the identity column.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Num_mep}
	End Function

	Protected Overrides Function GetIdentityField() As String

		Return ColumnNames.Num_mep

	End Function 'GetIdentityField()

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For Index 3
	''' with five rows, the loop calls MoveNext three times and stops on the fourth row; zero or a
	''' negative Index leaves the cursor on the first row.
	''' </summary>
	Public Sub Item(Index As Integer)

		' Any index at or beyond RowCount moves RowCount - 1 times from the start, which
		' leaves the cursor on the last row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For index2 As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For index3 As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If

	End Sub


#Region "Join Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		''' <summary>
		''' Wraps a JoinParameter; the conditions, result columns and alias all live on that
		''' parameter, not on this wrapper.
		''' </summary>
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

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_mep() As JoinCondition
				Get
					Dim condition As JoinCondition
					' A condition already stored under the column name is reused; otherwise a new
					' equality condition on this table's Num_mep is created and added, so repeated
					' reads never add a duplicate.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_mep) Then
						condition = Me._clause.JoinConditions(ColumnNames.Num_mep)
					Else
						condition = New JoinCondition(ColumnNames.Num_mep, Parameters.Num_mep, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoPercurso")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property EmpresaMe_mep() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaMe_mep) Then
						condition = Me._clause.JoinConditions(ColumnNames.EmpresaMe_mep)
					Else
						condition = New JoinCondition(ColumnNames.EmpresaMe_mep, Parameters.EmpresaMe_mep, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoPercurso")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumMe_mep() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMe_mep) Then
						condition = Me._clause.JoinConditions(ColumnNames.NumMe_mep)
					Else
						condition = New JoinCondition(ColumnNames.NumMe_mep, Parameters.NumMe_mep, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoPercurso")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodNacao_mep() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodNacao_mep) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodNacao_mep)
					Else
						condition = New JoinCondition(ColumnNames.CodNacao_mep, Parameters.CodNacao_mep, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoPercurso")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UF_mep() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UF_mep) Then
						condition = Me._clause.JoinConditions(ColumnNames.UF_mep)
					Else
						condition = New JoinCondition(ColumnNames.UF_mep, Parameters.UF_mep, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoPercurso")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property



			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' Passes the name straight to the JoinParameter as a result column taken from the joined
		''' table.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)

			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		Public Sub ClearResultColumn()

			Me._joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' Clears the stored conditions and the cached properties together, so a cached property
		''' cannot return a condition that was removed.
		''' </summary>
		Protected Sub ClearJoinConditions()

			Me._joinparameter.JoinConditions.Clear()
			Me._Num_mep_J = Nothing
			Me._EmpresaMe_mep_J = Nothing
			Me._NumMe_mep_J = Nothing
			Me._CodNacao_mep_J = Nothing
			Me._UF_mep_J = Nothing

		End Sub

		''' <summary>
		''' Builds a condition on a column of this join, or on a column qualified by another join's
		''' alias.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim Column As String
			Dim condition As JoinCondition

			' With no other join the column is the bare parameter name without @; with a join
			' aliased P and parameter @UF_mep it becomes [P].[UF_mep].
			If FromJoinClause Is Nothing Then

				Column = ColumnParameter.Name.Replace("@", "")

			Else

				Column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"

			End If

			' If a condition already exists for that column text it is returned unchanged, and the
			' Operand passed in is ignored.
			If Me._joinparameter.JoinConditions.ContainsKey(Column) Then

				condition = Me._joinparameter.JoinConditions(Column)

			Else

				condition = New JoinCondition(Column, ColumnParameter, Nothing, Operand)
				Me._joinparameter.AddJoinCondition(condition)

			End If

			Return condition

		End Function

		''' <summary>
		''' Cached per JoinClause instance; the first read goes through TearOff, which itself reuses
		''' any condition already in the JoinParameter.
		''' </summary>
		Public ReadOnly Property Num_mep() As JoinCondition
			Get
				If _Num_mep_J Is Nothing Then
					_Num_mep_J = TearOff.Num_mep
				End If
				Return _Num_mep_J
			End Get
		End Property

		Public ReadOnly Property EmpresaMe_mep() As JoinCondition
			Get
				If _EmpresaMe_mep_J Is Nothing Then
					_EmpresaMe_mep_J = TearOff.EmpresaMe_mep
				End If
				Return _EmpresaMe_mep_J
			End Get
		End Property

		Public ReadOnly Property NumMe_mep() As JoinCondition
			Get
				If _NumMe_mep_J Is Nothing Then
					_NumMe_mep_J = TearOff.NumMe_mep
				End If
				Return _NumMe_mep_J
			End Get
		End Property

		Public ReadOnly Property CodNacao_mep() As JoinCondition
			Get
				If _CodNacao_mep_J Is Nothing Then
					_CodNacao_mep_J = TearOff.CodNacao_mep
				End If
				Return _CodNacao_mep_J
			End Get
		End Property

		Public ReadOnly Property UF_mep() As JoinCondition
			Get
				If _UF_mep_J Is Nothing Then
					_UF_mep_J = TearOff.UF_mep
				End If
				Return _UF_mep_J
			End Get
		End Property

		Private _Num_mep_J As JoinCondition = Nothing
		Private _EmpresaMe_mep_J As JoinCondition = Nothing
		Private _NumMe_mep_J As JoinCondition = Nothing
		Private _CodNacao_mep_J As JoinCondition = Nothing
		Private _UF_mep_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

	End Class

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on first access and registered with Query.SetJoins at that moment, so the query and
	''' this property share the same list.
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

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause wrapper on every call, or Nothing when the alias is not in the
		''' list. The per-column caches therefore do not carry over between indexer calls, but
		''' duplicate conditions are still avoided because the tear-off checks the stored
		''' conditions.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get

				Dim ret As JoinClause = Nothing

				If MyBase.Contains(JoinedAlias) Then
					ret = New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return ret
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' The only check run before AddNew, Insert and Alter is the not-null test below; any exception
	''' is rethrown unchanged.
	''' </summary>
	Private Sub ValidaDados(objManifestoEletronicoPercursoInfo As ManifestoEletronicoPercursoInfo)

		Try
			ValidaDadosNotNull(objManifestoEletronicoPercursoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Num_mep As Integer)

	End Sub

	''' <summary>
	''' Only Nothing is rejected, so an empty string passes, and the value-typed integer columns are
	''' not checked. Failing names are joined with trailing commas: if both strings are Nothing, the
	''' text passed to ExceptionValoresInvalidos is CodNacao_mep,UF_mep,.
	''' </summary>
	Private Sub ValidaDadosNotNull(objManifestoEletronicoPercursoInfo As ManifestoEletronicoPercursoInfo)

		Dim errValidacao As String = ""
		Try
			If objManifestoEletronicoPercursoInfo.CodNacao_mep Is Nothing Then
				errValidacao += "CodNacao_mep,"
			End If

			If objManifestoEletronicoPercursoInfo.UF_mep Is Nothing Then
				errValidacao += "UF_mep,"
			End If

			If errValidacao <> "" Then
				Throw New ExceptionValoresInvalidos("", errValidacao)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Reuses the loaded row whose key matches the Info when there is one, otherwise adds a new
	''' row, then copies the four non-key columns; Num_mep is never assigned here.
	''' </summary>
	Public Overloads Sub AddNew(objManifestoEletronicoPercursoInfo As ManifestoEletronicoPercursoInfo)

		Try

			ValidaDados(objManifestoEletronicoPercursoInfo)

			' With no rows loaded the lookup is skipped. Otherwise a miss leaves the view at EOF
			' and a new row is added, while a hit leaves the cursor on the matching row, which is
			' then overwritten.
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objManifestoEletronicoPercursoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.EmpresaMe_mep = objManifestoEletronicoPercursoInfo.EmpresaMe_mep
			Me.NumMe_mep = objManifestoEletronicoPercursoInfo.NumMe_mep
			Me.CodNacao_mep = objManifestoEletronicoPercursoInfo.CodNacao_mep
			Me.UF_mep = objManifestoEletronicoPercursoInfo.UF_mep

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Returns the Num_mep the Info holds once MyBase.Insert returns, so the caller sees a new key
	''' only if the base insert writes it back into the Info.
	''' </summary>
	Public Function Insert(objManifestoEletronicoPercursoInfo As ManifestoEletronicoPercursoInfo) As Integer

		Try

			ValidaDados(objManifestoEletronicoPercursoInfo)

			MyBase.Insert(objManifestoEletronicoPercursoInfo)
			Return objManifestoEletronicoPercursoInfo.Num_mep

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Validation runs first, so an Info with a null string column never reaches MyBase.Alter.
	''' </summary>
	Public Sub Alter(objManifestoEletronicoPercursoInfo As ManifestoEletronicoPercursoInfo)

		Try

			ValidaDados(objManifestoEletronicoPercursoInfo)

			MyBase.Alter(objManifestoEletronicoPercursoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in an otherwise empty Info and goes through the Info overload, so both delete
	''' paths share the same local cleanup.
	''' </summary>
	Public Sub Delete(Num_mep As Integer)

		Try

			ValidaDELETE(Num_mep)

			Dim ObjManifestoEletronicoPercursoInfo As New ManifestoEletronicoPercursoInfo()

			ObjManifestoEletronicoPercursoInfo.Num_mep = Num_mep

			Me.Delete(ObjManifestoEletronicoPercursoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(objManifestoEletronicoPercursoInfo As ManifestoEletronicoPercursoInfo)

		Dim tmpManifestoEletronicoPercurso As New ManifestoEletronicoPercurso()

		Try
			ValidaDELETE(objManifestoEletronicoPercursoInfo.Num_mep)

			' The base delete runs first; the loaded row is removed only afterwards, and only when
			' any rows are loaded.
			MyBase.Delete(objManifestoEletronicoPercursoInfo)

			If Me.RowCount <> 0 Then
				'Para retornar ao filtro atual do DataSet após a exclusão
				Me.ArmazenarPosicaoEFiltro()

				Dim objChaveInfo As New ManifestoEletronicoPercursoInfo()

				objChaveInfo.Num_mep = objManifestoEletronicoPercursoInfo.Num_mep

				'Foi utilizada a função FindByPrimaryKey, do DAL, devido a ela retornar os class filhos, 
				'desta maneira a exclusão propaga para os filhos.
				MyBase.FindByPrimaryKey(objChaveInfo)
				' If the key is not among the loaded rows nothing local is removed; otherwise the
				' current row is deleted from the view and the change is accepted for that row
				' only.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not a row was found, restoring what ArmazenarPosicaoEFiltro
				' saved so the FindByPrimaryKey move does not leave the cursor elsewhere.
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row's five columns, key included, into a new Info.
	''' </summary>
	Public Function GetInfoData() As ManifestoEletronicoPercursoInfo

		Dim objManifestoEletronicoPercursoInfo As New ManifestoEletronicoPercursoInfo()

		' When the view is at BOF or EOF, no row is current and an Info with default
		' values is returned.
		If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then

			objManifestoEletronicoPercursoInfo.Num_mep = Me.Num_mep
			objManifestoEletronicoPercursoInfo.EmpresaMe_mep = Me.EmpresaMe_mep
			objManifestoEletronicoPercursoInfo.NumMe_mep = Me.NumMe_mep
			objManifestoEletronicoPercursoInfo.CodNacao_mep = Me.CodNacao_mep
			objManifestoEletronicoPercursoInfo.UF_mep = Me.UF_mep
		End If

		Return objManifestoEletronicoPercursoInfo
	End Function

#Region "ComVisible Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access instead of returning a stored
	''' object. The two string columns are VarChar of size 5, and the numeric ones pass size 0.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)>
	Public Class Parameters


		Public Shared ReadOnly Property Num_mep() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_mep", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaMe_mep() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaMe_mep", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMe_mep() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMe_mep", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodNacao_mep() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodNacao_mep", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property UF_mep() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UF_mep", SqlDbType.VarChar, 5)
			End Get
		End Property

	End Class
	''' <summary>
	''' These constants are the table's column names and serve as the keys for GetField,
	''' IsColumnNull, and the where, aggregate and join conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames

		Public Const Num_mep As String = "Num_mep"
		Public Const EmpresaMe_mep As String = "EmpresaMe_mep"
		Public Const NumMe_mep As String = "NumMe_mep"
		Public Const CodNacao_mep As String = "CodNacao_mep"
		Public Const UF_mep As String = "UF_mep"

	End Class
	''' <summary>
	''' Exposes the same names as ColumnNames through instance properties on a COM class; each
	''' property returns the same literal as the matching constant.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class ManifestoEletronicoPercursoColumnNames


		''' <summary>
		''' Maps to Interno.ManifestoEletronicoPercurso.Num_mep
		''' </summary>
		Public ReadOnly Property Num_mep() As String
			Get
				Return "Num_mep"
			End Get
		End Property

		''' <summary>
		''' Maps to Interno.ManifestoEletronicoPercurso.EmpresaMe_mep
		''' </summary>
		Public ReadOnly Property EmpresaMe_mep() As String
			Get
				Return "EmpresaMe_mep"
			End Get
		End Property

		''' <summary>
		''' Maps to Interno.ManifestoEletronicoPercurso.NumMe_mep
		''' </summary>
		Public ReadOnly Property NumMe_mep() As String
			Get
				Return "NumMe_mep"
			End Get
		End Property

		''' <summary>
		''' Maps to Interno.ManifestoEletronicoPercurso.CodNacao_mep
		''' </summary>
		Public ReadOnly Property CodNacao_mep() As String
			Get
				Return "CodNacao_mep"
			End Get
		End Property

		''' <summary>
		''' Maps to Interno.ManifestoEletronicoPercurso.UF_mep
		''' </summary>
		Public ReadOnly Property UF_mep() As String
			Get
				Return "UF_mep"
			End Get
		End Property

	End Class
#End Region


#Region "Fields"
	''' <summary>
	''' Holds one Field per column; these slots are what the typed properties pass to GetField
	''' alongside the column names.
	''' </summary>
	Private Class MyFields

		Public Property Num_mep As Field
		Public Property EmpresaMe_mep As Field
		Public Property NumMe_mep As Field
		Public Property CodNacao_mep As Field
		Public Property UF_mep As Field

	End Class
#End Region

	''' <summary>
	''' One MyFields per entity instance, shared by all its typed properties.
	''' </summary>
	Private fields As MyFields = New MyFields()

End Class
