' Maps rows of the ExtratoAuditoriaLanc table onto a recordset-backed entity with twelve columns,
' keyed by DataAudExa_eal, NumExa_eal and Num_eal. LoadAll and LoadByPrimaryKey fill the base
' recordset, and the typed and s_ string accessors then read or write the column values of the
' current row. AddNew(info), Insert, Alter and Delete take an ExtratoAuditoriaLancInfo, check it,
' and hand it to the base entity. GetInfoData copies the current row back into a new info object.
' The nested WhereClause, AggregateClause and JoinClause types register filter, aggregate and join
' parameters on the base Query, and they cache what they register. Every generated command names
' the table through QuerySource, which the constructor sets, and every command depends on the key
' order that GetPrimaryKeyFields returns.
Imports System
Imports System.Collections
Imports System.Collections.Specialized

Imports System.Data

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so callers work through a subclass. The fields at the end of the class
''' hold the lazily built helpers: the where, aggregate and join builders, the column-name wrapper,
''' and the Field slots.
''' </summary>
Public MustInherit Class _ExtratoAuditoriaLanc
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource holds the table name. LoadAll, LoadByPrimaryKey, the insert and delete
		' commands, and every where registration read it, so it must be set before any of them
		' runs.
		Me.QuerySource = "ExtratoAuditoriaLanc"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		' No parameters are needed because the statement has no placeholders, so Nothing is passed
		' through to LoadFromSql.
		Dim parametros As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, _
			parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal DataAudExa_eal As DateTime, ByVal NumExa_eal As Integer, ByVal Num_eal As Integer) As Boolean

		' The three key values are added in the same order that GetPrimaryKeyFields and
		' GetDeleteCommand use. The declaration header and the WHERE condition built from them
		' therefore line up with one another.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim sqlAccess As String = ""

		parametros.Add(_ExtratoAuditoriaLanc.Parameters.DataAudExa_eal, DataAudExa_eal)
		parametros.Add(_ExtratoAuditoriaLanc.Parameters.NumExa_eal, NumExa_eal)
		parametros.Add(_ExtratoAuditoriaLanc.Parameters.Num_eal, Num_eal)

		' The header built from the parameter dictionary comes before the SELECT. The statement
		' sent to LoadFromSql is this header, then the query, then the key condition.
		Dim sqlDeclaraCab As String = UAUADODBUtil.CriaDeclaracaoParametros(DirectCast(parametros, IDictionary))

		' sqlAccess is still empty at this point, so the text ends with "WHERE ". The key
		' condition is appended only in the Return statement below.
		sqlDeclaraCab += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlAccess

		' The key condition is produced by the base class from the key columns, so it agrees with
		' GetPrimaryKeyFields.
		sqlAccess = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlDeclaraCab + sqlAccess, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Public Function ColumnNamesCOM() As ExtratoAuditoriaLancColumnNames
		' Creates the wrapper on first use and keeps it in sn, so every later call returns that
		' same instance.
		If sn Is Nothing Then
			sn = New ExtratoAuditoriaLancColumnNames()
		End If
		Return sn
	End Function

	Public Overridable Property DataAudExa_eal() As DateTime
		Get
			' Every typed getter and setter works the same way. It passes GetField the column's
			' slot in fields together with its ColumnNames constant, then converts the result with
			' the matching base Get or Set helper for that column type.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAudExa_eal, ColumnNames.DataAudExa_eal))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAudExa_eal, ColumnNames.DataAudExa_eal), Value)
		End Set
	End Property

	Public Overridable Property NumExa_eal() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumExa_eal, ColumnNames.NumExa_eal))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumExa_eal, ColumnNames.NumExa_eal), Value)
		End Set
	End Property

	Public Overridable Property Num_eal() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_eal, ColumnNames.Num_eal))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_eal, ColumnNames.Num_eal), Value)
		End Set
	End Property

	Public Overridable Property TipoLanc_eal() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoLanc_eal, ColumnNames.TipoLanc_eal))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.TipoLanc_eal, ColumnNames.TipoLanc_eal), Value)
		End Set
	End Property

	Public Overridable Property ValLanc_eal() As Double
		Get
			' ValLanc_eal is carried as a Double here, while its Parameters entry is built with an
			' ADO DataTypeEnum and not an SqlDbType.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValLanc_eal, ColumnNames.ValLanc_eal))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValLanc_eal, ColumnNames.ValLanc_eal), Value)
		End Set
	End Property

	Public Overridable Property CodHistBanco_eal() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodHistBanco_eal, ColumnNames.CodHistBanco_eal))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodHistBanco_eal, ColumnNames.CodHistBanco_eal), Value)
		End Set
	End Property

	Public Overridable Property DescHistBanco_eal() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.DescHistBanco_eal, ColumnNames.DescHistBanco_eal))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.DescHistBanco_eal, ColumnNames.DescHistBanco_eal), Value)
		End Set
	End Property

	Public Overridable Property CodCategLanc_eal() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodCategLanc_eal, ColumnNames.CodCategLanc_eal))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodCategLanc_eal, ColumnNames.CodCategLanc_eal), Value)
		End Set
	End Property

	Public Overridable Property DescCategLanc_eal() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.DescCategLanc_eal, ColumnNames.DescCategLanc_eal))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.DescCategLanc_eal, ColumnNames.DescCategLanc_eal), Value)
		End Set
	End Property

	Public Overridable Property DataExtrato_eal() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataExtrato_eal, ColumnNames.DataExtrato_eal))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataExtrato_eal, ColumnNames.DataExtrato_eal), Value)
		End Set
	End Property

	Public Overridable Property LinhaArq_eal() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.LinhaArq_eal, ColumnNames.LinhaArq_eal))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.LinhaArq_eal, ColumnNames.LinhaArq_eal), Value)
		End Set
	End Property

	Public Overridable Property ProcessouUAU_eal() As Byte
		Get
			' ProcessouUAU_eal is exposed as a Byte, which matches the TinyInt type of its
			' parameter.
			Return MyBase.GetByte(MyBase.GetField(Me.fields.ProcessouUAU_eal, ColumnNames.ProcessouUAU_eal))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.ProcessouUAU_eal, ColumnNames.ProcessouUAU_eal), Value)
		End Set
	End Property

	''' <summary>
	''' The s_ properties are the text view of the typed columns. A null column reads as an empty
	''' string, and an empty string written back stores null instead of parsing a value.
	''' </summary>
	Public Overridable Property s_DataAudExa_eal() As String
		Get
			' The null test comes first, so the typed getter never runs on a null column through
			' this path.
			If MyBase.IsColumnNull(ColumnNames.DataAudExa_eal) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAudExa_eal, ColumnNames.DataAudExa_eal))
			End If
		End Get

		Set(ByVal Value As String)
			' VB's string = operator treats Nothing as equal to String.Empty, so assigning Nothing
			' also sets the column to null.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAudExa_eal)
			Else
				' A non-empty value is parsed by SetDateTimeAsString and then written through the
				' typed DataAudExa_eal setter. Parsing and storage therefore follow the same path
				' as a direct DateTime assignment.
				Me.DataAudExa_eal = MyBase.SetDateTimeAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_NumExa_eal() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumExa_eal) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumExa_eal, ColumnNames.NumExa_eal))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumExa_eal)
			Else
				' For example, s_NumExa_eal = "42" parses the text to 42 and stores it through
				' NumExa_eal, while s_NumExa_eal = "" makes the column null.
				Me.NumExa_eal = MyBase.SetIntegerAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Num_eal() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_eal) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_eal, ColumnNames.Num_eal))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_eal)
			Else
				Me.Num_eal = MyBase.SetIntegerAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_TipoLanc_eal() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoLanc_eal) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoLanc_eal, ColumnNames.TipoLanc_eal))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoLanc_eal)
			Else
				Me.TipoLanc_eal = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_ValLanc_eal() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValLanc_eal) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValLanc_eal, ColumnNames.ValLanc_eal))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValLanc_eal)
			Else
				' s_ValLanc_eal follows the same pattern. Reading it back after writing "" gives
				' String.Empty, because IsColumnNull is now true.
				Me.ValLanc_eal = MyBase.SetDoubleAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_CodHistBanco_eal() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodHistBanco_eal) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodHistBanco_eal, ColumnNames.CodHistBanco_eal))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodHistBanco_eal)
			Else
				Me.CodHistBanco_eal = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_DescHistBanco_eal() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DescHistBanco_eal) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DescHistBanco_eal, ColumnNames.DescHistBanco_eal))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DescHistBanco_eal)
			Else
				Me.DescHistBanco_eal = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_CodCategLanc_eal() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCategLanc_eal) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodCategLanc_eal, ColumnNames.CodCategLanc_eal))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodCategLanc_eal)
			Else
				Me.CodCategLanc_eal = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_DescCategLanc_eal() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DescCategLanc_eal) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DescCategLanc_eal, ColumnNames.DescCategLanc_eal))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DescCategLanc_eal)
			Else
				Me.DescCategLanc_eal = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_DataExtrato_eal() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataExtrato_eal) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataExtrato_eal, ColumnNames.DataExtrato_eal))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataExtrato_eal)
			Else
				Me.DataExtrato_eal = MyBase.SetDateTimeAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_LinhaArq_eal() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.LinhaArq_eal) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.LinhaArq_eal, ColumnNames.LinhaArq_eal))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.LinhaArq_eal)
			Else
				Me.LinhaArq_eal = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_ProcessouUAU_eal() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ProcessouUAU_eal) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.ProcessouUAU_eal, ColumnNames.ProcessouUAU_eal))
			End If
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ProcessouUAU_eal)
			Else
				' A non-empty string goes through SetByteAsString before being stored through the
				' Byte-typed ProcessouUAU_eal.
				Me.ProcessouUAU_eal = MyBase.SetByteAsString(Value)
			End If
		End Set

	End Property

	Public ReadOnly Property Where() As WhereClause
		Get
			' Built only once per entity. Conditions already registered through this WhereClause
			' stay cached until WhereClauseReset runs.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Like Where, this is created on first access and reused, so its cached aggregate
			' parameters persist between calls.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Protected Overrides Function GetInsertCommand() As Command

		' Column list and placeholder list are built in the same loop over cmd.Parameters. Because
		' of this the n-th column always pairs with the n-th "?", which ADO binds by position.
		Dim cmd As Command = New CommandClass()
		Dim sqlFields As Text.StringBuilder = New Text.StringBuilder()
		Dim sqlValues As Text.StringBuilder = New Text.StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters appends twelve parameters, so both builders are non-empty. The
		' ToString(0, Length - 1) calls below can drop the trailing comma without going out of
		' range.
		Me.CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters

			sqlFields.Append("[")
			' Parameter names carry an "@" prefix, so stripping it yields the column name.
			' "@Num_eal" becomes "[Num_eal]", for example, so a parameter name must match its
			' ColumnNames constant.
			sqlFields.Append(p.Name.Replace("@", ""))
			sqlFields.Append("],")

			sqlValues.Append("?,")
		Next

		' With the first two parameters only, this would give "INSERT INTO [ExtratoAuditoriaLanc]
		' ([DataAudExa_eal],[NumExa_eal]) VALUES (?,?)". In practice all twelve columns are
		' listed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' The base class builds the UPDATE text from the full parameter collection, so the same
		' column order as the insert applies.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As Command

		Dim sqlAccess As Text.StringBuilder = New Text.StringBuilder()
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the three key parameters are appended, in the same order as GetPrimaryKeyFields.
		' The declaration header that CriaDeclaracaoParametros builds from them therefore matches
		' the key condition added next.
		cmd.Parameters.Append(Parameters.DataAudExa_eal)
		cmd.Parameters.Append(Parameters.NumExa_eal)
		cmd.Parameters.Append(Parameters.Num_eal)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The DELETE follows the declaration header in the same command text, and its WHERE is the
		' base class's key condition.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' This order is the column order of both the insert and the update commands. Adding a column
	''' means adding its parameter here, under the same name as its ColumnNames constant.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.DataAudExa_eal)
		cmd.Parameters.Append(Parameters.NumExa_eal)
		cmd.Parameters.Append(Parameters.Num_eal)
		cmd.Parameters.Append(Parameters.TipoLanc_eal)
		cmd.Parameters.Append(Parameters.ValLanc_eal)
		cmd.Parameters.Append(Parameters.CodHistBanco_eal)
		cmd.Parameters.Append(Parameters.DescHistBanco_eal)
		cmd.Parameters.Append(Parameters.CodCategLanc_eal)
		cmd.Parameters.Append(Parameters.DescCategLanc_eal)
		cmd.Parameters.Append(Parameters.DataExtrato_eal)
		cmd.Parameters.Append(Parameters.LinhaArq_eal)
		cmd.Parameters.Append(Parameters.ProcessouUAU_eal)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()

		' The order here (date, then NumExa_eal, then Num_eal) is the one LoadByPrimaryKey and
		' GetDeleteCommand also use when they append key parameters.
		Return New String() {ColumnNames.DataAudExa_eal, ColumnNames.NumExa_eal, ColumnNames.Num_eal}

	End Function


	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Index 3
	''' gives three MoveNext calls from the first row, which lands on the fourth row. Zero or a
	''' negative index stops on the first row. An index at or past RowCount steps RowCount - 1
	''' times and ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' When RowCount is 0, every non-negative Index takes this branch, and the loop runs
			' from 0 to -2, which is zero times. Only the Rewind happens.
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		Else
			If Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				For i As Integer = 0 To (Index - 1)
					MyBase.MoveNext()
				Next
			End If
		End If

	End Sub

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is registered with the query only once, when it is created. Later reads
			' return the same registered list, so joins added through it reach the query.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private Sub ValidaDados(ByVal objExtratoAuditoriaLancInfo As ExtratoAuditoriaLancInfo)

		Try
			' The Catch only rethrows with Throw, which keeps the original stack. Any
			' ExceptionValoresInvalidos from ValidaDadosNotNull reaches the caller unchanged.
			ValidaDadosNotNull(objExtratoAuditoriaLancInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal DataAudExa_eal As DateTime, ByVal NumExa_eal As Integer, ByVal Num_eal As Integer)

	End Sub

	Private Sub ValidaDadosNotNull(ByVal objExtratoAuditoriaLancInfo As ExtratoAuditoriaLancInfo)

		' Every failing check appends a column name followed by a comma. For example, leaving both
		' dates unset gives "DataAudExa_eal,DataExtrato_eal," and a single exception reports both.
		Dim erro As String = ""


		Try
			' A DateTime that was never assigned equals the #12:00:00 AM# literal. The comparison
			' therefore treats a default date as missing.
			If objExtratoAuditoriaLancInfo.DataAudExa_eal = #12:00:00 AM# Then
				erro = erro & "DataAudExa_eal,"
			End If

			' Only Nothing counts as missing here, so an empty TipoLanc_eal or CodHistBanco_eal
			' passes. NumExa_eal, Num_eal and ValLanc_eal have no check in this method.
			If objExtratoAuditoriaLancInfo.TipoLanc_eal Is Nothing Then
				erro = erro & "TipoLanc_eal,"
			End If

			If objExtratoAuditoriaLancInfo.CodHistBanco_eal Is Nothing Then
				erro = erro & "CodHistBanco_eal,"
			End If

			If objExtratoAuditoriaLancInfo.DataExtrato_eal = #12:00:00 AM# Then
				erro = erro & "DataExtrato_eal,"
			End If

			' Nothing is thrown until all four checks have run, so the message lists every missing
			' column together.
			If erro <> "" Then
				Throw New ExceptionValoresInvalidos("", erro)
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overloads Sub AddNew(ByVal objExtratoAuditoriaLancInfo As ExtratoAuditoriaLancInfo)

		Try

			' Validation runs before any row is added or moved to. An invalid info object leaves
			' the recordset and its cursor untouched.
			Me.ValidaDados(objExtratoAuditoriaLancInfo)

			' If rows are already loaded, the method first looks for one with the same key. A
			' match is overwritten in place; only when the search ends at EOF is a new row
			' appended. With no rows loaded, a new row is always appended.
			If MyBase.RowCount <> 0 Then

				MyBase.FindByPrimaryKey(objExtratoAuditoriaLancInfo)

				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If


			' From here on, each value is written to whichever row is current: either the newly
			' added row or the existing row found by key.
			Me.DataAudExa_eal = objExtratoAuditoriaLancInfo.DataAudExa_eal
			Me.NumExa_eal = objExtratoAuditoriaLancInfo.NumExa_eal
			Me.Num_eal = objExtratoAuditoriaLancInfo.Num_eal
			Me.TipoLanc_eal = objExtratoAuditoriaLancInfo.TipoLanc_eal
			Me.ValLanc_eal = objExtratoAuditoriaLancInfo.ValLanc_eal
			Me.CodHistBanco_eal = objExtratoAuditoriaLancInfo.CodHistBanco_eal

			' The five optional columns copy the info object's null state. If the info marks a
			' column null, the row's column is set null too; otherwise the value is copied across.
			' The other seven columns are always assigned directly.
			If objExtratoAuditoriaLancInfo.IsColumnNull(objExtratoAuditoriaLancInfo.ColumnNames().DescHistBanco_eal) Then
				MyBase.SetColumnNull(objExtratoAuditoriaLancInfo.ColumnNames().DescHistBanco_eal)
			Else
				Me.DescHistBanco_eal = objExtratoAuditoriaLancInfo.DescHistBanco_eal
			End If

			If objExtratoAuditoriaLancInfo.IsColumnNull(objExtratoAuditoriaLancInfo.ColumnNames().CodCategLanc_eal) Then
				MyBase.SetColumnNull(objExtratoAuditoriaLancInfo.ColumnNames().CodCategLanc_eal)
			Else
				Me.CodCategLanc_eal = objExtratoAuditoriaLancInfo.CodCategLanc_eal
			End If

			If objExtratoAuditoriaLancInfo.IsColumnNull(objExtratoAuditoriaLancInfo.ColumnNames().DescCategLanc_eal) Then
				MyBase.SetColumnNull(objExtratoAuditoriaLancInfo.ColumnNames().DescCategLanc_eal)
			Else
				Me.DescCategLanc_eal = objExtratoAuditoriaLancInfo.DescCategLanc_eal
			End If

			' DataExtrato_eal is copied without a null check because ValidaDadosNotNull has
			' already rejected a default date.
			Me.DataExtrato_eal = objExtratoAuditoriaLancInfo.DataExtrato_eal

			If objExtratoAuditoriaLancInfo.IsColumnNull(objExtratoAuditoriaLancInfo.ColumnNames().LinhaArq_eal) Then
				MyBase.SetColumnNull(objExtratoAuditoriaLancInfo.ColumnNames().LinhaArq_eal)
			Else
				Me.LinhaArq_eal = objExtratoAuditoriaLancInfo.LinhaArq_eal
			End If

			If objExtratoAuditoriaLancInfo.IsColumnNull(objExtratoAuditoriaLancInfo.ColumnNames().ProcessouUAU_eal) Then
				MyBase.SetColumnNull(objExtratoAuditoriaLancInfo.ColumnNames().ProcessouUAU_eal)
			Else
				Me.ProcessouUAU_eal = objExtratoAuditoriaLancInfo.ProcessouUAU_eal
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Sub Insert(ByVal objExtratoAuditoriaLancInfo As ExtratoAuditoriaLancInfo)

		Try
			' Validation comes before the base Insert, so a missing required value throws before
			' anything reaches the base class.
			Me.ValidaDados(objExtratoAuditoriaLancInfo)
			MyBase.Insert(objExtratoAuditoriaLancInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Sub Alter(ByVal objExtratoAuditoriaLancInfo As ExtratoAuditoriaLancInfo)

		Try
			' Uses the same validation as Insert, so an update also needs both dates set and
			' TipoLanc_eal and CodHistBanco_eal not Nothing.
			Me.ValidaDados(objExtratoAuditoriaLancInfo)
			MyBase.Alter(objExtratoAuditoriaLancInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Sub [Delete](ByVal DataAudExa_eal As DateTime, ByVal NumExa_eal As Integer, ByVal Num_eal As Integer)

		Try
			Me.ValidaDELETE(DataAudExa_eal, NumExa_eal, Num_eal)
			' Only the three key columns are set on this info object. The other overload uses just
			' those keys to delete and to find the local row.
			Dim objExtratoAuditoriaLancInfo As ExtratoAuditoriaLancInfo = New ExtratoAuditoriaLancInfo()
			objExtratoAuditoriaLancInfo.DataAudExa_eal = DataAudExa_eal
			objExtratoAuditoriaLancInfo.NumExa_eal = NumExa_eal
			objExtratoAuditoriaLancInfo.Num_eal = Num_eal

			Me.Delete(objExtratoAuditoriaLancInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub [Delete](ByVal objExtratoAuditoriaLancInfo As ExtratoAuditoriaLancInfo)

		Dim objDAL As ExtratoAuditoriaLanc = New ExtratoAuditoriaLanc()

		Try

			Me.ValidaDELETE(objExtratoAuditoriaLancInfo.DataAudExa_eal, objExtratoAuditoriaLancInfo.NumExa_eal, objExtratoAuditoriaLancInfo.Num_eal)
			' The base Delete is called before the loaded rows are examined. The in-memory removal
			' below only follows it when rows are loaded.
			MyBase.Delete(objExtratoAuditoriaLancInfo)

			' When nothing is loaded there is no local copy to remove, so the method returns
			' without saving or restoring the cursor.
			If MyBase.RowCount = 0 Then
				Exit Sub
			End If

			' Position and filter are saved before FindByPrimaryKey moves the cursor, and
			' RestaurarPosicaoFiltro below puts them back. This restore runs only on the normal
			' path.
			MyBase.ArmazenarPosicaoEFiltro()

			' A separate info object holding only the keys is passed to FindByPrimaryKey, so the
			' search is driven by the key values alone.
			Dim objExtratoAuditoriaLancInfoPK As ExtratoAuditoriaLancInfo = New ExtratoAuditoriaLancInfo()
			objExtratoAuditoriaLancInfoPK.DataAudExa_eal = objExtratoAuditoriaLancInfo.DataAudExa_eal
			objExtratoAuditoriaLancInfoPK.NumExa_eal = objExtratoAuditoriaLancInfo.NumExa_eal
			objExtratoAuditoriaLancInfoPK.Num_eal = objExtratoAuditoriaLancInfo.Num_eal

			MyBase.FindByPrimaryKey(objExtratoAuditoriaLancInfoPK)


			' EOF after the search means no loaded row has this key, and then the recordset is
			' left as it was.
			If Not Me.DefaultView.EOF Then
				' Only the current row is deleted and accepted. Other pending changes in the
				' recordset are outside adAffectCurrent.
				Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If

			MyBase.RestaurarPosicaoFiltro()

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Always returns a new object and never Nothing. With no current row EOF or BOF is
	''' true, so every field is left at its default. Optional columns that are null are left
	''' unset on the returned object.
	''' </summary>
	Public Function GetInfoData() As ExtratoAuditoriaLancInfo

		Dim objExtratoAuditoriaLancInfo As ExtratoAuditoriaLancInfo = Nothing

		objExtratoAuditoriaLancInfo = New ExtratoAuditoriaLancInfo()

		' Both flags are tested, so a cursor before the first row and one past the last row are
		' both treated as having no current row.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objExtratoAuditoriaLancInfo.DataAudExa_eal = Me.DataAudExa_eal
			objExtratoAuditoriaLancInfo.NumExa_eal = Me.NumExa_eal
			objExtratoAuditoriaLancInfo.Num_eal = Me.Num_eal
			objExtratoAuditoriaLancInfo.TipoLanc_eal = Me.TipoLanc_eal
			objExtratoAuditoriaLancInfo.ValLanc_eal = Me.ValLanc_eal
			objExtratoAuditoriaLancInfo.CodHistBanco_eal = Me.CodHistBanco_eal

			' These are the same five columns that AddNew(info) treats as nullable. Every other
			' column is copied unconditionally.
			If Not MyBase.IsColumnNull(ColumnNames.DescHistBanco_eal) Then
				objExtratoAuditoriaLancInfo.DescHistBanco_eal = Me.DescHistBanco_eal
			End If

			If Not MyBase.IsColumnNull(ColumnNames.CodCategLanc_eal) Then
				objExtratoAuditoriaLancInfo.CodCategLanc_eal = Me.CodCategLanc_eal
			End If

			If Not MyBase.IsColumnNull(ColumnNames.DescCategLanc_eal) Then
				objExtratoAuditoriaLancInfo.DescCategLanc_eal = Me.DescCategLanc_eal
			End If

			objExtratoAuditoriaLancInfo.DataExtrato_eal = Me.DataExtrato_eal

			If Not MyBase.IsColumnNull(ColumnNames.LinhaArq_eal) Then
				objExtratoAuditoriaLancInfo.LinhaArq_eal = Me.LinhaArq_eal
			End If

			If Not MyBase.IsColumnNull(ColumnNames.ProcessouUAU_eal) Then
				objExtratoAuditoriaLancInfo.ProcessouUAU_eal = Me.ProcessouUAU_eal
			End If

		End If

		Return objExtratoAuditoriaLancInfo

	End Function

	''' <summary>
	''' Each property calls CriaADODBAParameter again on every read instead of returning a stored
	''' object. The name always has an "@" prefix, which the insert and join code strip to get the
	''' column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

		Public Shared ReadOnly Property DataAudExa_eal() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAudExa_eal", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumExa_eal() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumExa_eal", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_eal() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_eal", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoLanc_eal() As UAUADODB.Parameter
			Get
				' The final argument is the declared length. For TipoLanc_eal it is 1, against 4,
				' 25, 30, 45 and 400 for the other VarChar columns.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoLanc_eal", System.Data.SqlDbType.VarChar, 1)
			End Get
		End Property

		Public Shared ReadOnly Property ValLanc_eal() As UAUADODB.Parameter
			Get
				' ValLanc_eal is the only parameter built from an ADO DataTypeEnum, and the only
				' one with the extra arguments 18 and 2.
				Return UAUADODBUtil.CriaADODBAParameter("@ValLanc_eal", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property

		Public Shared ReadOnly Property CodHistBanco_eal() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodHistBanco_eal", System.Data.SqlDbType.VarChar, 4)
			End Get
		End Property

		Public Shared ReadOnly Property DescHistBanco_eal() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescHistBanco_eal", System.Data.SqlDbType.VarChar, 25)
			End Get
		End Property

		Public Shared ReadOnly Property CodCategLanc_eal() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCategLanc_eal", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property DescCategLanc_eal() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescCategLanc_eal", System.Data.SqlDbType.VarChar, 45)
			End Get
		End Property

		Public Shared ReadOnly Property DataExtrato_eal() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataExtrato_eal", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property LinhaArq_eal() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@LinhaArq_eal", System.Data.SqlDbType.VarChar, 400)
			End Get
		End Property

		Public Shared ReadOnly Property ProcessouUAU_eal() As UAUADODB.Parameter
			Get
				' ProcessouUAU_eal is a TinyInt parameter, which matches the Byte type of its
				' typed property.
				Return UAUADODBUtil.CriaADODBAParameter("@ProcessouUAU_eal", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class


	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

		''' <summary>
		''' These strings are the keys used by GetField, IsColumnNull, SetColumnNull, the where and
		''' aggregate registrations, and the join-condition dictionary. Each one must match both the
		''' database column and its parameter name without the "@".
		''' </summary>
		Public Const DataAudExa_eal As String = "DataAudExa_eal"
		Public Const NumExa_eal As String = "NumExa_eal"
		Public Const Num_eal As String = "Num_eal"
		Public Const TipoLanc_eal As String = "TipoLanc_eal"
		Public Const ValLanc_eal As String = "ValLanc_eal"
		Public Const CodHistBanco_eal As String = "CodHistBanco_eal"
		Public Const DescHistBanco_eal As String = "DescHistBanco_eal"
		Public Const CodCategLanc_eal As String = "CodCategLanc_eal"
		Public Const DescCategLanc_eal As String = "DescCategLanc_eal"
		Public Const DataExtrato_eal As String = "DataExtrato_eal"
		Public Const LinhaArq_eal As String = "LinhaArq_eal"
		Public Const ProcessouUAU_eal As String = "ProcessouUAU_eal"

	End Class


	''' <summary>
	''' Exposes the same constants as instance properties through ComClass. The neighbouring
	''' ColumnNames class is ComVisible(False), so COM callers reach the names only through this
	''' wrapper, which ColumnNamesCOM returns.
	''' </summary>
	<ComClass()> Public Class ExtratoAuditoriaLancColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property DataAudExa_eal() As String
			Get
				Return ColumnNames.DataAudExa_eal
			End Get
		End Property

		Public ReadOnly Property NumExa_eal() As String
			Get
				Return ColumnNames.NumExa_eal
			End Get
		End Property

		Public ReadOnly Property Num_eal() As String
			Get
				Return ColumnNames.Num_eal
			End Get
		End Property

		Public ReadOnly Property TipoLanc_eal() As String
			Get
				Return ColumnNames.TipoLanc_eal
			End Get
		End Property

		Public ReadOnly Property ValLanc_eal() As String
			Get
				Return ColumnNames.ValLanc_eal
			End Get
		End Property

		Public ReadOnly Property CodHistBanco_eal() As String
			Get
				Return ColumnNames.CodHistBanco_eal
			End Get
		End Property

		Public ReadOnly Property DescHistBanco_eal() As String
			Get
				Return ColumnNames.DescHistBanco_eal
			End Get
		End Property

		Public ReadOnly Property CodCategLanc_eal() As String
			Get
				Return ColumnNames.CodCategLanc_eal
			End Get
		End Property

		Public ReadOnly Property DescCategLanc_eal() As String
			Get
				Return ColumnNames.DescCategLanc_eal
			End Get
		End Property

		Public ReadOnly Property DataExtrato_eal() As String
			Get
				Return ColumnNames.DataExtrato_eal
			End Get
		End Property

		Public ReadOnly Property LinhaArq_eal() As String
			Get
				Return ColumnNames.LinhaArq_eal
			End Get
		End Property

		Public ReadOnly Property ProcessouUAU_eal() As String
			Get
				Return ColumnNames.ProcessouUAU_eal
			End Get
		End Property


	End Class

	''' <summary>
	''' Stays Nothing until ColumnNamesCOM first runs, and holds the single wrapper after that.
	''' </summary>
	Private sn As ExtratoAuditoriaLancColumnNames

	''' <summary>
	''' Holds one Field slot for each column, and each typed accessor passes its slot to GetField.
	''' </summary>
	Private Class MyFields

		Public Property DataAudExa_eal As UAUADODB.Field
		Public Property NumExa_eal As UAUADODB.Field
		Public Property Num_eal As UAUADODB.Field
		Public Property TipoLanc_eal As UAUADODB.Field
		Public Property ValLanc_eal As UAUADODB.Field
		Public Property CodHistBanco_eal As UAUADODB.Field
		Public Property DescHistBanco_eal As UAUADODB.Field
		Public Property CodCategLanc_eal As UAUADODB.Field
		Public Property DescCategLanc_eal As UAUADODB.Field
		Public Property DataExtrato_eal As UAUADODB.Field
		Public Property LinhaArq_eal As UAUADODB.Field
		Public Property ProcessouUAU_eal As UAUADODB.Field
	End Class

	''' <summary>
	''' A property read on this class creates an equality condition for its column and registers it
	''' on the entity's query. The condition is then cached, so later reads return it without
	''' registering it again.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)

			Me._entity = entity

		End Sub

		''' <summary>
		''' The tear-off is created once per clause and keeps a back reference to it, which it uses
		''' to reach the entity's query and QuerySource.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property DataAudExa_eal() As WhereParameter
			Get
				' Because the result is cached, reading Where.DataAudExa_eal twice yields one
				' registered condition. Reading TearOff.DataAudExa_eal directly registers a new
				' condition each time.
				If _DataAudExa_eal_W Is Nothing Then
					_DataAudExa_eal_W = TearOff.DataAudExa_eal
				End If
				Return _DataAudExa_eal_W
			End Get
		End Property

		Public ReadOnly Property NumExa_eal() As WhereParameter
			Get
				If _NumExa_eal_W Is Nothing Then
					_NumExa_eal_W = TearOff.NumExa_eal
				End If
				Return _NumExa_eal_W
			End Get
		End Property

		Public ReadOnly Property Num_eal() As WhereParameter
			Get
				If _Num_eal_W Is Nothing Then
					_Num_eal_W = TearOff.Num_eal
				End If
				Return _Num_eal_W
			End Get
		End Property

		Public ReadOnly Property TipoLanc_eal() As WhereParameter
			Get
				If _TipoLanc_eal_W Is Nothing Then
					_TipoLanc_eal_W = TearOff.TipoLanc_eal
				End If
				Return _TipoLanc_eal_W
			End Get
		End Property

		Public ReadOnly Property ValLanc_eal() As WhereParameter
			Get
				If _ValLanc_eal_W Is Nothing Then
					_ValLanc_eal_W = TearOff.ValLanc_eal
				End If
				Return _ValLanc_eal_W
			End Get
		End Property

		Public ReadOnly Property CodHistBanco_eal() As WhereParameter
			Get
				If _CodHistBanco_eal_W Is Nothing Then
					_CodHistBanco_eal_W = TearOff.CodHistBanco_eal
				End If
				Return _CodHistBanco_eal_W
			End Get
		End Property

		Public ReadOnly Property DescHistBanco_eal() As WhereParameter
			Get
				If _DescHistBanco_eal_W Is Nothing Then
					_DescHistBanco_eal_W = TearOff.DescHistBanco_eal
				End If
				Return _DescHistBanco_eal_W
			End Get
		End Property

		Public ReadOnly Property CodCategLanc_eal() As WhereParameter
			Get
				If _CodCategLanc_eal_W Is Nothing Then
					_CodCategLanc_eal_W = TearOff.CodCategLanc_eal
				End If
				Return _CodCategLanc_eal_W
			End Get
		End Property

		Public ReadOnly Property DescCategLanc_eal() As WhereParameter
			Get
				If _DescCategLanc_eal_W Is Nothing Then
					_DescCategLanc_eal_W = TearOff.DescCategLanc_eal
				End If
				Return _DescCategLanc_eal_W
			End Get
		End Property

		Public ReadOnly Property DataExtrato_eal() As WhereParameter
			Get
				If _DataExtrato_eal_W Is Nothing Then
					_DataExtrato_eal_W = TearOff.DataExtrato_eal
				End If
				Return _DataExtrato_eal_W
			End Get
		End Property

		Public ReadOnly Property LinhaArq_eal() As WhereParameter
			Get
				If _LinhaArq_eal_W Is Nothing Then
					_LinhaArq_eal_W = TearOff.LinhaArq_eal
				End If
				Return _LinhaArq_eal_W
			End Get
		End Property

		Public ReadOnly Property ProcessouUAU_eal() As WhereParameter
			Get
				If _ProcessouUAU_eal_W Is Nothing Then
					_ProcessouUAU_eal_W = TearOff.ProcessouUAU_eal
				End If
				Return _ProcessouUAU_eal_W
			End Get
		End Property

		Private _DataAudExa_eal_W As WhereParameter = Nothing
		Private _NumExa_eal_W As WhereParameter = Nothing
		Private _Num_eal_W As WhereParameter = Nothing
		Private _TipoLanc_eal_W As WhereParameter = Nothing
		Private _ValLanc_eal_W As WhereParameter = Nothing
		Private _CodHistBanco_eal_W As WhereParameter = Nothing
		Private _DescHistBanco_eal_W As WhereParameter = Nothing
		Private _CodCategLanc_eal_W As WhereParameter = Nothing
		Private _DescCategLanc_eal_W As WhereParameter = Nothing
		Private _DataExtrato_eal_W As WhereParameter = Nothing
		Private _LinhaArq_eal_W As WhereParameter = Nothing
		Private _ProcessouUAU_eal_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the twelve cached conditions and flushes the query's where parameters together.
		''' Clearing only the cache would let the next read register a second condition beside the
		''' old one, and flushing only would leave cached objects that are no longer in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_DataAudExa_eal_W = Nothing
			_NumExa_eal_W = Nothing
			_Num_eal_W = Nothing
			_TipoLanc_eal_W = Nothing
			_ValLanc_eal_W = Nothing
			_CodHistBanco_eal_W = Nothing
			_DescHistBanco_eal_W = Nothing
			_CodCategLanc_eal_W = Nothing
			_DescCategLanc_eal_W = Nothing
			_DataExtrato_eal_W = Nothing
			_LinhaArq_eal_W = Nothing
			_ProcessouUAU_eal_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Every property here builds a new WhereParameter with the Equal operand and registers it
		''' under QuerySource. Caching is left to the WhereClause properties.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property DataAudExa_eal() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAudExa_eal, Parameters.DataAudExa_eal, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so simply reading the property adds
					' a condition to the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumExa_eal() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumExa_eal, Parameters.NumExa_eal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_eal() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_eal, Parameters.Num_eal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoLanc_eal() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoLanc_eal, Parameters.TipoLanc_eal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValLanc_eal() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValLanc_eal, Parameters.ValLanc_eal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodHistBanco_eal() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodHistBanco_eal, Parameters.CodHistBanco_eal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescHistBanco_eal() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescHistBanco_eal, Parameters.DescHistBanco_eal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCategLanc_eal() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCategLanc_eal, Parameters.CodCategLanc_eal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescCategLanc_eal() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescCategLanc_eal, Parameters.DescCategLanc_eal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataExtrato_eal() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataExtrato_eal, Parameters.DataExtrato_eal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LinhaArq_eal() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.LinhaArq_eal, Parameters.LinhaArq_eal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProcessouUAU_eal() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProcessouUAU_eal, Parameters.ProcessouUAU_eal, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregates. Each property registers an AggregateParameter on first
	''' read, and later reads return the cached one.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)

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

		Public ReadOnly Property DataAudExa_eal() As AggregateParameter
			Get
				If _DataAudExa_eal_W Is Nothing Then
					_DataAudExa_eal_W = TearOff.DataAudExa_eal
				End If
				Return _DataAudExa_eal_W
			End Get
		End Property

		Public ReadOnly Property NumExa_eal() As AggregateParameter
			Get
				If _NumExa_eal_W Is Nothing Then
					_NumExa_eal_W = TearOff.NumExa_eal
				End If
				Return _NumExa_eal_W
			End Get
		End Property

		Public ReadOnly Property Num_eal() As AggregateParameter
			Get
				If _Num_eal_W Is Nothing Then
					_Num_eal_W = TearOff.Num_eal
				End If
				Return _Num_eal_W
			End Get
		End Property

		Public ReadOnly Property TipoLanc_eal() As AggregateParameter
			Get
				If _TipoLanc_eal_W Is Nothing Then
					_TipoLanc_eal_W = TearOff.TipoLanc_eal
				End If
				Return _TipoLanc_eal_W
			End Get
		End Property

		Public ReadOnly Property ValLanc_eal() As AggregateParameter
			Get
				If _ValLanc_eal_W Is Nothing Then
					_ValLanc_eal_W = TearOff.ValLanc_eal
				End If
				Return _ValLanc_eal_W
			End Get
		End Property

		Public ReadOnly Property CodHistBanco_eal() As AggregateParameter
			Get
				If _CodHistBanco_eal_W Is Nothing Then
					_CodHistBanco_eal_W = TearOff.CodHistBanco_eal
				End If
				Return _CodHistBanco_eal_W
			End Get
		End Property

		Public ReadOnly Property DescHistBanco_eal() As AggregateParameter
			Get
				If _DescHistBanco_eal_W Is Nothing Then
					_DescHistBanco_eal_W = TearOff.DescHistBanco_eal
				End If
				Return _DescHistBanco_eal_W
			End Get
		End Property

		Public ReadOnly Property CodCategLanc_eal() As AggregateParameter
			Get
				If _CodCategLanc_eal_W Is Nothing Then
					_CodCategLanc_eal_W = TearOff.CodCategLanc_eal
				End If
				Return _CodCategLanc_eal_W
			End Get
		End Property

		Public ReadOnly Property DescCategLanc_eal() As AggregateParameter
			Get
				If _DescCategLanc_eal_W Is Nothing Then
					_DescCategLanc_eal_W = TearOff.DescCategLanc_eal
				End If
				Return _DescCategLanc_eal_W
			End Get
		End Property

		Public ReadOnly Property DataExtrato_eal() As AggregateParameter
			Get
				If _DataExtrato_eal_W Is Nothing Then
					_DataExtrato_eal_W = TearOff.DataExtrato_eal
				End If
				Return _DataExtrato_eal_W
			End Get
		End Property

		Public ReadOnly Property LinhaArq_eal() As AggregateParameter
			Get
				If _LinhaArq_eal_W Is Nothing Then
					_LinhaArq_eal_W = TearOff.LinhaArq_eal
				End If
				Return _LinhaArq_eal_W
			End Get
		End Property

		Public ReadOnly Property ProcessouUAU_eal() As AggregateParameter
			Get
				If _ProcessouUAU_eal_W Is Nothing Then
					_ProcessouUAU_eal_W = TearOff.ProcessouUAU_eal
				End If
				Return _ProcessouUAU_eal_W
			End Get
		End Property

		Private _DataAudExa_eal_W As AggregateParameter = Nothing
		Private _NumExa_eal_W As AggregateParameter = Nothing
		Private _Num_eal_W As AggregateParameter = Nothing
		Private _TipoLanc_eal_W As AggregateParameter = Nothing
		Private _ValLanc_eal_W As AggregateParameter = Nothing
		Private _CodHistBanco_eal_W As AggregateParameter = Nothing
		Private _DescHistBanco_eal_W As AggregateParameter = Nothing
		Private _CodCategLanc_eal_W As AggregateParameter = Nothing
		Private _DescCategLanc_eal_W As AggregateParameter = Nothing
		Private _DataExtrato_eal_W As AggregateParameter = Nothing
		Private _LinhaArq_eal_W As AggregateParameter = Nothing
		Private _ProcessouUAU_eal_W As AggregateParameter = Nothing

		''' <summary>
		''' The cache and the query's aggregate list are reset together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_DataAudExa_eal_W = Nothing
			_NumExa_eal_W = Nothing
			_Num_eal_W = Nothing
			_TipoLanc_eal_W = Nothing
			_ValLanc_eal_W = Nothing
			_CodHistBanco_eal_W = Nothing
			_DescHistBanco_eal_W = Nothing
			_CodCategLanc_eal_W = Nothing
			_DescCategLanc_eal_W = Nothing
			_DataExtrato_eal_W = Nothing
			_LinhaArq_eal_W = Nothing
			_ProcessouUAU_eal_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property DataAudExa_eal() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAudExa_eal, Parameters.DataAudExa_eal)
					' Unlike the where registration, this call passes no QuerySource, only the
					' parameter itself.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumExa_eal() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumExa_eal, Parameters.NumExa_eal)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_eal() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_eal, Parameters.Num_eal)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoLanc_eal() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoLanc_eal, Parameters.TipoLanc_eal)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValLanc_eal() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValLanc_eal, Parameters.ValLanc_eal)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodHistBanco_eal() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodHistBanco_eal, Parameters.CodHistBanco_eal)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescHistBanco_eal() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescHistBanco_eal, Parameters.DescHistBanco_eal)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCategLanc_eal() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCategLanc_eal, Parameters.CodCategLanc_eal)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescCategLanc_eal() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescCategLanc_eal, Parameters.DescCategLanc_eal)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataExtrato_eal() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataExtrato_eal, Parameters.DataExtrato_eal)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LinhaArq_eal() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LinhaArq_eal, Parameters.LinhaArq_eal)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProcessouUAU_eal() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProcessouUAU_eal, Parameters.ProcessouUAU_eal)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
	End Class

	''' <summary>
	''' Wraps one JoinParameter, that is, one joined table. Conditions are kept in that parameter's
	''' JoinConditions dictionary, keyed by the column text on the source side.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)

			_joinparameter = JParameter

		End Sub

		''' <summary>
		''' The tear-off receives the JoinParameter directly, not this clause, so it reads and
		''' writes the same dictionary as AddJoinCondition.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are stored on the wrapped JoinParameter, so they apply to that join
		''' whichever JoinClause wrapper added them.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)

			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		Public Sub ClearResultColumn()

			_joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' Empties the dictionary and the twelve cached conditions together, so no cached property
		''' keeps returning a condition that has been removed from the join.
		''' </summary>
		Protected Sub ClearJoinConditions()

			_joinparameter.JoinConditions.Clear()
			_DataAudExa_eal_J = Nothing
			_NumExa_eal_J = Nothing
			_Num_eal_J = Nothing
			_TipoLanc_eal_J = Nothing
			_ValLanc_eal_J = Nothing
			_CodHistBanco_eal_J = Nothing
			_DescHistBanco_eal_J = Nothing
			_CodCategLanc_eal_J = Nothing
			_DescCategLanc_eal_J = Nothing
			_DataExtrato_eal_J = Nothing
			_LinhaArq_eal_J = Nothing
			_ProcessouUAU_eal_J = Nothing

		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim FromColumnName As String

			' Without a source clause, the key is the bare column name taken from the parameter;
			' "@Num_eal" gives "Num_eal". This is the same key the tear-off properties use, so
			' both paths share one condition.
			If FromJoinClause Is Nothing Then
				FromColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause, the key is qualified by that clause's alias. An alias "b"
				' with "@Num_eal" gives "[b].[Num_eal]".
				FromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim j As JoinCondition

			' If a condition already exists under this key it is returned as is, and the Operand
			' argument of this call is not applied to it.
			If _joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
				j = _joinparameter.JoinConditions(FromColumnName)
			Else
				' A new condition is stored under the key before it is returned, so a later call
				' with the same key finds it.
				j = New JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(j)
			End If

			Return j

		End Function

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy builds a new wrapper on every lookup, but the
		''' tear-off checks the shared dictionary first, so the same condition is still returned.
		''' </summary>
		Public ReadOnly Property DataAudExa_eal() As JoinCondition
			Get
				If Me._DataAudExa_eal_J Is Nothing Then
					Me._DataAudExa_eal_J = TearOff.DataAudExa_eal
				End If
				Return Me._DataAudExa_eal_J
			End Get
		End Property

		Public ReadOnly Property NumExa_eal() As JoinCondition
			Get
				If Me._NumExa_eal_J Is Nothing Then
					Me._NumExa_eal_J = TearOff.NumExa_eal
				End If
				Return Me._NumExa_eal_J
			End Get
		End Property

		Public ReadOnly Property Num_eal() As JoinCondition
			Get
				If Me._Num_eal_J Is Nothing Then
					Me._Num_eal_J = TearOff.Num_eal
				End If
				Return Me._Num_eal_J
			End Get
		End Property

		Public ReadOnly Property TipoLanc_eal() As JoinCondition
			Get
				If Me._TipoLanc_eal_J Is Nothing Then
					Me._TipoLanc_eal_J = TearOff.TipoLanc_eal
				End If
				Return Me._TipoLanc_eal_J
			End Get
		End Property

		Public ReadOnly Property ValLanc_eal() As JoinCondition
			Get
				If Me._ValLanc_eal_J Is Nothing Then
					Me._ValLanc_eal_J = TearOff.ValLanc_eal
				End If
				Return Me._ValLanc_eal_J
			End Get
		End Property

		Public ReadOnly Property CodHistBanco_eal() As JoinCondition
			Get
				If Me._CodHistBanco_eal_J Is Nothing Then
					Me._CodHistBanco_eal_J = TearOff.CodHistBanco_eal
				End If
				Return Me._CodHistBanco_eal_J
			End Get
		End Property

		Public ReadOnly Property DescHistBanco_eal() As JoinCondition
			Get
				If Me._DescHistBanco_eal_J Is Nothing Then
					Me._DescHistBanco_eal_J = TearOff.DescHistBanco_eal
				End If
				Return Me._DescHistBanco_eal_J
			End Get
		End Property

		Public ReadOnly Property CodCategLanc_eal() As JoinCondition
			Get
				If Me._CodCategLanc_eal_J Is Nothing Then
					Me._CodCategLanc_eal_J = TearOff.CodCategLanc_eal
				End If
				Return Me._CodCategLanc_eal_J
			End Get
		End Property

		Public ReadOnly Property DescCategLanc_eal() As JoinCondition
			Get
				If Me._DescCategLanc_eal_J Is Nothing Then
					Me._DescCategLanc_eal_J = TearOff.DescCategLanc_eal
				End If
				Return Me._DescCategLanc_eal_J
			End Get
		End Property

		Public ReadOnly Property DataExtrato_eal() As JoinCondition
			Get
				If Me._DataExtrato_eal_J Is Nothing Then
					Me._DataExtrato_eal_J = TearOff.DataExtrato_eal
				End If
				Return Me._DataExtrato_eal_J
			End Get
		End Property

		Public ReadOnly Property LinhaArq_eal() As JoinCondition
			Get
				If Me._LinhaArq_eal_J Is Nothing Then
					Me._LinhaArq_eal_J = TearOff.LinhaArq_eal
				End If
				Return Me._LinhaArq_eal_J
			End Get
		End Property

		Public ReadOnly Property ProcessouUAU_eal() As JoinCondition
			Get
				If Me._ProcessouUAU_eal_J Is Nothing Then
					Me._ProcessouUAU_eal_J = TearOff.ProcessouUAU_eal
				End If
				Return Me._ProcessouUAU_eal_J
			End Get
		End Property

		Private _joinparameter As JoinParameter
		Private _DataAudExa_eal_J As JoinCondition = Nothing
		Private _NumExa_eal_J As JoinCondition = Nothing
		Private _Num_eal_J As JoinCondition = Nothing
		Private _TipoLanc_eal_J As JoinCondition = Nothing
		Private _ValLanc_eal_J As JoinCondition = Nothing
		Private _CodHistBanco_eal_J As JoinCondition = Nothing
		Private _DescHistBanco_eal_J As JoinCondition = Nothing
		Private _CodCategLanc_eal_J As JoinCondition = Nothing
		Private _DescCategLanc_eal_J As JoinCondition = Nothing
		Private _DataExtrato_eal_J As JoinCondition = Nothing
		Private _LinhaArq_eal_J As JoinCondition = Nothing
		Private _ProcessouUAU_eal_J As JoinCondition = Nothing
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Each property looks up its column name in the join's dictionary and adds an Equal
		''' condition only when none exists. It also passes "ExtratoAuditoriaLanc" as the last
		''' constructor argument.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property DataAudExa_eal() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' The bare ColumnNames constant is the key here, which is the same key
					' AddJoinCondition uses when called with no source clause.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAudExa_eal) Then
						where = Me._clause.JoinConditions(ColumnNames.DataAudExa_eal)
					Else
						where = New JoinCondition(ColumnNames.DataAudExa_eal, Parameters.DataAudExa_eal, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaLanc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumExa_eal() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumExa_eal) Then
						where = Me._clause.JoinConditions(ColumnNames.NumExa_eal)
					Else
						where = New JoinCondition(ColumnNames.NumExa_eal, Parameters.NumExa_eal, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaLanc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Num_eal() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_eal) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_eal)
					Else
						where = New JoinCondition(ColumnNames.Num_eal, Parameters.Num_eal, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaLanc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property TipoLanc_eal() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoLanc_eal) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoLanc_eal)
					Else
						where = New JoinCondition(ColumnNames.TipoLanc_eal, Parameters.TipoLanc_eal, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaLanc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValLanc_eal() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValLanc_eal) Then
						where = Me._clause.JoinConditions(ColumnNames.ValLanc_eal)
					Else
						where = New JoinCondition(ColumnNames.ValLanc_eal, Parameters.ValLanc_eal, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaLanc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CodHistBanco_eal() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodHistBanco_eal) Then
						where = Me._clause.JoinConditions(ColumnNames.CodHistBanco_eal)
					Else
						where = New JoinCondition(ColumnNames.CodHistBanco_eal, Parameters.CodHistBanco_eal, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaLanc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DescHistBanco_eal() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescHistBanco_eal) Then
						where = Me._clause.JoinConditions(ColumnNames.DescHistBanco_eal)
					Else
						where = New JoinCondition(ColumnNames.DescHistBanco_eal, Parameters.DescHistBanco_eal, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaLanc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CodCategLanc_eal() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCategLanc_eal) Then
						where = Me._clause.JoinConditions(ColumnNames.CodCategLanc_eal)
					Else
						where = New JoinCondition(ColumnNames.CodCategLanc_eal, Parameters.CodCategLanc_eal, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaLanc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DescCategLanc_eal() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescCategLanc_eal) Then
						where = Me._clause.JoinConditions(ColumnNames.DescCategLanc_eal)
					Else
						where = New JoinCondition(ColumnNames.DescCategLanc_eal, Parameters.DescCategLanc_eal, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaLanc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataExtrato_eal() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataExtrato_eal) Then
						where = Me._clause.JoinConditions(ColumnNames.DataExtrato_eal)
					Else
						where = New JoinCondition(ColumnNames.DataExtrato_eal, Parameters.DataExtrato_eal, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaLanc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property LinhaArq_eal() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.LinhaArq_eal) Then
						where = Me._clause.JoinConditions(ColumnNames.LinhaArq_eal)
					Else
						where = New JoinCondition(ColumnNames.LinhaArq_eal, Parameters.LinhaArq_eal, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaLanc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ProcessouUAU_eal() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ProcessouUAU_eal) Then
						where = Me._clause.JoinConditions(ColumnNames.ProcessouUAU_eal)
					Else
						where = New JoinCondition(ColumnNames.ProcessouUAU_eal, Parameters.ProcessouUAU_eal, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaLanc")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Private _clause As JoinParameter
		End Class
	End Class


	''' <summary>
	''' Shadows the base indexer so that lookups by alias return a JoinClause for this table's
	''' columns instead of the raw JoinParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Public Default Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An unknown alias returns Nothing, so callers must test for it before reading a
				' column property.
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper is made on every call around the stored JoinParameter.
					' Conditions and result columns live on that parameter, so they carry over
					' between lookups.
					Return New JoinClause(DirectCast(Me, DynamicQuery.ListJoinsParameter)(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Stays Nothing until Joins is first read. That first read is the only point where the proxy
	''' is handed to Query.SetJoins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created with the entity, so GetField always receives a MyFields instance even before any row
	''' is loaded.
	''' </summary>
	Private fields As MyFields = New MyFields

End Class
