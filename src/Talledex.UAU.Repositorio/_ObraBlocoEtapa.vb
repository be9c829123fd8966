' Maps the ObraBlocoEtapa table, keyed by Empresa_obe, Obra_obe and Num_obe, onto an entity built
' on SqlClientEntity. The entity loads rows, exposes each of its ten columns as a typed property
' and as a string property, and builds INSERT, UPDATE and DELETE commands from one shared
' parameter list. Nested classes give typed access to column names, ADO parameters, and where,
' aggregate and join conditions. Each of these registers what it builds on the base Query object,
' and the clause objects cache one condition per column until their Reset methods clear the
' caches. The Info-based methods validate an ObraBlocoEtapaInfo before handing it to the base
' insert, alter or delete, and keep the loaded rows in step by finding the matching row by key.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Being MustInherit, this class is used only through a derived type. Its column properties work on
''' whichever row the base cursor is on, and Item, Rewind and FindByPrimaryKey move that cursor.
''' </summary>
Public MustInherit Class _ObraBlocoEtapa
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Every typed getter and setter passes its slot to
	''' GetField together with the matching column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' QuerySource is the table name put into every statement built here: LoadAll,
	''' LoadByPrimaryKey, the insert and delete commands, and the where registrations.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "ObraBlocoEtapa"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passes Nothing as the parameter list, so LoadFromSql runs a plain unfiltered select of every
	''' row in QuerySource. Its result is returned unchanged.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)


	End Function

	''' <summary>
	''' Puts the three key values into a ListDictionary keyed by their Parameters objects. Text from
	''' CriaDeclaracaoParametros goes in front of the SELECT, and the key condition from
	''' GetWherePrimaryKey is appended last. Returns whatever LoadFromSql returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal Empresa_obe As Short,  ByVal Num_obe As Integer,  ByVal Obra_obe As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim strSQLPramaters As String = ""
		parameters.Add(_ObraBlocoEtapa.Parameters.Empresa_obe, Empresa_obe)
		parameters.Add(_ObraBlocoEtapa.Parameters.Obra_obe, Obra_obe)
		parameters.Add(_ObraBlocoEtapa.Parameters.Num_obe, Num_obe)
		Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' strSQLPramaters still holds the empty string here, so this statement ends right after
		' WHERE. The condition is joined on only in the Return statement below.
		strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " & strSQLPramaters
		' The text from GetWherePrimaryKey must land after the WHERE keyword, which is why it is
		' concatenated in the Return and not before the SELECT.
		strSQLPramaters = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL + strSQLPramaters, parameters)

	End Function

	Private _columnNamesCOM As ObraBlocoEtapaColumnNames
	''' <summary>
	''' Creates one ObraBlocoEtapaColumnNames on first call and returns the same instance
	''' afterwards. This reaches COM callers, because the ColumnNames constants class is marked
	''' ComVisible(False).
	''' </summary>
	Public Function ColumnNamesCOM() As ObraBlocoEtapaColumnNames

		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ObraBlocoEtapaColumnNames()
		End If
		Return _columnNamesCOM

	End Function

	''' <summary>
	''' This is the first key column, bound to a SmallInt parameter. The getter and setter resolve
	''' the field through GetField, then convert with GetShort and SetShort.
	''' </summary>
	Public Overridable Property Empresa_obe As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_obe, "Empresa_obe"))
		End Get
        Set(Value As Short)
            ' Declara variavel do tipo Field correspondente a coluna sendo atualizada
            MyBase.SetShort(MyBase.GetField(fields.Empresa_obe, "Empresa_obe"), Value)
        End Set
	End Property


	''' <summary>
	''' This key column is text, sized to 5 characters by Parameters.Obra_obe. ValidaDadosNotNull
	''' rejects it when it is Nothing.
	''' </summary>
	Public Overridable Property Obra_obe As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_obe, "Obra_obe"))
		End Get
        Set(Value As String)
            ' Declara variavel do tipo Field correspondente a coluna sendo atualizada
            MyBase.SetString(MyBase.GetField(fields.Obra_obe, "Obra_obe"), Value)
        End Set
	End Property


	''' <summary>
	''' This is the numeric key column, bound to an Int parameter and read and written as Integer.
	''' </summary>
	Public Overridable Property Num_obe As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_obe, "Num_obe"))
		End Get
        Set(Value As Integer)
            ' Declara variavel do tipo Field correspondente a coluna sendo atualizada
            MyBase.SetInteger(MyBase.GetField(fields.Num_obe, "Num_obe"), Value)
        End Set
	End Property


	''' <summary>
	''' The Cod_obe parameter is VarChar 20. A Nothing value fails ValidaDadosNotNull before any
	''' insert, alter or AddNew.
	''' </summary>
	Public Overridable Property Cod_obe As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cod_obe, "Cod_obe"))
		End Get
        Set(Value As String)
            ' Declara variavel do tipo Field correspondente a coluna sendo atualizada
            MyBase.SetString(MyBase.GetField(fields.Cod_obe, "Cod_obe"), Value)
        End Set
	End Property


	''' <summary>
	''' The description column is sized to 200 characters by Parameters.Descr_obe.
	''' </summary>
	Public Overridable Property Descr_obe As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_obe, "Descr_obe"))
		End Get
        Set(Value As String)
            ' Declara variavel do tipo Field correspondente a coluna sendo atualizada
            MyBase.SetString(MyBase.GetField(fields.Descr_obe, "Descr_obe"), Value)
        End Set
	End Property


	''' <summary>
	''' This is the first of four DateTime columns that ValidaDadosNotNull reports as missing when
	''' they compare equal to its date literal.
	''' </summary>
	Public Overridable Property DataInicio_obe As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_obe, "DataInicio_obe"))
		End Get
        Set(Value As DateTime)
            ' Declara variavel do tipo Field correspondente a coluna sendo atualizada
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_obe, "DataInicio_obe"), Value)
        End Set
	End Property


	Public Overridable Property DataFim_obe As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFim_obe, "DataFim_obe"))
		End Get
        Set(Value As DateTime)
            ' Declara variavel do tipo Field correspondente a coluna sendo atualizada
            MyBase.SetDateTime(MyBase.GetField(fields.DataFim_obe, "DataFim_obe"), Value)
        End Set
	End Property


	Public Overridable Property DataEntrega_obe As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataEntrega_obe, "DataEntrega_obe"))
		End Get
        Set(Value As DateTime)
            ' Declara variavel do tipo Field correspondente a coluna sendo atualizada
            MyBase.SetDateTime(MyBase.GetField(fields.DataEntrega_obe, "DataEntrega_obe"), Value)
        End Set
	End Property


	''' <summary>
	''' The user column is sized to 8 characters by Parameters.UsrCad_obe.
	''' </summary>
	Public Overridable Property UsrCad_obe As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_obe, "UsrCad_obe"))
		End Get
        Set(Value As String)
            ' Declara variavel do tipo Field correspondente a coluna sendo atualizada
            MyBase.SetString(MyBase.GetField(fields.UsrCad_obe, "UsrCad_obe"), Value)
        End Set
	End Property


	''' <summary>
	''' This is the last of the four date columns. It goes through GetDateTime and SetDateTime like
	''' the other three.
	''' </summary>
	Public Overridable Property DataCad_obe As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_obe, "DataCad_obe"))
		End Get
        Set(Value As DateTime)
            ' Declara variavel do tipo Field correspondente a coluna sendo atualizada
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_obe, "DataCad_obe"), Value)
        End Set
	End Property


	''' <summary>
	''' The string view of Empresa_obe maps the empty string to and from database null. Reading a
	''' null column returns String.Empty without calling GetShortAsString. Writing text converts it
	''' with SetShortAsString and stores it through the typed Empresa_obe setter.
	''' </summary>
	Public Overridable Property s_Empresa_obe As String
		Get
			If MyBase.IsColumnNull("Empresa_obe") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_obe, "Empresa_obe"))
		End Get
		Set
			' VB string equality treats Nothing as equal to String.Empty. Assigning either one
			' therefore nulls the column, and only non-empty text reaches the conversion.
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_obe")
			Else
				Me.Empresa_obe = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' This string view of a text column still goes through GetStringAsString and
	''' SetStringAsString. Only the null-to-empty mapping is added.
	''' </summary>
	Public Overridable Property s_Obra_obe As String
		Get
			If MyBase.IsColumnNull("Obra_obe") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_obe, "Obra_obe"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Obra_obe")
			Else
				Me.Obra_obe = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Non-empty text is converted by SetIntegerAsString and then assigned through Num_obe. Any
	''' conversion failure surfaces from that call.
	''' </summary>
	Public Overridable Property s_Num_obe As String
		Get
			If MyBase.IsColumnNull("Num_obe") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_obe, "Num_obe"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Num_obe")
			Else
				Me.Num_obe = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Cod_obe As String
		Get
			If MyBase.IsColumnNull("Cod_obe") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Cod_obe, "Cod_obe"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Cod_obe")
			Else
				Me.Cod_obe = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Descr_obe As String
		Get
			If MyBase.IsColumnNull("Descr_obe") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_obe, "Descr_obe"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Descr_obe")
			Else
				Me.Descr_obe = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Date text is produced by GetDateTimeAsString and parsed by SetDateTimeAsString. A null
	''' column reads as String.Empty, not as a formatted date.
	''' </summary>
	Public Overridable Property s_DataInicio_obe As String
		Get
			If MyBase.IsColumnNull("DataInicio_obe") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_obe, "DataInicio_obe"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("DataInicio_obe")
			Else
				Me.DataInicio_obe = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_DataFim_obe As String
		Get
			If MyBase.IsColumnNull("DataFim_obe") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFim_obe, "DataFim_obe"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("DataFim_obe")
			Else
				Me.DataFim_obe = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_DataEntrega_obe As String
		Get
			If MyBase.IsColumnNull("DataEntrega_obe") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEntrega_obe, "DataEntrega_obe"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("DataEntrega_obe")
			Else
				Me.DataEntrega_obe = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_UsrCad_obe As String
		Get
			If MyBase.IsColumnNull("UsrCad_obe") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_obe, "UsrCad_obe"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrCad_obe")
			Else
				Me.UsrCad_obe = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' This follows the same empty-means-null rule as the other string views, applied to
	''' DataCad_obe.
	''' </summary>
	Public Overridable Property s_DataCad_obe As String
		Get
			If MyBase.IsColumnNull("DataCad_obe") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_obe, "DataCad_obe"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("DataCad_obe")
			Else
				Me.DataCad_obe = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' The WhereClause is created lazily and bound to this entity. Every condition it hands out is
	''' registered on this entity's Query.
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
	''' The AggregateClause is created lazily and bound to this entity. The aggregate parameters it
	''' hands out are added to this entity's Query.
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
	''' Builds a positional INSERT. The column list and the "?" placeholder list come from the same
	''' loop over the parameters that CreateParameters appends, so the values bind in the order of
	''' the columns.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim sqlParametros1, sqlParametros2 As New System.Text.StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' Each parameter name loses its "@" and is wrapped in brackets, so "@Cod_obe" becomes
		' "[Cod_obe],". Every parameter adds one "?," to the placeholder list.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			sqlParametros1.Append("[")
			sqlParametros1.Append(param.Name.Replace("@", ""))
			sqlParametros1.Append("],")
			sqlParametros2.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma. With the ten parameters, the statement
		' becomes INSERT INTO [ObraBlocoEtapa] ([Empresa_obe],...,[DataCad_obe]) VALUES
		' (?,?,?,?,?,?,?,?,?,?). CreateParameters appends ten parameters on every call, so neither
		' list is ever empty when trimmed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlParametros1.ToString(0, sqlParametros1.Length - 1), sqlParametros2.ToString(0, sqlParametros2.Length - 1))
		Return cmd

	End Function


	''' <summary>
	''' The update command gets the same ten parameters as the insert. Its text comes from
	''' GetSQLUpdate, which receives that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function


	''' <summary>
	''' The delete command carries only the three key parameters, appended in the order Empresa_obe,
	''' Obra_obe, Num_obe.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_ObraBlocoEtapa.Parameters.Empresa_obe)
		cmd.Parameters.Append(_ObraBlocoEtapa.Parameters.Obra_obe)
		cmd.Parameters.Append(_ObraBlocoEtapa.Parameters.Num_obe)
		' The text CriaDeclaracaoParametros returns for these parameters is placed before the
		' DELETE, and the key condition from GetWherePrimaryKey follows it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd

	End Function


	''' <summary>
	''' This order defines both the INSERT column order and the order of its "?" placeholders.
	''' Adding, removing or reordering a line here changes the SQL that GetInsertCommand and
	''' GetUpdateCommand produce.
	''' </summary>
	Private Sub CreateParameters( ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_ObraBlocoEtapa.Parameters.Empresa_obe)
		cmd.Parameters.Append(_ObraBlocoEtapa.Parameters.Obra_obe)
		cmd.Parameters.Append(_ObraBlocoEtapa.Parameters.Num_obe)
		cmd.Parameters.Append(_ObraBlocoEtapa.Parameters.Cod_obe)
		cmd.Parameters.Append(_ObraBlocoEtapa.Parameters.Descr_obe)
		cmd.Parameters.Append(_ObraBlocoEtapa.Parameters.DataInicio_obe)
		cmd.Parameters.Append(_ObraBlocoEtapa.Parameters.DataFim_obe)
		cmd.Parameters.Append(_ObraBlocoEtapa.Parameters.DataEntrega_obe)
		cmd.Parameters.Append(_ObraBlocoEtapa.Parameters.UsrCad_obe)
		cmd.Parameters.Append(_ObraBlocoEtapa.Parameters.DataCad_obe)

	End Sub

	''' <summary>
	''' Lists the key columns in the order Empresa_obe, Num_obe, Obra_obe, the same order the Delete
	''' overload and ValidaDELETE take their arguments.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Empresa_obe, ColumnNames.Num_obe, ColumnNames.Obra_obe}
	End Function


	''' <summary>
	''' Positions the cursor by zero-based index. It always starts from Rewind, so every call walks
	''' forward from the first row.
	''' </summary>
	Public Sub Item(Index As Integer)

	   ' An index at or past RowCount moves RowCount - 1 times from the start. With 5 rows,
	   ' Item(9) ends on the last row.
	   If Index >= MyBase.RowCount Then
			' With no rows, RowCount is 0 and any index of 0 or more takes this branch. The loop 0
			' To -2 then runs zero times, leaving only the Rewind.
			MyBase.Rewind()
			For intTmp As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Zero and negative indexes both land on the first row.
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' Item(3) runs MoveNext three times from the first row and ends on the fourth row.
			For intTmp As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
   End Sub

	#Region "Métodos/Propriedades de mapeamento de Joins"

	''' <summary>
	''' Creates the JoinsProxy on first use and hands it to Query.SetJoins once. Later calls return
	''' the same proxy that the query already holds.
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

	Private _joins As JoinsProxy = Nothing

	#End Region

	#Region "Class JoinsPXY - Classe que define o join tipado"
	''' <summary>
	''' This is a list of join parameters keyed by alias. Its indexer wraps an entry in the typed
	''' JoinClause below.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause around the stored JoinParameter on every access, or Nothing
		''' when the alias is unknown. For that reason, the caches inside a JoinClause do not
		''' survive between two Joins(alias) lookups.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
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

	#Region "Class JoinClause"

	''' <summary>
	''' Gives typed access to the join conditions of one JoinParameter. It caches one JoinCondition
	''' per column and delegates result-column handling to the parameter.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause


		#Region "Costructors"

		Public Sub New( ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		#End Region


		#Region "Methods"

		''' <summary>
		''' Adds a column of the joined table to the result through the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the parameter's JoinConditions and also clears every cached column condition.
		''' The clearing matters: a cached condition would otherwise be returned even though it is
		''' no longer in the collection.
		''' </summary>
		Protected  Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_obe_J = Nothing
			_Obra_obe_J = Nothing
			_Num_obe_J = Nothing
			_Cod_obe_J = Nothing
			_Descr_obe_J = Nothing
			_DataInicio_obe_J = Nothing
			_DataFim_obe_J = Nothing
			_DataEntrega_obe_J = Nothing
			_UsrCad_obe_J = Nothing
			_DataCad_obe_J = Nothing
		End Sub


		''' <summary>
		'''	Com o metodo AddJoinContidion é possivel criar novos relacionantos no objeto join
		'''	Ex.: QConta.Join.Entidade.AddJoinCondition(Nothing, QEmpresa.Join.Empresa.ColumnNameGura (QEmpresa.ColumnNames.Empresa) & " = " & QConta.ColumnNames.Empresa))
		''' </summary>
		''' <param name="FromJoinClause">Para confirmar qual seria o objeto principal do join</param>
		''' <param name="ColumnParameter">Passar qual seria o campo a se relacionar no join baseando-se nas constantes parameters da classe QComum</param>
		''' <param name="Operand">Opicional, este parametro se refere ao operador a ser aplicado no relacionamento do join</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause , ByVal ColumnParameter As UAUADODB.Parameter , Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim FromColumnName As String

			' With no FromJoinClause the key is the bare column name, so "@Empresa_obe" becomes
			' "Empresa_obe". With a clause whose alias is E, the key becomes "[E].[Empresa_obe]".
			If FromJoinClause Is Nothing Then
				FromColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim _joincondition As JoinCondition

			' Conditions are keyed by FromColumnName. A second call with the same key returns the
			' existing condition, and the Operand given on that call is not applied.
			If (_joinparameter.JoinConditions.ContainsKey(FromColumnName)) Then
				_joincondition = _joinparameter.JoinConditions.Item(FromColumnName)
			Else
				' A new condition starts from the column parameter, an empty string and the chosen
				' Operand. It is then added to the parameter so the join includes it.
				_joincondition = New JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(_joincondition)
			End If

			Return _joincondition

		End Function


		#End Region


		#Region "Data Members"

		''' <summary>
		''' These caches hold the condition first returned by each column property until
		''' ClearJoinConditions resets them.
		''' </summary>
		Private _Empresa_obe_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter

		#End Region


		#Region "Class Properties"


		''' <summary>
		''' The first access fetches the condition through TearOff, and later accesses return the
		''' cached one. TearOff itself finds an existing condition by key, so no duplicate is added.
		''' </summary>
		Public ReadOnly Property Empresa_obe As JoinCondition
			Get
				If _Empresa_obe_J Is Nothing Then
					_Empresa_obe_J = TearOff.Empresa_obe
				End If

				Return _Empresa_obe_J
			End Get
		End Property

		Private _Obra_obe_J As JoinCondition = Nothing


		Public ReadOnly Property Obra_obe As JoinCondition
			Get
				If _Obra_obe_J Is Nothing Then
					_Obra_obe_J = TearOff.Obra_obe
				End If

				Return _Obra_obe_J
			End Get
		End Property

		Private _Num_obe_J As JoinCondition = Nothing


		Public ReadOnly Property Num_obe As JoinCondition
			Get
				If _Num_obe_J Is Nothing Then
					_Num_obe_J = TearOff.Num_obe
				End If

				Return _Num_obe_J
			End Get
		End Property

		Private _Cod_obe_J As JoinCondition = Nothing


		Public ReadOnly Property Cod_obe As JoinCondition
			Get
				If _Cod_obe_J Is Nothing Then
					_Cod_obe_J = TearOff.Cod_obe
				End If

				Return _Cod_obe_J
			End Get
		End Property

		Private _Descr_obe_J As JoinCondition = Nothing


		Public ReadOnly Property Descr_obe As JoinCondition
			Get
				If _Descr_obe_J Is Nothing Then
					_Descr_obe_J = TearOff.Descr_obe
				End If

				Return _Descr_obe_J
			End Get
		End Property

		Private _DataInicio_obe_J As JoinCondition = Nothing


		Public ReadOnly Property DataInicio_obe As JoinCondition
			Get
				If _DataInicio_obe_J Is Nothing Then
					_DataInicio_obe_J = TearOff.DataInicio_obe
				End If

				Return _DataInicio_obe_J
			End Get
		End Property

		Private _DataFim_obe_J As JoinCondition = Nothing


		Public ReadOnly Property DataFim_obe As JoinCondition
			Get
				If _DataFim_obe_J Is Nothing Then
					_DataFim_obe_J = TearOff.DataFim_obe
				End If

				Return _DataFim_obe_J
			End Get
		End Property

		Private _DataEntrega_obe_J As JoinCondition = Nothing


		Public ReadOnly Property DataEntrega_obe As JoinCondition
			Get
				If _DataEntrega_obe_J Is Nothing Then
					_DataEntrega_obe_J = TearOff.DataEntrega_obe
				End If

				Return _DataEntrega_obe_J
			End Get
		End Property

		Private _UsrCad_obe_J As JoinCondition = Nothing


		Public ReadOnly Property UsrCad_obe As JoinCondition
			Get
				If _UsrCad_obe_J Is Nothing Then
					_UsrCad_obe_J = TearOff.UsrCad_obe
				End If

				Return _UsrCad_obe_J
			End Get
		End Property

		Private _DataCad_obe_J As JoinCondition = Nothing


		Public ReadOnly Property DataCad_obe As JoinCondition
			Get
				If _DataCad_obe_J Is Nothing Then
					_DataCad_obe_J = TearOff.DataCad_obe
				End If

				Return _DataCad_obe_J
			End Get
		End Property

		#End Region

		#Region "TearOff's"
		''' <summary>
		''' Finds or creates one JoinCondition per column on the wrapped JoinParameter, keyed by the
		''' bare column name. Each created condition names ObraBlocoEtapa as its table.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_obe() As JoinCondition
				Get
					Dim where As JoinCondition
					' Looking up by key before creating means repeated reads of the same column
					' reuse a single condition in the collection.
					If _clause.JoinConditions.ContainsKey("Empresa_obe") Then
						where = _clause.JoinConditions("Empresa_obe")
					Else
						' A new condition defaults to Equal, with the column's ADO parameter and
						' the ObraBlocoEtapa table name. It is added to the clause at once so the
						' join includes it.
						where = New JoinCondition("Empresa_obe", _ObraBlocoEtapa.Parameters.Empresa_obe, "", WhereParameter.Operand.Equal, False, Nothing, "ObraBlocoEtapa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_obe() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Obra_obe") Then
						where = _clause.JoinConditions("Obra_obe")
					Else
						where = New JoinCondition("Obra_obe", _ObraBlocoEtapa.Parameters.Obra_obe, "", WhereParameter.Operand.Equal, False, Nothing, "ObraBlocoEtapa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_obe() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Num_obe") Then
						where = _clause.JoinConditions("Num_obe")
					Else
						where = New JoinCondition("Num_obe", _ObraBlocoEtapa.Parameters.Num_obe, "", WhereParameter.Operand.Equal, False, Nothing, "ObraBlocoEtapa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Cod_obe() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Cod_obe") Then
						where = _clause.JoinConditions("Cod_obe")
					Else
						where = New JoinCondition("Cod_obe", _ObraBlocoEtapa.Parameters.Cod_obe, "", WhereParameter.Operand.Equal, False, Nothing, "ObraBlocoEtapa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_obe() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Descr_obe") Then
						where = _clause.JoinConditions("Descr_obe")
					Else
						where = New JoinCondition("Descr_obe", _ObraBlocoEtapa.Parameters.Descr_obe, "", WhereParameter.Operand.Equal, False, Nothing, "ObraBlocoEtapa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_obe() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataInicio_obe") Then
						where = _clause.JoinConditions("DataInicio_obe")
					Else
						where = New JoinCondition("DataInicio_obe", _ObraBlocoEtapa.Parameters.DataInicio_obe, "", WhereParameter.Operand.Equal, False, Nothing, "ObraBlocoEtapa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_obe() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataFim_obe") Then
						where = _clause.JoinConditions("DataFim_obe")
					Else
						where = New JoinCondition("DataFim_obe", _ObraBlocoEtapa.Parameters.DataFim_obe, "", WhereParameter.Operand.Equal, False, Nothing, "ObraBlocoEtapa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEntrega_obe() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataEntrega_obe") Then
						where = _clause.JoinConditions("DataEntrega_obe")
					Else
						where = New JoinCondition("DataEntrega_obe", _ObraBlocoEtapa.Parameters.DataEntrega_obe, "", WhereParameter.Operand.Equal, False, Nothing, "ObraBlocoEtapa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_obe() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrCad_obe") Then
						where = _clause.JoinConditions("UsrCad_obe")
					Else
						where = New JoinCondition("UsrCad_obe", _ObraBlocoEtapa.Parameters.UsrCad_obe, "", WhereParameter.Operand.Equal, False, Nothing, "ObraBlocoEtapa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_obe() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataCad_obe") Then
						where = _clause.JoinConditions("DataCad_obe")
					Else
						where = New JoinCondition("DataCad_obe", _ObraBlocoEtapa.Parameters.DataCad_obe, "", WhereParameter.Operand.Equal, False, Nothing, "ObraBlocoEtapa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' The tear-off is created once per JoinClause, around the same JoinParameter the clause
		''' wraps.
		''' </summary>
		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#End Region
	End Class
	#End Region

	#Region "Class Parameters"

	''' <summary>
	''' Builds the ADO parameter for each column on every read, through CriaADODBAParameter. The
	''' name is the column name prefixed with "@", which GetInsertCommand and AddJoinCondition strip
	''' off again.
	''' </summary>
	<ComVisible(False)> Public Class Parameters
		Public Shared ReadOnly Property Empresa_obe As UAUADODB.Parameter
			Get
				' The size is 0 for fixed-size types such as SmallInt, Int and DateTime. Only the
				' VarChar parameters carry a length.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_obe", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_obe As UAUADODB.Parameter
			Get
				' The value 5 is the VarChar length for Obra_obe. The other text columns use 20,
				' 200 and 8.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_obe", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Num_obe As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_obe", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cod_obe As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Cod_obe", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_obe As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descr_obe", SqlDbType.VarChar, 200)
			End Get
		End Property

		Public Shared ReadOnly Property DataInicio_obe As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataInicio_obe", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataFim_obe As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataFim_obe", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataEntrega_obe As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataEntrega_obe", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_obe As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_obe", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_obe As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_obe", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
	#End Region

	#Region "Class ObraBlocoEtapaColumnNames"
	''' <summary>
	''' Exposes the column names as read-only instance properties. ComClass makes them reachable
	''' from COM, and ColumnNamesCOM returns a shared instance.
	''' </summary>
	<ComClass()> Public Class ObraBlocoEtapaColumnNames

		Public ReadOnly Property Empresa_obe As String
			Get
				Return "Empresa_obe"
			End Get
		End Property

		Public ReadOnly Property Obra_obe As String
			Get
				Return "Obra_obe"
			End Get
		End Property

		Public ReadOnly Property Num_obe As String
			Get
				Return "Num_obe"
			End Get
		End Property

		Public ReadOnly Property Cod_obe As String
			Get
				Return "Cod_obe"
			End Get
		End Property

		Public ReadOnly Property Descr_obe As String
			Get
				Return "Descr_obe"
			End Get
		End Property

		Public ReadOnly Property DataInicio_obe As String
			Get
				Return "DataInicio_obe"
			End Get
		End Property

		Public ReadOnly Property DataFim_obe As String
			Get
				Return "DataFim_obe"
			End Get
		End Property

		Public ReadOnly Property DataEntrega_obe As String
			Get
				Return "DataEntrega_obe"
			End Get
		End Property

		Public ReadOnly Property UsrCad_obe As String
			Get
				Return "UsrCad_obe"
			End Get
		End Property

		Public ReadOnly Property DataCad_obe As String
			Get
				Return "DataCad_obe"
			End Get
		End Property

	End Class
	#End Region

	#Region "Class ColumnNames"
	''' <summary>
	''' These compile-time constants hold the column names and are used by GetPrimaryKeyFields and
	''' the where and aggregate tear-offs. Each constant must match the name GetField and the
	''' Parameters class use for that column.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames

		Public Const Empresa_obe As String = "Empresa_obe"
		Public Const Obra_obe As String = "Obra_obe"
		Public Const Num_obe As String = "Num_obe"
		Public Const Cod_obe As String = "Cod_obe"
		Public Const Descr_obe As String = "Descr_obe"
		Public Const DataInicio_obe As String = "DataInicio_obe"
		Public Const DataFim_obe As String = "DataFim_obe"
		Public Const DataEntrega_obe As String = "DataEntrega_obe"
		Public Const UsrCad_obe As String = "UsrCad_obe"
		Public Const DataCad_obe As String = "DataCad_obe"
	End Class
	#End Region

	#Region "Class MyFields"
	''' <summary>
	''' This private holder exists only to pass a Field slot per column into GetField.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_obe As UAUADODB.Field
		Public Property Obra_obe As UAUADODB.Field
		Public Property Num_obe As UAUADODB.Field
		Public Property Cod_obe As UAUADODB.Field
		Public Property Descr_obe As UAUADODB.Field
		Public Property DataInicio_obe As UAUADODB.Field
		Public Property DataFim_obe As UAUADODB.Field
		Public Property DataEntrega_obe As UAUADODB.Field
		Public Property UsrCad_obe As UAUADODB.Field
		Public Property DataCad_obe As UAUADODB.Field

	End Class
	#End Region

	#Region "Class WhereClause"

	''' <summary>
	''' Typed where conditions for this entity. Each column property returns one WhereParameter,
	''' registered on the entity's Query under its QuerySource, and reuses it until
	''' WhereClauseReset.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		#Region "Constructor"

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		#End Region

		#Region "TearOff's class"

		''' <summary>
		''' Every property read here creates a new WhereParameter with the Equal operand and adds it
		''' to the query. Reading a property twice therefore registers two conditions, which is why
		''' the outer properties cache the result.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_obe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_obe, Parameters.Empresa_obe, WhereParameter.Operand.Equal)
					' Registering under QuerySource ties the condition to this entity's table,
					' ObraBlocoEtapa.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_obe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_obe, Parameters.Obra_obe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_obe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_obe, Parameters.Num_obe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cod_obe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_obe, Parameters.Cod_obe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_obe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_obe, Parameters.Descr_obe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_obe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_obe, Parameters.DataInicio_obe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_obe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_obe, Parameters.DataFim_obe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEntrega_obe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEntrega_obe, Parameters.DataEntrega_obe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_obe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_obe, Parameters.UsrCad_obe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_obe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_obe, Parameters.DataCad_obe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
		#End Region

		Private _tearOff As TearOffWhereParameter = Nothing
		''' <summary>
		''' The tear-off is created once and holds a reference back to this WhereClause, so it can
		''' reach the entity's Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "Where Clause"

		''' <summary>
		''' Caching means Where.Empresa_obe adds one condition to the query however often it is
		''' read, and later reads change that same condition.
		''' </summary>
		Public ReadOnly Property Empresa_obe() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Empresa_obe_W Is Nothing Then
					_Empresa_obe_W = TearOff.Empresa_obe
				End If
				Return _Empresa_obe_W
			End Get
		End Property

		Private _Empresa_obe_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property Obra_obe() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Obra_obe_W Is Nothing Then
					_Obra_obe_W = TearOff.Obra_obe
				End If
				Return _Obra_obe_W
			End Get
		End Property

		Private _Obra_obe_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property Num_obe() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Num_obe_W Is Nothing Then
					_Num_obe_W = TearOff.Num_obe
				End If
				Return _Num_obe_W
			End Get
		End Property

		Private _Num_obe_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property Cod_obe() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Cod_obe_W Is Nothing Then
					_Cod_obe_W = TearOff.Cod_obe
				End If
				Return _Cod_obe_W
			End Get
		End Property

		Private _Cod_obe_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property Descr_obe() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Descr_obe_W Is Nothing Then
					_Descr_obe_W = TearOff.Descr_obe
				End If
				Return _Descr_obe_W
			End Get
		End Property

		Private _Descr_obe_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property DataInicio_obe() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DataInicio_obe_W Is Nothing Then
					_DataInicio_obe_W = TearOff.DataInicio_obe
				End If
				Return _DataInicio_obe_W
			End Get
		End Property

		Private _DataInicio_obe_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property DataFim_obe() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DataFim_obe_W Is Nothing Then
					_DataFim_obe_W = TearOff.DataFim_obe
				End If
				Return _DataFim_obe_W
			End Get
		End Property

		Private _DataFim_obe_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property DataEntrega_obe() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DataEntrega_obe_W Is Nothing Then
					_DataEntrega_obe_W = TearOff.DataEntrega_obe
				End If
				Return _DataEntrega_obe_W
			End Get
		End Property

		Private _DataEntrega_obe_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property UsrCad_obe() As Talledex.UAU.DAL.WhereParameter
			Get
				If _UsrCad_obe_W Is Nothing Then
					_UsrCad_obe_W = TearOff.UsrCad_obe
				End If
				Return _UsrCad_obe_W
			End Get
		End Property

		Private _UsrCad_obe_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property DataCad_obe() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DataCad_obe_W Is Nothing Then
					_DataCad_obe_W = TearOff.DataCad_obe
				End If
				Return _DataCad_obe_W
			End Get
		End Property

		Private _DataCad_obe_W As Talledex.UAU.DAL.WhereParameter = Nothing
		#End Region

		''' <summary>
		''' Clearing the caches and flushing the query must happen together. Without the flush, the
		''' next property read would add a second condition alongside the old one. Without clearing
		''' the caches, a read would return a condition the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			' Reseta condiçoes Where
			_Empresa_obe_W = Nothing
			_Obra_obe_W = Nothing
			_Num_obe_W = Nothing
			_Cod_obe_W = Nothing
			_Descr_obe_W = Nothing
			_DataInicio_obe_W = Nothing
			_DataFim_obe_W = Nothing
			_DataEntrega_obe_W = Nothing
			_UsrCad_obe_W = Nothing
			_DataCad_obe_W = Nothing
			' Removes every where parameter from the entity's Query, including those not added
			' through this clause.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class
	#End Region

	#Region "Class AggregateClause"

	''' <summary>
	''' Typed aggregate parameters for this entity, built like WhereClause. Each column property
	''' adds one AggregateParameter to the entity's Query and caches it until AggregateClauseReset.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every read builds a fresh AggregateParameter for the column and adds it to the query.
		''' Only the caching in the outer properties prevents duplicates.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_obe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_obe, Parameters.Empresa_obe)
					' The parameter is added without QuerySource, unlike the where tear-off.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_obe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_obe, Parameters.Obra_obe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_obe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_obe, Parameters.Num_obe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cod_obe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_obe, Parameters.Cod_obe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_obe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_obe, Parameters.Descr_obe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_obe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_obe, Parameters.DataInicio_obe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_obe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_obe, Parameters.DataFim_obe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEntrega_obe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEntrega_obe, Parameters.DataEntrega_obe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_obe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_obe, Parameters.UsrCad_obe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_obe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_obe, Parameters.DataCad_obe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
		#End Region

		#Region "Aggregate Clause"

		''' <summary>
		''' The first read registers an aggregate for Empresa_obe, and later reads return that same
		''' object.
		''' </summary>
		Public ReadOnly Property Empresa_obe() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Empresa_obe_W Is Nothing Then
					_Empresa_obe_W = TearOff.Empresa_obe
				End If
				Return _Empresa_obe_W
			End Get
		End Property

		Private _Empresa_obe_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property Obra_obe() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Obra_obe_W Is Nothing Then
					_Obra_obe_W = TearOff.Obra_obe
				End If
				Return _Obra_obe_W
			End Get
		End Property

		Private _Obra_obe_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property Num_obe() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Num_obe_W Is Nothing Then
					_Num_obe_W = TearOff.Num_obe
				End If
				Return _Num_obe_W
			End Get
		End Property

		Private _Num_obe_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property Cod_obe() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Cod_obe_W Is Nothing Then
					_Cod_obe_W = TearOff.Cod_obe
				End If
				Return _Cod_obe_W
			End Get
		End Property

		Private _Cod_obe_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property Descr_obe() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Descr_obe_W Is Nothing Then
					_Descr_obe_W = TearOff.Descr_obe
				End If
				Return _Descr_obe_W
			End Get
		End Property

		Private _Descr_obe_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property DataInicio_obe() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataInicio_obe_W Is Nothing Then
					_DataInicio_obe_W = TearOff.DataInicio_obe
				End If
				Return _DataInicio_obe_W
			End Get
		End Property

		Private _DataInicio_obe_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property DataFim_obe() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataFim_obe_W Is Nothing Then
					_DataFim_obe_W = TearOff.DataFim_obe
				End If
				Return _DataFim_obe_W
			End Get
		End Property

		Private _DataFim_obe_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property DataEntrega_obe() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataEntrega_obe_W Is Nothing Then
					_DataEntrega_obe_W = TearOff.DataEntrega_obe
				End If
				Return _DataEntrega_obe_W
			End Get
		End Property

		Private _DataEntrega_obe_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property UsrCad_obe() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _UsrCad_obe_W Is Nothing Then
					_UsrCad_obe_W = TearOff.UsrCad_obe
				End If
				Return _UsrCad_obe_W
			End Get
		End Property

		Private _UsrCad_obe_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property DataCad_obe() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataCad_obe_W Is Nothing Then
					_DataCad_obe_W = TearOff.DataCad_obe
				End If
				Return _DataCad_obe_W
			End Get
		End Property

		Private _DataCad_obe_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		#End Region

		''' <summary>
		''' Clears every cached aggregate parameter and flushes them from the query, for the same
		''' reason WhereClauseReset does both.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Reseta condiçoes Aggregate
			_Empresa_obe_W = Nothing
			_Obra_obe_W = Nothing
			_Num_obe_W = Nothing
			_Cod_obe_W = Nothing
			_Descr_obe_W = Nothing
			_DataInicio_obe_W = Nothing
			_DataFim_obe_W = Nothing
			_DataEntrega_obe_W = Nothing
			_UsrCad_obe_W = Nothing
			_DataCad_obe_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class
	#End Region


	''' <summary>
	''' This is the common validation run by AddNew, Insert and Alter. Any exception from the null
	''' checks propagates to the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objObraBlocoEtapaInfo As ObraBlocoEtapaInfo)

		Try

			ValidaDadosNotNull(objObraBlocoEtapaInfo)

		Catch ex As Exception
			' A bare Throw rethrows the caught exception with its original stack trace. The same
			' pattern recurs in each method below.
			Throw
		End Try

	End Sub

	'Método Criado para a trigger 
	Private Sub ValidaDELETE(ByVal Empresa_obe As Short, ByVal Num_obe As Integer, ByVal Obra_obe As String)

	End Sub

	''' <summary>
	''' Checks the ObraBlocoEtapaInfo for missing values and reports all of them in one exception,
	''' not just the first one found. Empresa_obe and Num_obe are value types and are not tested.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objObraBlocoEtapaInfo As ObraBlocoEtapaInfo)

		' Collects the names of the missing fields, each followed by a comma. For example, with
		' Cod_obe and UsrCad_obe missing, it ends as "Cod_obe,UsrCad_obe,".
		Dim strFieldsNull As String = ""

		Try

			' Verifica valores nulos
			If objObraBlocoEtapaInfo.Obra_obe Is Nothing Then
				strFieldsNull += "Obra_obe,"
			End If
			If objObraBlocoEtapaInfo.Cod_obe Is Nothing Then
				strFieldsNull += "Cod_obe,"
			End If
			If objObraBlocoEtapaInfo.Descr_obe Is Nothing Then
				strFieldsNull += "Descr_obe,"
			End If
			' Each date column counts as missing when it compares equal to this literal. The same
			' test is repeated for the other three dates.
			If objObraBlocoEtapaInfo.DataInicio_obe = "#12:00:00 AM#" Then
				strFieldsNull += "DataInicio_obe,"
			End If
			If objObraBlocoEtapaInfo.DataFim_obe = "#12:00:00 AM#" Then
				strFieldsNull += "DataFim_obe,"
			End If
			If objObraBlocoEtapaInfo.DataEntrega_obe = "#12:00:00 AM#" Then
				strFieldsNull += "DataEntrega_obe,"
			End If
			If objObraBlocoEtapaInfo.UsrCad_obe Is Nothing Then
				strFieldsNull += "UsrCad_obe,"
			End If
			If objObraBlocoEtapaInfo.DataCad_obe = "#12:00:00 AM#" Then
				strFieldsNull += "DataCad_obe,"
			End If

			If strFieldsNull <> "" Then

				' The comma-terminated list of missing names goes in the second argument of
				' ExceptionValoresInvalidos, with an empty first argument.
				Throw New ExceptionValoresInvalidos("", strFieldsNull)

			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates the info, then positions the cursor on a row and copies all ten values into it. It
	''' adds a new row only when none is loaded or no loaded row has the same key. Otherwise it
	''' overwrites the matching row in memory.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objObraBlocoEtapaInfo As ObraBlocoEtapaInfo)

		Try

			ValidaDados(objObraBlocoEtapaInfo)

			' When nothing is loaded, there is no row to match, so a new one is added straight
			' away.
			If Me.RowCount <> 0 Then

				Me.FindByPrimaryKey(objObraBlocoEtapaInfo)

				' EOF after FindByPrimaryKey means no loaded row has this key. Otherwise the
				' cursor stays on the match and the assignments below overwrite it.
				If Me.DefaultView.EOF Then

					MyBase.AddNew()

				End If

			Else

				MyBase.AddNew()

			End If

			' The key columns are written too, so a newly added row gets its key and a matched row
			' keeps the same values.
			Me.Empresa_obe = objObraBlocoEtapaInfo.Empresa_obe
			Me.Obra_obe = objObraBlocoEtapaInfo.Obra_obe
			Me.Num_obe = objObraBlocoEtapaInfo.Num_obe
			Me.Cod_obe = objObraBlocoEtapaInfo.Cod_obe
			Me.Descr_obe = objObraBlocoEtapaInfo.Descr_obe
			Me.DataInicio_obe = objObraBlocoEtapaInfo.DataInicio_obe
			Me.DataFim_obe = objObraBlocoEtapaInfo.DataFim_obe
			Me.DataEntrega_obe = objObraBlocoEtapaInfo.DataEntrega_obe
			Me.UsrCad_obe = objObraBlocoEtapaInfo.UsrCad_obe
			Me.DataCad_obe = objObraBlocoEtapaInfo.DataCad_obe

		Catch ex As Exception
			Throw

		End Try

	End Sub

	''' <summary>
	''' Validates before calling the base Insert with the info. A validation failure stops the call
	''' before the base is reached.
	''' </summary>
	Public Sub Insert(ByVal objObraBlocoEtapaInfo As ObraBlocoEtapaInfo)

		Try

			ValidaDados(objObraBlocoEtapaInfo)

			MyBase.Insert(objObraBlocoEtapaInfo)

		Catch ex As Exception
			Throw

		End Try

	End Sub

	''' <summary>
	''' Runs the same validation as Insert, then calls the base Alter with the info.
	''' </summary>
	Public Sub Alter(ByVal objObraBlocoEtapaInfo As ObraBlocoEtapaInfo)

		Try

			ValidaDados(objObraBlocoEtapaInfo)

			MyBase.Alter(objObraBlocoEtapaInfo)

		Catch ex As Exception
			Throw

		End Try

	End Sub

	''' <summary>
	''' Builds an ObraBlocoEtapaInfo that carries only the three key values and delegates to the
	''' Info overload. No other field is set, and that overload needs only the key.
	''' </summary>
	Public Sub Delete(ByVal Empresa_obe As Short, ByVal Num_obe As Integer, ByVal Obra_obe As String)

        Try

            ValidaDELETE(Empresa_obe, Num_obe, Obra_obe)

            Dim objObraBlocoEtapaInfo As ObraBlocoEtapaInfo
            objObraBlocoEtapaInfo = New ObraBlocoEtapaInfo
            objObraBlocoEtapaInfo.Empresa_obe = Empresa_obe
            objObraBlocoEtapaInfo.Obra_obe = Obra_obe
            objObraBlocoEtapaInfo.Num_obe = Num_obe
            Delete(objObraBlocoEtapaInfo)

		Catch ex As Exception
			Throw

		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class and then removes the same key from the loaded rows. The saved
	''' position and filter are restored afterwards.
	''' </summary>
	Public Sub Delete(ByVal objObraBlocoEtapaInfo As ObraBlocoEtapaInfo)

		Dim objObraBlocoEtapa As ObraBlocoEtapa = New ObraBlocoEtapa

		Try

			ValidaDELETE(objObraBlocoEtapaInfo.Empresa_obe, objObraBlocoEtapaInfo.Num_obe, objObraBlocoEtapaInfo.Obra_obe)

			' The base delete runs before the local row is touched. If it throws, the loaded rows
			' are left unchanged.
			MyBase.Delete(objObraBlocoEtapaInfo)

    		If Me.RowCount <> 0 Then

                ' The current position and filter are stored first, because FindByPrimaryKey moves
                ' the cursor. RestaurarPosicaoFiltro puts them back at the end.
                Me.ArmazenarPosicaoEFiltro()

                ' The search uses a new info that holds only the key columns copied from the
                ' argument.
                Dim boja = New ObraBlocoEtapaInfo

                boja.Empresa_obe = objObraBlocoEtapaInfo.Empresa_obe
                boja.Obra_obe = objObraBlocoEtapaInfo.Obra_obe
                boja.Num_obe = objObraBlocoEtapaInfo.Num_obe

                Me.FindByPrimaryKey(boja)

    			If Not Me.DefaultView.EOF Then

    				' Removes only the row the cursor is on, which is the row FindByPrimaryKey
    				' matched. AcceptChanges is then applied to that row alone.
    				Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
    				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

    			End If

                ' This runs whether or not a matching row was found, so the caller's view is
                ' restored in both cases.
                Me.RestaurarPosicaoFiltro()

    		End If

		Catch ex As Exception
			Throw

		End Try

	End Sub

	''' <summary>
	''' Copies the ten columns of the current row, read through the typed getters, into a new
	''' ObraBlocoEtapaInfo.
	''' </summary>
	Public Function GetInfoData() As ObraBlocoEtapaInfo

		Dim objObraBlocoEtapaInfo As New ObraBlocoEtapaInfo

		' The info is filled only when neither EOF nor BOF is true, that is, when there is a
		' current row. Otherwise the returned info keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objObraBlocoEtapaInfo.Empresa_obe = Me.Empresa_obe
			objObraBlocoEtapaInfo.Obra_obe = Me.Obra_obe
			objObraBlocoEtapaInfo.Num_obe = Me.Num_obe
			objObraBlocoEtapaInfo.Cod_obe = Me.Cod_obe
			objObraBlocoEtapaInfo.Descr_obe = Me.Descr_obe
			objObraBlocoEtapaInfo.DataInicio_obe = Me.DataInicio_obe
			objObraBlocoEtapaInfo.DataFim_obe = Me.DataFim_obe
			objObraBlocoEtapaInfo.DataEntrega_obe = Me.DataEntrega_obe
			objObraBlocoEtapaInfo.UsrCad_obe = Me.UsrCad_obe
			objObraBlocoEtapaInfo.DataCad_obe = Me.DataCad_obe

		End If

		Return objObraBlocoEtapaInfo

    End Function

End Class
