' Maps the Integracao table onto a row-cursor entity built on SqlClientEntity. The table name set
' in the constructor feeds the load queries, the generated INSERT, UPDATE and DELETE commands, and
' the query builders. Column values are read and written on the current row through GetField,
' using typed properties and string-valued s_ twins that turn an empty string into a database
' null. The IntegracaoInfo methods validate a detached record, then either hand it to the base
' Insert, Alter or Delete or copy it into or out of the current row. Nested Where, Aggregate and
' Join helpers register per-column parameters with the base Query object, and the nested
' Parameters and ColumnNames classes supply the ADO parameter definitions and column name strings
' they share.
Option Strict On
Option Explicit On 


Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' MustInherit, so callers work through a concrete subclass such as Integracao, which Delete also
''' instantiates. Every command and query below reads the table name from QuerySource and the key
''' column from GetPrimaryKeyFields, so both must stay consistent with the database table.
''' </summary>
Public MustInherit Class _Integracao
Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' QuerySource is set here before anything else runs, because LoadAll, LoadByPrimaryKey, the
	''' generated commands and the Where tear-offs all read it to name the table.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "Integracao"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table into the entity; the Boolean result is whatever the base
	''' LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	''' <summary>
	''' Builds the SQL in two parts: a parameter declaration prefix made from the key parameter,
	''' then the SELECT. The base supplies the key comparison, so this method only needs the value
	''' of Num_int.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Num_int As Integer) As Boolean
		Dim listParameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
		Dim strWhere As String
		strWhere = ""
		listParameters.Add(_Integracao.Parameters.Num_int, Num_int)

		Dim cmd As String
		cmd = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		' strWhere is still empty at this point, so cmd ends with the text "WHERE " and the key
		' condition is attached later, just before the query runs.
		cmd &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		' The primary-key condition comes from the base class, which uses GetPrimaryKeyFields, so
		' it names Num_int; it is appended after the declaration prefix and the SELECT text.
		strWhere = MyBase.GetWherePrimaryKey
		Return MyBase.LoadFromSql(cmd & strWhere, listParameters)
	End Function

	Private xn As IntegracaoColumnNames
	''' <summary>
	''' Created on first use and then reused for the rest of the entity's life. Its instance
	''' properties mirror the ColumnNames constants, giving the ComClass wrapper something COM
	''' callers can read.
	''' </summary>
	Public Function [ColumnNamesCOM]() As IntegracaoColumnNames
		If xn Is Nothing Then xn = New IntegracaoColumnNames
		Return xn
	End Function

	''' <summary>
	''' Holds one Field slot per column. Every typed property passes its slot to GetField together
	''' with the column name, so the slot and the name passed with it must match.
	''' </summary>
	Private fields As MyFields = New MyFields

	''' <summary>
	''' The typed properties read and write the current row. The getters go through the base
	''' GetInteger, GetString, GetDateTime and GetBoolean helpers, and the setters through the
	''' matching Set helpers, each applied to the Field chosen by name.
	''' </summary>
	Public Overridable Property Num_int As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_int, "Num_int"))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_int, "Num_int"), value)
		End Set
	End Property

	Public Overridable Property Nome_int As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Nome_int, "Nome_int"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.Nome_int, "Nome_int"), value)
		End Set
	End Property

	Public Overridable Property Descr_int As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_int, "Descr_int"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_int, "Descr_int"), value)
		End Set
	End Property

	Public Overridable Property UsrCad_int As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_int, "UsrCad_int"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_int, "UsrCad_int"), value)
		End Set
	End Property

	Public Overridable Property DataCad_int As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_int, "DataCad_int"))
		End Get
		Set(value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_int, "DataCad_int"), value)
		End Set
	End Property

	Public Overridable Property UsrAlt_int As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_int, "UsrAlt_int"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_int, "UsrAlt_int"), value)
		End Set
	End Property

	Public Overridable Property DataAlt_int As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_int, "DataAlt_int"))
		End Get
		Set(value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_int, "DataAlt_int"), value)
		End Set
	End Property

	Public Overridable Property Ativo_int As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Ativo_int, "Ativo_int"))
		End Get
		Set(value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Ativo_int, "Ativo_int"), value)
		End Set
	End Property


	''' <summary>
	''' Maps to Integracao.Num_int.
	''' </summary>
	Public Overridable Property s_Num_int() As String
		Get
			' The null check happens before the field is read, so a null column comes back as an
			' empty string instead of going through the typed getter.
			If MyBase.IsColumnNull(_Integracao.ColumnNames.Num_int) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_int, "Num_int"))
			End If
		End Get
		Set(value As String)
			' In VB string comparison Nothing equals String.Empty, so assigning either Nothing or
			' "" marks the column null.
			If String.Empty = value Then
				MyBase.SetColumnNull(_Integracao.ColumnNames.Num_int)
			Else
				' A non-empty string is converted by the base SetIntegerAsString and then stored
				' through the typed Num_int setter. For example, "42" becomes the integer 42 on
				' the current row.
				Me.Num_int = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Integracao.Nome_int.
	''' </summary>
	Public Overridable Property s_Nome_int() As String
		Get
			If MyBase.IsColumnNull(_Integracao.ColumnNames.Nome_int) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_int, "Nome_int"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_Integracao.ColumnNames.Nome_int)
			Else
				Me.Nome_int = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Integracao.Descr_int.
	''' </summary>
	Public Overridable Property s_Descr_int() As String
		Get
			If MyBase.IsColumnNull(_Integracao.ColumnNames.Descr_int) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_int, "Descr_int"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_Integracao.ColumnNames.Descr_int)
			Else
				Me.Descr_int = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Integracao.UsrCad_int.
	''' </summary>
	Public Overridable Property s_UsrCad_int() As String
		Get
			If MyBase.IsColumnNull(_Integracao.ColumnNames.UsrCad_int) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_int, "UsrCad_int"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_Integracao.ColumnNames.UsrCad_int)
			Else
				Me.UsrCad_int = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Integracao.DataCad_int.
	''' </summary>
	Public Overridable Property s_DataCad_int() As String
		Get
			If MyBase.IsColumnNull(_Integracao.ColumnNames.DataCad_int) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_int, "DataCad_int"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_Integracao.ColumnNames.DataCad_int)
			Else
				' A non-empty value is parsed by the base date helper and stored through
				' DataCad_int, so any parse failure comes from that helper and reaches the caller.
				Me.DataCad_int = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Integracao.UsrAlt_int.
	''' </summary>
	Public Overridable Property s_UsrAlt_int() As String
		Get
			If MyBase.IsColumnNull(_Integracao.ColumnNames.UsrAlt_int) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_int, "UsrAlt_int"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_Integracao.ColumnNames.UsrAlt_int)
			Else
				Me.UsrAlt_int = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Integracao.DataAlt_int.
	''' </summary>
	Public Overridable Property s_DataAlt_int() As String
		Get
			If MyBase.IsColumnNull(_Integracao.ColumnNames.DataAlt_int) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_int, "DataAlt_int"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_Integracao.ColumnNames.DataAlt_int)
			Else
				Me.DataAlt_int = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to Integracao.Ativo_int.
	''' </summary>
	Public Overridable Property s_Ativo_int() As String
		Get
			If MyBase.IsColumnNull(_Integracao.ColumnNames.Ativo_int) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Ativo_int, "Ativo_int"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_Integracao.ColumnNames.Ativo_int)
			Else
				' Setting s_Ativo_int to "" makes the column null, and reading it back then
				' returns "". Any other text goes through the base SetBooleanAsString before being
				' stored in Ativo_int.
				Me.Ativo_int = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created lazily with this entity, so each entity has one WhereClause whose cached column
	''' parameters persist until WhereClauseReset is called.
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
	''' Follows the same lazy, one-per-entity pattern as Where; the cached aggregate parameters
	''' persist until AggregateClauseReset is called.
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
	''' Builds a positional INSERT for all columns except Num_int, followed by a SELECT that writes
	''' SCOPE_IDENTITY() into the Num_int output parameter. With the seven other columns, the text
	''' becomes INSERT INTO [Integracao] ([Nome_int],...,[Ativo_int]) VALUES (?,?,?,?,?,?,?) SELECT
	''' ? = SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd = New UAUADODB.Command

		Dim bFields = New System.Text.StringBuilder
		Dim bParams = New System.Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		' CreateParameters appends Num_int last. This ordering is what lets the final ? in the
		' SELECT line up with the Num_int parameter, because ADO binds ? placeholders by position.
		CreateParameters(cmd)

		For Each myParam As UAUADODB.Parameter In cmd.Parameters
			' Matched by name, so the identity column is left out of the column list and the
			' VALUES list and is filled only by the database.
			If myParam.Name <> _Integracao.Parameters.Num_int.Name Then
				bFields.Append("[")
				' The parameter name "@Nome_int" becomes the column name [Nome_int] by dropping
				' the @ prefix.
				bFields.Append(myParam.Name.Replace("@", ""))
				bFields.Append("],")
				bParams.Append("?,")
			End If
		Next

		Dim param = New UAUADODB.Parameter
		param = cmd.Parameters(_Integracao.Parameters.Num_int.Name)
		' Switching Num_int to output lets the new identity value come back through the command's
		' parameter after execution.
		param.Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma that the loop appends after every
		' column name and every ?.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY() " & " ",
																		New Object() {MyBase.QuerySource, bFields.ToString(0, bFields.Length - 1),
																									bParams.ToString(0, bParams.Length - 1), "?"})

		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter set and order as the insert command, and lets the base GetSQLUpdate
	''' turn that collection into the UPDATE text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd = New UAUADODB.Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is needed to delete a row. The command text is the declaration prefix
	''' followed by a DELETE whose condition comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlWhere As Text.StringBuilder = New Text.StringBuilder
		Dim cmd = New UAUADODB.Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_Integracao.Parameters.Num_int)
		' The declaration prefix is generated from the parameters already in the command, so
		' Num_int has to be appended before this call.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & MyBase.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

		Return cmd
	End Function

	''' <summary>
	''' The order of these parameters matters. Nome_int through Ativo_int come first and Num_int
	''' comes last, and GetInsertCommand depends on Num_int being last to bind the identity output
	''' to the final placeholder.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
		cmd.Parameters.Append(_Integracao.Parameters.Nome_int)
		cmd.Parameters.Append(_Integracao.Parameters.Descr_int)
		cmd.Parameters.Append(_Integracao.Parameters.UsrCad_int)
		cmd.Parameters.Append(_Integracao.Parameters.DataCad_int)
		cmd.Parameters.Append(_Integracao.Parameters.UsrAlt_int)
		cmd.Parameters.Append(_Integracao.Parameters.DataAlt_int)
		cmd.Parameters.Append(_Integracao.Parameters.Ativo_int)
		cmd.Parameters.Append(_Integracao.Parameters.Num_int)
	End Sub

	''' <summary>
	''' Num_int is the only key column. The base uses this array when it builds the key conditions
	''' for LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {_Integracao.ColumnNames.Num_int}
	End Function

	''' <summary>
	''' The same column acts as the identity, which matches the insert command leaving Num_int out
	''' and reading it back through SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return _Integracao.ColumnNames.Num_int
	End Function

	''' <summary>
	''' Moves to a zero-based row by rewinding and stepping forward. With RowCount 5, Index 2 does 2
	''' MoveNext calls and lands on the third row. Index 0 or any negative value stays on the first
	''' row. Index 5 or more does 4 MoveNext calls, reaching the last row. Each call walks from the
	''' start, so the cost grows with Index.
	''' </summary>
	Public Sub Item(Index As Integer)
		' With an empty set (RowCount 0), any Index of zero or more takes this branch. The loop
		' bound 0 To -2 then runs no iterations, so the only effect is Rewind.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind
		Else
			MyBase.Rewind
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext
			Next
		End If
	End Sub

	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' The proxy is registered with the base Query once, on first access, so joins
				' added through it afterwards are seen by that query.
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Runs the not-null checks. Insert, Alter and AddNew(IntegracaoInfo) all call it first, so an
	''' invalid record stops before any database or row change. The catch rethrows the same
	''' exception unchanged.
	''' </summary>
	Private Sub ValidaDados(objIntegracaoInfo As IntegracaoInfo)
		Try
			ValidaDadosNotNull(objIntegracaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Num_int As Integer)
	End Sub

	''' <summary>
	''' Collects the name of each missing required field into one comma-terminated list and raises a
	''' single ExceptionValoresInvalidos. For example, when both Nome_int and UsrCad_int are
	''' Nothing, the list is "Nome_int,UsrCad_int,".
	''' </summary>
	Private Sub ValidaDadosNotNull(objIntegracaoInfo As IntegracaoInfo)
		Dim strConcatCamposNotNull As String

		strConcatCamposNotNull = ""
		Try
			' Only Nothing counts as missing here; an empty Nome_int string passes this check.
			If objIntegracaoInfo.Nome_int Is Nothing Then
				strConcatCamposNotNull = strConcatCamposNotNull & "Nome_int" & ","
			End If
			If objIntegracaoInfo.UsrCad_int Is Nothing Then
				strConcatCamposNotNull = strConcatCamposNotNull & "UsrCad_int" & ","
			End If
			' DataCad_int is a DateTime and cannot be Nothing, so it is treated as unset when it
			' equals the date produced from this literal.
			If objIntegracaoInfo.DataCad_int = (CDate("#12:00:00 AM#")) Then
				strConcatCamposNotNull = strConcatCamposNotNull & "DataCad_int" & ","
			End If

			If strConcatCamposNotNull <> "" Then
				' Raised only when at least one field name was collected, so a record with all
				' required fields goes through without an exception.
				Throw New ExceptionValoresInvalidos("", strConcatCamposNotNull)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Puts a validated record into the current row, either by reusing the row that has the same
	''' key or by adding a new one. Num_int is never copied, so a new row's key is left to the
	''' database identity and a matched row keeps its own key.
	''' </summary>
	Public Overloads Sub AddNew(objIntegracaoInfo As IntegracaoInfo)
		Try
			ValidaDados(objIntegracaoInfo)
			' FindByPrimaryKey is only tried when rows are loaded. If the key matches, the cursor
			' stays on that row and the assignments below overwrite it in memory.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objIntegracaoInfo)
				' EOF after the search means no loaded row has this key, so a new row is added
				' instead.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Nome_int, UsrCad_int, DataCad_int and Ativo_int are copied directly, while
			' Descr_int, UsrAlt_int and DataAlt_int are checked against the record's null flags.
			Me.Nome_int = objIntegracaoInfo.Nome_int
			' When the record marks Descr_int as null, the current row's column is set to null
			' instead of copying the record's default value.
			If objIntegracaoInfo.IsColumnNull(objIntegracaoInfo.ColumnNames.Descr_int) Then
				MyBase.SetColumnNull(objIntegracaoInfo.ColumnNames.Descr_int)
			Else
				Me.Descr_int = objIntegracaoInfo.Descr_int
			End If
			Me.UsrCad_int = objIntegracaoInfo.UsrCad_int
			Me.DataCad_int = objIntegracaoInfo.DataCad_int
			If objIntegracaoInfo.IsColumnNull(objIntegracaoInfo.ColumnNames.UsrAlt_int) Then
				MyBase.SetColumnNull(objIntegracaoInfo.ColumnNames.UsrAlt_int)
			Else
				Me.UsrAlt_int = objIntegracaoInfo.UsrAlt_int
			End If
			If objIntegracaoInfo.IsColumnNull(objIntegracaoInfo.ColumnNames.DataAlt_int) Then
				MyBase.SetColumnNull(objIntegracaoInfo.ColumnNames.DataAlt_int)
			Else
				Me.DataAlt_int = objIntegracaoInfo.DataAlt_int
			End If
			Me.Ativo_int = objIntegracaoInfo.Ativo_int
		Catch ex As Exception
			Throw
		End Try
	End Sub

	'INSERE INFORMACOES DE UM OBJETO NA TABELA INTEGRACAO
	Public Function Insert(objIntegracaoInfo As IntegracaoInfo) As Integer
		' Validates the record and passes it to the base Insert. It then returns the Num_int read
		' back from the same record after that call.
		Try
			Dim intNumInt As Integer

			ValidaDados(objIntegracaoInfo)
			MyBase.Insert(objIntegracaoInfo)
			intNumInt = objIntegracaoInfo.Num_int

			Return intNumInt
		Catch ex As Exception
			Throw
		End Try
	End Function

	'Altera informações de um objeto na tabela Integracao
	Public Sub Alter(objIntegracaoInfo As IntegracaoInfo)
		' Validates before the base Alter, so a record missing Nome_int, UsrCad_int or DataCad_int
		' raises ExceptionValoresInvalidos and no update is attempted.
		Try
			ValidaDados(objIntegracaoInfo)
			MyBase.Alter(objIntegracaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	'DELETA INFORMACOES DE UM OBJETO DA TABELA INTEGRACAO
	Public Sub Delete(Num_int As Integer)
		Try
			Dim objIntegracaoInfo As IntegracaoInfo

			ValidaDELETE(Num_int)
			' The record carries only the key. This is enough for the overload below, which uses
			' nothing but Num_int.
			objIntegracaoInfo = New IntegracaoInfo
			objIntegracaoInfo.Num_int = Num_int
			Delete(objIntegracaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes the row in the database through the base Delete, and then also removes the matching
	''' row from the loaded set when rows are present, so the in-memory data agrees with the table.
	''' </summary>
	Public Sub Delete(objIntegracaoInfo As IntegracaoInfo)
		Dim objIntegracao As Integracao
		Dim objIntegracaoInfo_Aux As IntegracaoInfo

		objIntegracao = New Integracao
		Try
			ValidaDELETE(objIntegracaoInfo.Num_int)
			MyBase.Delete(objIntegracaoInfo)
			If MyBase.RowCount <> 0 Then
				' The cursor position and filter are saved here because FindByPrimaryKey moves the
				' cursor. They are restored at the end, so the caller's view is back where it was.
				MyBase.ArmazenarPosicaoEFiltro()

				objIntegracaoInfo_Aux = New IntegracaoInfo
				objIntegracaoInfo_Aux.Num_int = objIntegracaoInfo.Num_int

				' Searching with a record that holds only the key finds the loaded row with the
				' same Num_int, if there is one.
				MyBase.FindByPrimaryKey(objIntegracaoInfo_Aux)
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete()
					' The local removal is accepted right after DefaultView.Delete, so the row
					' leaves the loaded set as a finished change and not as a pending one.
					Me.AcceptChanges()
				End If

				' Restores what was saved before the search, on both the found and the not-found
				' paths.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As IntegracaoInfo
		Dim objIntegracaoInfo As IntegracaoInfo

		objIntegracaoInfo = New IntegracaoInfo

		' The fields are copied unless the view is at EOF or BOF, which means no current row. Then
		' a blank IntegracaoInfo is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objIntegracaoInfo.Num_int = Me.Num_int
			objIntegracaoInfo.Nome_int = Me.Nome_int
			' Descr_int, UsrAlt_int and DataAlt_int are copied only when not null. When they are
			' null, the new IntegracaoInfo keeps its own initial values for them.
			If Not MyBase.IsColumnNull(_Integracao.ColumnNames.Descr_int) Then
				objIntegracaoInfo.Descr_int = Me.Descr_int
			End If
			objIntegracaoInfo.UsrCad_int = Me.UsrCad_int
			objIntegracaoInfo.DataCad_int = Me.DataCad_int
			If Not MyBase.IsColumnNull(_Integracao.ColumnNames.UsrAlt_int) Then
				objIntegracaoInfo.UsrAlt_int = Me.UsrAlt_int
			End If
			If Not MyBase.IsColumnNull(_Integracao.ColumnNames.DataAlt_int) Then
				objIntegracaoInfo.DataAlt_int = Me.DataAlt_int
			End If
			objIntegracaoInfo.Ativo_int = Me.Ativo_int
		End If

		Return objIntegracaoInfo
	End Function

#Region "Parameters"
	''' <summary>
	''' Each property returns a newly created ADO parameter on every call, so appending one to a
	''' command never shares an instance with another command or query helper. The parameter names
	''' carry the @ prefix that GetInsertCommand and AddJoinCondition strip off.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		Public Shared ReadOnly Property Num_int As UAUADODB.Parameter
			Get
				' Size 0 is passed for the fixed-size types Int, DateTime and Bit. The VarChar
				' parameters pass their column lengths, which are 40, 250 and 8.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_int", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Nome_int As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Nome_int", System.Data.SqlDbType.VarChar, 40)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_int As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descr_int", System.Data.SqlDbType.VarChar, 250)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_int As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_int", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_int As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_int", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_int As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_int", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_int As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_int", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Ativo_int As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ativo_int", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Instance wrappers over the ColumnNames constants, marked ComClass so they are visible
	''' through COM, which exposes instance members.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class IntegracaoColumnNames

		Public ReadOnly Property Num_int As String
			Get
				Return ColumnNames.Num_int
			End Get
		End Property

		Public ReadOnly Property Nome_int As String
			Get
				Return ColumnNames.Nome_int
			End Get
		End Property

		Public ReadOnly Property Descr_int As String
			Get
				Return ColumnNames.Descr_int
			End Get
		End Property

		Public ReadOnly Property UsrCad_int As String
			Get
				Return ColumnNames.UsrCad_int
			End Get
		End Property

		Public ReadOnly Property DataCad_int As String
			Get
				Return ColumnNames.DataCad_int
			End Get
		End Property

		Public ReadOnly Property UsrAlt_int As String
			Get
				Return ColumnNames.UsrAlt_int
			End Get
		End Property

		Public ReadOnly Property DataAlt_int As String
			Get
				Return ColumnNames.DataAlt_int
			End Get
		End Property

		Public ReadOnly Property Ativo_int As String
			Get
				Return ColumnNames.Ativo_int
			End Get
		End Property

	End Class

	''' <summary>
	''' These constants are the column keys used across the class: IsColumnNull, SetColumnNull, the
	''' primary and identity key lists, and the Where, Aggregate and Join helpers.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		Public Const Num_int As String = "Num_int"
		Public Const Nome_int As String = "Nome_int"
		Public Const Descr_int As String = "Descr_int"
		Public Const UsrCad_int As String = "UsrCad_int"
		Public Const DataCad_int As String = "DataCad_int"
		Public Const UsrAlt_int As String = "UsrAlt_int"
		Public Const DataAlt_int As String = "DataAlt_int"
		Public Const Ativo_int As String = "Ativo_int"

	End Class
#End Region

	''' <summary>
	''' Only a holder for one Field reference per column; it contains no logic.
	''' </summary>
	Private Class MyFields
		Public Property Num_int As UAUADODB.Field
		Public Property Nome_int As UAUADODB.Field
		Public Property Descr_int As UAUADODB.Field
		Public Property UsrCad_int As UAUADODB.Field
		Public Property DataCad_int As UAUADODB.Field
		Public Property UsrAlt_int As UAUADODB.Field
		Public Property DataAlt_int As UAUADODB.Field
		Public Property Ativo_int As UAUADODB.Field

	End Class

