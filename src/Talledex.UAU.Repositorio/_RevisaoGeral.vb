' Maps the RevisaoGeral table onto an abstract ADODB-backed entity. Typed properties read and
' write columns of the current row, and string-typed s_ twins map an empty string to and from a
' database null. The info-based AddNew, Insert, Alter and Delete validate a RevisaoGeralInfo
' before handing it to the base class, and GetInfoData copies the current row back into one.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build text commands from the parameter
' set that CreateParameters appends in a fixed order. Nested classes supply parameter factories,
' column-name constants and where, aggregate and join builders, each registering its pieces on the
' entity's shared Query object.
Option Strict Off
Option Explicit On 
Imports System
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB



''' <summary>
''' Declared MustInherit, so callers work through a concrete subclass. The Delete(RevisaoGeralInfo)
''' overload creates a RevisaoGeral, which shows that such a subclass exists.
''' </summary>
Public MustInherit Class _RevisaoGeral
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name that every statement and builder in this class reads,
		' including LoadAll, LoadByPrimaryKey, the insert and delete text and each where
		' parameter. Changing it here retargets all of them at once.
		Me.QuerySource = "RevisaoGeral"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

		
	''' <summary>
	''' Loads every row of the table into this entity, with no filter and no parameters, and returns
	''' the base loader's Boolean result.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parametros As ListDictionary = Nothing

		' A Nothing parameter list is passed on purpose, because the statement has no placeholders
		' to bind.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros)

	End Function

			
	''' <summary>
	''' Loads the row whose key equals Codigo_RevGer. The statement is a parameter-declaration
	''' prefix, then the SELECT, then the key condition taken from the base class.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_RevGer As Integer) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		
		' The key is bound through the same Parameters factory that the commands use, so its name
		' and SQL type match the ones in the delete and update statements.
		parametros.Add(_RevisaoGeral.Parameters.Codigo_RevGer, Codigo_RevGer)

		
		' The declaration prefix is built from the parameter list, so it has to come before the
		' SELECT text that refers to those parameters.
		Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' At this point strWhere is still empty, so this line ends with "WHERE " and nothing after
		' it. The key condition is only added when the load call is built below.
		sqlAccess = sqlAccess + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
		
		' Reassigning strWhere here does not change sqlAccess, which was already built. The value
		' is used only in the concatenation passed to LoadFromSql.
		strWhere = MyBase.GetWherePrimaryKey
		
		' The final text is prefix + "SELECT * FROM [RevisaoGeral] WHERE " + the primary-key
		' condition, bound to the one Codigo_RevGer parameter.
		Return MyBase.LoadFromSql(sqlAccess + strWhere, parametros)

	End Function
	
	
	''' <summary>
	''' Cache for the COM-facing column-name object. It is created on the first ColumnNamesCOM call
	''' and then reused for the life of this entity.
	''' </summary>
	Private _columnNamesCom As RevisaoGeralColumnNames

	''' <summary>
	''' ColumnNames exposes its names only as Const members in a class marked ComVisible(False).
	''' This method hands out a RevisaoGeralColumnNames instance, which returns the same names as
	''' instance properties through a ComClass.
	''' </summary>
	Public Function ColumnNamesCOM() As RevisaoGeralColumnNames
		If _columnNamesCom Is Nothing Then
			_columnNamesCom = New RevisaoGeralColumnNames()
		End If
		Return _columnNamesCom
	End Function

					
	''' <summary>
	''' Each typed property reads or writes the current row by passing its slot in fields and the
	''' literal column name to GetField, then using the type-specific base getter or setter. Its
	''' name, column string and slot must all stay in step.
	''' </summary>
	Public Overridable Property Codigo_RevGer As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Codigo_RevGer, "Codigo_RevGer"))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Codigo_RevGer, "Codigo_RevGer"), value)
		End Set			
	End Property
			
	Public Overridable Property Descricao_RevGer As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_RevGer, "Descricao_RevGer"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.Descricao_RevGer, "Descricao_RevGer"), value)
		End Set			
	End Property
			
	Public Overridable Property FreqUtilizacao_RevGer As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.FreqUtilizacao_RevGer, "FreqUtilizacao_RevGer"))
		End Get
		Set(value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.FreqUtilizacao_RevGer, "FreqUtilizacao_RevGer"), value)
		End Set			
	End Property
			
	Public Overridable Property AntUtilizacao_RevGer As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.AntUtilizacao_RevGer, "AntUtilizacao_RevGer"))
		End Get
		Set(value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.AntUtilizacao_RevGer, "AntUtilizacao_RevGer"), value)
		End Set			
	End Property
			
	Public Overridable Property FreqDia_RevGer As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.FreqDia_RevGer, "FreqDia_RevGer"))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.FreqDia_RevGer, "FreqDia_RevGer"), value)
		End Set			
	End Property
			
	Public Overridable Property AntDia_RevGer As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.AntDia_RevGer, "AntDia_RevGer"))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.AntDia_RevGer, "AntDia_RevGer"), value)
		End Set			
	End Property
			
	Public Overridable Property Instrucao_RevGer As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Instrucao_RevGer, "Instrucao_RevGer"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.Instrucao_RevGer, "Instrucao_RevGer"), value)
		End Set			
	End Property
			
	''' <summary>
	''' Anexos_RevGer is a Byte here and a TinyInt parameter below, so both sides hold values from 0
	''' to 255.
	''' </summary>
	Public Overridable Property Anexos_RevGer As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_RevGer, "Anexos_RevGer"))
		End Get
		Set(value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_RevGer, "Anexos_RevGer"), value)
		End Set			
	End Property
			
	''' <summary>
	''' DataAlt_RevGer is one of the three columns that ValidaDadosNotNull checks, so Insert, Alter
	''' and the info-based AddNew reject an info whose DataAlt_RevGer equals the date that check
	''' compares against.
	''' </summary>
	Public Overridable Property DataAlt_RevGer As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_RevGer, "DataAlt_RevGer"))
		End Get
		Set(value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_RevGer, "DataAlt_RevGer"), value)
		End Set			
	End Property
			
	Public Overridable Property UsrAlt_RevGer As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_RevGer, "UsrAlt_RevGer"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_RevGer, "UsrAlt_RevGer"), value)
		End Set			
	End Property
			
		
	''' <summary>
	''' The s_ properties are string views of the typed ones. A null column reads as String.Empty,
	''' and assigning String.Empty writes a null instead of converting the text.
	''' </summary>
	Public Overridable Property s_Codigo_RevGer As String
		Get
			' The null test comes first, so a null value never reaches the string conversion in
			' the base class.
			If Me.IsColumnNull("Codigo_RevGer") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Codigo_RevGer, "Codigo_RevGer"))
			End If
		End Get
		Set(value As String)
			' For example, s_Codigo_RevGer = "" sets Codigo_RevGer to null, and reading it back
			' gives "". Any other text is parsed by SetIntegerAsString and stored through the
			' typed setter.
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Codigo_RevGer")
			Else
				Me.Codigo_RevGer = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
				
	''' <summary>
	''' Because "" means null here, an empty description cannot be stored through this accessor. It
	''' always becomes a null column, which reads back as "".
	''' </summary>
	Public Overridable Property s_Descricao_RevGer As String
		Get
			If Me.IsColumnNull("Descricao_RevGer") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_RevGer, "Descricao_RevGer"))
			End If
		End Get
		Set(value As String)
			' The comparison uses String.Empty = value, so a value of Nothing also counts as equal
			' under Visual Basic string rules and sets the column to null.
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Descricao_RevGer")
			Else
				Me.Descricao_RevGer = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
				
	Public Overridable Property s_FreqUtilizacao_RevGer As String
		Get
			If Me.IsColumnNull("FreqUtilizacao_RevGer") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.FreqUtilizacao_RevGer, "FreqUtilizacao_RevGer"))
			End If
		End Get
		Set(value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("FreqUtilizacao_RevGer")
			Else
				Me.FreqUtilizacao_RevGer = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
				
	Public Overridable Property s_AntUtilizacao_RevGer As String
		Get
			If Me.IsColumnNull("AntUtilizacao_RevGer") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.AntUtilizacao_RevGer, "AntUtilizacao_RevGer"))
			End If
		End Get
		Set(value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("AntUtilizacao_RevGer")
			Else
				Me.AntUtilizacao_RevGer = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
				
	Public Overridable Property s_FreqDia_RevGer As String
		Get
			If Me.IsColumnNull("FreqDia_RevGer") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.FreqDia_RevGer, "FreqDia_RevGer"))
			End If
		End Get
		Set(value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("FreqDia_RevGer")
			Else
				Me.FreqDia_RevGer = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
				
	Public Overridable Property s_AntDia_RevGer As String
		Get
			If Me.IsColumnNull("AntDia_RevGer") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.AntDia_RevGer, "AntDia_RevGer"))
			End If
		End Get
		Set(value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("AntDia_RevGer")
			Else
				Me.AntDia_RevGer = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
				
	Public Overridable Property s_Instrucao_RevGer As String
		Get
			If Me.IsColumnNull("Instrucao_RevGer") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Instrucao_RevGer, "Instrucao_RevGer"))
			End If
		End Get
		Set(value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Instrucao_RevGer")
			Else
				Me.Instrucao_RevGer = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
				
	''' <summary>
	''' The byte text is parsed by SetByteAsString, so any text that does not fit in the TinyInt
	''' range depends on how that base converter handles failures.
	''' </summary>
	Public Overridable Property s_Anexos_RevGer As String
		Get
			If Me.IsColumnNull("Anexos_RevGer") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_RevGer, "Anexos_RevGer"))
			End If
		End Get
		Set(value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Anexos_RevGer")
			Else
				Me.Anexos_RevGer = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
				
	''' <summary>
	''' The date text is converted by the base SetDateTimeAsString and written through
	''' DataAlt_RevGer. The format it accepts is the one that converter uses.
	''' </summary>
	Public Overridable Property s_DataAlt_RevGer As String
		Get
			If Me.IsColumnNull("DataAlt_RevGer") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_RevGer, "DataAlt_RevGer"))
			End If
		End Get
		Set(value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("DataAlt_RevGer")
			Else
				Me.DataAlt_RevGer = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
				
	Public Overridable Property s_UsrAlt_RevGer As String
		Get
			If Me.IsColumnNull("UsrAlt_RevGer") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_RevGer, "UsrAlt_RevGer"))
			End If
		End Get
		Set(value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("UsrAlt_RevGer")
			Else
				Me.UsrAlt_RevGer = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
				
	
	''' <summary>
	''' A single WhereClause is kept per entity, so conditions added through Where accumulate on
	''' this entity's Query until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			' Created on first access only. Every later call returns the same clause, together
			' with its cached per-column parameters.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Works like Where: one AggregateClause per entity, with parameters that accumulate on Query
	''' until AggregateClauseReset runs.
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

	''' <summary>
	''' Builds the insert statement from the same parameter list that CreateParameters fills. Column
	''' order and placeholder order therefore always match the order the parameters are bound in.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		Dim campos As New System.Text.StringBuilder()
		Dim valores As New System.Text.StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' The ten parameters are appended here, before the text is built, because the loop below
		' reads their names to produce the column list.
		CreateParameters(cmd)
		
		' Each parameter adds one bracketed column name and one positional "?" placeholder. ADODB
		' binds "?" markers by position, so the nth column takes the nth parameter.
		For Each parameter As Parameter In cmd.Parameters
			campos.Append("[")
			' Parameter names carry an "@" prefix. Removing it turns "@Codigo_RevGer" into the
			' column name Codigo_RevGer, so the text becomes "[Codigo_RevGer],".
			campos.Append(parameter.Name.Replace("@", ""))
			campos.Append("],")
			valores.Append("?,")				
		Next
		
		' ToString(0, Length - 1) drops the trailing comma, which relies on at least one parameter
		' being present. With ten parameters the result is INSERT INTO [RevisaoGeral]
		' ([Codigo_RevGer],...,[UsrAlt_RevGer]) VALUES (?,?,?,?,?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))
		
		Return cmd

	End Function


	''' <summary>
	''' Builds the update command from the full parameter set. The SQL text comes from the base
	''' GetSQLUpdate, which receives the parameters in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
						
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' The parameters must be on the command before GetSQLUpdate is called, because their
		' collection is what the text is generated from.
		CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
					
		Return cmd

	End Function	


	''' <summary>
	''' Builds a delete that binds only the key parameter. The other columns play no part in
	''' choosing which row is removed.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		
		Dim sbWhere As New System.Text.StringBuilder()
		
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Only Codigo_RevGer is appended, so the WHERE text from GetWherePrimaryKey has exactly
		' one value to bind.
		cmd.Parameters.Append(_RevisaoGeral.Parameters.Codigo_RevGer)


		' The parameter-declaration prefix is built from the command's parameters, which is why
		' the key parameter is appended first.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		With cmd
			' The DELETE text is added after the declaration prefix. The final text is prefix +
			' "DELETE FROM [RevisaoGeral] WHERE " + the primary-key condition.
			.CommandText = .CommandText  + "DELETE FROM [" + Me.QuerySource + "] WHERE " +  MyBase.GetWherePrimaryKey
		End With
		
		Return cmd

	End Function

	''' <summary>
	''' Appends one parameter per column in a fixed order, and both GetInsertCommand and
	''' GetUpdateCommand depend on it. Reordering these lines changes the column order of the
	''' generated insert and the parameter order passed to GetSQLUpdate.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
			
  		cmd.Parameters.Append(_RevisaoGeral.Parameters.Codigo_RevGer)
	 		
  		cmd.Parameters.Append(_RevisaoGeral.Parameters.Descricao_RevGer)
	 		
  		cmd.Parameters.Append(_RevisaoGeral.Parameters.FreqUtilizacao_RevGer)
	 		
  		cmd.Parameters.Append(_RevisaoGeral.Parameters.AntUtilizacao_RevGer)
	 		
  		cmd.Parameters.Append(_RevisaoGeral.Parameters.FreqDia_RevGer)
	 		
  		cmd.Parameters.Append(_RevisaoGeral.Parameters.AntDia_RevGer)
	 		
  		cmd.Parameters.Append(_RevisaoGeral.Parameters.Instrucao_RevGer)
	 		
  		cmd.Parameters.Append(_RevisaoGeral.Parameters.Anexos_RevGer)
	 		
  		cmd.Parameters.Append(_RevisaoGeral.Parameters.DataAlt_RevGer)
	 		
  		cmd.Parameters.Append(_RevisaoGeral.Parameters.UsrAlt_RevGer)
	 		
	End Sub

	''' <summary>
	''' Names Codigo_RevGer as the only key column. This is the same single column that
	''' LoadByPrimaryKey and GetDeleteCommand bind as their only parameter.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		Return New String() {"Codigo_RevGer"}

	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward. The
	''' cost is linear in Index, and the index is clamped into range instead of raising an error.
	''' </summary>
	Public Sub Item(ByVal Index as integer)

		' An index at or past RowCount moves RowCount - 1 times from the first row. That
		' reaches the last row, so the cursor ends on the last row instead of raising an
		' error.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For intIndex = 0 to Me.RowCount -2
				Me.MoveNext()
			Next
		Else
			' Zero and any negative index both leave the cursor on the first row. For example,
			' Index -3 behaves exactly like Index 0.
			If Index <= 0 Then
				Me.Rewind()
			Else
				' For Index 3 with 5 rows, the loop runs for intIndex 0, 1 and 2, so it makes
				' three MoveNext calls and stops on the fourth row.
				Me.Rewind()
				For intIndex = 0 to Index -1
					Me.MoveNext()
				Next
			End If
		End If
	End Sub

	
	''' <summary>
	''' The joins proxy is created once per entity and handed to Query on creation, so joins added
	''' through it become part of this entity's query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' SetJoins is called only inside this branch, so Query is given the proxy once and
			' later reads return that same registered object.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
	
			Return _joins
		End Get
	End Property


	#Region "Adicionado porque foi modificado para SP"

	#Region "Declaracao das Rotinas Basicas do objeto - Enriquecido com NSpring"
	''' <summary>
	''' Shared validation step for the info-based AddNew, Insert and Alter. At present it only
	''' checks the required columns through ValidaDadosNotNull.
	''' </summary>
	Private Sub ValidaDados(ByVal objRevisaoGeralInfo As RevisaoGeralInfo)
		
		Try
			'Validacao de NOT NULL
			ValidaDadosNotNull(objRevisaoGeralInfo)

		Catch myEx As Exception
			' Throw with no argument rethrows the caught exception unchanged, so callers receive
			' the original exception with its stack trace.
			Throw
		End Try
	End Sub
		
	Private Sub ValidaDELETE(ByVal Codigo_RevGer As Integer) 
	End Sub
			
	''' <summary>
	''' Collects the name of each required column that is unset on the info and throws once with the
	''' whole list, so a caller sees every missing field from a single call.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objRevisaoGeralInfo As RevisaoGeralInfo)

		Dim strNotNull As String = ""	
		
		Try
								
			' A Descricao_RevGer of Nothing counts as missing, but an empty string passes this
			' check.
			If objRevisaoGeralInfo.Descricao_RevGer Is Nothing Then
			
				strNotNull += "Descricao_RevGer,"
		
			End If
					
			' A DataAlt_RevGer equal to the date that CDate produces from this time-only literal
			' is treated as not filled in.
			If (objRevisaoGeralInfo.DataAlt_RevGer = CDate("#12:00:00 AM#")) Then
			
				strNotNull += "DataAlt_RevGer,"
		
			End If
					
			If objRevisaoGeralInfo.UsrAlt_RevGer Is Nothing Then
			
				strNotNull += "UsrAlt_RevGer,"
		
			End If
					
		
			' strNotNull is empty only when all three checks passed. Otherwise it keeps its
			' trailing comma, so with Descricao_RevGer and UsrAlt_RevGer both Nothing it reads
			' "Descricao_RevGer,UsrAlt_RevGer,".
			If Not (strNotNull = "") Then
				
				' The list of missing columns goes in the second argument, and the first argument
				' is passed as "".
				Throw New ExceptionValoresInvalidos("", strNotNull)
				
			End If

		Catch myEx As Exception
			Throw
		End Try
	End Sub		                
	 
	''' <summary>
	''' Writes an info into the in-memory recordset. If a row with the same key is already loaded,
	''' that row is overwritten; otherwise a new row is added. Validation runs first, so an invalid
	''' info changes no row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objRevisaoGeralInfo As RevisaoGeralInfo) 
		
		Try
			
			ValidaDados(objRevisaoGeralInfo)

		' With no rows loaded, there is nothing to search, so a new row is added directly.
		If Not (Me.RowCount = 0) Then
			Me.FindByPrimaryKey(objRevisaoGeralInfo)

			' FindByPrimaryKey leaves the view at EOF when no row has this key, and only then is a
			' new row added. When the key is found, the cursor stays on the matching row and the
			' assignments below overwrite it.
			If Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If
		Else
			MyBase.AddNew()
		End If	
						
		' The assignments run against whichever row is current, either the one just added or the
		' one found by key, which is why positioning must be finished before this line.
		Me.Codigo_RevGer = objRevisaoGeralInfo.Codigo_RevGer
			
		Me.Descricao_RevGer = objRevisaoGeralInfo.Descricao_RevGer
			
		Me.FreqUtilizacao_RevGer = objRevisaoGeralInfo.FreqUtilizacao_RevGer
			
		Me.AntUtilizacao_RevGer = objRevisaoGeralInfo.AntUtilizacao_RevGer
			
		' FreqDia_RevGer, AntDia_RevGer, Instrucao_RevGer and Anexos_RevGer keep the info's null
		' state. A null in the info becomes a null column here rather than a default number or
		' string.
		If objRevisaoGeralInfo.IsColumnNull(objRevisaoGeralInfo.ColumnNames.FreqDia_RevGer) Then
			Me.SetColumnNull(objRevisaoGeralInfo.ColumnNames.FreqDia_RevGer)
		Else			
			Me.FreqDia_RevGer = objRevisaoGeralInfo.FreqDia_RevGer
		End If
			
		If objRevisaoGeralInfo.IsColumnNull(objRevisaoGeralInfo.ColumnNames.AntDia_RevGer) Then
			Me.SetColumnNull(objRevisaoGeralInfo.ColumnNames.AntDia_RevGer)
		Else			
			Me.AntDia_RevGer = objRevisaoGeralInfo.AntDia_RevGer
		End If
			
		If objRevisaoGeralInfo.IsColumnNull(objRevisaoGeralInfo.ColumnNames.Instrucao_RevGer) Then
			Me.SetColumnNull(objRevisaoGeralInfo.ColumnNames.Instrucao_RevGer)
		Else			
			Me.Instrucao_RevGer = objRevisaoGeralInfo.Instrucao_RevGer
		End If
			
		If objRevisaoGeralInfo.IsColumnNull(objRevisaoGeralInfo.ColumnNames.Anexos_RevGer) Then
			Me.SetColumnNull(objRevisaoGeralInfo.ColumnNames.Anexos_RevGer)
		Else			
			Me.Anexos_RevGer = objRevisaoGeralInfo.Anexos_RevGer
		End If
			
		' DataAlt_RevGer and UsrAlt_RevGer are copied without a null test, because ValidaDados has
		' already rejected infos where they are unset.
		Me.DataAlt_RevGer = objRevisaoGeralInfo.DataAlt_RevGer
			
		Me.UsrAlt_RevGer = objRevisaoGeralInfo.UsrAlt_RevGer
			
		
		Catch myEx As Exception
			Throw

		End Try
		
	End Sub
				
	''' <summary>
	''' Validates the info and then passes it to the base Insert as an Info, so the required-column
	''' check always runs before the base class writes anything.
	''' </summary>
	Public Sub Insert(ByVal objRevisaoGeralInfo As RevisaoGeralInfo)
		
		Try

			ValidaDados(objRevisaoGeralInfo)
				
			' The CType to Info tells the call apart from any other base overload and depends on
			' RevisaoGeralInfo being convertible to Info.
			MyBase.Insert(CType(objRevisaoGeralInfo, Info))

			
		Catch myEx As Exception
			Throw
			
		End Try
	End Sub
       
	''' <summary>
	''' Same flow as Insert: validate first, then hand the info to the base Alter, so an info with
	''' missing required columns never reaches it.
	''' </summary>
	Public Sub Alter(ByVal objRevisaoGeralInfo As RevisaoGeralInfo)
		Try
			
			ValidaDados(objRevisaoGeralInfo)
			
			MyBase.Alter(CType(objRevisaoGeralInfo, Info))	

			
		Catch myEx As Exception
			Throw
			
		End Try
		
	End Sub

	''' <summary>
	''' Deletes by key alone. It builds an info that holds only Codigo_RevGer and delegates to the
	''' info overload, so the remaining columns keep their default values.
	''' </summary>
	Public Shadows Sub Delete(ByVal Codigo_RevGer As Integer)
		Try
			
			ValidaDELETE(Codigo_RevGer)
			
			' Only the key is set on this info, and the info overload reads nothing else from it,
			' so the other fields do not affect which row is deleted.
			Dim objRevisaoGeralInfo As New RevisaoGeralInfo()
			
			objRevisaoGeralInfo.Codigo_RevGer = Codigo_RevGer
				
			Me.Delete(objRevisaoGeralInfo)
	
			
		Catch myEx As Exception
			Throw 
			
		End Try
	End Sub
	
	''' <summary>
	''' Shadows hides the base Delete overloads of the same name. The base Delete runs first, and
	''' then the matching row, if loaded, is removed from the local recordset so the in-memory view
	''' agrees with the table.
	''' </summary>
	Public Shadows Sub Delete(ByVal objRevisaoGeralInfo As RevisaoGeralInfo)
		Dim objRevisaoGeral As New RevisaoGeral()
		
		Try

			ValidaDELETE(objRevisaoGeralInfo.Codigo_RevGer)

			' The base class performs the actual delete, given the info as an Info. If it throws,
			' the local recordset below is left untouched.
			MyBase.Delete(CType(objRevisaoGeralInfo , Info))
               
			' When nothing is loaded, there is no local row to remove, so the cleanup is skipped.
			If Not (Me.RowCount = 0) Then
               
				' The current position and filter are saved because FindByPrimaryKey moves the
				' cursor. RestaurarPosicaoFiltro below puts the caller's position and filter back
				' afterwards.
				ArmazenarPosicaoEFiltro()
               
				Dim aInfo As New RevisaoGeralInfo()	
                           
				aInfo.Codigo_RevGer = objRevisaoGeralInfo.Codigo_RevGer
                                   
				' A fresh info carrying only the key is used for the search, so the lookup depends
				' on Codigo_RevGer alone.
				Me.FindByPrimaryKey(aInfo)
               
				' EOF after the search means the row was not loaded locally, and in that case the
				' view is left as it is.
				If Not (Me.DefaultView.EOF) Then
					' The current row is deleted from the view and then accepted right away. This
					' makes the removal local bookkeeping only, since the table row was already
					' deleted by the base call.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Restores the saved position and filter whether or not a row was removed. If an
				' exception is thrown before this line, the restore does not happen.
				RestaurarPosicaoFiltro()

			End If
			
		Catch myEx As Exception
			Throw
			
		End Try
	End Sub
		
	''' <summary>
	''' Copies the current row into a new RevisaoGeralInfo. Nullable columns are copied only when
	''' they hold a value, so the info keeps its own defaults for null columns.
	''' </summary>
	Public Function GetInfoData() As RevisaoGeralInfo		
		Dim objRevisaoGeralInfo As New RevisaoGeralInfo()
		
		' A recordset with no current row has BOF or EOF set. In that case nothing is copied
		' and the info comes back with its default values.
		If Not (DefaultView.EOF OrElse DefaultView.BOF) Then			
																
			With objRevisaoGeralInfo
							
				.Codigo_RevGer = Me.Codigo_RevGer
							
				.Descricao_RevGer = Me.Descricao_RevGer
							
				.FreqUtilizacao_RevGer = Me.FreqUtilizacao_RevGer
							
				.AntUtilizacao_RevGer = Me.AntUtilizacao_RevGer
							
				' The same four nullable columns that AddNew treats specially are guarded here, so
				' a round trip through GetInfoData and AddNew keeps nulls as nulls.
				If Not Me.IsColumnNull("FreqDia_RevGer") Then
					.FreqDia_RevGer = Me.FreqDia_RevGer

				End If
					
					
				If Not Me.IsColumnNull("AntDia_RevGer") Then
					.AntDia_RevGer = Me.AntDia_RevGer

				End If
					
					
				If Not Me.IsColumnNull("Instrucao_RevGer") Then
					.Instrucao_RevGer = Me.Instrucao_RevGer

				End If
					
					
				If Not Me.IsColumnNull("Anexos_RevGer") Then
					.Anexos_RevGer = Me.Anexos_RevGer

				End If
					
							
				' DataAlt_RevGer and UsrAlt_RevGer are read without a null test, so a null in
				' either column reaches the base GetDateTime or GetString getter directly.
				.DataAlt_RevGer = Me.DataAlt_RevGer
							
				.UsrAlt_RevGer = Me.UsrAlt_RevGer
							
			End With		
		End If
		
		Return 	objRevisaoGeralInfo	
		
	End Function
       
	''' <summary>
	''' Factories for ADODB parameters, one per column, each named "@" plus the column name.
	''' GetInsertCommand relies on this naming, since it strips the "@" to get the column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		''' <summary>
		''' Each Get calls the factory again, so the parameter is built fresh on every access rather
		''' than shared between commands.
		''' </summary>
		Public Shared ReadOnly Property Codigo_RevGer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_RevGer", System.Data.SqlDbType.Int, 0)
			End Get
		End Property			
			
		Public Shared ReadOnly Property Descricao_RevGer() As Parameter
			Get
				' Descricao_RevGer is a VarChar with size 140. Instrucao_RevGer below uses 500 and
				' UsrAlt_RevGer uses 8.
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_RevGer", System.Data.SqlDbType.VarChar, 140)
			End Get
		End Property			
			
		Public Shared ReadOnly Property FreqUtilizacao_RevGer() As Parameter
			Get
				' The double columns are built with DataTypeEnum.adDouble and the extra arguments
				' 18 and 6, while the other columns pass a SqlDbType and a size.
				Return UAUADODBUtil.CriaADODBAParameter("@FreqUtilizacao_RevGer", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property			
			
		Public Shared ReadOnly Property AntUtilizacao_RevGer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AntUtilizacao_RevGer", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property			
			
		Public Shared ReadOnly Property FreqDia_RevGer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@FreqDia_RevGer", System.Data.SqlDbType.Int, 0)
			End Get
		End Property			
			
		Public Shared ReadOnly Property AntDia_RevGer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AntDia_RevGer", System.Data.SqlDbType.Int, 0)
			End Get
		End Property			
			
		Public Shared ReadOnly Property Instrucao_RevGer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Instrucao_RevGer", System.Data.SqlDbType.VarChar, 500)
			End Get
		End Property			
			
		Public Shared ReadOnly Property Anexos_RevGer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_RevGer", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property			
			
		Public Shared ReadOnly Property DataAlt_RevGer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_RevGer", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property			
			
		Public Shared ReadOnly Property UsrAlt_RevGer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_RevGer", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property			
			
	End class		
           
	''' <summary>
	''' COM-visible twin of ColumnNames. Each property returns the matching constant, so both
	''' classes always give the same strings.
	''' </summary>
	<ComClass()>
	Public Class RevisaoGeralColumnNames

		Public ReadOnly Property Codigo_RevGer() As String 
			Get
				Return (ColumnNames.Codigo_RevGer)
			End Get
		End Property
			
		Public ReadOnly Property Descricao_RevGer() As String 
			Get
				Return (ColumnNames.Descricao_RevGer)
			End Get
		End Property
			
		Public ReadOnly Property FreqUtilizacao_RevGer() As String 
			Get
				Return (ColumnNames.FreqUtilizacao_RevGer)
			End Get
		End Property
			
		Public ReadOnly Property AntUtilizacao_RevGer() As String 
			Get
				Return (ColumnNames.AntUtilizacao_RevGer)
			End Get
		End Property
			
		Public ReadOnly Property FreqDia_RevGer() As String 
			Get
				Return (ColumnNames.FreqDia_RevGer)
			End Get
		End Property
			
		Public ReadOnly Property AntDia_RevGer() As String 
			Get
				Return (ColumnNames.AntDia_RevGer)
			End Get
		End Property
			
		Public ReadOnly Property Instrucao_RevGer() As String 
			Get
				Return (ColumnNames.Instrucao_RevGer)
			End Get
		End Property
			
		Public ReadOnly Property Anexos_RevGer() As String 
			Get
				Return (ColumnNames.Anexos_RevGer)
			End Get
		End Property
			
		Public ReadOnly Property DataAlt_RevGer() As String 
			Get
				Return (ColumnNames.DataAlt_RevGer)
			End Get
		End Property
			
		Public ReadOnly Property UsrAlt_RevGer() As String 
			Get
				Return (ColumnNames.UsrAlt_RevGer)
			End Get
		End Property
				
	End Class

	''' <summary>
	''' Column-name constants used as keys by the where, aggregate and join builders, and by the
	''' null checks in AddNew.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames

		Public Const Codigo_RevGer As String = "Codigo_RevGer"
		Public Const Descricao_RevGer As String = "Descricao_RevGer"
		Public Const FreqUtilizacao_RevGer As String = "FreqUtilizacao_RevGer"
		Public Const AntUtilizacao_RevGer As String = "AntUtilizacao_RevGer"
		Public Const FreqDia_RevGer As String = "FreqDia_RevGer"
		Public Const AntDia_RevGer As String = "AntDia_RevGer"
		Public Const Instrucao_RevGer As String = "Instrucao_RevGer"
		Public Const Anexos_RevGer As String = "Anexos_RevGer"
		Public Const DataAlt_RevGer As String = "DataAlt_RevGer"
		Public Const UsrAlt_RevGer As String = "UsrAlt_RevGer"
	
	End Class	    
	#End Region
   
	''' <summary>
	''' One Field slot per column. The typed properties pass these slots to GetField together with
	''' the column name.
	''' </summary>
	Private Class MyFields
		Public Property Codigo_RevGer As Field
		Public Property Descricao_RevGer As Field
		Public Property FreqUtilizacao_RevGer As Field
		Public Property AntUtilizacao_RevGer As Field
		Public Property FreqDia_RevGer As Field
		Public Property AntDia_RevGer As Field
		Public Property Instrucao_RevGer As Field
		Public Property Anexos_RevGer As Field
		Public Property DataAlt_RevGer As Field
		Public Property UsrAlt_RevGer As Field
	End Class

	''' <summary>
	''' Each entity instance has its own fields, so slots are never shared between entities.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' Per-column access to where conditions. Each named property creates its WhereParameter once
	''' and caches it, so repeated use of the same property edits a single condition instead of
	''' adding another.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity

		''' <summary>
		''' Caches filled by the named properties below. A Nothing slot means no condition has yet
		''' been registered for that column through this clause.
		''' </summary>
		Private _Codigo_RevGer_W As WhereParameter = Nothing
		Private _Descricao_RevGer_W As WhereParameter = Nothing
		Private _FreqUtilizacao_RevGer_W As WhereParameter = Nothing
		Private _AntUtilizacao_RevGer_W As WhereParameter = Nothing
		Private _FreqDia_RevGer_W As WhereParameter = Nothing
		Private _AntDia_RevGer_W As WhereParameter = Nothing
		Private _Instrucao_RevGer_W As WhereParameter = Nothing
		Private _Anexos_RevGer_W As WhereParameter = Nothing
		Private _DataAlt_RevGer_W As WhereParameter = Nothing
		Private _UsrAlt_RevGer_W As WhereParameter = Nothing
   
		''' <summary>
		''' The tear-off object skips the cache. Every access through it creates and registers a new
		''' condition, which lets one column be tested more than once.
		''' </summary>
		Private _tearOff As TearOffWhereParameter = Nothing
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
		
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each property builds an equality WhereParameter for its column and adds it to the
		''' entity's Query under QuerySource. The caller then sets the parameter's value or changes
		''' its operand.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Codigo_RevGer() As WhereParameter
				Get
					' Equal is only the starting operand. Because the object is returned, the
					' caller can change it after the parameter has already been added to the
					' query.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Codigo_RevGer, Parameters.Codigo_RevGer, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so simply reading the property adds
					' a condition to the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
	
			Public ReadOnly Property Descricao_RevGer() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Descricao_RevGer, Parameters.Descricao_RevGer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
	
			Public ReadOnly Property FreqUtilizacao_RevGer() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.FreqUtilizacao_RevGer, Parameters.FreqUtilizacao_RevGer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
	
			Public ReadOnly Property AntUtilizacao_RevGer() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.AntUtilizacao_RevGer, Parameters.AntUtilizacao_RevGer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
	
			Public ReadOnly Property FreqDia_RevGer() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.FreqDia_RevGer, Parameters.FreqDia_RevGer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
	
			Public ReadOnly Property AntDia_RevGer() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.AntDia_RevGer, Parameters.AntDia_RevGer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
	
			Public ReadOnly Property Instrucao_RevGer() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Instrucao_RevGer, Parameters.Instrucao_RevGer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
	
			Public ReadOnly Property Anexos_RevGer() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Anexos_RevGer, Parameters.Anexos_RevGer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
	
			Public ReadOnly Property DataAlt_RevGer() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAlt_RevGer, Parameters.DataAlt_RevGer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
	
			Public ReadOnly Property UsrAlt_RevGer() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_RevGer, Parameters.UsrAlt_RevGer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property
	

			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' The first read creates and registers the condition through TearOff. Later reads return
		''' the cached object without registering it again.
		''' </summary>
		Public ReadOnly Property Codigo_RevGer() As WhereParameter 
			Get
				If _Codigo_RevGer_W Is Nothing Then
					_Codigo_RevGer_W = TearOff.Codigo_RevGer
				End If
				Return _Codigo_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property Descricao_RevGer() As WhereParameter 
			Get
				If _Descricao_RevGer_W Is Nothing Then
					_Descricao_RevGer_W = TearOff.Descricao_RevGer
				End If
				Return _Descricao_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property FreqUtilizacao_RevGer() As WhereParameter 
			Get
				If _FreqUtilizacao_RevGer_W Is Nothing Then
					_FreqUtilizacao_RevGer_W = TearOff.FreqUtilizacao_RevGer
				End If
				Return _FreqUtilizacao_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property AntUtilizacao_RevGer() As WhereParameter 
			Get
				If _AntUtilizacao_RevGer_W Is Nothing Then
					_AntUtilizacao_RevGer_W = TearOff.AntUtilizacao_RevGer
				End If
				Return _AntUtilizacao_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property FreqDia_RevGer() As WhereParameter 
			Get
				If _FreqDia_RevGer_W Is Nothing Then
					_FreqDia_RevGer_W = TearOff.FreqDia_RevGer
				End If
				Return _FreqDia_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property AntDia_RevGer() As WhereParameter 
			Get
				If _AntDia_RevGer_W Is Nothing Then
					_AntDia_RevGer_W = TearOff.AntDia_RevGer
				End If
				Return _AntDia_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property Instrucao_RevGer() As WhereParameter 
			Get
				If _Instrucao_RevGer_W Is Nothing Then
					_Instrucao_RevGer_W = TearOff.Instrucao_RevGer
				End If
				Return _Instrucao_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property Anexos_RevGer() As WhereParameter 
			Get
				If _Anexos_RevGer_W Is Nothing Then
					_Anexos_RevGer_W = TearOff.Anexos_RevGer
				End If
				Return _Anexos_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property DataAlt_RevGer() As WhereParameter 
			Get
				If _DataAlt_RevGer_W Is Nothing Then
					_DataAlt_RevGer_W = TearOff.DataAlt_RevGer
				End If
				Return _DataAlt_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property UsrAlt_RevGer() As WhereParameter 
			Get
				If _UsrAlt_RevGer_W Is Nothing Then
					_UsrAlt_RevGer_W = TearOff.UsrAlt_RevGer
				End If
				Return _UsrAlt_RevGer_W
			End Get
		End Property
	
		''' <summary>
		''' Clears both the cached parameters and the conditions held by Query. Doing only one would
		''' leave either old conditions in the query or cached objects that are no longer registered
		''' and would not be re-added.
		''' </summary>
		Public Sub WhereClauseReset()

			_Codigo_RevGer_W = Nothing
			_Descricao_RevGer_W = Nothing
			_FreqUtilizacao_RevGer_W = Nothing
			_AntUtilizacao_RevGer_W = Nothing
			_FreqDia_RevGer_W = Nothing
			_AntDia_RevGer_W = Nothing
			_Instrucao_RevGer_W = Nothing
			_Anexos_RevGer_W = Nothing
			_DataAlt_RevGer_W = Nothing
			_UsrAlt_RevGer_W = Nothing
			' Flushing the query's where parameters also drops any conditions created through
			' TearOff, which this clause does not cache.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
	End Class
	

	''' <summary>
	''' Same design as WhereClause, for aggregate parameters. Named properties cache one parameter
	''' per column, while TearOff adds a new one on each read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		Private _entity As BusinessEntity
	
		Private _Codigo_RevGer_W As AggregateParameter = Nothing
		Private _Descricao_RevGer_W As AggregateParameter = Nothing
		Private _FreqUtilizacao_RevGer_W As AggregateParameter = Nothing
		Private _AntUtilizacao_RevGer_W As AggregateParameter = Nothing
		Private _FreqDia_RevGer_W As AggregateParameter = Nothing
		Private _AntDia_RevGer_W As AggregateParameter = Nothing
		Private _Instrucao_RevGer_W As AggregateParameter = Nothing
		Private _Anexos_RevGer_W As AggregateParameter = Nothing
		Private _DataAlt_RevGer_W As AggregateParameter = Nothing
		Private _UsrAlt_RevGer_W As AggregateParameter = Nothing
   
		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If
		
				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Codigo_RevGer() As AggregateParameter
				Get
					' Aggregate parameters are added to Query without a table name, unlike where
					' parameters, which are registered under QuerySource.
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_RevGer, Parameters.Codigo_RevGer)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
	
			Public ReadOnly Property Descricao_RevGer() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_RevGer, Parameters.Descricao_RevGer)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
	
			Public ReadOnly Property FreqUtilizacao_RevGer() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.FreqUtilizacao_RevGer, Parameters.FreqUtilizacao_RevGer)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
	
			Public ReadOnly Property AntUtilizacao_RevGer() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.AntUtilizacao_RevGer, Parameters.AntUtilizacao_RevGer)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
	
			Public ReadOnly Property FreqDia_RevGer() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.FreqDia_RevGer, Parameters.FreqDia_RevGer)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
	
			Public ReadOnly Property AntDia_RevGer() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.AntDia_RevGer, Parameters.AntDia_RevGer)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
	
			Public ReadOnly Property Instrucao_RevGer() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Instrucao_RevGer, Parameters.Instrucao_RevGer)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
	
			Public ReadOnly Property Anexos_RevGer() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_RevGer, Parameters.Anexos_RevGer)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
	
			Public ReadOnly Property DataAlt_RevGer() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_RevGer, Parameters.DataAlt_RevGer)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
	
			Public ReadOnly Property UsrAlt_RevGer() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_RevGer, Parameters.UsrAlt_RevGer)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property
	

			Private _clause as AggregateClause
		End Class
	
	
		''' <summary>
		''' The first read registers the aggregate on Query. Later reads return the same object, so
		''' calling it twice does not add the column twice.
		''' </summary>
		Public ReadOnly Property Codigo_RevGer() As AggregateParameter 
			Get
				If _Codigo_RevGer_W Is Nothing Then
					_Codigo_RevGer_W = TearOff.Codigo_RevGer
				End If
				Return _Codigo_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property Descricao_RevGer() As AggregateParameter 
			Get
				If _Descricao_RevGer_W Is Nothing Then
					_Descricao_RevGer_W = TearOff.Descricao_RevGer
				End If
				Return _Descricao_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property FreqUtilizacao_RevGer() As AggregateParameter 
			Get
				If _FreqUtilizacao_RevGer_W Is Nothing Then
					_FreqUtilizacao_RevGer_W = TearOff.FreqUtilizacao_RevGer
				End If
				Return _FreqUtilizacao_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property AntUtilizacao_RevGer() As AggregateParameter 
			Get
				If _AntUtilizacao_RevGer_W Is Nothing Then
					_AntUtilizacao_RevGer_W = TearOff.AntUtilizacao_RevGer
				End If
				Return _AntUtilizacao_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property FreqDia_RevGer() As AggregateParameter 
			Get
				If _FreqDia_RevGer_W Is Nothing Then
					_FreqDia_RevGer_W = TearOff.FreqDia_RevGer
				End If
				Return _FreqDia_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property AntDia_RevGer() As AggregateParameter 
			Get
				If _AntDia_RevGer_W Is Nothing Then
					_AntDia_RevGer_W = TearOff.AntDia_RevGer
				End If
				Return _AntDia_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property Instrucao_RevGer() As AggregateParameter 
			Get
				If _Instrucao_RevGer_W Is Nothing Then
					_Instrucao_RevGer_W = TearOff.Instrucao_RevGer
				End If
				Return _Instrucao_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property Anexos_RevGer() As AggregateParameter 
			Get
				If _Anexos_RevGer_W Is Nothing Then
					_Anexos_RevGer_W = TearOff.Anexos_RevGer
				End If
				Return _Anexos_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property DataAlt_RevGer() As AggregateParameter 
			Get
				If _DataAlt_RevGer_W Is Nothing Then
					_DataAlt_RevGer_W = TearOff.DataAlt_RevGer
				End If
				Return _DataAlt_RevGer_W
			End Get
		End Property
	
		Public ReadOnly Property UsrAlt_RevGer() As AggregateParameter 
			Get
				If _UsrAlt_RevGer_W Is Nothing Then
					_UsrAlt_RevGer_W = TearOff.UsrAlt_RevGer
				End If
				Return _UsrAlt_RevGer_W
			End Get
		End Property
	
		''' <summary>
		''' Clears the cached aggregate parameters and flushes the query's list, so the next read of
		''' a property registers a fresh aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()	
			
			_Codigo_RevGer_W = Nothing
			_Descricao_RevGer_W = Nothing
			_FreqUtilizacao_RevGer_W = Nothing
			_AntUtilizacao_RevGer_W = Nothing
			_FreqDia_RevGer_W = Nothing
			_AntDia_RevGer_W = Nothing
			_Instrucao_RevGer_W = Nothing
			_Anexos_RevGer_W = Nothing
			_DataAlt_RevGer_W = Nothing
			_UsrAlt_RevGer_W = Nothing
				
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class

	
	''' <summary>
	''' Builds join conditions for this table as the joined side of a join, wrapping one
	''' JoinParameter. Conditions are kept in that parameter's JoinConditions dictionary, keyed by
	''' the text of the source column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause
	
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
			
		Private _joinparameter As JoinParameter
	
		Private _Codigo_RevGer_J As JoinCondition = Nothing
		Private _Descricao_RevGer_J As JoinCondition = Nothing
		Private _FreqUtilizacao_RevGer_J As JoinCondition = Nothing
		Private _AntUtilizacao_RevGer_J As JoinCondition = Nothing
		Private _FreqDia_RevGer_J As JoinCondition = Nothing
		Private _AntDia_RevGer_J As JoinCondition = Nothing
		Private _Instrucao_RevGer_J As JoinCondition = Nothing
		Private _Anexos_RevGer_J As JoinCondition = Nothing
		Private _DataAlt_RevGer_J As JoinCondition = Nothing
		Private _UsrAlt_RevGer_J As JoinCondition = Nothing
   
		''' <summary>
		''' The tear-off holds the JoinParameter itself, not this clause, so conditions made through
		''' it land in the same dictionary that AddJoinCondition uses.
		''' </summary>
		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
		
				Return _tearOff
			End Get
		End Property
           
		''' <summary>
		''' Adds a column of the joined table to the result set through the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub 
	
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and the cached conditions together, so no cached condition points
		''' at an entry that is no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Codigo_RevGer_J = Nothing
			Me._Descricao_RevGer_J = Nothing
			Me._FreqUtilizacao_RevGer_J = Nothing
			Me._AntUtilizacao_RevGer_J = Nothing
			Me._FreqDia_RevGer_J = Nothing
			Me._AntDia_RevGer_J = Nothing
			Me._Instrucao_RevGer_J = Nothing
			Me._Anexos_RevGer_J = Nothing
			Me._DataAlt_RevGer_J = Nothing
			Me._UsrAlt_RevGer_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition keyed by the source column and creates it only if that key is
		''' absent. For a key that already exists, the Operand given in a later call is ignored and
		''' the first condition is returned.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ret As  JoinCondition
			Dim fromTableColumn As String 
			
			' With no source clause, the key is the bare column name, for example "Codigo_RevGer".
			' That matches the key the TearOff properties use, so both paths share one condition.
			If FromJoinClause Is Nothing Then
				fromTableColumn = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause, the key is qualified by that clause's alias. For example,
				' alias RG2 and parameter "@Codigo_RevGer" give "[RG2].[Codigo_RevGer]".
				fromTableColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' The lookup on an existing key keeps the dictionary to at most one condition per
			' source-column text.
			If Me._joinparameter.JoinConditions.ContainsKey(fromTableColumn) Then
				ret = Me._joinparameter.JoinConditions(fromTableColumn)
			Else
				ret = New JoinCondition(fromTableColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(ret)
			End If

			Return ret
		End Function
	
		''' <summary>
		''' The condition is cached per JoinClause instance. JoinsProxy builds a new JoinClause on
		''' each lookup, but the JoinParameter dictionary still returns the same stored condition.
		''' </summary>
		Public ReadOnly Property Codigo_RevGer() As JoinCondition 
			Get
				If _Codigo_RevGer_J Is Nothing Then
					_Codigo_RevGer_J = TearOff.Codigo_RevGer
				End If
				Return _Codigo_RevGer_J
			End Get
		End Property
	
		Public ReadOnly Property Descricao_RevGer() As JoinCondition 
			Get
				If _Descricao_RevGer_J Is Nothing Then
					_Descricao_RevGer_J = TearOff.Descricao_RevGer
				End If
				Return _Descricao_RevGer_J
			End Get
		End Property
	
		Public ReadOnly Property FreqUtilizacao_RevGer() As JoinCondition 
			Get
				If _FreqUtilizacao_RevGer_J Is Nothing Then
					_FreqUtilizacao_RevGer_J = TearOff.FreqUtilizacao_RevGer
				End If
				Return _FreqUtilizacao_RevGer_J
			End Get
		End Property
	
		Public ReadOnly Property AntUtilizacao_RevGer() As JoinCondition 
			Get
				If _AntUtilizacao_RevGer_J Is Nothing Then
					_AntUtilizacao_RevGer_J = TearOff.AntUtilizacao_RevGer
				End If
				Return _AntUtilizacao_RevGer_J
			End Get
		End Property
	
		Public ReadOnly Property FreqDia_RevGer() As JoinCondition 
			Get
				If _FreqDia_RevGer_J Is Nothing Then
					_FreqDia_RevGer_J = TearOff.FreqDia_RevGer
				End If
				Return _FreqDia_RevGer_J
			End Get
		End Property
	
		Public ReadOnly Property AntDia_RevGer() As JoinCondition 
			Get
				If _AntDia_RevGer_J Is Nothing Then
					_AntDia_RevGer_J = TearOff.AntDia_RevGer
				End If
				Return _AntDia_RevGer_J
			End Get
		End Property
	
		Public ReadOnly Property Instrucao_RevGer() As JoinCondition 
			Get
				If _Instrucao_RevGer_J Is Nothing Then
					_Instrucao_RevGer_J = TearOff.Instrucao_RevGer
				End If
				Return _Instrucao_RevGer_J
			End Get
		End Property
	
		Public ReadOnly Property Anexos_RevGer() As JoinCondition 
			Get
				If _Anexos_RevGer_J Is Nothing Then
					_Anexos_RevGer_J = TearOff.Anexos_RevGer
				End If
				Return _Anexos_RevGer_J
			End Get
		End Property
	
		Public ReadOnly Property DataAlt_RevGer() As JoinCondition 
			Get
				If _DataAlt_RevGer_J Is Nothing Then
					_DataAlt_RevGer_J = TearOff.DataAlt_RevGer
				End If
				Return _DataAlt_RevGer_J
			End Get
		End Property
	
		Public ReadOnly Property UsrAlt_RevGer() As JoinCondition 
			Get
				If _UsrAlt_RevGer_J Is Nothing Then
					_UsrAlt_RevGer_J = TearOff.UsrAlt_RevGer
				End If
				Return _UsrAlt_RevGer_J
			End Get
		End Property
	
		''' <summary>
		''' Each property returns the condition stored under its column name, creating an equality
		''' condition on first use. The condition is tagged with the table name RevisaoGeral.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Codigo_RevGer() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					' The key here is the plain column constant, the same key AddJoinCondition
					' builds when FromJoinClause is Nothing.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_RevGer) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.Codigo_RevGer)
					Else
						' The last argument names the RevisaoGeral table for the condition, while
						' AddJoinCondition passes Nothing in that position.
						joinCond = New JoinCondition(ColumnNames.Codigo_RevGer, Parameters.Codigo_RevGer, "", WhereParameter.Operand.Equal, False, Nothing, "RevisaoGeral")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property
		
			Public ReadOnly Property Descricao_RevGer() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_RevGer) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.Descricao_RevGer)
					Else
						joinCond = New JoinCondition(ColumnNames.Descricao_RevGer, Parameters.Descricao_RevGer, "", WhereParameter.Operand.Equal, False, Nothing, "RevisaoGeral")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property
		
			Public ReadOnly Property FreqUtilizacao_RevGer() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.FreqUtilizacao_RevGer) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.FreqUtilizacao_RevGer)
					Else
						joinCond = New JoinCondition(ColumnNames.FreqUtilizacao_RevGer, Parameters.FreqUtilizacao_RevGer, "", WhereParameter.Operand.Equal, False, Nothing, "RevisaoGeral")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property
		
			Public ReadOnly Property AntUtilizacao_RevGer() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AntUtilizacao_RevGer) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.AntUtilizacao_RevGer)
					Else
						joinCond = New JoinCondition(ColumnNames.AntUtilizacao_RevGer, Parameters.AntUtilizacao_RevGer, "", WhereParameter.Operand.Equal, False, Nothing, "RevisaoGeral")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property
		
			Public ReadOnly Property FreqDia_RevGer() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.FreqDia_RevGer) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.FreqDia_RevGer)
					Else
						joinCond = New JoinCondition(ColumnNames.FreqDia_RevGer, Parameters.FreqDia_RevGer, "", WhereParameter.Operand.Equal, False, Nothing, "RevisaoGeral")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property
		
			Public ReadOnly Property AntDia_RevGer() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AntDia_RevGer) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.AntDia_RevGer)
					Else
						joinCond = New JoinCondition(ColumnNames.AntDia_RevGer, Parameters.AntDia_RevGer, "", WhereParameter.Operand.Equal, False, Nothing, "RevisaoGeral")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property
		
			Public ReadOnly Property Instrucao_RevGer() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Instrucao_RevGer) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.Instrucao_RevGer)
					Else
						joinCond = New JoinCondition(ColumnNames.Instrucao_RevGer, Parameters.Instrucao_RevGer, "", WhereParameter.Operand.Equal, False, Nothing, "RevisaoGeral")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property
		
			Public ReadOnly Property Anexos_RevGer() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_RevGer) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.Anexos_RevGer)
					Else
						joinCond = New JoinCondition(ColumnNames.Anexos_RevGer, Parameters.Anexos_RevGer, "", WhereParameter.Operand.Equal, False, Nothing, "RevisaoGeral")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property
		
			Public ReadOnly Property DataAlt_RevGer() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_RevGer) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.DataAlt_RevGer)
					Else
						joinCond = New JoinCondition(ColumnNames.DataAlt_RevGer, Parameters.DataAlt_RevGer, "", WhereParameter.Operand.Equal, False, Nothing, "RevisaoGeral")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property
		
			Public ReadOnly Property UsrAlt_RevGer() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_RevGer) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.UsrAlt_RevGer)
					Else
						joinCond = New JoinCondition(ColumnNames.UsrAlt_RevGer, Parameters.UsrAlt_RevGer, "", WhereParameter.Operand.Equal, False, Nothing, "RevisaoGeral")
						Me._clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property
		

			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class	

	End Class

	''' <summary>
	''' Alias-indexed access to the joins registered for this entity. Each lookup wraps the stored
	''' JoinParameter in a JoinClause so that the column properties can be used on it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' An unknown alias returns Nothing instead of throwing, so callers must check the result
		''' before using it.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Contains(JoinedAlias) Then
					' A new wrapper is made on every lookup. Its cached conditions are not shared,
					' but anything it adds goes into the same underlying JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class		

	#End Region

End Class
