' Maps one database table, whose name is set in the constructor, to a record object that reads and
' writes the current row of a loaded recordset. It can also build filter, aggregate and join
' clauses and run insert, update and delete commands. The Where, Aggregate and Joins properties
' each create their helper once and register conditions with the base class's Query object.
' Insert, Alter and both AddNew overloads check the info object for a missing description before
' any data is changed. The Delete overloads remove the row through the base class and also drop
' the matching row from the loaded recordset.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' The three columns are handled the same way in every nested helper, so adding a column means
''' touching ColumnNames, Parameters, MyFields, the typed and string properties, CreateParameters,
''' every tear-off and clause class, AddNew and GetInfoData.
''' </summary>
Public MustInherit Class _CategoriasdeAplicacao
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the entity's query. Each column property keeps the parameter from
	''' its first read, so that column is registered with the query only once until WhereClauseReset
	''' is called.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created on first use and shared by all cached column properties of this
		''' clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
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


			Public ReadOnly Property CodCategAplic_capl() As Talledex.UAU.DAL.WhereParameter
				Get
					' Unlike the cached properties on WhereClause, every read here creates and
					' registers a new parameter, so reading it twice adds two conditions on the
					' same column.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodCategAplic_capl, Parameters.CodCategAplic_capl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Descr_capl() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Descr_capl, Parameters.Descr_capl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Anexos_capl() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Anexos_capl, Parameters.Anexos_capl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' The first read registers the condition through the tear-off. Later reads return the same
		''' object, so callers can set its value without adding duplicates.
		''' </summary>
		Public ReadOnly Property CodCategAplic_capl() As Talledex.UAU.DAL.WhereParameter
			Get
				If _CodCategAplic_capl_W Is Nothing Then
					_CodCategAplic_capl_W = TearOff.CodCategAplic_capl
				End If
				Return _CodCategAplic_capl_W
			End Get
		End Property

		Public ReadOnly Property Descr_capl() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Descr_capl_W Is Nothing Then
					_Descr_capl_W = TearOff.Descr_capl
				End If
				Return _Descr_capl_W
			End Get
		End Property

		Public ReadOnly Property Anexos_capl() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Anexos_capl_W Is Nothing Then
					_Anexos_capl_W = TearOff.Anexos_capl
				End If
				Return _Anexos_capl_W
			End Get
		End Property

		Private _CodCategAplic_capl_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Descr_capl_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Anexos_capl_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Flushing the query alone would leave stale cached parameters that
		''' would not be registered again. Clearing only the cache would leave the old conditions
		''' active in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_CodCategAplic_capl_W = Nothing
			_Descr_capl_W = Nothing
			_Anexos_capl_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class


	''' <summary>
	''' Works like WhereClause, but it registers aggregate parameters, which carry no operand, and
	''' clears them through FlushAggregateParameters.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property CodCategAplic_capl() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CodCategAplic_capl_W Is Nothing Then
					_CodCategAplic_capl_W = TearOff.CodCategAplic_capl
				End If
				Return _CodCategAplic_capl_W
			End Get
		End Property

		Public ReadOnly Property Descr_capl() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Descr_capl_W Is Nothing Then
					_Descr_capl_W = TearOff.Descr_capl
				End If
				Return _Descr_capl_W
			End Get
		End Property

		Public ReadOnly Property Anexos_capl() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Anexos_capl_W Is Nothing Then
					_Anexos_capl_W = TearOff.Anexos_capl
				End If
				Return _Anexos_capl_W
			End Get
		End Property

		Private _CodCategAplic_capl_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Descr_capl_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Anexos_capl_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		Public Sub AggregateClauseReset()

			_CodCategAplic_capl_W = Nothing
			_Descr_capl_W = Nothing
			_Anexos_capl_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodCategAplic_capl() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Each read creates and adds a new aggregate, so use the cached property on
					' AggregateClause to avoid repeats.
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodCategAplic_capl, Parameters.CodCategAplic_capl)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Descr_capl() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Descr_capl, Parameters.Descr_capl)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Anexos_capl() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_capl, Parameters.Anexos_capl)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

	End Class

#End Region

#Region "Fields Collection"
	''' <summary>
	''' Holds one Field slot per column. Each slot is passed to GetField together with the column
	''' name whenever the matching property reads or writes the current row.
	''' </summary>
	Private Class MyFields
		Private _CodCategAplic_capl As UAUADODB.Field
		Private _Descr_capl As UAUADODB.Field
		Private _Anexos_capl As UAUADODB.Field

		Public Property CodCategAplic_capl As Field
			Get
				Return Me._CodCategAplic_capl
			End Get
			Set(value As Field)
				_CodCategAplic_capl = value
			End Set
		End Property
		Public Property Descr_capl As Field
			Get
				Return Me._Descr_capl
			End Get
			Set(value As Field)
				_Descr_capl = value
			End Set
		End Property
		Public Property Anexos_capl As Field
			Get
				Return Me._Anexos_capl
			End Get
			Set(value As Field)
				_Anexos_capl = value
			End Set
		End Property
	End Class

	Private fields As New MyFields
#End Region

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

	Public Sub New()
		' Every SQL statement, insert, update and delete command, and column-level join condition
		' built by this class uses this table name.
		Me.QuerySource = "CategoriasdeAplicacao"
	End Sub

	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		' Loads every row and column of the table with no filter.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

	End Function

	''' <summary>
	''' Declares the key parameter first, then appends the SELECT. At the concatenation on the next
	''' lines StringWhere is still empty, so the text ends in "WHERE ". The key condition from
	''' GetWherePrimaryKey is appended only in the final LoadFromSql call.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodCategAplic_capl As Int16) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim StringWhere As String = ""
		parametros.Add(_CategoriasdeAplicacao.Parameters.CodCategAplic_capl, CodCategAplic_capl)

		Dim sqlCmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		sqlCmd = sqlCmd + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + StringWhere
		StringWhere = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlCmd + StringWhere)

	End Function

	Private go As CategoriasdeAplicacaoColumnNames

	''' <summary>
	''' Creates the COM-visible column-name object on first call and returns that same instance
	''' afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As CategoriasdeAplicacaoColumnNames

		If go Is Nothing Then
			go = New CategoriasdeAplicacaoColumnNames()
		End If

		Return go

	End Function

	''' <summary>
	''' Reads and writes the current row of the loaded recordset. A row must be current, because
	''' there is no EOF check here.
	''' </summary>
	Public Overridable Property CodCategAplic_capl As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodCategAplic_capl, "CodCategAplic_capl"))
		End Get
		Set(value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.CodCategAplic_capl, "CodCategAplic_capl"), value)
		End Set
	End Property

	Public Overridable Property Descr_capl As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_capl, "Descr_capl"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_capl, "Descr_capl"), value)
		End Set
	End Property

	Public Overridable Property Anexos_capl As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_capl, "Anexos_capl"))
		End Get
		Set(value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_capl, "Anexos_capl"), value)
		End Set
	End Property

	''' <summary>
	''' The s_ properties treat the empty string as null in both directions. A null column reads as
	''' "", and assigning "" sets the column to null. Any other text, such as "7", is converted by
	''' SetShortAsString and stored through the typed setter.
	''' </summary>
	Public Overridable Property s_CodCategAplic_capl As String
		Get
			If MyBase.IsColumnNull("CodCategAplic_capl") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodCategAplic_capl, "CodCategAplic_capl"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodCategAplic_capl")
			Else
				Me.CodCategAplic_capl = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_capl As String
		Get
			If MyBase.IsColumnNull("Descr_capl") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_capl, "Descr_capl"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Descr_capl")
			Else
				Me.Descr_capl = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Assigning "3" stores byte 3 through the typed Anexos_capl setter. Assigning "" makes the
	''' column null rather than zero.
	''' </summary>
	Public Overridable Property s_Anexos_capl As String
		Get
			If MyBase.IsColumnNull("Anexos_capl") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_capl, "Anexos_capl"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Anexos_capl")
			Else
				Me.Anexos_capl = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created lazily and kept for the life of the entity, so conditions cached inside it persist
	''' until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property


	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property


	''' <summary>
	''' Appends one positional "?" for each parameter in the order CreateParameters adds them. The
	''' trailing comma is cut by ToString(0, Length - 1). With the three parameters the text becomes
	''' INSERT INTO [table] ([CodCategAplic_capl],[Descr_capl],[Anexos_capl]) VALUES (?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass
		Dim cmdText As StringBuilder = New StringBuilder()
		Dim cmdValues As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		For Each prm As Parameter In cmd.Parameters
			Dim ps As String = prm.Name
			cmdText.Append("[" + ps.Replace("@", "") + "],")
			cmdValues.Append("?,")
		Next


		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
		Me.QuerySource, cmdText.ToString(0, (cmdText.Length - 1)),
		cmdValues.ToString(0, (cmdValues.Length - 1)))

		Return cmd

	End Function

	''' <summary>
	''' The base class builds the UPDATE text from the same parameter list the insert uses, so both
	''' commands share one column order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is needed. Its declaration is written ahead of the DELETE, whose
	''' WHERE text comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_CategoriasdeAplicacao.Parameters.CodCategAplic_capl)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd

	End Function

	''' <summary>
	''' The append order fixes both the column list and the placeholder order of the insert command,
	''' so a reorder here changes the statement.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_CategoriasdeAplicacao.Parameters.CodCategAplic_capl)
		cmd.Parameters.Append(_CategoriasdeAplicacao.Parameters.Descr_capl)
		cmd.Parameters.Append(_CategoriasdeAplicacao.Parameters.Anexos_capl)

	End Sub

	''' <summary>
	''' The key is the single code column. This is what the key lookups and WHERE builders of the
	''' base class rely on.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {ColumnNames.CodCategAplic_capl}


	End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward. An index at or past RowCount steps
	''' RowCount - 1 times from the first row, which leaves the cursor on the last row; zero or a
	''' negative index stays on the first row. For example, Index 3 makes three MoveNext calls and
	''' lands on the fourth row. With no rows loaded, any index of 0 or more takes the first branch
	''' and the loop does not run.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For I As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For I As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' On first access a proxy is created and handed to the query through SetJoins. Later reads
	''' return that same proxy, so joins added to it stay attached to the query.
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
	''' <summary>
	''' Wraps one JoinParameter from the proxy. The condition cache lives only in this wrapper, but
	''' the tear-off first looks up existing conditions by column name on the JoinParameter, so a
	''' fresh wrapper still finds conditions added earlier.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

#Region "JoinParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property CodCategAplic_capl() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCategAplic_capl) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.CodCategAplic_capl)
					Else
						' Creates an equality condition on this table's column and registers it
						' under the column name. A second read then finds it through ContainsKey
						' instead of adding a duplicate.
						joinCond = New JoinCondition(ColumnNames.CodCategAplic_capl, Parameters.CodCategAplic_capl, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasdeAplicacao")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Descr_capl() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_capl) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.Descr_capl)
					Else
						joinCond = New JoinCondition(ColumnNames.Descr_capl, Parameters.Descr_capl, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasdeAplicacao")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Anexos_capl() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_capl) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.Anexos_capl)
					Else
						joinCond = New JoinCondition(ColumnNames.Anexos_capl, Parameters.Anexos_capl, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasdeAplicacao")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property


			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' Caches the condition from the tear-off. Because JoinsProxy.Item returns a new JoinClause
		''' on every lookup, this cache holds only for the wrapper in hand.
		''' </summary>
		Public ReadOnly Property CodCategAplic_capl() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodCategAplic_capl_J Is Nothing Then
					_CodCategAplic_capl_J = TearOff.CodCategAplic_capl
				End If
				Return _CodCategAplic_capl_J
			End Get
		End Property

		Public ReadOnly Property Descr_capl() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Descr_capl_J Is Nothing Then
					_Descr_capl_J = TearOff.Descr_capl
				End If
				Return _Descr_capl_J
			End Get
		End Property

		Public ReadOnly Property Anexos_capl() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Anexos_capl_J Is Nothing Then
					_Anexos_capl_J = TearOff.Anexos_capl
				End If
				Return _Anexos_capl_J
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the conditions on the JoinParameter and the cached references together. Otherwise
		''' a cached property would return a condition that is no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._CodCategAplic_capl_J = Nothing
			Me._Descr_capl_J = Nothing
			Me._Anexos_capl_J = Nothing
		End Sub

		''' <summary>
		''' Builds the lookup key from the parameter name without "@". With no source clause the key
		''' is the bare column, such as Descr_capl. With a clause whose alias is A it becomes
		''' [A].[Descr_capl]. If that key already exists the stored condition is returned, and the
		''' Operand argument is then ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As _CategoriasdeAplicacao.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

			Dim myColumn As String

			If FromJoinClause Is Nothing Then
				myColumn = ColumnParameter.Name.Replace("@", "")
			Else
				myColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(myColumn) Then
				Return Me._joinparameter.JoinConditions(myColumn)
			Else
				Dim join As JoinCondition = New JoinCondition(myColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(join)
				Return join
			End If
		End Function

		Private _CodCategAplic_capl_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Descr_capl_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Anexos_capl_J As Talledex.UAU.DAL.JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

#End Region

#Region "ColumnNames"
	''' <summary>
	''' These constants are the exact column names that the GetField calls, the null checks and the
	''' primary key list depend on.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames

		Public Const CodCategAplic_capl As String = "CodCategAplic_capl"
		Public Const Descr_capl As String = "Descr_capl"
		Public Const Anexos_capl As String = "Anexos_capl"

	End Class
