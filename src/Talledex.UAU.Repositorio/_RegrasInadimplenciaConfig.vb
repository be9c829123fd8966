' Maps rows of the RegrasInadimplenciaConfig table onto an ADO recordset entity. Typed and string
' accessors read and write the current row, and validated AddNew, Insert, Alter and Delete methods
' move data between that row, RegrasInadimplenciaConfigInfo objects and the database through the
' SqlClientEntity base. Insert, update and delete commands are built from the Parameters class.
' The order CreateParameters appends them in matters, because the insert text binds positional ?
' markers. Where, Aggregate and Joins expose nested builders that register conditions on the base
' Query. The Where and Aggregate builders keep per-column caches that their reset methods clear
' together with the query's own list.
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Text

Imports Talledex.UAU.DAL

''' <summary>
''' MustInherit, so it is used through a derived class. Row values are read and written through base
''' helpers keyed by column name, not stored in fields of this class.
''' </summary>
Public MustInherit Class _RegrasInadimplenciaConfig
	Inherits SqlClientEntity

		''' <summary>
		''' One MyFields instance per entity. Each of its handles is passed to GetField together
		''' with the matching ColumnNames constant.
		''' </summary>
		Private fields As MyFields = New MyFields()

		Public Sub New()
			' QuerySource supplies the table name used by the load, insert and delete SQL below
			' and by every where-parameter registration.
			Me.QuerySource = "RegrasInadimplenciaConfig"
		End Sub

		''' <summary>
		''' Plain row append with no validation. The overload that takes an info object validates
		''' first and then copies values.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		Public Function LoadAll() As Boolean

			Dim parametrosSql As ListDictionary = Nothing

			' Passes Nothing as the parameter list, so the text is a bare SELECT over the whole
			' table.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametrosSql, CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Loads the row whose Id_ric matches by sending a parameter batch followed by a SELECT
		''' filtered on the primary key from GetWherePrimaryKey.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Id_ric As Int64) As Boolean

			Dim parametrosSql As ListDictionary = New ListDictionary()
			Dim wherePrimaryKey As String = ""

			parametrosSql.Add(_RegrasInadimplenciaConfig.Parameters.Id_ric, Id_ric)

			' Starts the batch with the text CriaDeclaracaoParametros builds from the dictionary;
			' the SELECT is appended after it.
			Dim sqlcommand As String = UAUADODBUtil.CriaDeclaracaoParametros(parametrosSql)

			' wherePrimaryKey is still empty at this point, so the text ends at WHERE. The key
			' condition is assigned on the next line and appended inside the LoadFromSql call.
			sqlcommand = sqlcommand & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
			wherePrimaryKey = GetWherePrimaryKey()
			Return MyBase.LoadFromSql(sqlcommand & wherePrimaryKey, parametrosSql, CommandTypeEnum.adCmdText)

		End Function

	Private _columnNames As RegrasInadimplenciaConfigColumnNames

	''' <summary>
	''' Creates the COM-visible name wrapper on first call and returns the same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As RegrasInadimplenciaConfigColumnNames

		If _columnNames Is Nothing Then
			_columnNames = New RegrasInadimplenciaConfigColumnNames()
		End If
		Return _columnNames

	End Function

		''' <summary>
		''' Each typed property reads or writes the current row's column through GetField, using its
		''' MyFields handle and ColumnNames constant. The s_ properties further down wrap these with
		''' string conversion and null handling.
		''' </summary>
		Public Overridable Property Id_ric As Int64
			Get
				Return MyBase.GetLong(MyBase.GetField(fields.Id_ric, ColumnNames.Id_ric))
			End Get
			Set(ByVal value As Int64)
				MyBase.SetLong(MyBase.GetField(fields.Id_ric, ColumnNames.Id_ric), value)
			End Set
		End Property

		Public Overridable Property IdRin_ric As Int64
			Get
				Return MyBase.GetLong(MyBase.GetField(fields.IdRin_ric, ColumnNames.IdRin_ric))
			End Get
			Set(ByVal value As Int64)
				MyBase.SetLong(MyBase.GetField(fields.IdRin_ric, ColumnNames.IdRin_ric), value)
			End Set
		End Property

		Public Overridable Property JSON_ric As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.JSON_ric, ColumnNames.JSON_ric))
			End Get
			Set(ByVal value As String)
				MyBase.SetString(MyBase.GetField(fields.JSON_ric, ColumnNames.JSON_ric), value)
			End Set
		End Property

		Public Overridable Property UsrCad_ric As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ric, ColumnNames.UsrCad_ric))
			End Get
			Set(ByVal value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_ric, ColumnNames.UsrCad_ric), value)
			End Set
		End Property

		Public Overridable Property DtCad_ric As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DtCad_ric, ColumnNames.DtCad_ric))
			End Get
			Set(ByVal value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DtCad_ric, ColumnNames.DtCad_ric), value)
			End Set
		End Property

		Public Overridable Property UsrAlt_ric As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_ric, ColumnNames.UsrAlt_ric))
			End Get
			Set(ByVal value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrAlt_ric, ColumnNames.UsrAlt_ric), value)
			End Set
		End Property

		Public Overridable Property DtAlt_ric As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlt_ric, ColumnNames.DtAlt_ric))
			End Get
			Set(ByVal value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DtAlt_ric, ColumnNames.DtAlt_ric), value)
			End Set
		End Property

		Public Overridable Property Ativo_ric As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.Ativo_ric, ColumnNames.Ativo_ric))
			End Get
			Set(ByVal value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.Ativo_ric, ColumnNames.Ativo_ric), value)
			End Set
		End Property

		Public Overridable Property IdConfigUau_ric As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.IdConfigUau_ric, ColumnNames.IdConfigUau_ric))
			End Get
			Set(ByVal value As String)
				MyBase.SetString(MyBase.GetField(fields.IdConfigUau_ric, ColumnNames.IdConfigUau_ric), value)
			End Set
		End Property

	''' <summary>
	''' String view of Id_ric. A null column reads as String.Empty. Assigning String.Empty sets the
	''' column null, and any other text is converted by SetLongAsString and stored through the typed
	''' Id_ric property.
	''' </summary>
	Public Overridable Property s_Id_ric As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Id_ric) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Id_ric, ColumnNames.Id_ric))
			End If
		End Get
		Set(ByVal value As String)
			' VB's = treats Nothing as equal to String.Empty, so assigning Nothing also nulls the
			' column; whitespace does not and goes on to conversion.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Id_ric)
			Else
				Me.Id_ric = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdRin_ric As String
		Get
			If MyBase.IsColumnNull(ColumnNames.IdRin_ric) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.IdRin_ric, ColumnNames.IdRin_ric))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.IdRin_ric)
			Else
				Me.IdRin_ric = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For this text column an empty string can never be stored through the s_ property: assigning
	''' "" always makes the column null.
	''' </summary>
	Public Overridable Property s_JSON_ric As String
		Get
			If MyBase.IsColumnNull(ColumnNames.JSON_ric) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.JSON_ric, ColumnNames.JSON_ric))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.JSON_ric)
			Else
				Me.JSON_ric = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_ric As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_ric) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ric, ColumnNames.UsrCad_ric))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_ric)
			Else
				Me.UsrCad_ric = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Dates travel as text here. Reading converts through GetDateTimeAsString, and writing parses
	''' through SetDateTimeAsString before DtCad_ric stores the value.
	''' </summary>
	Public Overridable Property s_DtCad_ric As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DtCad_ric) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCad_ric, ColumnNames.DtCad_ric))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DtCad_ric)
			Else
				Me.DtCad_ric = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_ric As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAlt_ric) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_ric, ColumnNames.UsrAlt_ric))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrAlt_ric)
			Else
				Me.UsrAlt_ric = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtAlt_ric As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DtAlt_ric) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlt_ric, ColumnNames.DtAlt_ric))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DtAlt_ric)
			Else
				Me.DtAlt_ric = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Reading a null Ativo_ric gives "" rather than a false value, so callers can tell an unset
	''' flag from False.
	''' </summary>
	Public Overridable Property s_Ativo_ric As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Ativo_ric) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Ativo_ric, ColumnNames.Ativo_ric))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Ativo_ric)
			Else
				Me.Ativo_ric = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdConfigUau_ric As String
		Get
			If MyBase.IsColumnNull(ColumnNames.IdConfigUau_ric) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.IdConfigUau_ric, ColumnNames.IdConfigUau_ric))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.IdConfigUau_ric)
			Else
				Me.IdConfigUau_ric = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Built on first access and kept, so per-column where parameters cached inside the clause
	''' persist until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Built on first access and kept, like Where; its cached aggregate parameters persist until
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

		''' <summary>
		''' Builds an INSERT for every column but the identity and reads the new identity back
		''' through the Id_ric output parameter in the same batch.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command

			Dim cmd As UAUADODB.Command = New CommandClass()

			Dim strFields As StringBuilder = New StringBuilder()
			Dim strParams As StringBuilder = New StringBuilder()

			cmd.CommandType = CommandTypeEnum.adCmdText
			' CreateParameters appends Id_ric last, which both the loop below and the trailing
			' SELECT depend on.
			Me.CreateParameters(cmd)

			Dim param As Parameter

			' Each parameter except Id_ric adds a bracketed column name and a ? marker, in the
			' same order, so the positional markers line up with the appended parameters. The
			' eight data columns give eight names and "?,?,?,?,?,?,?,?,".
			For Each param In cmd.Parameters
				If param.Name <> _RegrasInadimplenciaConfig.Parameters.Id_ric.Name Then
					strFields.Append("[")
					strFields.Append(param.Name.Replace("@", ""))
					strFields.Append("],")

					strParams.Append("?,")
				End If
			Next

			Dim retParam_Id_ric As Parameter = New ParameterClass()

			' Making Id_ric an output parameter lets the value assigned by the SELECT after the
			' INSERT come back to the caller.
			cmd.Parameters(_RegrasInadimplenciaConfig.Parameters.Id_ric.Name).Direction = ParameterDirectionEnum.adParamOutput

			' ToString(0, Length - 1) drops the trailing comma from both lists. The last ? is the
			' ninth marker and binds to Id_ric, the ninth parameter, which receives
			' SCOPE_IDENTITY(), the identity generated by this INSERT's scope.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
											" SELECT {3} = SCOPE_IDENTITY() " & _
											" ", Me.QuerySource, strFields.ToString(0, strFields.Length - 1), _
									strParams.ToString(0, strParams.Length - 1), "?")
			Return cmd

		End Function

		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

			Dim cmd As UAUADODB.Command = New CommandClass()

			cmd.CommandType = CommandTypeEnum.adCmdText
			Me.CreateParameters(cmd)
			' The update text comes from GetSQLUpdate over the same nine parameters, Id_ric
			' included.
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

			Return cmd

		End Function

		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim strFields As StringBuilder = New StringBuilder()

			Dim cmd As UAUADODB.Command = New CommandClass()

			cmd.CommandType = CommandTypeEnum.adCmdText

			' Only the key parameter is appended. The text declares it and filters with the base's
			' primary-key condition.
			cmd.Parameters.Append(_RegrasInadimplenciaConfig.Parameters.Id_ric)

			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

			Return cmd

		End Function

		''' <summary>
		''' Order matters: the eight data columns come first and Id_ric last, matching the
		''' positional ? markers of the insert text and the final SELECT.
		''' </summary>
		Private Sub CreateParameters(cmd As UAUADODB.Command)

			cmd.Parameters.Append(_RegrasInadimplenciaConfig.Parameters.IdRin_ric)
			cmd.Parameters.Append(_RegrasInadimplenciaConfig.Parameters.JSON_ric)
			cmd.Parameters.Append(_RegrasInadimplenciaConfig.Parameters.UsrCad_ric)
			cmd.Parameters.Append(_RegrasInadimplenciaConfig.Parameters.DtCad_ric)
			cmd.Parameters.Append(_RegrasInadimplenciaConfig.Parameters.UsrAlt_ric)
			cmd.Parameters.Append(_RegrasInadimplenciaConfig.Parameters.DtAlt_ric)
			cmd.Parameters.Append(_RegrasInadimplenciaConfig.Parameters.Ativo_ric)
			cmd.Parameters.Append(_RegrasInadimplenciaConfig.Parameters.IdConfigUau_ric)
			cmd.Parameters.Append(_RegrasInadimplenciaConfig.Parameters.Id_ric)

		End Sub

	''' <summary>
	''' Single-column key, matching the identity column and the parameter excluded from the insert
	''' field list.
	''' </summary>
	Protected Overloads Overrides Function GetPrimaryKeyFields() As String()
		Dim pks() As String = {"Id_ric"}
		Return pks
	End Function

	Protected Overloads Overrides Function GetIdentityField() As String
		Return "Id_ric"
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the cost
	''' grows with Index. For example, Item(3) rewinds and calls MoveNext three times to reach the
	''' fourth row. An Index at or above RowCount steps to the last row, and zero or a negative
	''' value stays on the first row.
	''' </summary>
	Public Shadows Sub Item(ByVal Index As Integer)
		' With RowCount 5 and Index 9, the loop runs for i from 0 to 3, making four MoveNext
		' calls, and lands on the fifth row. With RowCount 0, any Index takes this branch and the
		' loop body never runs, so only the Rewind happens.
		If Index >= Me.RowCount Then
			Dim i As Integer
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			Dim i As Integer
			' Index 2 runs i = 0 and 1, making two MoveNext calls from the first row, which lands
			' on the third row.
			For i = 0 To Index - 1
				Me.MoveNext()
			Next i
		End If
	End Sub

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' On first access the proxy is created and handed to the base Query through SetJoins. Later
	''' accesses return that same list, so joins added through it are the ones the query uses.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Shared validation step before AddNew, Insert and Alter. It runs only the required-field
	''' check. Throw inside the catch rethrows the same exception with its original stack.
	''' </summary>
	Private Sub ValidaDados(objRegrasInadimplenciaConfigInfo As RegrasInadimplenciaConfigInfo)
		Try
			ValidaDadosNotNull(objRegrasInadimplenciaConfigInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Id_ric As Long)
	End Sub

	''' <summary>
	''' Collects the names of every missing required field and throws once, so the caller learns
	''' about all of them in one exception.
	''' </summary>
	Private Sub ValidaDadosNotNull(objRegrasInadimplenciaConfigInfo As RegrasInadimplenciaConfigInfo)
		Dim camposNotNull As String = ""
		Try
			' Only Nothing counts as missing, so an empty UsrCad_ric string passes this check.
			If objRegrasInadimplenciaConfigInfo.UsrCad_ric Is Nothing Then
				camposNotNull &= "UsrCad_ric,"
			End If
			' DtCad_ric is a non-nullable Date, so it is judged missing when it equals the
			' midnight value CDate returns for this literal.
			If objRegrasInadimplenciaConfigInfo.DtCad_ric = CDate("#12:00:00 AM#") Then
				camposNotNull &= "DtCad_ric,"
			End If
			If objRegrasInadimplenciaConfigInfo.IdConfigUau_ric Is Nothing Then
				camposNotNull &= "IdConfigUau_ric,"
			End If
			' With UsrCad_ric and IdConfigUau_ric both Nothing, the list is
			' "UsrCad_ric,IdConfigUau_ric," with its trailing comma, and it goes to
			' ExceptionValoresInvalidos with an empty first argument.
			If camposNotNull <> "" Then
				Throw New ExceptionValoresInvalidos("", camposNotNull)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info object, then either reuses the loaded row with the same key or appends a
	''' new row, and copies the info values into it. Nothing is sent to the database here.
	''' </summary>
	Public Overloads Sub AddNew(objRegrasInadimplenciaConfigInfo As RegrasInadimplenciaConfigInfo)
		Try
			ValidaDados(objRegrasInadimplenciaConfigInfo)

			' With an empty recordset there is nothing to search, so a row is appended directly.
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(CType(objRegrasInadimplenciaConfigInfo, Info))
				' EOF after FindByPrimaryKey means no loaded row has this key, so a new one is
				' appended. Otherwise the values below overwrite the row the find positioned on.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Id_ric is not copied, since it is the identity column filled by the insert command.
			IdRin_ric = objRegrasInadimplenciaConfigInfo.IdRin_ric

			' Optional columns keep their null state: a null in the info object becomes a null
			' column instead of the info property's default value.
			If objRegrasInadimplenciaConfigInfo.IsColumnNull(objRegrasInadimplenciaConfigInfo.ColumnNames().JSON_ric) Then
				Me.SetColumnNull(objRegrasInadimplenciaConfigInfo.ColumnNames().JSON_ric)
			Else
				JSON_ric = objRegrasInadimplenciaConfigInfo.JSON_ric
			End If

			UsrCad_ric = objRegrasInadimplenciaConfigInfo.UsrCad_ric
			DtCad_ric = objRegrasInadimplenciaConfigInfo.DtCad_ric

			If objRegrasInadimplenciaConfigInfo.IsColumnNull(objRegrasInadimplenciaConfigInfo.ColumnNames().UsrAlt_ric) Then
				Me.SetColumnNull(objRegrasInadimplenciaConfigInfo.ColumnNames().UsrAlt_ric)
			Else
				UsrAlt_ric = objRegrasInadimplenciaConfigInfo.UsrAlt_ric
			End If

			If objRegrasInadimplenciaConfigInfo.IsColumnNull(objRegrasInadimplenciaConfigInfo.ColumnNames().DtAlt_ric) Then
				Me.SetColumnNull(objRegrasInadimplenciaConfigInfo.ColumnNames().DtAlt_ric)
			Else
				DtAlt_ric = objRegrasInadimplenciaConfigInfo.DtAlt_ric
			End If

			Ativo_ric = objRegrasInadimplenciaConfigInfo.Ativo_ric
			IdConfigUau_ric = objRegrasInadimplenciaConfigInfo.IdConfigUau_ric

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, inserts through the base, and returns the key read back from the info object
	''' afterwards.
	''' </summary>
	Public Function Insert(objRegrasInadimplenciaConfigInfo As RegrasInadimplenciaConfigInfo) As Integer
		Try
			ValidaDados(objRegrasInadimplenciaConfigInfo)

			MyBase.Insert(CType(objRegrasInadimplenciaConfigInfo, Info))
			' CInt narrows the Int64 key and throws OverflowException for values outside the Int32
			' range.
			Return CInt(objRegrasInadimplenciaConfigInfo.Id_ric)

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Validates and hands the info object to the base update. No loaded row is touched here.
	''' </summary>
	Public Sub Alter(objRegrasInadimplenciaConfigInfo As RegrasInadimplenciaConfigInfo)
		Try
			ValidaDados(objRegrasInadimplenciaConfigInfo)

			MyBase.Alter(CType(objRegrasInadimplenciaConfigInfo, Info))

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object holding only the key and delegates to the overload below, so both
	''' paths share one sequence.
	''' </summary>
	Public Sub Delete(Id_ric As Long)
		Try
			ValidaDELETE(Id_ric)
			Dim objRegrasInadimplenciaConfigInfo As New RegrasInadimplenciaConfigInfo
			objRegrasInadimplenciaConfigInfo.Id_ric = Id_ric
			Delete(objRegrasInadimplenciaConfigInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base, then removes the same row from the loaded recordset so the
	''' in-memory rows match the table.
	''' </summary>
	Public Sub Delete(objRegrasInadimplenciaConfigInfo As RegrasInadimplenciaConfigInfo)
		Dim objRegrasInadimplenciaConfig As New RegrasInadimplenciaConfig
		Try
			ValidaDELETE(objRegrasInadimplenciaConfigInfo.Id_ric)
			MyBase.Delete(CType(objRegrasInadimplenciaConfigInfo, Info))
			' An empty recordset has nothing to mirror, so the local cleanup is skipped.
			If Me.RowCount <> 0 Then
				' The position and filter are saved first because FindByPrimaryKey moves the
				' cursor. RestaurarPosicaoFiltro puts them back afterwards.
				Me.ArmazenarPosicaoEFiltro()
				Dim objInfo As New RegrasInadimplenciaConfigInfo
				' A fresh info object carrying only the key drives the local search.
				objInfo.Id_ric = objRegrasInadimplenciaConfigInfo.Id_ric
				MyBase.FindByPrimaryKey(CType(objInfo, Info))

				' EOF means the row was not loaded locally; only the database delete then applies.
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					' AcceptChanges on the current row settles the local delete so it is not
					' treated as a pending change.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object, the reverse of the copying done in AddNew.
	''' </summary>
	Public Function GetInfoData() As RegrasInadimplenciaConfigInfo
		Dim objRegrasInadimplenciaConfigInfo As New RegrasInadimplenciaConfigInfo

		' EOF or BOF means the recordset has no current row, so an empty info object is returned
		' instead of reading a row.
		If CType(Me.DefaultView, RecordsetClass).EOF OrElse CType(Me.DefaultView, RecordsetClass).BOF Then
			Return objRegrasInadimplenciaConfigInfo
		End If

		objRegrasInadimplenciaConfigInfo.Id_ric = Id_ric
		objRegrasInadimplenciaConfigInfo.IdRin_ric = IdRin_ric

		' Null optional columns are skipped, leaving whatever default the info object starts with.
		If Not Me.IsColumnNull("JSON_ric") Then
			objRegrasInadimplenciaConfigInfo.JSON_ric = JSON_ric
		End If

		objRegrasInadimplenciaConfigInfo.UsrCad_ric = UsrCad_ric
		objRegrasInadimplenciaConfigInfo.DtCad_ric = DtCad_ric

		If Not Me.IsColumnNull("UsrAlt_ric") Then
			objRegrasInadimplenciaConfigInfo.UsrAlt_ric = UsrAlt_ric
		End If

		If Not Me.IsColumnNull("DtAlt_ric") Then
			objRegrasInadimplenciaConfigInfo.DtAlt_ric = DtAlt_ric
		End If

		objRegrasInadimplenciaConfigInfo.Ativo_ric = Ativo_ric
		objRegrasInadimplenciaConfigInfo.IdConfigUau_ric = IdConfigUau_ric

		Return objRegrasInadimplenciaConfigInfo
	End Function

	''' <summary>
	''' Each property calls CriaADODBAParameter on every access and returns that call's result,
	''' giving the name, SQL type and size used by the commands and builders.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

		Public Shared ReadOnly Property Id_ric As Parameter
			Get
				' A size of 0 is passed for fixed-width types: BigInt, DateTime and Bit.
				Return UAUADODBUtil.CriaADODBAParameter("@Id_ric", System.Data.SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IdRin_ric As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IdRin_ric", System.Data.SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property JSON_ric As Parameter
			Get
				' 2147483647 is Int32.MaxValue, passed as the size for the Text column.
				Return UAUADODBUtil.CriaADODBAParameter("@JSON_ric", System.Data.SqlDbType.Text, 2147483647)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_ric As Parameter
			Get
				' VarChar sizes are 8 for the user columns and 50 for IdConfigUau_ric.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ric", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DtCad_ric As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtCad_ric", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_ric As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ric", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DtAlt_ric As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtAlt_ric", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Ativo_ric As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ativo_ric", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IdConfigUau_ric As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IdConfigUau_ric", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property

	End Class

	''' <summary>
	''' Column-name constants shared by the accessors, the null checks and all three builders.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

		Public Const Id_ric As String = "Id_ric"
		Public Const IdRin_ric As String = "IdRin_ric"
		Public Const JSON_ric As String = "JSON_ric"
		Public Const UsrCad_ric As String = "UsrCad_ric"
		Public Const DtCad_ric As String = "DtCad_ric"
		Public Const UsrAlt_ric As String = "UsrAlt_ric"
		Public Const DtAlt_ric As String = "DtAlt_ric"
		Public Const Ativo_ric As String = "Ativo_ric"
		Public Const IdConfigUau_ric As String = "IdConfigUau_ric"

	End Class

	''' <summary>
	''' Exposes the same names as instance properties for COM callers, because shared constants are
	''' not exposed through ComClass. It is reached through ColumnNamesCOM.
	''' </summary>
	<ComClass()> Public Class RegrasInadimplenciaConfigColumnNames

		Public ReadOnly Property Id_ric() As String
			Get
				Return ColumnNames.Id_ric
			End Get
		End Property
		Public ReadOnly Property IdRin_ric() As String
			Get
				Return ColumnNames.IdRin_ric
			End Get
		End Property
		Public ReadOnly Property JSON_ric() As String
			Get
				Return ColumnNames.JSON_ric
			End Get
		End Property
		Public ReadOnly Property UsrCad_ric() As String
			Get
				Return ColumnNames.UsrCad_ric
			End Get
		End Property
		Public ReadOnly Property DtCad_ric() As String
			Get
				Return ColumnNames.DtCad_ric
			End Get
		End Property
		Public ReadOnly Property UsrAlt_ric() As String
			Get
				Return ColumnNames.UsrAlt_ric
			End Get
		End Property
		Public ReadOnly Property DtAlt_ric() As String
			Get
				Return ColumnNames.DtAlt_ric
			End Get
		End Property
		Public ReadOnly Property Ativo_ric() As String
			Get
				Return ColumnNames.Ativo_ric
			End Get
		End Property
		Public ReadOnly Property IdConfigUau_ric() As String
			Get
				Return ColumnNames.IdConfigUau_ric
			End Get
		End Property
	End Class

	''' <summary>
	''' Holds the Field handle passed with each column name to GetField in the typed properties.
	''' </summary>
	Private Class MyFields
		Public Property Id_ric As Field
		Public Property IdRin_ric As Field
		Public Property JSON_ric As Field
		Public Property UsrCad_ric As Field
		Public Property DtCad_ric As Field
		Public Property UsrAlt_ric As Field
		Public Property DtAlt_ric As Field
		Public Property Ativo_ric As Field
		Public Property IdConfigUau_ric As Field
	End Class

	''' <summary>
	''' Where-condition builder bound to one entity. Each column property registers one equality
	''' condition on the entity's Query the first time it is read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created once per clause and holds a reference back to it for reaching
		''' the entity.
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
		''' Every read of a property here builds a new WhereParameter and adds it to the query.
		''' Reading the same property twice therefore adds two conditions on that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_ric() As WhereParameter
				Get
					' The parameter starts with the Equal operand and is registered under the
					' entity's QuerySource before the caller sets its value.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Id_ric, Parameters.Id_ric, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property IdRin_ric() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.IdRin_ric, Parameters.IdRin_ric, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property JSON_ric() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.JSON_ric, Parameters.JSON_ric, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrCad_ric() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ric, Parameters.UsrCad_ric, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DtCad_ric() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DtCad_ric, Parameters.DtCad_ric, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ric() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ric, Parameters.UsrAlt_ric, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DtAlt_ric() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DtAlt_ric, Parameters.DtAlt_ric, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Ativo_ric() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Ativo_ric, Parameters.Ativo_ric, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property IdConfigUau_ric() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.IdConfigUau_ric, Parameters.IdConfigUau_ric, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Private _clause As WhereClause
		End Class

		''' <summary>
		''' Clears the cached parameters and flushes the query's where list together, so the cache
		''' never points at conditions the query has dropped.
		''' </summary>
		Public Sub WhereClauseReset()
			_Id_ric_W = Nothing
			_IdRin_ric_W = Nothing
			_JSON_ric_W = Nothing
			_UsrCad_ric_W = Nothing
			_DtCad_ric_W = Nothing
			_UsrAlt_ric_W = Nothing
			_DtAlt_ric_W = Nothing
			_Ativo_ric_W = Nothing
			_IdConfigUau_ric_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _Id_ric_W As WhereParameter = Nothing
		Private _IdRin_ric_W As WhereParameter = Nothing
		Private _JSON_ric_W As WhereParameter = Nothing
		Private _UsrCad_ric_W As WhereParameter = Nothing
		Private _DtCad_ric_W As WhereParameter = Nothing
		Private _UsrAlt_ric_W As WhereParameter = Nothing
		Private _DtAlt_ric_W As WhereParameter = Nothing
		Private _Ativo_ric_W As WhereParameter = Nothing
		Private _IdConfigUau_ric_W As WhereParameter = Nothing

		''' <summary>
		''' Caches the first tear-off result, so repeated reads of Where.Id_ric return the same
		''' condition instead of adding duplicates.
		''' </summary>
		Public ReadOnly Property Id_ric() As WhereParameter
			Get
				If _Id_ric_W Is Nothing Then
					_Id_ric_W = TearOff.Id_ric
				End If
				Return _Id_ric_W
			End Get
		End Property

		Public ReadOnly Property IdRin_ric() As WhereParameter
			Get
				If _IdRin_ric_W Is Nothing Then
					_IdRin_ric_W = TearOff.IdRin_ric
				End If
				Return _IdRin_ric_W
			End Get
		End Property

		Public ReadOnly Property JSON_ric() As WhereParameter
			Get
				If _JSON_ric_W Is Nothing Then
					_JSON_ric_W = TearOff.JSON_ric
				End If
				Return _JSON_ric_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ric() As WhereParameter
			Get
				If _UsrCad_ric_W Is Nothing Then
					_UsrCad_ric_W = TearOff.UsrCad_ric
				End If
				Return _UsrCad_ric_W
			End Get
		End Property

		Public ReadOnly Property DtCad_ric() As WhereParameter
			Get
				If _DtCad_ric_W Is Nothing Then
					_DtCad_ric_W = TearOff.DtCad_ric
				End If
				Return _DtCad_ric_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ric() As WhereParameter
			Get
				If _UsrAlt_ric_W Is Nothing Then
					_UsrAlt_ric_W = TearOff.UsrAlt_ric
				End If
				Return _UsrAlt_ric_W
			End Get
		End Property

		Public ReadOnly Property DtAlt_ric() As WhereParameter
			Get
				If _DtAlt_ric_W Is Nothing Then
					_DtAlt_ric_W = TearOff.DtAlt_ric
				End If
				Return _DtAlt_ric_W
			End Get
		End Property

		Public ReadOnly Property Ativo_ric() As WhereParameter
			Get
				If _Ativo_ric_W Is Nothing Then
					_Ativo_ric_W = TearOff.Ativo_ric
				End If
				Return _Ativo_ric_W
			End Get
		End Property

		Public ReadOnly Property IdConfigUau_ric() As WhereParameter
			Get
				If _IdConfigUau_ric_W Is Nothing Then
					_IdConfigUau_ric_W = TearOff.IdConfigUau_ric
				End If
				Return _IdConfigUau_ric_W
			End Get
		End Property

		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Aggregate builder bound to one entity, mirroring WhereClause: column properties register an
	''' AggregateParameter on the entity's Query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created once per clause and holds a reference back to it for reaching
		''' the entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Like the where tear-off, each property read adds a new aggregate parameter to the query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_ric() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Id_ric, Parameters.Id_ric)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property IdRin_ric() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.IdRin_ric, Parameters.IdRin_ric)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property JSON_ric() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.JSON_ric, Parameters.JSON_ric)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property UsrCad_ric() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ric, Parameters.UsrCad_ric)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DtCad_ric() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DtCad_ric, Parameters.DtCad_ric)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ric() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ric, Parameters.UsrAlt_ric)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DtAlt_ric() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DtAlt_ric, Parameters.DtAlt_ric)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Ativo_ric() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Ativo_ric, Parameters.Ativo_ric)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property IdConfigUau_ric() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.IdConfigUau_ric, Parameters.IdConfigUau_ric)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' Clears the cached aggregate parameters and the query's aggregate list together, keeping
		''' the two in step.
		''' </summary>
		Public Sub AggregateClauseReset()
			_Id_ric_W = Nothing
			_IdRin_ric_W = Nothing
			_JSON_ric_W = Nothing
			_UsrCad_ric_W = Nothing
			_DtCad_ric_W = Nothing
			_UsrAlt_ric_W = Nothing
			_DtAlt_ric_W = Nothing
			_Ativo_ric_W = Nothing
			_IdConfigUau_ric_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _Id_ric_W As AggregateParameter = Nothing
		Private _IdRin_ric_W As AggregateParameter = Nothing
		Private _JSON_ric_W As AggregateParameter = Nothing
		Private _UsrCad_ric_W As AggregateParameter = Nothing
		Private _DtCad_ric_W As AggregateParameter = Nothing
		Private _UsrAlt_ric_W As AggregateParameter = Nothing
		Private _DtAlt_ric_W As AggregateParameter = Nothing
		Private _Ativo_ric_W As AggregateParameter = Nothing
		Private _IdConfigUau_ric_W As AggregateParameter = Nothing

		''' <summary>
		''' Caches the first tear-off result, so repeated reads return one aggregate parameter for
		''' the column.
		''' </summary>
		Public ReadOnly Property Id_ric() As AggregateParameter
			Get
				If _Id_ric_W Is Nothing Then
					_Id_ric_W = TearOff.Id_ric
				End If
				Return _Id_ric_W
			End Get
		End Property

		Public ReadOnly Property IdRin_ric() As AggregateParameter
			Get
				If _IdRin_ric_W Is Nothing Then
					_IdRin_ric_W = TearOff.IdRin_ric
				End If
				Return _IdRin_ric_W
			End Get
		End Property

		Public ReadOnly Property JSON_ric() As AggregateParameter
			Get
				If _JSON_ric_W Is Nothing Then
					_JSON_ric_W = TearOff.JSON_ric
				End If
				Return _JSON_ric_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ric() As AggregateParameter
			Get
				If _UsrCad_ric_W Is Nothing Then
					_UsrCad_ric_W = TearOff.UsrCad_ric
				End If
				Return _UsrCad_ric_W
			End Get
		End Property

		Public ReadOnly Property DtCad_ric() As AggregateParameter
			Get
				If _DtCad_ric_W Is Nothing Then
					_DtCad_ric_W = TearOff.DtCad_ric
				End If
				Return _DtCad_ric_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ric() As AggregateParameter
			Get
				If _UsrAlt_ric_W Is Nothing Then
					_UsrAlt_ric_W = TearOff.UsrAlt_ric
				End If
				Return _UsrAlt_ric_W
			End Get
		End Property

		Public ReadOnly Property DtAlt_ric() As AggregateParameter
			Get
				If _DtAlt_ric_W Is Nothing Then
					_DtAlt_ric_W = TearOff.DtAlt_ric
				End If
				Return _DtAlt_ric_W
			End Get
		End Property

		Public ReadOnly Property Ativo_ric() As AggregateParameter
			Get
				If _Ativo_ric_W Is Nothing Then
					_Ativo_ric_W = TearOff.Ativo_ric
				End If
				Return _Ativo_ric_W
			End Get
		End Property

		Public ReadOnly Property IdConfigUau_ric() As AggregateParameter
			Get
				If _IdConfigUau_ric_W Is Nothing Then
					_IdConfigUau_ric_W = TearOff.IdConfigUau_ric
				End If
				Return _IdConfigUau_ric_W
			End Get
		End Property

		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Wraps one JoinParameter and builds the join conditions between the joined table and the
	''' columns of this table.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off receives the JoinParameter itself, so its conditions go straight into that
		''' parameter's JoinConditions dictionary.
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
		''' Adds a column of the joined table to the result through the wrapped parameter;
		''' ClearResultColumn below removes them all.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the per-column caches together, so no cached property returns
		''' a condition that is no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Id_ric_J = Nothing
			_IdRin_ric_J = Nothing
			_JSON_ric_J = Nothing
			_UsrCad_ric_J = Nothing
			_DtCad_ric_J = Nothing
			_UsrAlt_ric_J = Nothing
			_DtAlt_ric_J = Nothing
			_Ativo_ric_J = Nothing
			_IdConfigUau_ric_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition stored under a key made from the column name, creating and
		''' registering it only when the key is absent. A repeated key returns the existing
		''' condition, and the Operand of that later call is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jc As JoinCondition
			Dim key As String
			If FromJoinClause Is Nothing Then
				' With no source clause the key is the bare column name, for example "IdRin_ric".
				' This is the same key the tear-off properties use, so both paths share one
				' condition.
				key = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause whose alias is R, Parameters.IdRin_ric gives the key
				' "[R].[IdRin_ric]", kept apart from the bare-name key.
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			If _joinparameter.JoinConditions.ContainsKey(key) Then
				jc = _joinparameter.JoinConditions(key)
			Else
				jc = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If
			Return jc
		End Function

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy makes a new JoinClause on each lookup, so
		''' across lookups it is the tear-off's dictionary check that keeps the condition unique.
		''' </summary>
		Public ReadOnly Property Id_ric() As JoinCondition
			Get
				If _Id_ric_J Is Nothing Then
					_Id_ric_J = TearOff.Id_ric
				End If
				Return _Id_ric_J
			End Get
		End Property

		Public ReadOnly Property IdRin_ric() As JoinCondition
			Get
				If _IdRin_ric_J Is Nothing Then
					_IdRin_ric_J = TearOff.IdRin_ric
				End If
				Return _IdRin_ric_J
			End Get
		End Property

		Public ReadOnly Property JSON_ric() As JoinCondition
			Get
				If _JSON_ric_J Is Nothing Then
					_JSON_ric_J = TearOff.JSON_ric
				End If
				Return _JSON_ric_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_ric() As JoinCondition
			Get
				If _UsrCad_ric_J Is Nothing Then
					_UsrCad_ric_J = TearOff.UsrCad_ric
				End If
				Return _UsrCad_ric_J
			End Get
		End Property

		Public ReadOnly Property DtCad_ric() As JoinCondition
			Get
				If _DtCad_ric_J Is Nothing Then
					_DtCad_ric_J = TearOff.DtCad_ric
				End If
				Return _DtCad_ric_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ric() As JoinCondition
			Get
				If _UsrAlt_ric_J Is Nothing Then
					_UsrAlt_ric_J = TearOff.UsrAlt_ric
				End If
				Return _UsrAlt_ric_J
			End Get
		End Property

		Public ReadOnly Property DtAlt_ric() As JoinCondition
			Get
				If _DtAlt_ric_J Is Nothing Then
					_DtAlt_ric_J = TearOff.DtAlt_ric
				End If
				Return _DtAlt_ric_J
			End Get
		End Property

		Public ReadOnly Property Ativo_ric() As JoinCondition
			Get
				If _Ativo_ric_J Is Nothing Then
					_Ativo_ric_J = TearOff.Ativo_ric
				End If
				Return _Ativo_ric_J
			End Get
		End Property

		Public ReadOnly Property IdConfigUau_ric() As JoinCondition
			Get
				If _IdConfigUau_ric_J Is Nothing Then
					_IdConfigUau_ric_J = TearOff.IdConfigUau_ric
				End If
				Return _IdConfigUau_ric_J
			End Get
		End Property

		Private _Id_ric_J As JoinCondition = Nothing
		Private _IdRin_ric_J As JoinCondition = Nothing
		Private _JSON_ric_J As JoinCondition = Nothing
		Private _UsrCad_ric_J As JoinCondition = Nothing
		Private _DtCad_ric_J As JoinCondition = Nothing
		Private _UsrAlt_ric_J As JoinCondition = Nothing
		Private _DtAlt_ric_J As JoinCondition = Nothing
		Private _Ativo_ric_J As JoinCondition = Nothing
		Private _IdConfigUau_ric_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Finds or creates one equality condition per column in the JoinParameter's dictionary,
		''' keyed by the plain column name.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_ric() As JoinCondition
				Get
					Dim condicao As JoinCondition = Nothing
					' The key checked is the same ColumnNames value given to the new condition, so
					' a second read finds the first condition.
					If _clause.JoinConditions.ContainsKey("Id_ric") Then
						condicao = _clause.JoinConditions("Id_ric")
					Else
						' Passes the table name as the last constructor argument, where
						' AddJoinCondition passes Nothing.
						condicao = New JoinCondition(ColumnNames.Id_ric, Parameters.Id_ric, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplenciaConfig")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property IdRin_ric() As JoinCondition
				Get
					Dim condicao As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("IdRin_ric") Then
						condicao = _clause.JoinConditions("IdRin_ric")
					Else
						condicao = New JoinCondition(ColumnNames.IdRin_ric, Parameters.IdRin_ric, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplenciaConfig")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property JSON_ric() As JoinCondition
				Get
					Dim condicao As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("JSON_ric") Then
						condicao = _clause.JoinConditions("JSON_ric")
					Else
						condicao = New JoinCondition(ColumnNames.JSON_ric, Parameters.JSON_ric, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplenciaConfig")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property UsrCad_ric() As JoinCondition
				Get
					Dim condicao As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("UsrCad_ric") Then
						condicao = _clause.JoinConditions("UsrCad_ric")
					Else
						condicao = New JoinCondition(ColumnNames.UsrCad_ric, Parameters.UsrCad_ric, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplenciaConfig")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DtCad_ric() As JoinCondition
				Get
					Dim condicao As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("DtCad_ric") Then
						condicao = _clause.JoinConditions("DtCad_ric")
					Else
						condicao = New JoinCondition(ColumnNames.DtCad_ric, Parameters.DtCad_ric, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplenciaConfig")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ric() As JoinCondition
				Get
					Dim condicao As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("UsrAlt_ric") Then
						condicao = _clause.JoinConditions("UsrAlt_ric")
					Else
						condicao = New JoinCondition(ColumnNames.UsrAlt_ric, Parameters.UsrAlt_ric, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplenciaConfig")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DtAlt_ric() As JoinCondition
				Get
					Dim condicao As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("DtAlt_ric") Then
						condicao = _clause.JoinConditions("DtAlt_ric")
					Else
						condicao = New JoinCondition(ColumnNames.DtAlt_ric, Parameters.DtAlt_ric, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplenciaConfig")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Ativo_ric() As JoinCondition
				Get
					Dim condicao As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("Ativo_ric") Then
						condicao = _clause.JoinConditions("Ativo_ric")
					Else
						condicao = New JoinCondition(ColumnNames.Ativo_ric, Parameters.Ativo_ric, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplenciaConfig")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property IdConfigUau_ric() As JoinCondition
				Get
					Dim condicao As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("IdConfigUau_ric") Then
						condicao = _clause.JoinConditions("IdConfigUau_ric")
					Else
						condicao = New JoinCondition(ColumnNames.IdConfigUau_ric, Parameters.IdConfigUau_ric, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasInadimplenciaConfig")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

	End Class

	''' <summary>
	''' Join list installed on the base Query by the Joins property, with an alias indexer returning
	''' a JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Wraps the stored JoinParameter in a new JoinClause on every call. Conditions
					' persist in the parameter, while the wrapper's own caches start empty each
					' time.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An unknown alias gives Nothing rather than an exception, so callers must
					' check the result before using it.
					Return Nothing
				End If
			End Get
		End Property
	End Class

End Class