#Region "WhereClause"
	''' <summary>
	''' Gives a fluent per-column way to add WHERE conditions to the entity's Query. A column
	''' property used here returns a cached parameter, while TearOff makes and registers a fresh one
	''' on every access.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per WhereClause; its properties register a new WhereParameter each time
		''' they are read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_int() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_int, Parameters.Num_int)
					' Each read registers another condition qualified by QuerySource. Reading
					' TearOff.Num_int twice therefore adds two separate conditions on Num_int, for
					' example a lower and an upper bound.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_int() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_int, Parameters.Nome_int)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_int() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_int, Parameters.Descr_int)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_int() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_int, Parameters.UsrCad_int)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_int() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_int, Parameters.DataCad_int)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_int() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_int, Parameters.UsrAlt_int)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_int() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_int, Parameters.DataAlt_int)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ativo_int() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ativo_int, Parameters.Ativo_int)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The first read creates and registers the parameter through TearOff, and later reads
		''' return the same object, so repeated use of Where.Num_int adds only one condition.
		''' </summary>
		Public ReadOnly Property Num_int() As WhereParameter 
			Get
				If _Num_int_W Is Nothing Then
					_Num_int_W = TearOff.Num_int
				End If
				Return _Num_int_W
			End Get
		End Property

		Public ReadOnly Property Nome_int() As WhereParameter 
			Get
				If _Nome_int_W Is Nothing Then
					_Nome_int_W = TearOff.Nome_int
				End If
				Return _Nome_int_W
			End Get
		End Property

		Public ReadOnly Property Descr_int() As WhereParameter 
			Get
				If _Descr_int_W Is Nothing Then
					_Descr_int_W = TearOff.Descr_int
				End If
				Return _Descr_int_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_int() As WhereParameter 
			Get
				If _UsrCad_int_W Is Nothing Then
					_UsrCad_int_W = TearOff.UsrCad_int
				End If
				Return _UsrCad_int_W
			End Get
		End Property

		Public ReadOnly Property DataCad_int() As WhereParameter 
			Get
				If _DataCad_int_W Is Nothing Then
					_DataCad_int_W = TearOff.DataCad_int
				End If
				Return _DataCad_int_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_int() As WhereParameter 
			Get
				If _UsrAlt_int_W Is Nothing Then
					_UsrAlt_int_W = TearOff.UsrAlt_int
				End If
				Return _UsrAlt_int_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_int() As WhereParameter 
			Get
				If _DataAlt_int_W Is Nothing Then
					_DataAlt_int_W = TearOff.DataAlt_int
				End If
				Return _DataAlt_int_W
			End Get
		End Property

		Public ReadOnly Property Ativo_int() As WhereParameter 
			Get
				If _Ativo_int_W Is Nothing Then
					_Ativo_int_W = TearOff.Ativo_int
				End If
				Return _Ativo_int_W
			End Get
		End Property


		Private _Num_int_W As WhereParameter = Nothing 
		Private _Nome_int_W As WhereParameter = Nothing 
		Private _Descr_int_W As WhereParameter = Nothing 
		Private _UsrCad_int_W As WhereParameter = Nothing 
		Private _DataCad_int_W As WhereParameter = Nothing 
		Private _UsrAlt_int_W As WhereParameter = Nothing 
		Private _DataAlt_int_W As WhereParameter = Nothing 
		Private _Ativo_int_W As WhereParameter = Nothing 
		''' <summary>
		''' Clears every cached parameter as well as the Query's where list. Clearing both keeps the
		''' next access to a column property registering a new condition instead of returning a
		''' parameter the Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_int_W = Nothing
			_Nome_int_W = Nothing
			_Descr_int_W = Nothing
			_UsrCad_int_W = Nothing
			_DataCad_int_W = Nothing
			_UsrAlt_int_W = Nothing
			_DataAlt_int_W = Nothing
			_Ativo_int_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregate columns. Cached properties register once, and TearOff
	''' registers a new AggregateParameter on each read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_int() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_int, Parameters.Num_int)
					' Unlike the where tear-offs, this passes no table name; only the parameter
					' itself goes to AddAggregateParameter.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_int() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_int, Parameters.Nome_int)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_int() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_int, Parameters.Descr_int)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_int() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_int, Parameters.UsrCad_int)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_int() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_int, Parameters.DataCad_int)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_int() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_int, Parameters.UsrAlt_int)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_int() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_int, Parameters.DataAlt_int)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ativo_int() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ativo_int, Parameters.Ativo_int)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
		Public ReadOnly Property Num_int() As AggregateParameter 
			Get
				If _Num_int_W Is Nothing Then
					_Num_int_W = TearOff.Num_int
				End If
				Return _Num_int_W
			End Get
		End Property

		Public ReadOnly Property Nome_int() As AggregateParameter 
			Get
				If _Nome_int_W Is Nothing Then
					_Nome_int_W = TearOff.Nome_int
				End If
				Return _Nome_int_W
			End Get
		End Property

		Public ReadOnly Property Descr_int() As AggregateParameter 
			Get
				If _Descr_int_W Is Nothing Then
					_Descr_int_W = TearOff.Descr_int
				End If
				Return _Descr_int_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_int() As AggregateParameter 
			Get
				If _UsrCad_int_W Is Nothing Then
					_UsrCad_int_W = TearOff.UsrCad_int
				End If
				Return _UsrCad_int_W
			End Get
		End Property

		Public ReadOnly Property DataCad_int() As AggregateParameter 
			Get
				If _DataCad_int_W Is Nothing Then
					_DataCad_int_W = TearOff.DataCad_int
				End If
				Return _DataCad_int_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_int() As AggregateParameter 
			Get
				If _UsrAlt_int_W Is Nothing Then
					_UsrAlt_int_W = TearOff.UsrAlt_int
				End If
				Return _UsrAlt_int_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_int() As AggregateParameter 
			Get
				If _DataAlt_int_W Is Nothing Then
					_DataAlt_int_W = TearOff.DataAlt_int
				End If
				Return _DataAlt_int_W
			End Get
		End Property

		Public ReadOnly Property Ativo_int() As AggregateParameter 
			Get
				If _Ativo_int_W Is Nothing Then
					_Ativo_int_W = TearOff.Ativo_int
				End If
				Return _Ativo_int_W
			End Get
		End Property


		Private _Num_int_W As AggregateParameter = Nothing 
		Private _Nome_int_W As AggregateParameter = Nothing 
		Private _Descr_int_W As AggregateParameter = Nothing 
		Private _UsrCad_int_W As AggregateParameter = Nothing 
		Private _DataCad_int_W As AggregateParameter = Nothing 
		Private _UsrAlt_int_W As AggregateParameter = Nothing 
		Private _DataAlt_int_W As AggregateParameter = Nothing 
		Private _Ativo_int_W As AggregateParameter = Nothing 
		Public Sub AggregateClauseReset()

			_Num_int_W = Nothing
			_Nome_int_W = Nothing
			_Descr_int_W = Nothing
			_UsrCad_int_W = Nothing
			_DataCad_int_W = Nothing
			_UsrAlt_int_W = Nothing
			_DataAlt_int_W = Nothing
			_Ativo_int_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