#End Region

#Region "Parameters"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		''' <summary>
		''' Each read calls the factory again rather than returning a stored object. The size
		''' argument is 0 for the numeric columns and 50 for the varchar description.
		''' </summary>
		Public Shared ReadOnly Property CodCategAplic_capl As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCategAplic_capl", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_capl As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_capl", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_capl As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_capl", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames COM"
	''' <summary>
	''' Exposes the same constants as instance properties, because COM clients can reach properties
	''' of a class but not its Const members.
	''' </summary>
	<ComClass()>
	Public Class CategoriasdeAplicacaoColumnNames

		Public ReadOnly Property CodCategAplic_capl() As String
			Get
				Return _CategoriasdeAplicacao.ColumnNames.CodCategAplic_capl
			End Get
		End Property

		Public ReadOnly Property Descr_capl() As String
			Get
				Return _CategoriasdeAplicacao.ColumnNames.Descr_capl
			End Get
		End Property

		Public ReadOnly Property Anexos_capl() As String
			Get
				Return _CategoriasdeAplicacao.ColumnNames.Anexos_capl
			End Get
		End Property

	End Class
#End Region

#Region "JoinsProxy"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause around the stored join for the alias. For an alias the proxy
		''' does not contain it returns Nothing, so callers must check for it before use.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class
