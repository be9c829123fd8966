' Maps rows of the InfoUAUEmail table onto an ADO recordset entity: typed properties read and
' write the current row, s_ properties do the same through strings where empty means null, and
' LoadAll or LoadByPrimaryKey fill the recordset from SQL text. Insert, Alter and the AddNew
' overload run ValidaDados first and then work through the base class, which uses the insert,
' update and delete commands built here from the Parameters list. The nested Where, Aggregate and
' Joins helpers share the entity's Query, adding parameters to it until their reset methods flush
' them. Column names, parameter names and QuerySource must stay in step, because SQL text is
' assembled from them.
Option Explicit On
Option Strict On

Imports System
imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Collections.Specialized
imports System.Runtime.InteropServices
imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB


''' <summary>
''' 
''' InfoUAUEmail
''' Parameters :
'''		- NumIAgd_Imail Int32 (primary key)
'''		- Assunto_Imail String
'''		- Mensagem_Imail String
'''		- DestEmail_Imail String
'''		- DestEmailCampo_Imail String
'''		- EnviarTabDados_Imail Boolean
'''		- FiltrarRegistros_Imail String
'''		- AgruparRegistros_Imail String
'''		- EnviarSemRegistros_Imail String
''' </summary>
Public MustInherit Class _InfoUAUEmail
	Inherits SqlClientEntity

	''' <summary>
	''' Sets the table name that every SQL string in this class is built against, and that
	''' WhereClause attaches to each where parameter it adds.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "InfoUAUEmail"
	End Sub

	''' <summary>
	''' Adds no behavior of its own; the overload taking an InfoUAUEmailInfo further down decides
	''' between reusing a found row and calling this.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
		' No parameters are bound, so Nothing is passed and the statement is a plain SELECT * over
		' QuerySource with no filter.
		Dim parameters As ListDictionary = Nothing
	    
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the rows matching one key value. The value goes into a ListDictionary under the
	''' NumIAgd_Imail parameter, and the text that CriaDeclaracaoParametros returns for that
	''' dictionary is put in front of the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumIAgd_Imail As Int32) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim sqlRegCount As String = ""
		parameters.Add(_InfoUAUEmail.Parameters.NumIAgd_Imail, NumIAgd_Imail)

		Dim _Sql As String
		_Sql = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' sqlRegCount is still empty at this point, so _Sql ends with "WHERE " and nothing after
		' it; the key condition from GetWherePrimaryKey is appended only inside the LoadFromSql
		' call below.
		_Sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlRegCount

		sqlRegCount = MyBase.GetWherePrimaryKey()

		' Example: key 7 binds @NumIAgd_Imail to 7, then runs the declaration text followed by
		' SELECT * FROM [InfoUAUEmail] WHERE and the base class key condition.
		Return MyBase.LoadFromSql(_Sql + sqlRegCount, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Creates the InfoUAUEmailColumnNames instance on the first call and returns that same
	''' instance on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As InfoUAUEmailColumnNames
	
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New InfoUAUEmailColumnNames()
		End If
		
		Return _columnNamesCOM

	End Function
	
	Private _columnNamesCOM As InfoUAUEmailColumnNames

	''' <summary>
	''' Typed accessors for the current row: each one passes its slot in fields together with the
	''' column name to GetField, then converts through the base Get or Set helper for the column's
	''' type. The s_ properties further down send non-empty writes back through these setters.
	''' </summary>
	Public Overridable Property NumIAgd_Imail As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField( 
					Me.fields.NumIAgd_Imail, "NumIAgd_Imail"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField( 
					Me.fields.NumIAgd_Imail, "NumIAgd_Imail"), Value)
		End Set
	End Property
	
	Public Overridable Property Assunto_Imail As String
		Get
			Return MyBase.GetString(MyBase.GetField( 
					Me.fields.Assunto_Imail, "Assunto_Imail"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField( 
					Me.fields.Assunto_Imail, "Assunto_Imail"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Same pattern as the other string columns, although the matching parameter is bound as NText
	''' rather than VarChar.
	''' </summary>
	Public Overridable Property Mensagem_Imail As String
		Get
			Return MyBase.GetString(MyBase.GetField( 
					Me.fields.Mensagem_Imail, "Mensagem_Imail"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField( 
					Me.fields.Mensagem_Imail, "Mensagem_Imail"), Value)
		End Set
	End Property
	
	Public Overridable Property DestEmail_Imail As String
		Get
			Return MyBase.GetString(MyBase.GetField( 
					Me.fields.DestEmail_Imail, "DestEmail_Imail"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField( 
					Me.fields.DestEmail_Imail, "DestEmail_Imail"), Value)
		End Set
	End Property
	
	Public Overridable Property DestEmailCampo_Imail As String
		Get
			Return MyBase.GetString(MyBase.GetField( 
					Me.fields.DestEmailCampo_Imail, "DestEmailCampo_Imail"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField( 
					Me.fields.DestEmailCampo_Imail, "DestEmailCampo_Imail"), Value)
		End Set
	End Property
	
	''' <summary>
	''' The only Boolean column; its value is read and written through GetBoolean and SetBoolean,
	''' and its parameter is bound as Bit.
	''' </summary>
	Public Overridable Property EnviarTabDados_Imail As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField( 
					Me.fields.EnviarTabDados_Imail, "EnviarTabDados_Imail"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField( 
					Me.fields.EnviarTabDados_Imail, "EnviarTabDados_Imail"), Value)
		End Set
	End Property
	
	Public Overridable Property FiltrarRegistros_Imail As String
		Get
			Return MyBase.GetString(MyBase.GetField( 
					Me.fields.FiltrarRegistros_Imail, "FiltrarRegistros_Imail"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField( 
					Me.fields.FiltrarRegistros_Imail, "FiltrarRegistros_Imail"), Value)
		End Set
	End Property
	
	Public Overridable Property AgruparRegistros_Imail As String
		Get
			Return MyBase.GetString(MyBase.GetField( 
					Me.fields.AgruparRegistros_Imail, "AgruparRegistros_Imail"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField( 
					Me.fields.AgruparRegistros_Imail, "AgruparRegistros_Imail"), Value)
		End Set
	End Property
	
	Public Overridable Property EnviarSemRegistros_Imail As String
		Get
			Return MyBase.GetString(MyBase.GetField( 
					Me.fields.EnviarSemRegistros_Imail, "EnviarSemRegistros_Imail"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField( 
					Me.fields.EnviarSemRegistros_Imail, "EnviarSemRegistros_Imail"), Value)
		End Set
	End Property
	
	''' <summary>
	''' String view of the key: a null column reads as String.Empty, and assigning String.Empty sets
	''' the column null without converting. Example: "42" goes through SetIntegerAsString and then
	''' the NumIAgd_Imail setter, while "" never reaches the converter.
	''' </summary>
	Public Overridable Property s_NumIAgd_Imail As String
		Get
			If MyBase.IsColumnNull("NumIAgd_Imail") Then
				Return String.Empty
			Else			
				Return MyBase.GetIntegerAsString(MyBase.GetField( 
					Me.fields.NumIAgd_Imail, "NumIAgd_Imail"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumIAgd_Imail")
			Else
				Me.NumIAgd_Imail = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' For string columns a stored null and a stored empty string are not told apart here: both
	''' read back as String.Empty, and writing that value back stores null.
	''' </summary>
	Public Overridable Property s_Assunto_Imail As String
		Get
			If MyBase.IsColumnNull("Assunto_Imail") Then
				Return String.Empty
			Else			
				Return MyBase.GetStringAsString(MyBase.GetField( 
					Me.fields.Assunto_Imail, "Assunto_Imail"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Assunto_Imail")
			Else
				Me.Assunto_Imail = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Mensagem_Imail As String
		Get
			If MyBase.IsColumnNull("Mensagem_Imail") Then
				Return String.Empty
			Else			
				Return MyBase.GetStringAsString(MyBase.GetField( 
					Me.fields.Mensagem_Imail, "Mensagem_Imail"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Mensagem_Imail")
			Else
				Me.Mensagem_Imail = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DestEmail_Imail As String
		Get
			If MyBase.IsColumnNull("DestEmail_Imail") Then
				Return String.Empty
			Else			
				Return MyBase.GetStringAsString(MyBase.GetField( 
					Me.fields.DestEmail_Imail, "DestEmail_Imail"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DestEmail_Imail")
			Else
				Me.DestEmail_Imail = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DestEmailCampo_Imail As String
		Get
			If MyBase.IsColumnNull("DestEmailCampo_Imail") Then
				Return String.Empty
			Else			
				Return MyBase.GetStringAsString(MyBase.GetField( 
					Me.fields.DestEmailCampo_Imail, "DestEmailCampo_Imail"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DestEmailCampo_Imail")
			Else
				Me.DestEmailCampo_Imail = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Boolean column in string form; non-empty input is converted with SetBooleanAsString before
	''' the typed setter runs, so which text is accepted depends on that base helper.
	''' </summary>
	Public Overridable Property s_EnviarTabDados_Imail As String
		Get
			If MyBase.IsColumnNull("EnviarTabDados_Imail") Then
				Return String.Empty
			Else			
				Return MyBase.GetBooleanAsString(MyBase.GetField( 
					Me.fields.EnviarTabDados_Imail, "EnviarTabDados_Imail"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("EnviarTabDados_Imail")
			Else
				Me.EnviarTabDados_Imail = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_FiltrarRegistros_Imail As String
		Get
			If MyBase.IsColumnNull("FiltrarRegistros_Imail") Then
				Return String.Empty
			Else			
				Return MyBase.GetStringAsString(MyBase.GetField( 
					Me.fields.FiltrarRegistros_Imail, "FiltrarRegistros_Imail"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("FiltrarRegistros_Imail")
			Else
				Me.FiltrarRegistros_Imail = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_AgruparRegistros_Imail As String
		Get
			If MyBase.IsColumnNull("AgruparRegistros_Imail") Then
				Return String.Empty
			Else			
				Return MyBase.GetStringAsString(MyBase.GetField( 
					Me.fields.AgruparRegistros_Imail, "AgruparRegistros_Imail"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("AgruparRegistros_Imail")
			Else
				Me.AgruparRegistros_Imail = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_EnviarSemRegistros_Imail As String
		Get
			If MyBase.IsColumnNull("EnviarSemRegistros_Imail") Then
				Return String.Empty
			Else			
				Return MyBase.GetStringAsString(MyBase.GetField( 
					Me.fields.EnviarSemRegistros_Imail, "EnviarSemRegistros_Imail"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("EnviarSemRegistros_Imail")
			Else
				Me.EnviarSemRegistros_Imail = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	

	''' <summary>
	''' Holds the per-column Field slots that the typed accessors hand to GetField.
	''' </summary>
	Private fields As New MyFields()

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first access and kept, so where parameters added through it stay on this entity's
	''' Query until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			if _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first access and kept, so aggregate parameters stay on the Query until
	''' AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			if _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Builds the INSERT text from the parameters that CreateParameters appends, so the column
	''' list, the ? placeholders and the bound parameters all share one order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
           Dim cmd As Command = New CommandClass()

           Dim columns As New System.Text.StringBuilder()
           Dim values As New System.Text.StringBuilder()

           cmd.CommandType = CommandTypeEnum.adCmdText
           Me.CreateParameters(cmd)

           ' Column names are taken from parameter names with the @ removed, for example
           ' @Assunto_Imail becomes [Assunto_Imail], so each parameter name has to equal its
           ' column name with a leading @.
           For Each p As Parameter In cmd.Parameters
               columns.Append("[")
               columns.Append(p.Name.Replace("@", ""))
               columns.Append("],")
               values.Append("?,")
           Next

           ' ToString(0, Length - 1) drops the trailing comma. With nine parameters the result is
           ' INSERT INTO [InfoUAUEmail] ([NumIAgd_Imail],...,[EnviarSemRegistros_Imail]) VALUES
           ' (?,?,?,?,?,?,?,?,?). CreateParameters always adds nine, so neither builder is empty
           ' when it is trimmed.
           cmd.CommandText = string.Format("INSERT INTO [{0}] " _
           	+ "({1}) VALUES ({2})  ", Me.QuerySource , columns.ToString(0, columns.Length - 1), _
           	values.ToString(0, values.Length - 1))

           Return cmd
	End Function

	''' <summary>
	''' Uses the same nine parameters in the same order as the insert; the statement text comes from
	''' GetSQLUpdate in the base class, which is given the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command


           Dim cmd As Command = New CommandClass()

           cmd.CommandType = CommandTypeEnum.adCmdText
           Me.CreateParameters(cmd)
           cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

           Return cmd
	End Function

	''' <summary>
	''' Binds only the key parameter, puts the text from CriaDeclaracaoParametros for the command
	''' first, and then appends DELETE FROM with the base class key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sqlWhere As New System.Text.StringBuilder()
           Dim cmd As Command = New CommandClass()

           cmd.CommandType = CommandTypeEnum.adCmdText
           cmd.Parameters.Append(_InfoUAUEmail.Parameters.NumIAgd_Imail)
           cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

           cmd.CommandText = cmd.CommandText +
           	"DELETE FROM [" + Me.QuerySource + "] WHERE " + _
           	Me.GetWherePrimaryKey()
		Return cmd
	End Function
	''' <summary>
	''' Fixed parameter order shared by the insert and update commands. Adding a column means adding
	''' it here, in Parameters and in ColumnNames together.
	''' </summary>
	Private Sub CreateParameters( ByVal cmd As Command)
           cmd.Parameters.Append(_InfoUAUEmail.Parameters.NumIAgd_Imail)
           cmd.Parameters.Append(_InfoUAUEmail.Parameters.Assunto_Imail)
           cmd.Parameters.Append(_InfoUAUEmail.Parameters.Mensagem_Imail)
           cmd.Parameters.Append(_InfoUAUEmail.Parameters.DestEmail_Imail)
           cmd.Parameters.Append(_InfoUAUEmail.Parameters.DestEmailCampo_Imail)
           cmd.Parameters.Append(_InfoUAUEmail.Parameters.EnviarTabDados_Imail)
           cmd.Parameters.Append(_InfoUAUEmail.Parameters.FiltrarRegistros_Imail)
           cmd.Parameters.Append(_InfoUAUEmail.Parameters.AgruparRegistros_Imail)
           cmd.Parameters.Append(_InfoUAUEmail.Parameters.EnviarSemRegistros_Imail)
	End Sub
	
	''' <summary>
	''' Names the single key column; it matches the parameter used by LoadByPrimaryKey,
	''' GetDeleteCommand and the Delete overloads.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "NumIAgd_Imail" }

	End Function
	
	''' <summary>
	''' Positions the recordset by zero-based index, always counting from the start. With five
	''' rows, Index 3 rewinds and moves forward three times, landing on the fourth row. Index 0
	''' or any negative value stops at the first row. Index 5 or more moves forward
	''' RowCount - 1 times, the same as an index one past the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Not (Index < Me.RowCount) Then
			MyBase.Rewind()
			' To RowCount - 2 runs RowCount - 1 times. With an empty recordset, any index of zero
			' or more lands in this branch and the loop does not run at all, leaving only the
			' rewind.
			For i As Integer = 0 To (Me.RowCount - 2)
				MyBase.MoveNext()
			Next
		ElseIf Not (Index > 0) Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' Counting always starts from the rewind, so positioning takes Index MoveNext calls no
			' matter which row was current before.
			For i As Integer = 0 To (Index - 1)
				MyBase.MoveNext()
			Next
		End If
	End Sub
   
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is registered with the Query through SetJoins on first access only, and later
	''' reads return that same registered list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			if _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	
	''' <summary>
	''' Delegates to the not-null check. Throw without an argument rethrows the same exception with
	''' its stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objInfoUAUEmailInfo As InfoUAUEmailInfo)
		Try 
			Me.ValidaDadosNotNull(objInfoUAUEmailInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE(ByVal NumIAgd_Imail As Int32)
	End Sub
	''' <summary>
	''' Collects the names of the required character columns that are Nothing in the info object,
	''' then throws once, listing all of them.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objInfoUAUEmailInfo As InfoUAUEmailInfo)

		Dim strCampos As String = ""

		Try

			If objInfoUAUEmailInfo.FiltrarRegistros_Imail Is Nothing Then
				strCampos = strCampos + "FiltrarRegistros_Imail,"
			End If
			If objInfoUAUEmailInfo.AgruparRegistros_Imail Is Nothing Then
				strCampos = strCampos + "AgruparRegistros_Imail,"
			End If

			' Example: with both values Nothing the string is
			' "FiltrarRegistros_Imail,AgruparRegistros_Imail," including the trailing comma, and
			' it is passed as the second argument of ExceptionValoresInvalidos. Only these two
			' members are checked.
			If strCampos <> "" Then Throw New ExceptionValoresInvalidos("", strCampos)

		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Copies an info object into the recordset. If a loaded row has the same key, that row is
	''' overwritten; otherwise a new row is added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objInfoUAUEmailInfo As InfoUAUEmailInfo)
		Try 
			Me.ValidaDados(objInfoUAUEmailInfo)
			' FindByPrimaryKey moves the current row. EOF afterwards means no loaded row has this
			' key, so a new row is added; when a match is found, the assignments below overwrite
			' it in place.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objInfoUAUEmailInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				' The recordset is empty, so there is nothing to search and a new row is always
				' added.
				MyBase.AddNew()
			End If
			' The key is copied unconditionally. Each optional column below mirrors the info
			' object's null state by calling SetColumnNull on this entity with that column's name.
			Me.NumIAgd_Imail = objInfoUAUEmailInfo.NumIAgd_Imail
			If Not objInfoUAUEmailInfo.IsColumnNull(objInfoUAUEmailInfo.ColumnNames().Assunto_Imail) Then
				Me.Assunto_Imail = objInfoUAUEmailInfo.Assunto_Imail
			Else
				SetColumnNull(objInfoUAUEmailInfo.ColumnNames().Assunto_Imail)
			End If
			If Not objInfoUAUEmailInfo.IsColumnNull(objInfoUAUEmailInfo.ColumnNames().Mensagem_Imail) Then
				Me.Mensagem_Imail = objInfoUAUEmailInfo.Mensagem_Imail
			Else
				SetColumnNull(objInfoUAUEmailInfo.ColumnNames().Mensagem_Imail)
			End If
			If Not objInfoUAUEmailInfo.IsColumnNull(objInfoUAUEmailInfo.ColumnNames().DestEmail_Imail) Then
				Me.DestEmail_Imail = objInfoUAUEmailInfo.DestEmail_Imail
			Else
				SetColumnNull(objInfoUAUEmailInfo.ColumnNames().DestEmail_Imail)
			End If
			If Not objInfoUAUEmailInfo.IsColumnNull(objInfoUAUEmailInfo.ColumnNames().DestEmailCampo_Imail) Then
				Me.DestEmailCampo_Imail = objInfoUAUEmailInfo.DestEmailCampo_Imail
			Else
				SetColumnNull(objInfoUAUEmailInfo.ColumnNames().DestEmailCampo_Imail)
			End If
			' Copied without a null check. FiltrarRegistros_Imail and AgruparRegistros_Imail were
			' already required to be non-Nothing by ValidaDados at the top of this method.
			Me.EnviarTabDados_Imail = objInfoUAUEmailInfo.EnviarTabDados_Imail
			Me.FiltrarRegistros_Imail = objInfoUAUEmailInfo.FiltrarRegistros_Imail
			Me.AgruparRegistros_Imail = objInfoUAUEmailInfo.AgruparRegistros_Imail
			If Not objInfoUAUEmailInfo.IsColumnNull(objInfoUAUEmailInfo.ColumnNames().EnviarSemRegistros_Imail) Then
				Me.EnviarSemRegistros_Imail = objInfoUAUEmailInfo.EnviarSemRegistros_Imail
			Else
				SetColumnNull(objInfoUAUEmailInfo.ColumnNames().EnviarSemRegistros_Imail)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Insert(ByVal objInfoUAUEmailInfo As InfoUAUEmailInfo)
		Try
			' Validation runs first, so a missing required column throws before the base Insert is
			' reached.
			Me.ValidaDados(objInfoUAUEmailInfo)
			MyBase.Insert(objInfoUAUEmailInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Alter(ByVal objInfoUAUEmailInfo As InfoUAUEmailInfo)
		Try
			' Same order as Insert: a missing required column throws before the base Alter is
			' reached.
			Me.ValidaDados(objInfoUAUEmailInfo)
			MyBase.Alter(objInfoUAUEmailInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object holding only the key and forwards it to the other overload; the
	''' remaining members keep their defaults because only the key is read there.
	''' </summary>
	Public Overloads Sub Delete( ByVal NumIAgd_Imail As Int32)
		Try
			Me.ValidaDELETE(NumIAgd_Imail)
			Dim objInfoUAUEmailInfo As New InfoUAUEmailInfo
			objInfoUAUEmailInfo.NumIAgd_Imail = NumIAgd_Imail
			Me.Delete(objInfoUAUEmailInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base class, then removes the same row from the loaded recordset so the
	''' in-memory rows agree with the delete.
	''' </summary>
	Public Overloads Sub Delete(ByVal objInfoUAUEmailInfo As InfoUAUEmailInfo)
		Dim objInfoUAUEmail As New InfoUAUEmail

		Try
			Me.ValidaDELETE(objInfoUAUEmailInfo.NumIAgd_Imail)
			MyBase.Delete(objInfoUAUEmailInfo)
			If MyBase.RowCount <> 0 Then
				' Position and filter are saved first because FindByPrimaryKey moves the cursor;
				' RestaurarPosicaoFiltro puts them back once the row has been removed.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objInfoFind As New InfoUAUEmailInfo
				objInfoFind.NumIAgd_Imail = objInfoUAUEmailInfo.NumIAgd_Imail
				' The search uses a new info object carrying only the key, so nothing else from
				' the caller's object affects which row is found.
				MyBase.FindByPrimaryKey(objInfoFind)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' Both calls use adAffectCurrent, which limits the delete and the acceptance
					' to the row just found.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' With no current row (BOF or EOF) a new object with default values and no data copied is
	''' returned. Null optional columns leave the matching field of the returned object unassigned.
	''' </summary>
	Public Function GetInfoData() As InfoUAUEmailInfo
		Dim objInfoUAUEmailInfo As New InfoUAUEmailInfo

		If Not (CType(Me.DefaultView, RecordsetClass).EOF OrElse CType(Me.DefaultView, RecordsetClass).BOF) Then
			
			' The key and the three columns that AddNew copies without a check are copied directly
			' here too. Each optional column is copied only when it is not null, mirroring the
			' checks in the AddNew overload.
			objInfoUAUEmailInfo.NumIAgd_Imail = Me.NumIAgd_Imail
			If Not IsColumnNull("Assunto_Imail") Then
				objInfoUAUEmailInfo.Assunto_Imail = Me.Assunto_Imail
			End If
			If Not IsColumnNull("Mensagem_Imail") Then
				objInfoUAUEmailInfo.Mensagem_Imail = Me.Mensagem_Imail
			End If
			If Not IsColumnNull("DestEmail_Imail") Then
				objInfoUAUEmailInfo.DestEmail_Imail = Me.DestEmail_Imail
			End If
			If Not IsColumnNull("DestEmailCampo_Imail") Then
				objInfoUAUEmailInfo.DestEmailCampo_Imail = Me.DestEmailCampo_Imail
			End If
			objInfoUAUEmailInfo.EnviarTabDados_Imail = Me.EnviarTabDados_Imail
			objInfoUAUEmailInfo.FiltrarRegistros_Imail = Me.FiltrarRegistros_Imail
			objInfoUAUEmailInfo.AgruparRegistros_Imail = Me.AgruparRegistros_Imail
			If Not IsColumnNull("EnviarSemRegistros_Imail") Then
				objInfoUAUEmailInfo.EnviarSemRegistros_Imail = Me.EnviarSemRegistros_Imail
			End If
		End If

		Return objInfoUAUEmailInfo

	End Function

	''' <summary>
	''' Each property builds a new Parameter on every read, so separate commands never share a
	''' Parameter object. The name, SQL type and size given here decide how each column is bound.
	''' </summary>
	<ComVisibleAttribute(false)>  _
	Public Class Parameters
	
		Public Shared ReadOnly Property NumIAgd_Imail As Parameter
			Get
				' Int here and Bit further down pass a size of 0, while the text columns pass an
				' explicit size.
				Return UAUADODBUtil.CriaADODBAParameter("@NumIAgd_Imail", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Assunto_Imail As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Assunto_Imail", SqlDbType.VarChar, 250)
			End Get
		End Property

		Public Shared ReadOnly Property Mensagem_Imail As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Mensagem_Imail", SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property DestEmail_Imail As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DestEmail_Imail", SqlDbType.VarChar, 300)
			End Get
		End Property

		Public Shared ReadOnly Property DestEmailCampo_Imail As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DestEmailCampo_Imail", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property EnviarTabDados_Imail As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EnviarTabDados_Imail", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property FiltrarRegistros_Imail As Parameter
			Get
				' The three Char columns are all bound with size 1.
				Return UAUADODBUtil.CriaADODBAParameter("@FiltrarRegistros_Imail", SqlDbType.Char, 1)
			End Get
		End Property

		Public Shared ReadOnly Property AgruparRegistros_Imail As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AgruparRegistros_Imail", SqlDbType.Char, 1)
			End Get
		End Property

		Public Shared ReadOnly Property EnviarSemRegistros_Imail As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EnviarSemRegistros_Imail", SqlDbType.Char, 1)
			End Get
		End Property

	End Class

	''' <summary>
	''' Instance-property copy of the ColumnNames constants, marked ComClass; ColumnNamesCOM hands
	''' out a single cached instance of it.
	''' </summary>
	<ComClass()> _
	Public Class InfoUAUEmailColumnNames 

			Public ReadOnly Property NumIAgd_Imail() As String
				Get
					Return "NumIAgd_Imail"
				End Get
			End Property


			Public ReadOnly Property Assunto_Imail() As String
				Get
					Return "Assunto_Imail"
				End Get
			End Property


			Public ReadOnly Property Mensagem_Imail() As String
				Get
					Return "Mensagem_Imail"
				End Get
			End Property


			Public ReadOnly Property DestEmail_Imail() As String
				Get
					Return "DestEmail_Imail"
				End Get
			End Property


			Public ReadOnly Property DestEmailCampo_Imail() As String
				Get
					Return "DestEmailCampo_Imail"
				End Get
			End Property


			Public ReadOnly Property EnviarTabDados_Imail() As String
				Get
					Return "EnviarTabDados_Imail"
				End Get
			End Property


			Public ReadOnly Property FiltrarRegistros_Imail() As String
				Get
					Return "FiltrarRegistros_Imail"
				End Get
			End Property


			Public ReadOnly Property AgruparRegistros_Imail() As String
				Get
					Return "AgruparRegistros_Imail"
				End Get
			End Property


			Public ReadOnly Property EnviarSemRegistros_Imail() As String
				Get
					Return "EnviarSemRegistros_Imail"
				End Get
			End Property


	End Class
	''' <summary>
	''' Names used by the where, aggregate and join helpers. Each one must equal the matching
	''' Parameters name without its @ for the generated SQL to line up.
	''' </summary>
	<ComVisibleAttribute(false)>  _
	Public Class ColumnNames
	
		Public Const NumIAgd_Imail As String = "NumIAgd_Imail"
		Public Const Assunto_Imail As String = "Assunto_Imail"
		Public Const Mensagem_Imail As String = "Mensagem_Imail"
		Public Const DestEmail_Imail As String = "DestEmail_Imail"
		Public Const DestEmailCampo_Imail As String = "DestEmailCampo_Imail"
		Public Const EnviarTabDados_Imail As String = "EnviarTabDados_Imail"
		Public Const FiltrarRegistros_Imail As String = "FiltrarRegistros_Imail"
		Public Const AgruparRegistros_Imail As String = "AgruparRegistros_Imail"
		Public Const EnviarSemRegistros_Imail As String = "EnviarSemRegistros_Imail"

	End Class

	''' <summary>
	''' One Field slot per column, passed together with the column name to GetField by the typed
	''' accessors.
	''' </summary>
	Private Class MyFields
		Public Property NumIAgd_Imail As Field
		Public Property Assunto_Imail As Field
		Public Property Mensagem_Imail As Field
		Public Property DestEmail_Imail As Field
		Public Property DestEmailCampo_Imail As Field
		Public Property EnviarTabDados_Imail As Field
		Public Property FiltrarRegistros_Imail As Field
		Public Property AgruparRegistros_Imail As Field
		Public Property EnviarSemRegistros_Imail As Field
	End Class

	''' <summary>
	''' Filters for this entity. TearOff properties add a new equality WhereParameter to the
	''' entity's Query on every read, while the same-named properties on WhereClause add one once
	''' and then return the cached parameter.
	''' </summary>
	<ComVisibleAttribute(false)>  _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off object itself is created once per WhereClause and kept.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<ComVisibleAttribute(false)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property NumIAgd_Imail() As WhereParameter
				Get
					' Example: reading TearOff.NumIAgd_Imail twice registers two parameters tagged
					' with QuerySource, while reading Where.NumIAgd_Imail twice registers only
					' one.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIAgd_Imail, Parameters.NumIAgd_Imail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Assunto_Imail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Assunto_Imail, Parameters.Assunto_Imail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mensagem_Imail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mensagem_Imail, Parameters.Mensagem_Imail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DestEmail_Imail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DestEmail_Imail, Parameters.DestEmail_Imail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DestEmailCampo_Imail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DestEmailCampo_Imail, Parameters.DestEmailCampo_Imail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnviarTabDados_Imail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EnviarTabDados_Imail, Parameters.EnviarTabDados_Imail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FiltrarRegistros_Imail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FiltrarRegistros_Imail, Parameters.FiltrarRegistros_Imail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AgruparRegistros_Imail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AgruparRegistros_Imail, Parameters.AgruparRegistros_Imail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnviarSemRegistros_Imail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EnviarSemRegistros_Imail, Parameters.EnviarSemRegistros_Imail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Cached until WhereClauseReset, so repeated reads reuse the single parameter already on
		''' the Query.
		''' </summary>
		Public ReadOnly Property NumIAgd_Imail() As WhereParameter 
			Get
				If _NumIAgd_Imail_W Is Nothing Then
					_NumIAgd_Imail_W = TearOff.NumIAgd_Imail
				End If
				Return _NumIAgd_Imail_W
			End Get
		End Property

		Public ReadOnly Property Assunto_Imail() As WhereParameter 
			Get
				If _Assunto_Imail_W Is Nothing Then
					_Assunto_Imail_W = TearOff.Assunto_Imail
				End If
				Return _Assunto_Imail_W
			End Get
		End Property

		Public ReadOnly Property Mensagem_Imail() As WhereParameter 
			Get
				If _Mensagem_Imail_W Is Nothing Then
					_Mensagem_Imail_W = TearOff.Mensagem_Imail
				End If
				Return _Mensagem_Imail_W
			End Get
		End Property

		Public ReadOnly Property DestEmail_Imail() As WhereParameter 
			Get
				If _DestEmail_Imail_W Is Nothing Then
					_DestEmail_Imail_W = TearOff.DestEmail_Imail
				End If
				Return _DestEmail_Imail_W
			End Get
		End Property

		Public ReadOnly Property DestEmailCampo_Imail() As WhereParameter 
			Get
				If _DestEmailCampo_Imail_W Is Nothing Then
					_DestEmailCampo_Imail_W = TearOff.DestEmailCampo_Imail
				End If
				Return _DestEmailCampo_Imail_W
			End Get
		End Property

		Public ReadOnly Property EnviarTabDados_Imail() As WhereParameter 
			Get
				If _EnviarTabDados_Imail_W Is Nothing Then
					_EnviarTabDados_Imail_W = TearOff.EnviarTabDados_Imail
				End If
				Return _EnviarTabDados_Imail_W
			End Get
		End Property

		Public ReadOnly Property FiltrarRegistros_Imail() As WhereParameter 
			Get
				If _FiltrarRegistros_Imail_W Is Nothing Then
					_FiltrarRegistros_Imail_W = TearOff.FiltrarRegistros_Imail
				End If
				Return _FiltrarRegistros_Imail_W
			End Get
		End Property

		Public ReadOnly Property AgruparRegistros_Imail() As WhereParameter 
			Get
				If _AgruparRegistros_Imail_W Is Nothing Then
					_AgruparRegistros_Imail_W = TearOff.AgruparRegistros_Imail
				End If
				Return _AgruparRegistros_Imail_W
			End Get
		End Property

		Public ReadOnly Property EnviarSemRegistros_Imail() As WhereParameter 
			Get
				If _EnviarSemRegistros_Imail_W Is Nothing Then
					_EnviarSemRegistros_Imail_W = TearOff.EnviarSemRegistros_Imail
				End If
				Return _EnviarSemRegistros_Imail_W
			End Get
		End Property

		Private _NumIAgd_Imail_W As WhereParameter = Nothing
		Private _Assunto_Imail_W As WhereParameter = Nothing
		Private _Mensagem_Imail_W As WhereParameter = Nothing
		Private _DestEmail_Imail_W As WhereParameter = Nothing
		Private _DestEmailCampo_Imail_W As WhereParameter = Nothing
		Private _EnviarTabDados_Imail_W As WhereParameter = Nothing
		Private _FiltrarRegistros_Imail_W As WhereParameter = Nothing
		Private _AgruparRegistros_Imail_W As WhereParameter = Nothing
		Private _EnviarSemRegistros_Imail_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes them from the Query in one call. Clearing only
		''' the cache would leave the old conditions on the Query, and flushing only the Query would
		''' leave cached parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumIAgd_Imail_W = Nothing
		_Assunto_Imail_W = Nothing
		_Mensagem_Imail_W = Nothing
		_DestEmail_Imail_W = Nothing
		_DestEmailCampo_Imail_W = Nothing
		_EnviarTabDados_Imail_W = Nothing
		_FiltrarRegistros_Imail_W = Nothing
		_AgruparRegistros_Imail_W = Nothing
		_EnviarSemRegistros_Imail_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the parameters; it is set once, in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Same shape as WhereClause, but parameters go through AddAggregateParameter, with no operand
	''' and no table name.
	''' </summary>
	<ComVisibleAttribute(false)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisibleAttribute(false)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property NumIAgd_Imail() As AggregateParameter
				Get
					' A new AggregateParameter is registered on every read of a TearOff property.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIAgd_Imail, Parameters.NumIAgd_Imail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Assunto_Imail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Assunto_Imail, Parameters.Assunto_Imail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mensagem_Imail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mensagem_Imail, Parameters.Mensagem_Imail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DestEmail_Imail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DestEmail_Imail, Parameters.DestEmail_Imail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DestEmailCampo_Imail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DestEmailCampo_Imail, Parameters.DestEmailCampo_Imail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnviarTabDados_Imail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EnviarTabDados_Imail, Parameters.EnviarTabDados_Imail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FiltrarRegistros_Imail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FiltrarRegistros_Imail, Parameters.FiltrarRegistros_Imail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AgruparRegistros_Imail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AgruparRegistros_Imail, Parameters.AgruparRegistros_Imail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnviarSemRegistros_Imail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EnviarSemRegistros_Imail, Parameters.EnviarSemRegistros_Imail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Registered once per column and then reused until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property NumIAgd_Imail() As AggregateParameter 
			Get
				If _NumIAgd_Imail_W Is Nothing Then
					_NumIAgd_Imail_W = TearOff.NumIAgd_Imail
				End If
				Return _NumIAgd_Imail_W
			End Get
		End Property

		Public ReadOnly Property Assunto_Imail() As AggregateParameter 
			Get
				If _Assunto_Imail_W Is Nothing Then
					_Assunto_Imail_W = TearOff.Assunto_Imail
				End If
				Return _Assunto_Imail_W
			End Get
		End Property

		Public ReadOnly Property Mensagem_Imail() As AggregateParameter 
			Get
				If _Mensagem_Imail_W Is Nothing Then
					_Mensagem_Imail_W = TearOff.Mensagem_Imail
				End If
				Return _Mensagem_Imail_W
			End Get
		End Property

		Public ReadOnly Property DestEmail_Imail() As AggregateParameter 
			Get
				If _DestEmail_Imail_W Is Nothing Then
					_DestEmail_Imail_W = TearOff.DestEmail_Imail
				End If
				Return _DestEmail_Imail_W
			End Get
		End Property

		Public ReadOnly Property DestEmailCampo_Imail() As AggregateParameter 
			Get
				If _DestEmailCampo_Imail_W Is Nothing Then
					_DestEmailCampo_Imail_W = TearOff.DestEmailCampo_Imail
				End If
				Return _DestEmailCampo_Imail_W
			End Get
		End Property

		Public ReadOnly Property EnviarTabDados_Imail() As AggregateParameter 
			Get
				If _EnviarTabDados_Imail_W Is Nothing Then
					_EnviarTabDados_Imail_W = TearOff.EnviarTabDados_Imail
				End If
				Return _EnviarTabDados_Imail_W
			End Get
		End Property

		Public ReadOnly Property FiltrarRegistros_Imail() As AggregateParameter 
			Get
				If _FiltrarRegistros_Imail_W Is Nothing Then
					_FiltrarRegistros_Imail_W = TearOff.FiltrarRegistros_Imail
				End If
				Return _FiltrarRegistros_Imail_W
			End Get
		End Property

		Public ReadOnly Property AgruparRegistros_Imail() As AggregateParameter 
			Get
				If _AgruparRegistros_Imail_W Is Nothing Then
					_AgruparRegistros_Imail_W = TearOff.AgruparRegistros_Imail
				End If
				Return _AgruparRegistros_Imail_W
			End Get
		End Property

		Public ReadOnly Property EnviarSemRegistros_Imail() As AggregateParameter 
			Get
				If _EnviarSemRegistros_Imail_W Is Nothing Then
					_EnviarSemRegistros_Imail_W = TearOff.EnviarSemRegistros_Imail
				End If
				Return _EnviarSemRegistros_Imail_W
			End Get
		End Property

		Private _NumIAgd_Imail_W As AggregateParameter = Nothing
		Private _Assunto_Imail_W As AggregateParameter = Nothing
		Private _Mensagem_Imail_W As AggregateParameter = Nothing
		Private _DestEmail_Imail_W As AggregateParameter = Nothing
		Private _DestEmailCampo_Imail_W As AggregateParameter = Nothing
		Private _EnviarTabDados_Imail_W As AggregateParameter = Nothing
		Private _FiltrarRegistros_Imail_W As AggregateParameter = Nothing
		Private _AgruparRegistros_Imail_W As AggregateParameter = Nothing
		Private _EnviarSemRegistros_Imail_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the cache and calls FlushAggregateParameters; where parameters on the same Query
		''' are left as they are.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumIAgd_Imail_W = Nothing
		_Assunto_Imail_W = Nothing
		_Mensagem_Imail_W = Nothing
		_DestEmail_Imail_W = Nothing
		_DestEmailCampo_Imail_W = Nothing
		_EnviarTabDados_Imail_W = Nothing
		_FiltrarRegistros_Imail_W = Nothing
		_AgruparRegistros_Imail_W = Nothing
		_EnviarSemRegistros_Imail_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Wraps one JoinParameter from the Joins list. Conditions live in that parameter's
	''' JoinConditions dictionary keyed by column name, so two JoinClause wrappers around the same
	''' parameter see the same conditions.
	''' </summary>
	<ComVisibleAttribute(false)>  
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Created once per JoinClause, sharing the wrapped JoinParameter rather than the clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisibleAttribute(false)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
				Public ReadOnly Property NumIAgd_Imail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim joincondition As Talledex.UAU.DAL.JoinCondition
						' The column is looked up first, so repeated reads, even through a new
						' TearOffJoinParameter, return the existing condition instead of adding a
						' second one under the same key.
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumIAgd_Imail) Then
							joincondition = Me._clause.JoinConditions(ColumnNames.NumIAgd_Imail)
						Else
							' New conditions compare with Equal, pass an empty string, False and
							' Nothing, and name InfoUAUEmail as the table.
							joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumIAgd_Imail, Parameters.NumIAgd_Imail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "InfoUAUEmail")
						Me._clause.AddJoinCondition(joincondition)
					End If
					Return joincondition
					End Get
				End Property
	
				Public ReadOnly Property Assunto_Imail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim joincondition As Talledex.UAU.DAL.JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Assunto_Imail) Then
							joincondition = Me._clause.JoinConditions(ColumnNames.Assunto_Imail)
						Else
							joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Assunto_Imail, Parameters.Assunto_Imail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "InfoUAUEmail")
						Me._clause.AddJoinCondition(joincondition)
					End If
					Return joincondition
					End Get
				End Property
	
				Public ReadOnly Property Mensagem_Imail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim joincondition As Talledex.UAU.DAL.JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mensagem_Imail) Then
							joincondition = Me._clause.JoinConditions(ColumnNames.Mensagem_Imail)
						Else
							joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Mensagem_Imail, Parameters.Mensagem_Imail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "InfoUAUEmail")
						Me._clause.AddJoinCondition(joincondition)
					End If
					Return joincondition
					End Get
				End Property
	
				Public ReadOnly Property DestEmail_Imail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim joincondition As Talledex.UAU.DAL.JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DestEmail_Imail) Then
							joincondition = Me._clause.JoinConditions(ColumnNames.DestEmail_Imail)
						Else
							joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DestEmail_Imail, Parameters.DestEmail_Imail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "InfoUAUEmail")
						Me._clause.AddJoinCondition(joincondition)
					End If
					Return joincondition
					End Get
				End Property
	
				Public ReadOnly Property DestEmailCampo_Imail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim joincondition As Talledex.UAU.DAL.JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DestEmailCampo_Imail) Then
							joincondition = Me._clause.JoinConditions(ColumnNames.DestEmailCampo_Imail)
						Else
							joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DestEmailCampo_Imail, Parameters.DestEmailCampo_Imail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "InfoUAUEmail")
						Me._clause.AddJoinCondition(joincondition)
					End If
					Return joincondition
					End Get
				End Property
	
				Public ReadOnly Property EnviarTabDados_Imail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim joincondition As Talledex.UAU.DAL.JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.EnviarTabDados_Imail) Then
							joincondition = Me._clause.JoinConditions(ColumnNames.EnviarTabDados_Imail)
						Else
							joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.EnviarTabDados_Imail, Parameters.EnviarTabDados_Imail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "InfoUAUEmail")
						Me._clause.AddJoinCondition(joincondition)
					End If
					Return joincondition
					End Get
				End Property
	
				Public ReadOnly Property FiltrarRegistros_Imail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim joincondition As Talledex.UAU.DAL.JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.FiltrarRegistros_Imail) Then
							joincondition = Me._clause.JoinConditions(ColumnNames.FiltrarRegistros_Imail)
						Else
							joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.FiltrarRegistros_Imail, Parameters.FiltrarRegistros_Imail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "InfoUAUEmail")
						Me._clause.AddJoinCondition(joincondition)
					End If
					Return joincondition
					End Get
				End Property
	
				Public ReadOnly Property AgruparRegistros_Imail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim joincondition As Talledex.UAU.DAL.JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.AgruparRegistros_Imail) Then
							joincondition = Me._clause.JoinConditions(ColumnNames.AgruparRegistros_Imail)
						Else
							joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AgruparRegistros_Imail, Parameters.AgruparRegistros_Imail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "InfoUAUEmail")
						Me._clause.AddJoinCondition(joincondition)
					End If
					Return joincondition
					End Get
				End Property
	
				Public ReadOnly Property EnviarSemRegistros_Imail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim joincondition As Talledex.UAU.DAL.JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.EnviarSemRegistros_Imail) Then
							joincondition = Me._clause.JoinConditions(ColumnNames.EnviarSemRegistros_Imail)
						Else
							joincondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.EnviarSemRegistros_Imail, Parameters.EnviarSemRegistros_Imail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "InfoUAUEmail")
						Me._clause.AddJoinCondition(joincondition)
					End If
					Return joincondition
					End Get
				End Property
	

			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Adds a column name to the joined table's result columns, which are held by the wrapped
		''' JoinParameter.
		''' </summary>
		Public Sub	AddResultColumn(ColumnName as String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The dictionary and the cached _J fields are cleared together; otherwise a cached
		''' property would keep returning a condition that is no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumIAgd_Imail_J = Nothing
			Me._Assunto_Imail_J = Nothing
			Me._Mensagem_Imail_J = Nothing
			Me._DestEmail_Imail_J = Nothing
			Me._DestEmailCampo_Imail_J = Nothing
			Me._EnviarTabDados_Imail_J = Nothing
			Me._FiltrarRegistros_Imail_J = Nothing
			Me._AgruparRegistros_Imail_J = Nothing
			Me._EnviarSemRegistros_Imail_J = Nothing
		End Sub


		''' <summary>
		''' Adds or reuses a condition on the column named by a Parameter. The key is the bare
		''' column name when FromJoinClause is Nothing, and the name qualified by that clause's
		''' alias otherwise.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As _InfoUAUEmail.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter _
				, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			
			Dim joincondition As Talledex.UAU.DAL.JoinCondition

			Dim columnName As String
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@","")
			Else
				' Example: alias E and parameter @NumIAgd_Imail give [E].[NumIAgd_Imail]. Without
				' a clause the key is NumIAgd_Imail, the same key the TearOff properties use, so
				' both paths can land on one entry.
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" +  ColumnParameter.Name.Replace("@","") + "]"
			End If


			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				joincondition = Me._joinparameter.JoinConditions.Item(columnName)
			Else
				' Unlike the TearOff properties, this passes the caller's Operand and no table
				' name.
				joincondition = New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joincondition)
			End If

			Return joincondition

		End Function

			''' <summary>
			''' Caches the TearOff result per wrapper. JoinsProxy creates a new wrapper on each
			''' index read, so this cache lasts only as long as the caller keeps the wrapper object.
			''' </summary>
			Public ReadOnly Property NumIAgd_Imail() As JoinCondition
				Get
					If _NumIAgd_Imail_J Is Nothing Then
						_NumIAgd_Imail_J = TearOff.NumIAgd_Imail
					End If
					Return _NumIAgd_Imail_J
				End Get
			End Property


			Public ReadOnly Property Assunto_Imail() As JoinCondition
				Get
					If _Assunto_Imail_J Is Nothing Then
						_Assunto_Imail_J = TearOff.Assunto_Imail
					End If
					Return _Assunto_Imail_J
				End Get
			End Property


			Public ReadOnly Property Mensagem_Imail() As JoinCondition
				Get
					If _Mensagem_Imail_J Is Nothing Then
						_Mensagem_Imail_J = TearOff.Mensagem_Imail
					End If
					Return _Mensagem_Imail_J
				End Get
			End Property


			Public ReadOnly Property DestEmail_Imail() As JoinCondition
				Get
					If _DestEmail_Imail_J Is Nothing Then
						_DestEmail_Imail_J = TearOff.DestEmail_Imail
					End If
					Return _DestEmail_Imail_J
				End Get
			End Property


			Public ReadOnly Property DestEmailCampo_Imail() As JoinCondition
				Get
					If _DestEmailCampo_Imail_J Is Nothing Then
						_DestEmailCampo_Imail_J = TearOff.DestEmailCampo_Imail
					End If
					Return _DestEmailCampo_Imail_J
				End Get
			End Property


			Public ReadOnly Property EnviarTabDados_Imail() As JoinCondition
				Get
					If _EnviarTabDados_Imail_J Is Nothing Then
						_EnviarTabDados_Imail_J = TearOff.EnviarTabDados_Imail
					End If
					Return _EnviarTabDados_Imail_J
				End Get
			End Property


			Public ReadOnly Property FiltrarRegistros_Imail() As JoinCondition
				Get
					If _FiltrarRegistros_Imail_J Is Nothing Then
						_FiltrarRegistros_Imail_J = TearOff.FiltrarRegistros_Imail
					End If
					Return _FiltrarRegistros_Imail_J
				End Get
			End Property


			Public ReadOnly Property AgruparRegistros_Imail() As JoinCondition
				Get
					If _AgruparRegistros_Imail_J Is Nothing Then
						_AgruparRegistros_Imail_J = TearOff.AgruparRegistros_Imail
					End If
					Return _AgruparRegistros_Imail_J
				End Get
			End Property


			Public ReadOnly Property EnviarSemRegistros_Imail() As JoinCondition
				Get
					If _EnviarSemRegistros_Imail_J Is Nothing Then
						_EnviarSemRegistros_Imail_J = TearOff.EnviarSemRegistros_Imail
					End If
					Return _EnviarSemRegistros_Imail_J
				End Get
			End Property


		Private _NumIAgd_Imail_J As JoinCondition = Nothing
		Private _Assunto_Imail_J As JoinCondition = Nothing
		Private _Mensagem_Imail_J As JoinCondition = Nothing
		Private _DestEmail_Imail_J As JoinCondition = Nothing
		Private _DestEmailCampo_Imail_J As JoinCondition = Nothing
		Private _EnviarTabDados_Imail_J As JoinCondition = Nothing
		Private _FiltrarRegistros_Imail_J As JoinCondition = Nothing
		Private _AgruparRegistros_Imail_J As JoinCondition = Nothing
		Private _EnviarSemRegistros_Imail_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter


	End Class

	''' <summary>
	''' The join list that the Joins property registers with the Query; indexing it by alias yields
	''' JoinClause wrappers.
	''' </summary>
	<ComVisibleAttribute(false)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item( _
			ByVal JoinedAlias as String) As _InfoUAUEmail.JoinClause

			Get	
				' An unknown alias returns Nothing; a known one is wrapped in a new JoinClause on
				' every read.
				If MyBase.Contains(JoinedAlias) Then
					Return New _InfoUAUEmail.JoinClause(MyBase.Item(JoinedAlias))
				Else
				return nothing
				End If
			End Get

		End Property
	End Class

End Class
