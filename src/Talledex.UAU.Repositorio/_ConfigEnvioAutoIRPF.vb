' Maps the ConfigEnvioAutoIRPF table, named in QuerySource, onto a recordset-backed entity built
' on SqlClientEntity. Typed properties read and write the current row's columns through GetField.
' The s_ properties add a string form in which an empty string stands for NULL. Writes start from
' a ConfigEnvioAutoIRPFInfo object: ValidaDados checks it, then AddNew, Insert, Alter or Delete
' hand it to the base class, which builds SQL through the overridden GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand. Nested Where and Aggregate clauses register parameters on
' the base Query object, and Joins exposes per-alias JoinClause wrappers that hold join
' conditions.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Camada de Dados - Abstract Class Concreto de ConfigEnvioAutoIRPF.
''' </summary>
Public MustInherit Class _ConfigEnvioAutoIRPF
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column; each slot is handed to GetField together with the column name on
	''' every typed property access.
	''' </summary>
	Private fields As New MyFields


	Public Sub New()
		MyBase.New()
		' QuerySource is the table name used in every SQL text built here and in every
		' where-parameter registration, so it is set before any load or command can be built.
		Me.QuerySource = "ConfigEnvioAutoIRPF"
	End Sub

	''' <summary>
	''' Adds an empty row with no validation, unlike the overload that takes a
	''' ConfigEnvioAutoIRPFInfo.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		Dim listaParametros As ListDictionary = Nothing

		' Selects every row and column with no parameters and returns the base call's Boolean
		' result unchanged.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row whose Num_ceai matches, passing the key as a parameter rather than writing it
	''' into the SQL text.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_ceai As Integer) As Boolean

		Dim listaParametros As New ListDictionary
		Dim strWhere As String = ""
		Dim sSQL As String = ""

		listaParametros.Add(_ConfigEnvioAutoIRPF.Parameters.Num_ceai, Num_ceai)

		' The text from CriaDeclaracaoParametros for the key parameter goes ahead of the SELECT,
		' the same order that GetDeleteCommand uses.
		sSQL = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

		' strWhere is still empty at this point, so this line ends in WHERE and the condition is
		' only supplied when strWhere is appended in the final call.
		sSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

		' GetWherePrimaryKey supplies the key condition text; moving this line above the
		' concatenation would put the condition into the statement twice.
		strWhere = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sSQL + strWhere, listaParametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Wrapper returned by ColumnNamesCOM; it is created on the first call and the same instance is
	''' reused afterwards.
	''' </summary>
	Dim jt As ConfigEnvioAutoIRPFColumnNames
	Public Function ColumnNamesCOM() As ConfigEnvioAutoIRPFColumnNames
		If jt Is Nothing Then
			jt = New ConfigEnvioAutoIRPFColumnNames
		End If
		Return jt
	End Function

	''' <summary>
	''' Each typed accessor passes the matching MyFields entry and the column name to the base GetX
	''' or SetX helper for the current row; the other typed properties below follow the same
	''' pattern.
	''' </summary>
	Public Overridable Property Num_ceai As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_ceai, "Num_ceai"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Num_ceai, "Num_ceai"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_ceai As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ceai, "UsrCad_ceai"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrCad_ceai, "UsrCad_ceai"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_ceai As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ceai, "DataCad_ceai"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ceai, "DataCad_ceai"), Value)
		End Set
	End Property

	Public Overridable Property DataBase_ceai As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataBase_ceai, "DataBase_ceai"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataBase_ceai, "DataBase_ceai"), Value)
		End Set
	End Property

	Public Overridable Property EmailRemetente_ceai As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.EmailRemetente_ceai, "EmailRemetente_ceai"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.EmailRemetente_ceai, "EmailRemetente_ceai"), Value)
		End Set
	End Property

	Public Overridable Property ImpNomeFantasia_ceai As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ImpNomeFantasia_ceai, "ImpNomeFantasia_ceai"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.ImpNomeFantasia_ceai, "ImpNomeFantasia_ceai"), Value)
		End Set
	End Property

	Public Overridable Property VisualizaDadosConsolVenda_ceai As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.VisualizaDadosConsolVenda_ceai, "VisualizaDadosConsolVenda_ceai"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.VisualizaDadosConsolVenda_ceai, "VisualizaDadosConsolVenda_ceai"), Value)
		End Set
	End Property

	''' <summary>
	''' The s_ properties give a string view of each column: a NULL column reads as an empty string,
	''' and assigning an empty string sets the column to NULL instead of converting it.
	''' </summary>
	Public Overridable Property s_Num_ceai As String
		Get
			' IsColumnNull is checked by column name before the typed read, so a NULL never
			' reaches GetIntegerAsString.
			If MyBase.IsColumnNull("Num_ceai") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ceai, "Num_ceai"))
			End If
		End Get
		Set
			' In VB a Nothing string also compares equal to String.Empty, so assigning Nothing
			' sets the column to NULL as well.
			If String.Empty = value Then
				MyBase.SetColumnNull("Num_ceai")
			Else
				' Non-empty text is converted by SetIntegerAsString and stored through the typed
				' Num_ceai setter, so both paths write the same field.
				Me.Num_ceai = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_ceai As String
		Get
			If MyBase.IsColumnNull("UsrCad_ceai") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ceai, "UsrCad_ceai"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrCad_ceai")
			Else
				Me.UsrCad_ceai = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_ceai As String
		Get
			If MyBase.IsColumnNull("DataCad_ceai") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ceai, "DataCad_ceai"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("DataCad_ceai")
			Else
				' A non-empty date string is parsed by SetDateTimeAsString and then written
				' through the typed DataCad_ceai property.
				Me.DataCad_ceai = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataBase_ceai As String
		Get
			If MyBase.IsColumnNull("DataBase_ceai") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataBase_ceai, "DataBase_ceai"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("DataBase_ceai")
			Else
				Me.DataBase_ceai = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmailRemetente_ceai As String
		Get
			If MyBase.IsColumnNull("EmailRemetente_ceai") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.EmailRemetente_ceai, "EmailRemetente_ceai"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("EmailRemetente_ceai")
			Else
				Me.EmailRemetente_ceai = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ImpNomeFantasia_ceai As String
		Get
			If MyBase.IsColumnNull("ImpNomeFantasia_ceai") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ImpNomeFantasia_ceai, "ImpNomeFantasia_ceai"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("ImpNomeFantasia_ceai")
			Else
				' Non-empty text goes through SetBooleanAsString before reaching the Bit column's
				' typed setter.
				Me.ImpNomeFantasia_ceai = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_VisualizaDadosConsolVenda_ceai As String
		Get
			If MyBase.IsColumnNull("VisualizaDadosConsolVenda_ceai") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.VisualizaDadosConsolVenda_ceai, "VisualizaDadosConsolVenda_ceai"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("VisualizaDadosConsolVenda_ceai")
			Else
				Me.VisualizaDadosConsolVenda_ceai = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first access with this entity as its owner and returned on every later access, so
	''' its cached where parameters persist until WhereClauseReset.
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
	''' Lazily created in the same way as Where, so cached aggregate parameters persist until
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
	''' Builds a positional INSERT whose ? markers follow the parameter order from CreateParameters,
	''' followed by a SELECT that writes SCOPE_IDENTITY() back into an output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass
		Dim strFields As New Text.StringBuilder
		Dim strParameters As New Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters runs before the loop because the column list is read back from
		' cmd.Parameters.
		Me.CreateParameters(cmd)

		' Num_ceai is left out of the column list because it is the identity column; each of the
		' other six parameters adds one bracketed column name and one ? marker, in the same order.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			If p.Name <> _ConfigEnvioAutoIRPF.Parameters.Num_ceai.Name Then
				strFields.Append("[")
				' The column name is the parameter name with the @ removed, so "@UsrCad_ceai"
				' gives [UsrCad_ceai].
				strFields.Append(p.Name.Replace("@", ""))
				strFields.Append("],")
				strParameters.Append("?,")
			End If
		Next

		Dim paramRet As UAUADODB.Parameter = New ParameterClass
		' Marking Num_ceai as output lets the value produced by SCOPE_IDENTITY() come back in that
		' parameter after execution.
		cmd.Parameters(_ConfigEnvioAutoIRPF.Parameters.Num_ceai.Name).Direction = ParameterDirectionEnum.adParamOutput
		' With six columns the builders end as
		' "[UsrCad_ceai],...,[VisualizaDadosConsolVenda_ceai]," and "?,?,?,?,?,?,", and
		' ToString(0, Length - 1) drops each trailing comma. The final ? binds to Num_ceai only
		' because CreateParameters appends it last, after the six VALUES markers.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + " SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strParameters.ToString(0, strParameters.Length - 1), "?")
		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' Uses the same seven parameters as the insert; the SET and WHERE text comes from the base
		' GetSQLUpdate, which receives them in the CreateParameters order.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim strSql As New Text.StringBuilder
		Dim cmd As UAUADODB.Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is needed; the statement is the parameter declaration text
		' followed by a DELETE limited by GetWherePrimaryKey.
		cmd.Parameters.Append(_ConfigEnvioAutoIRPF.Parameters.Num_ceai)
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Fixes the parameter order shared by insert and update: the six data columns first and
	''' Num_ceai last. GetInsertCommand depends on this order to bind its final ? to the identity
	''' output, so a new column must be appended before the Num_ceai line.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_ConfigEnvioAutoIRPF.Parameters.UsrCad_ceai)
		cmd.Parameters.Append(_ConfigEnvioAutoIRPF.Parameters.DataCad_ceai)
		cmd.Parameters.Append(_ConfigEnvioAutoIRPF.Parameters.DataBase_ceai)
		cmd.Parameters.Append(_ConfigEnvioAutoIRPF.Parameters.EmailRemetente_ceai)
		cmd.Parameters.Append(_ConfigEnvioAutoIRPF.Parameters.ImpNomeFantasia_ceai)
		cmd.Parameters.Append(_ConfigEnvioAutoIRPF.Parameters.VisualizaDadosConsolVenda_ceai)
		cmd.Parameters.Append(_ConfigEnvioAutoIRPF.Parameters.Num_ceai)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()

		' Num_ceai is the only primary key column and also the identity column, which is why
		' GetInsertCommand omits it from the inserted values.
		Return New String() {"Num_ceai"}

	End Function

	Protected Overrides Function GetIdentityField() As String

		Return "Num_ceai"

	End Function

	Public Sub Item(ByVal Index As Integer)

		' Positions are zero-based. Any Index at or past RowCount moves to the last row. Any
		' Index of zero or below stays on the first row. Index 2 makes two MoveNext calls and
		' lands on the third row.
		If (Index >= MyBase.RowCount) Then
			Me.Rewind()

			' Runs RowCount - 1 MoveNext calls: with RowCount 5, i goes from 0 to 3 and the cursor
			' ends on the fifth row. With RowCount 0 the loop runs zero times.
			For i As Integer = 0 To MyBase.RowCount - 2
				Me.MoveNext()
			Next

		ElseIf (Index <= 0) Then
			Me.Rewind()
		Else
			Me.Rewind()

			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If

	End Sub

	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and registered with Query.SetJoins only on first access; later
			' calls return the same proxy without registering it again.
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private Sub ValidaDados(ByVal objConfigEnvioAutoIRPFInfo As ConfigEnvioAutoIRPFInfo)
		Try
			' The Catch only rethrows, so any ExceptionValoresInvalidos from the not-null checks
			' reaches the caller unchanged.
			Me.ValidaDadosNotNull(objConfigEnvioAutoIRPFInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_ceai As Integer)

	End Sub

	''' <summary>
	''' Collects the name of each missing required field into one comma-separated list and then
	''' throws a single ExceptionValoresInvalidos carrying that list, so the caller sees every
	''' missing field at once. For example, with both dates set and both strings Nothing, the list
	''' is "UsrCad_ceai,EmailRemetente_ceai,". The two Boolean fields are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objConfigEnvioAutoIRPFInfo As ConfigEnvioAutoIRPFInfo)

		Dim ExceptionMsgNull As String = ""

		Try
			' Only Nothing counts as missing for the string fields; an empty string passes this
			' check.
			If objConfigEnvioAutoIRPFInfo.UsrCad_ceai Is Nothing Then
				ExceptionMsgNull += "UsrCad_ceai,"
			End If

			If objConfigEnvioAutoIRPFInfo.DataCad_ceai = "#12:00:00 AM#" Then
				ExceptionMsgNull += "DataCad_ceai,"
			End If

			If objConfigEnvioAutoIRPFInfo.DataBase_ceai = "#12:00:00 AM#" Then
				ExceptionMsgNull += "DataBase_ceai,"
			End If

			If objConfigEnvioAutoIRPFInfo.EmailRemetente_ceai Is Nothing Then
				ExceptionMsgNull += "EmailRemetente_ceai,"
			End If

			If ExceptionMsgNull <> "" Then
				Throw New ExceptionValoresInvalidos("", ExceptionMsgNull)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, then chooses the row to write. When rows are loaded, it looks up the info's
	''' Num_ceai, reuses that row if found, and adds a new row only when the search ends at EOF.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objConfigEnvioAutoIRPFInfo As ConfigEnvioAutoIRPFInfo)

		Try
			Me.ValidaDados(objConfigEnvioAutoIRPFInfo)
			If Me.RowCount <> 0 Then 'Se existir registro,procura pela chave primaria
				Me.FindByPrimaryKey(objConfigEnvioAutoIRPFInfo)
				If Me.DefaultView.EOF Then 'Se chave primaria nao existir,cria novo registro
					MyBase.AddNew()
				End If
			Else 'Se nao existir registro,cria novo registro.
				MyBase.AddNew()
			End If

			' When the key was found, these assignments overwrite the existing row in place;
			' Num_ceai itself is not copied because it is the identity column.
			Me.UsrCad_ceai = objConfigEnvioAutoIRPFInfo.UsrCad_ceai
			Me.DataCad_ceai = objConfigEnvioAutoIRPFInfo.DataCad_ceai
			Me.DataBase_ceai = objConfigEnvioAutoIRPFInfo.DataBase_ceai
			Me.EmailRemetente_ceai = objConfigEnvioAutoIRPFInfo.EmailRemetente_ceai
			Me.ImpNomeFantasia_ceai = objConfigEnvioAutoIRPFInfo.ImpNomeFantasia_ceai
			Me.VisualizaDadosConsolVenda_ceai = objConfigEnvioAutoIRPFInfo.VisualizaDadosConsolVenda_ceai

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Function Insert(ByVal objConfigEnvioAutoIRPFInfo As ConfigEnvioAutoIRPFInfo) As Integer

		Try
			' Validates, then hands the info object to the base Insert; the returned key is
			' whatever Num_ceai holds on that object after the base call.
			Me.ValidaDados(objConfigEnvioAutoIRPFInfo)
			MyBase.Insert(objConfigEnvioAutoIRPFInfo)
			Return objConfigEnvioAutoIRPFInfo.Num_ceai
		Catch ex As Exception
			Throw
		End Try

	End Function

	Public Sub Alter(ByVal objConfigEnvioAutoIRPFInfo As ConfigEnvioAutoIRPFInfo)

		Try
			' Applies the same validation as Insert before the base Alter; this method does no
			' separate key check.
			Me.ValidaDados(objConfigEnvioAutoIRPFInfo)
			MyBase.Alter(objConfigEnvioAutoIRPFInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Sub Delete(ByVal Num_ceai As Integer)

		Try
			Me.ValidaDELETE(Num_ceai)

			' Builds an info object holding only the key, so both Delete overloads share one path.
			Dim objConfigEnvioAutoIRPFInfo As New ConfigEnvioAutoIRPFInfo()
			objConfigEnvioAutoIRPFInfo.Num_ceai = Num_ceai
			Me.Delete(objConfigEnvioAutoIRPFInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class, then, if rows are loaded locally, removes the matching row
	''' from the recordset so the loaded data matches the table.
	''' </summary>
	Public Sub Delete(ByVal objConfigEnvioAutoIRPFInfo As ConfigEnvioAutoIRPFInfo)

		Dim DAO As ConfigEnvioAutoIRPF = New ConfigEnvioAutoIRPF()

		Try
			Me.ValidaDELETE(objConfigEnvioAutoIRPFInfo.Num_ceai)
			' The base delete runs first; the local cleanup below only runs if that call returns
			' without throwing.
			MyBase.Delete(objConfigEnvioAutoIRPFInfo)

			If Me.RowCount <> 0 Then
				'Filtra o Recordset e a posição para não sair da área filtrada
				Me.ArmazenarPosicaoEFiltro()

				' A fresh info object carrying only Num_ceai is used for the lookup, so
				' FindByPrimaryKey sees the key alone.
				Dim objConfigEnvioAutoIRPFWHERE As New ConfigEnvioAutoIRPFInfo
				objConfigEnvioAutoIRPFWHERE.Num_ceai = objConfigEnvioAutoIRPFInfo.Num_ceai
				Me.FindByPrimaryKey(objConfigEnvioAutoIRPFWHERE)

				' EOF means the key was not among the loaded rows, and in that case no local row
				' is removed.
				If Not Me.DefaultView.EOF Then
					' adAffectCurrent limits both the delete and the accept to the current row
					' found by the key search.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Restores the position and filter that ArmazenarPosicaoEFiltro saved before the
				' search moved the cursor.
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Function GetInfoData() As ConfigEnvioAutoIRPFInfo

		' Copies the current row into a new info object so it can be passed back to Insert, Alter
		' or Delete.
		Dim objInfo As ConfigEnvioAutoIRPFInfo = New ConfigEnvioAutoIRPFInfo()

		' EOF or BOF is true when the recordset has no current row. In that case the returned object
		' keeps its defaults, with Num_ceai at 0 and the strings at Nothing, instead of throwing.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			' Num_ceai is copied here, unlike in AddNew, so the returned object keeps its key.
			objInfo.Num_ceai = Me.Num_ceai
			objInfo.UsrCad_ceai = Me.UsrCad_ceai
			objInfo.DataCad_ceai = Me.DataCad_ceai
			objInfo.DataBase_ceai = Me.DataBase_ceai
			objInfo.EmailRemetente_ceai = Me.EmailRemetente_ceai
			objInfo.ImpNomeFantasia_ceai = Me.ImpNomeFantasia_ceai
			objInfo.VisualizaDadosConsolVenda_ceai = Me.VisualizaDadosConsolVenda_ceai
		End If

		Return objInfo

	End Function

	''' <summary>
	''' Each property calls CriaADODBAParameter on every access rather than returning a stored
	''' object. Sizes are 8 and 150 for the VarChar columns and 0 for the fixed-size types.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters


		Public Shared ReadOnly Property Num_ceai As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ceai", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_ceai As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ceai", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_ceai As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ceai", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataBase_ceai As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataBase_ceai", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmailRemetente_ceai As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmailRemetente_ceai", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property ImpNomeFantasia_ceai As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ImpNomeFantasia_ceai", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property VisualizaDadosConsolVenda_ceai As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@VisualizaDadosConsolVenda_ceai", SqlDbType.Bit, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' COM-visible wrapper that exposes each ColumnNames constant as a read-only instance property,
	''' obtained through ColumnNamesCOM.
	''' </summary>
	<ComClass()>
	Public Class ConfigEnvioAutoIRPFColumnNames

		Public ReadOnly Property Num_ceai As String
			Get
				Return ColumnNames.Num_ceai
			End Get
		End Property

		Public ReadOnly Property UsrCad_ceai As String
			Get
				Return ColumnNames.UsrCad_ceai
			End Get
		End Property

		Public ReadOnly Property DataCad_ceai As String
			Get
				Return ColumnNames.DataCad_ceai
			End Get
		End Property

		Public ReadOnly Property DataBase_ceai As String
			Get
				Return ColumnNames.DataBase_ceai
			End Get
		End Property

		Public ReadOnly Property EmailRemetente_ceai As String
			Get
				Return ColumnNames.EmailRemetente_ceai
			End Get
		End Property

		Public ReadOnly Property ImpNomeFantasia_ceai As String
			Get
				Return ColumnNames.ImpNomeFantasia_ceai
			End Get
		End Property

		Public ReadOnly Property VisualizaDadosConsolVenda_ceai As String
			Get
				Return ColumnNames.VisualizaDadosConsolVenda_ceai
			End Get
		End Property

	End Class

	''' <summary>
	''' Column names as constants; they match the parameter names without the @ prefix and serve as
	''' keys for where, aggregate and join parameters.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames


		Public Const Num_ceai As String = "Num_ceai"
		Public Const UsrCad_ceai As String = "UsrCad_ceai"
		Public Const DataCad_ceai As String = "DataCad_ceai"
		Public Const DataBase_ceai As String = "DataBase_ceai"
		Public Const EmailRemetente_ceai As String = "EmailRemetente_ceai"
		Public Const ImpNomeFantasia_ceai As String = "ImpNomeFantasia_ceai"
		Public Const VisualizaDadosConsolVenda_ceai As String = "VisualizaDadosConsolVenda_ceai"

	End Class


	''' <summary>
	''' Each property starts as Nothing and is passed to the base GetField on every column access.
	''' </summary>
	Private Class MyFields
		Public Property Num_ceai As Field
		Public Property UsrCad_ceai As Field
		Public Property DataCad_ceai As Field
		Public Property DataBase_ceai As Field
		Public Property EmailRemetente_ceai As Field
		Public Property ImpNomeFantasia_ceai As Field
		Public Property VisualizaDadosConsolVenda_ceai As Field
	End Class

	<ComVisible(False)>
	Public Class WhereClause

		''' <summary>
		''' Keeps the entity whose Query receives every where parameter created through this clause.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per clause and reused on later accesses.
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
		''' Each property here builds a new WhereParameter with the Equal operand and registers it
		''' on the entity's Query on every access, so reading the same property twice adds two
		''' parameters for that column.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_ceai() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_ceai, _ConfigEnvioAutoIRPF.Parameters.Num_ceai, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrCad_ceai() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ceai, _ConfigEnvioAutoIRPF.Parameters.UsrCad_ceai, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataCad_ceai() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_ceai, _ConfigEnvioAutoIRPF.Parameters.DataCad_ceai, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataBase_ceai() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataBase_ceai, _ConfigEnvioAutoIRPF.Parameters.DataBase_ceai, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property EmailRemetente_ceai() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.EmailRemetente_ceai, _ConfigEnvioAutoIRPF.Parameters.EmailRemetente_ceai, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ImpNomeFantasia_ceai() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ImpNomeFantasia_ceai, _ConfigEnvioAutoIRPF.Parameters.ImpNomeFantasia_ceai, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property VisualizaDadosConsolVenda_ceai() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.VisualizaDadosConsolVenda_ceai, _ConfigEnvioAutoIRPF.Parameters.VisualizaDadosConsolVenda_ceai, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Private _clause As WhereClause
		End Class

		''' <summary>
		''' Caches the first TearOff parameter for Num_ceai, so repeated reads return the same
		''' registered parameter instead of adding more; the other column properties below follow
		''' the same pattern.
		''' </summary>
		Public ReadOnly Property Num_ceai() As WhereParameter
			Get
				If _Num_ceai_W Is Nothing Then
					_Num_ceai_W = TearOff.Num_ceai
				End If
				Return _Num_ceai_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ceai() As WhereParameter
			Get
				If _UsrCad_ceai_W Is Nothing Then
					_UsrCad_ceai_W = TearOff.UsrCad_ceai
				End If
				Return _UsrCad_ceai_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ceai() As WhereParameter
			Get
				If _DataCad_ceai_W Is Nothing Then
					_DataCad_ceai_W = TearOff.DataCad_ceai
				End If
				Return _DataCad_ceai_W
			End Get
		End Property

		Public ReadOnly Property DataBase_ceai() As WhereParameter
			Get
				If _DataBase_ceai_W Is Nothing Then
					_DataBase_ceai_W = TearOff.DataBase_ceai
				End If
				Return _DataBase_ceai_W
			End Get
		End Property

		Public ReadOnly Property EmailRemetente_ceai() As WhereParameter
			Get
				If _EmailRemetente_ceai_W Is Nothing Then
					_EmailRemetente_ceai_W = TearOff.EmailRemetente_ceai
				End If
				Return _EmailRemetente_ceai_W
			End Get
		End Property

		Public ReadOnly Property ImpNomeFantasia_ceai() As WhereParameter
			Get
				If _ImpNomeFantasia_ceai_W Is Nothing Then
					_ImpNomeFantasia_ceai_W = TearOff.ImpNomeFantasia_ceai
				End If
				Return _ImpNomeFantasia_ceai_W
			End Get
		End Property

		Public ReadOnly Property VisualizaDadosConsolVenda_ceai() As WhereParameter
			Get
				If _VisualizaDadosConsolVenda_ceai_W Is Nothing Then
					_VisualizaDadosConsolVenda_ceai_W = TearOff.VisualizaDadosConsolVenda_ceai
				End If
				Return _VisualizaDadosConsolVenda_ceai_W
			End Get
		End Property

		Private _Num_ceai_W As WhereParameter = Nothing
		Private _UsrCad_ceai_W As WhereParameter = Nothing
		Private _DataCad_ceai_W As WhereParameter = Nothing
		Private _DataBase_ceai_W As WhereParameter = Nothing
		Private _EmailRemetente_ceai_W As WhereParameter = Nothing
		Private _ImpNomeFantasia_ceai_W As WhereParameter = Nothing
		Private _VisualizaDadosConsolVenda_ceai_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached where parameter and flushes the Query's list together. Clearing only
		''' the cache would leave old conditions in the query, and flushing only the query would
		''' leave cached parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_ceai_W = Nothing
			_UsrCad_ceai_W = Nothing
			_DataCad_ceai_W = Nothing
			_DataBase_ceai_W = Nothing
			_EmailRemetente_ceai_W = Nothing
			_ImpNomeFantasia_ceai_W = Nothing
			_VisualizaDadosConsolVenda_ceai_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Typed as BusinessEntity, so the clause reaches QuerySource and Query through the base
		''' type.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregates: TearOff properties add a new AggregateParameter on each
	''' read, and the cached properties keep one per column until AggregateClauseReset.
	''' </summary>
	<ComVisible(False)>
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

		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_ceai() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_ceai, _ConfigEnvioAutoIRPF.Parameters.Num_ceai)
					' Unlike where parameters, aggregates are registered without passing a table
					' name or an operand.
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property UsrCad_ceai() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ceai, _ConfigEnvioAutoIRPF.Parameters.UsrCad_ceai)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DataCad_ceai() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ceai, _ConfigEnvioAutoIRPF.Parameters.DataCad_ceai)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DataBase_ceai() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataBase_ceai, _ConfigEnvioAutoIRPF.Parameters.DataBase_ceai)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property EmailRemetente_ceai() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.EmailRemetente_ceai, _ConfigEnvioAutoIRPF.Parameters.EmailRemetente_ceai)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property ImpNomeFantasia_ceai() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ImpNomeFantasia_ceai, _ConfigEnvioAutoIRPF.Parameters.ImpNomeFantasia_ceai)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property VisualizaDadosConsolVenda_ceai() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.VisualizaDadosConsolVenda_ceai, _ConfigEnvioAutoIRPF.Parameters.VisualizaDadosConsolVenda_ceai)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property


			Private _clause As AggregateClause
		End Class

		Public ReadOnly Property Num_ceai() As AggregateParameter
			Get
				If _Num_ceai_W Is Nothing Then
					_Num_ceai_W = TearOff.Num_ceai
				End If
				Return _Num_ceai_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ceai() As AggregateParameter
			Get
				If _UsrCad_ceai_W Is Nothing Then
					_UsrCad_ceai_W = TearOff.UsrCad_ceai
				End If
				Return _UsrCad_ceai_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ceai() As AggregateParameter
			Get
				If _DataCad_ceai_W Is Nothing Then
					_DataCad_ceai_W = TearOff.DataCad_ceai
				End If
				Return _DataCad_ceai_W
			End Get
		End Property

		Public ReadOnly Property DataBase_ceai() As AggregateParameter
			Get
				If _DataBase_ceai_W Is Nothing Then
					_DataBase_ceai_W = TearOff.DataBase_ceai
				End If
				Return _DataBase_ceai_W
			End Get
		End Property

		Public ReadOnly Property EmailRemetente_ceai() As AggregateParameter
			Get
				If _EmailRemetente_ceai_W Is Nothing Then
					_EmailRemetente_ceai_W = TearOff.EmailRemetente_ceai
				End If
				Return _EmailRemetente_ceai_W
			End Get
		End Property

		Public ReadOnly Property ImpNomeFantasia_ceai() As AggregateParameter
			Get
				If _ImpNomeFantasia_ceai_W Is Nothing Then
					_ImpNomeFantasia_ceai_W = TearOff.ImpNomeFantasia_ceai
				End If
				Return _ImpNomeFantasia_ceai_W
			End Get
		End Property

		Public ReadOnly Property VisualizaDadosConsolVenda_ceai() As AggregateParameter
			Get
				If _VisualizaDadosConsolVenda_ceai_W Is Nothing Then
					_VisualizaDadosConsolVenda_ceai_W = TearOff.VisualizaDadosConsolVenda_ceai
				End If
				Return _VisualizaDadosConsolVenda_ceai_W
			End Get
		End Property

		Private _Num_ceai_W As AggregateParameter = Nothing
		Private _UsrCad_ceai_W As AggregateParameter = Nothing
		Private _DataCad_ceai_W As AggregateParameter = Nothing
		Private _DataBase_ceai_W As AggregateParameter = Nothing
		Private _EmailRemetente_ceai_W As AggregateParameter = Nothing
		Private _ImpNomeFantasia_ceai_W As AggregateParameter = Nothing
		Private _VisualizaDadosConsolVenda_ceai_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the cache and flushes the Query's aggregate list together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_ceai_W = Nothing
			_UsrCad_ceai_W = Nothing
			_DataCad_ceai_W = Nothing
			_DataBase_ceai_W = Nothing
			_EmailRemetente_ceai_W = Nothing
			_ImpNomeFantasia_ceai_W = Nothing
			_VisualizaDadosConsolVenda_ceai_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class


	''' <summary>
	''' Wraps one JoinParameter from the Joins list and exposes this table's columns as join
	''' conditions stored in it.
	''' </summary>
	<ComVisible(False)>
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
		''' Adds or clears result columns on the wrapped JoinParameter, not on this wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's conditions and the cached fields together; keeping either one
		''' would let a property return a condition that is no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_ceai_J = Nothing
			Me._UsrCad_ceai_J = Nothing
			Me._DataCad_ceai_J = Nothing
			Me._DataBase_ceai_J = Nothing
			Me._EmailRemetente_ceai_J = Nothing
			Me._ImpNomeFantasia_ceai_J = Nothing
			Me._VisualizaDadosConsolVenda_ceai_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
										  ByVal ColumnParameter As Parameter, _
										  Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ret As JoinCondition
			Dim strColumnName As String

			If FromJoinClause Is Nothing Then
				strColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				strColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' An existing key returns the stored condition unchanged, so the Operand passed on a
			' repeat call is ignored.
			If Me._joinparameter.JoinConditions.ContainsKey(strColumnName) Then
				ret = Me._joinparameter.JoinConditions(strColumnName)
			Else
				ret = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(ret)
			End If

			Return ret

		End Function


		''' <summary>
		''' Caches the TearOff result; TearOff already returns the stored condition for an existing
		''' key, so this cache only saves the dictionary lookup.
		''' </summary>
		Public ReadOnly Property Num_ceai() As JoinCondition
			Get
				If _Num_ceai_J Is Nothing Then
					_Num_ceai_J = TearOff.Num_ceai
				End If
				Return _Num_ceai_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_ceai() As JoinCondition
			Get
				If _UsrCad_ceai_J Is Nothing Then
					_UsrCad_ceai_J = TearOff.UsrCad_ceai
				End If
				Return _UsrCad_ceai_J
			End Get
		End Property

		Public ReadOnly Property DataCad_ceai() As JoinCondition
			Get
				If _DataCad_ceai_J Is Nothing Then
					_DataCad_ceai_J = TearOff.DataCad_ceai
				End If
				Return _DataCad_ceai_J
			End Get
		End Property

		Public ReadOnly Property DataBase_ceai() As JoinCondition
			Get
				If _DataBase_ceai_J Is Nothing Then
					_DataBase_ceai_J = TearOff.DataBase_ceai
				End If
				Return _DataBase_ceai_J
			End Get
		End Property

		Public ReadOnly Property EmailRemetente_ceai() As JoinCondition
			Get
				If _EmailRemetente_ceai_J Is Nothing Then
					_EmailRemetente_ceai_J = TearOff.EmailRemetente_ceai
				End If
				Return _EmailRemetente_ceai_J
			End Get
		End Property

		Public ReadOnly Property ImpNomeFantasia_ceai() As JoinCondition
			Get
				If _ImpNomeFantasia_ceai_J Is Nothing Then
					_ImpNomeFantasia_ceai_J = TearOff.ImpNomeFantasia_ceai
				End If
				Return _ImpNomeFantasia_ceai_J
			End Get
		End Property

		Public ReadOnly Property VisualizaDadosConsolVenda_ceai() As JoinCondition
			Get
				If _VisualizaDadosConsolVenda_ceai_J Is Nothing Then
					_VisualizaDadosConsolVenda_ceai_J = TearOff.VisualizaDadosConsolVenda_ceai
				End If
				Return _VisualizaDadosConsolVenda_ceai_J
			End Get
		End Property

		Private _Num_ceai_J As JoinCondition = Nothing
		Private _UsrCad_ceai_J As JoinCondition = Nothing
		Private _DataCad_ceai_J As JoinCondition = Nothing
		Private _DataBase_ceai_J As JoinCondition = Nothing
		Private _EmailRemetente_ceai_J As JoinCondition = Nothing
		Private _ImpNomeFantasia_ceai_J As JoinCondition = Nothing
		Private _VisualizaDadosConsolVenda_ceai_J As JoinCondition = Nothing

		''' <summary>
		''' Each property looks up its column in JoinConditions by bare name and creates the
		''' condition only if it is absent, so repeated reads return the same condition.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_ceai() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ceai) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.Num_ceai)
					Else
						' The last argument passes the same literal that the constructor sets as
						' QuerySource, where AddJoinCondition passes Nothing.
						joinCond = New JoinCondition(ColumnNames.Num_ceai, _ConfigEnvioAutoIRPF.Parameters.Num_ceai, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEnvioAutoIRPF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property UsrCad_ceai() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ceai) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.UsrCad_ceai)
					Else
						joinCond = New JoinCondition(ColumnNames.UsrCad_ceai, _ConfigEnvioAutoIRPF.Parameters.UsrCad_ceai, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEnvioAutoIRPF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property DataCad_ceai() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ceai) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.DataCad_ceai)
					Else
						joinCond = New JoinCondition(ColumnNames.DataCad_ceai, _ConfigEnvioAutoIRPF.Parameters.DataCad_ceai, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEnvioAutoIRPF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property DataBase_ceai() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataBase_ceai) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.DataBase_ceai)
					Else
						joinCond = New JoinCondition(ColumnNames.DataBase_ceai, _ConfigEnvioAutoIRPF.Parameters.DataBase_ceai, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEnvioAutoIRPF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property EmailRemetente_ceai() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmailRemetente_ceai) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.EmailRemetente_ceai)
					Else
						joinCond = New JoinCondition(ColumnNames.EmailRemetente_ceai, _ConfigEnvioAutoIRPF.Parameters.EmailRemetente_ceai, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEnvioAutoIRPF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property ImpNomeFantasia_ceai() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ImpNomeFantasia_ceai) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.ImpNomeFantasia_ceai)
					Else
						joinCond = New JoinCondition(ColumnNames.ImpNomeFantasia_ceai, _ConfigEnvioAutoIRPF.Parameters.ImpNomeFantasia_ceai, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEnvioAutoIRPF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property VisualizaDadosConsolVenda_ceai() As JoinCondition
				Get
					Dim joinCond As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.VisualizaDadosConsolVenda_ceai) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.VisualizaDadosConsolVenda_ceai)
					Else
						joinCond = New JoinCondition(ColumnNames.VisualizaDadosConsolVenda_ceai, _ConfigEnvioAutoIRPF.Parameters.VisualizaDadosConsolVenda_ceai, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEnvioAutoIRPF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property


			Private _clause As JoinParameter
		End Class

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause wrapper on every lookup, so its cached condition fields start
		''' empty each time, while the conditions themselves stay in the JoinParameter. An alias not
		''' in the list gives Nothing.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class


End Class