#End Region

#Region "Validation"

	''' <summary>
	''' The single validation entry point that AddNew, Insert and Alter call before they change any
	''' data.
	''' </summary>
	Private Sub ValidaDados(ByVal objCategoriasdeAplicacaoInfo As CategoriasdeAplicacaoInfo)

		Try
			ValidaDadosNotNull(objCategoriasdeAplicacaoInfo)
		Catch ex As Exception
			'faz dessa maneira para manter o stack trace
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal CodCategAplic_capl As Int16)

	End Sub


	''' <summary>
	''' Collects the names of required fields that are Nothing into a comma-separated list, then
	''' throws once with that list. Only the description is checked, so a missing description yields
	''' "Descr_capl,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCategoriasdeAplicacaoInfo As CategoriasdeAplicacaoInfo)

		Dim Erro As String = ""

		Try

			If objCategoriasdeAplicacaoInfo.Descr_capl Is Nothing Then
				Erro = Erro + "Descr_capl,"
			End If

			If Erro <> "" Then
				Throw New ExceptionValoresInvalidos("", Erro)
			End If

		Catch ex As Exception
			'faz dessa maneira para manter o stack trace
			Throw
		End Try

	End Sub

	''' <summary>
	''' If rows are loaded, it looks up the key first and adds a row only when the lookup ends at
	''' EOF. An existing row with the same code is overwritten in place, with no duplicate row. A
	''' null Anexos_capl in the info object is copied as a column null instead of a value.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCategoriasdeAplicacaoInfo As CategoriasdeAplicacaoInfo)

		Try

			ValidaDados(objCategoriasdeAplicacaoInfo)

			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objCategoriasdeAplicacaoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.CodCategAplic_capl = objCategoriasdeAplicacaoInfo.CodCategAplic_capl
			Me.Descr_capl = objCategoriasdeAplicacaoInfo.Descr_capl
			If (objCategoriasdeAplicacaoInfo.IsColumnNull(objCategoriasdeAplicacaoInfo.ColumnNames().Anexos_capl)) Then
				MyBase.SetColumnNull(objCategoriasdeAplicacaoInfo.ColumnNames().Anexos_capl)
			Else
				Me.Anexos_capl = objCategoriasdeAplicacaoInfo.Anexos_capl
			End If

		Catch ex As Exception
			Throw

		End Try

	End Sub

	''' <summary>
	''' Validation runs first, so an info object with no description never reaches the base insert.
	''' </summary>
	Public Sub Insert(ByVal objCategoriasdeAplicacaoInfo As CategoriasdeAplicacaoInfo)

		Try

			ValidaDados(objCategoriasdeAplicacaoInfo)
			MyBase.Insert(objCategoriasdeAplicacaoInfo)

		Catch ex As Exception
			'Faz dessa maneira para manter o stack trace
			Throw
		End Try

	End Sub

	Public Sub Alter(ByVal objCategoriasdeAplicacaoInfo As CategoriasdeAplicacaoInfo)

		Try

			ValidaDados(objCategoriasdeAplicacaoInfo)
			MyBase.Alter(objCategoriasdeAplicacaoInfo)

		Catch ex As Exception
			'Faz dessa maneira para manter o stack trace
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an info object that holds only the key and passes it to the other overload, which
	''' needs nothing more to find the row.
	''' </summary>
	Public Sub Delete(ByVal CodCategAplic_capl As Int16)

		Try

			ValidaDELETE(CodCategAplic_capl)

			Dim objInfo As New CategoriasdeAplicacaoInfo
			objInfo.CodCategAplic_capl = CodCategAplic_capl
			Delete(objInfo)

		Catch ex As Exception
			'Faz dessa maneira para manter o stack trace
			Throw
		End Try

	End Sub

	''' <summary>
	''' After the base delete, the matching row is also removed from the loaded recordset.
	''' FindByPrimaryKey moves the cursor, so the current position and filter are stored before the
	''' search and restored afterwards.
	''' </summary>
	Public Sub Delete(ByVal objCategoriasdeAplicacaoInfo As CategoriasdeAplicacaoInfo)
		Dim bllObject As New CategoriasdeAplicacao

		Try

			ValidaDELETE(objCategoriasdeAplicacaoInfo.CodCategAplic_capl)

			MyBase.Delete(objCategoriasdeAplicacaoInfo)

			'Exclui do banco de dados
			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()
				Dim objInfoAux As New CategoriasdeAplicacaoInfo
				objInfoAux.CodCategAplic_capl = objCategoriasdeAplicacaoInfo.CodCategAplic_capl
				MyBase.FindByPrimaryKey(objInfoAux)
				If Not Me.DefaultView.EOF Then

					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent) 'Apaga do banco
				End If
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			'faz dessa maneira para manter o stack trace
			Throw
		End Try

	End Sub
#End Region

#Region "LinkObjects"

#End Region

	''' <summary>
	''' Copies the current row into a new info object. Anexos_capl is copied only when it is not
	''' null, so a null column leaves the info object's default value in place.
	''' </summary>
	Public Function GetInfoData() As CategoriasdeAplicacaoInfo

		Dim objInfoData As CategoriasdeAplicacaoInfo = New CategoriasdeAplicacaoInfo()


		' EOF or BOF is true when the view has no current row. In that case the returned info
		' object keeps its default values.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			objInfoData.CodCategAplic_capl = Me.CodCategAplic_capl
			objInfoData.Descr_capl = Me.Descr_capl
			If Not MyBase.IsColumnNull("Anexos_capl") Then
				objInfoData.Anexos_capl = Me.Anexos_capl
			End If
		End If


		Return objInfoData


	End Function

#Region "ExtendedMethods"

#End Region

End Class