#End Region	


#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter and exposes a JoinCondition for each column. The conditions live in
	''' the JoinParameter's JoinConditions dictionary, keyed by column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' The tear-off works straight on the same JoinParameter, so the conditions it finds or
		''' creates are shared with AddJoinCondition.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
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
		''' Empties the dictionary and the cached fields together, so no cached property keeps
		''' returning a condition that has been removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear
			Me._Num_int_J = Nothing
			Me._Nome_int_J = Nothing
			Me._Descr_int_J = Nothing
			Me._UsrCad_int_J = Nothing
			Me._DataCad_int_J = Nothing
			Me._UsrAlt_int_J = Nothing
			Me._DataAlt_int_J = Nothing
			Me._Ativo_int_J = Nothing
		End Sub

		''' <summary>
		''' Finds or creates a condition under a key built from the column and the optional source
		''' join. An existing key returns the stored condition, and in that case the Operand
		''' argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As _Integracao.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ParamName As String
			Dim jc As JoinCondition

			If FromJoinClause Is Nothing Then
				' With no source join, the key is the bare column name, for example "Num_int" for
				' the parameter "@Num_int". This is the same key TearOff.Num_int uses, so both
				' reach the same condition.
				ParamName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source join whose alias is "a", the key becomes "[a].[Num_int]", so
				' conditions from different joined tables on the same column stay separate.
				ParamName= String.Concat("[", FromJoinClause._joinparameter.JoinedAlias, "].[", ColumnParameter.Name.Replace("@", ""), "]")
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(ParamName) Then
				jc = Me._joinparameter.JoinConditions.Item(ParamName)
			Else
				' Only a key that is not yet present creates a condition. The created condition
				' gets an empty third argument, the chosen operand, False, and Nothing for the
				' last two constructor arguments.
				jc = New JoinCondition(ParamName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If

			Return jc

		End Function

		''' <summary>
		''' The first read goes through TearOff, which may reuse a condition already in the
		''' dictionary. After that, the result is cached in this JoinClause instance.
		''' </summary>
		Public ReadOnly Property Num_int() As JoinCondition
			Get
				If _Num_int_J Is Nothing Then
					_Num_int_J = TearOff.Num_int
				End If
				Return _Num_int_J
			End Get
		End Property

		Public ReadOnly Property Nome_int() As JoinCondition
			Get
				If _Nome_int_J Is Nothing Then
					_Nome_int_J = TearOff.Nome_int
				End If
				Return _Nome_int_J
			End Get
		End Property

		Public ReadOnly Property Descr_int() As JoinCondition
			Get
				If _Descr_int_J Is Nothing Then
					_Descr_int_J = TearOff.Descr_int
				End If
				Return _Descr_int_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_int() As JoinCondition
			Get
				If _UsrCad_int_J Is Nothing Then
					_UsrCad_int_J = TearOff.UsrCad_int
				End If
				Return _UsrCad_int_J
			End Get
		End Property

		Public ReadOnly Property DataCad_int() As JoinCondition
			Get
				If _DataCad_int_J Is Nothing Then
					_DataCad_int_J = TearOff.DataCad_int
				End If
				Return _DataCad_int_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_int() As JoinCondition
			Get
				If _UsrAlt_int_J Is Nothing Then
					_UsrAlt_int_J = TearOff.UsrAlt_int
				End If
				Return _UsrAlt_int_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_int() As JoinCondition
			Get
				If _DataAlt_int_J Is Nothing Then
					_DataAlt_int_J = TearOff.DataAlt_int
				End If
				Return _DataAlt_int_J
			End Get
		End Property

		Public ReadOnly Property Ativo_int() As JoinCondition
			Get
				If _Ativo_int_J Is Nothing Then
					_Ativo_int_J = TearOff.Ativo_int
				End If
				Return _Ativo_int_J
			End Get
		End Property


		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_int() As JoinCondition
				Get
					Dim where As JoinCondition
					' Looks up the key first so that repeated reads, including reads from a new
					' JoinClause over the same JoinParameter, return the one stored condition
					' instead of adding a duplicate.
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_int)) Then
						where = CType( Me._clause.JoinConditions.Item(ColumnNames.Num_int), JoinCondition)
					Else
						' A new condition is tagged with the table name "Integracao" and then
						' stored under the plain column name.
						where = New JoinCondition(ColumnNames.Num_int, Parameters.Num_int, ,,,,"Integracao")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_int() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Nome_int)) Then
						where = CType( Me._clause.JoinConditions.Item(ColumnNames.Nome_int), JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.Nome_int, Parameters.Nome_int, ,,,,"Integracao")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_int() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_int)) Then
						where = CType( Me._clause.JoinConditions.Item(ColumnNames.Descr_int), JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.Descr_int, Parameters.Descr_int, ,,,,"Integracao")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_int() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_int)) Then
						where = CType( Me._clause.JoinConditions.Item(ColumnNames.UsrCad_int), JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_int, Parameters.UsrCad_int, ,,,,"Integracao")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_int() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_int)) Then
						where = CType( Me._clause.JoinConditions.Item(ColumnNames.DataCad_int), JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.DataCad_int, Parameters.DataCad_int, ,,,,"Integracao")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_int() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_int)) Then
						where = CType( Me._clause.JoinConditions.Item(ColumnNames.UsrAlt_int), JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_int, Parameters.UsrAlt_int, ,,,,"Integracao")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_int() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_int)) Then
						where = CType( Me._clause.JoinConditions.Item(ColumnNames.DataAlt_int), JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.DataAlt_int, Parameters.DataAlt_int, ,,,,"Integracao")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Ativo_int() As JoinCondition
				Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Ativo_int)) Then
						where = CType( Me._clause.JoinConditions.Item(ColumnNames.Ativo_int), JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.Ativo_int, Parameters.Ativo_int, ,,,,"Integracao")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		
		Private _Num_int_J As JoinCondition = Nothing 
		Private _Nome_int_J As JoinCondition = Nothing 
		Private _Descr_int_J As JoinCondition = Nothing 
		Private _UsrCad_int_J As JoinCondition = Nothing 
		Private _DataCad_int_J As JoinCondition = Nothing 
		Private _UsrAlt_int_J As JoinCondition = Nothing 
		Private _DataAlt_int_J As JoinCondition = Nothing 
		Private _Ativo_int_J As JoinCondition = Nothing 
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

#End Region	

	''' <summary>
	''' Exposes the registered joins by alias through Item, the default property, so joins can be
	''' indexed by alias name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		''' <summary>
		''' Returns Nothing for an unknown alias. A known alias gets a new JoinClause on every
		''' lookup, so the cached fields in JoinClause do not carry over between lookups, but the
		''' conditions stored in the underlying JoinParameter do.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim joinItem As JoinClause
				If MyBase.Contains(JoinedAlias) Then
					joinItem = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					joinItem = Nothing
				End If
				Return joinItem
			End Get
		End Property

	End Class

End Class
