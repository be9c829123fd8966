' Maps the ProvDescAdiantQuinz table onto a recordset-backed entity derived from SqlClientEntity,
' whose base class holds the loaded rows and a current-row cursor. LoadAll and LoadByPrimaryKey
' fill the recordset. After that, the typed properties and the s_ string properties read and write
' fields of whichever row the cursor is on. Insert, update and delete commands are built from one
' shared set of parameter factories, so the column list, the parameter names and the SQL text stay
' aligned. The nested WhereClause, AggregateClause and JoinClause types register conditions on the
' entity's Query object as their properties are read. The info-object methods validate a
' ProvDescAdiantQuinzInfo, then copy it into a row or send it to the base class for persistence.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' The primary key is made of three columns: CodProvDesc_PdAdQ, DataFolha_PdAdQ and NumCapRH_PdAdQ.
''' Every key-taking method here takes them as arguments in that order. Load, insert, update and
''' delete all target the table named by Me.QuerySource.
''' </summary>
Public MustInherit Class _ProvDescAdiantQuinz
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name placed in every SELECT, INSERT and DELETE text built here.
		' It is also the source name under which where parameters are registered, so changing it
		' retargets all of them together.
		Me.QuerySource = "ProvDescAdiantQuinz"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing
		
		' Passes no parameters and no WHERE clause, so every row of the table is loaded into the
		' recordset. The Boolean result is whatever LoadFromSql returns.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Loads the row or rows that match the composite key into the recordset. The parameters carry
	''' the key values, and GetWherePrimaryKey supplies the condition text that refers to them.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodProvDesc_PdAdQ As Int16, DataFolha_PdAdQ As DateTime, NumCapRH_PdAdQ As Int32) As Boolean

		Dim parameters As ListDictionary = new ListDictionary
		Dim strWhere As String = ""

		parameters.Add(_ProvDescAdiantQuinz.Parameters.NumCapRH_PdAdQ, NumCapRH_PdAdQ)
		parameters.Add(_ProvDescAdiantQuinz.Parameters.DataFolha_PdAdQ, DataFolha_PdAdQ)
		parameters.Add(_ProvDescAdiantQuinz.Parameters.CodProvDesc_PdAdQ, CodProvDesc_PdAdQ)

		' The text starts with the declaration block that CriaDeclaracaoParametros builds from the
		' three key parameters. The SELECT follows it, so the declared names are in scope when the
		' WHERE condition uses them.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = Me.GetWherePrimaryKey

		Return MyBase.LoadFromSql(strSQL & strWhere, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Caches the ColumnNamesCOM result, so repeated calls return one shared instance rather than a
	''' new object each time.
	''' </summary>
	Private m_ColumnNames As _ProvDescAdiantQuinz.ProvDescAdiantQuinzColumnNames = Nothing
	
	Public Function ColumnNamesCOM() As _ProvDescAdiantQuinz.ProvDescAdiantQuinzColumnNames
	
		If (m_ColumnNames Is Nothing) Then
			
			m_ColumnNames = new _ProvDescAdiantQuinz.ProvDescAdiantQuinzColumnNames
			
		End If

		Return m_ColumnNames

	End Function
	
	''' <summary>
	''' Each typed property reads or writes the current row. It passes the matching slot of the
	''' fields holder, together with the column name, to GetField, then converts through the base
	''' Get/Set method for the column's type. Reading with no current row depends on the base class.
	''' </summary>
	Public Overridable Property NumCapRH_PdAdQ As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_PdAdQ, "NumCapRH_PdAdQ")) 
		End Get
		Set
		    Call MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_PdAdQ, "NumCapRH_PdAdQ"), value) 
		End Set
	End Property

	Public Overridable Property DataFolha_PdAdQ As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha_PdAdQ, "DataFolha_PdAdQ")) 
		End Get
		Set
		    Call MyBase.SetDateTime(MyBase.GetField(fields.DataFolha_PdAdQ, "DataFolha_PdAdQ"), value) 
		End Set
	End Property

	Public Overridable Property CodProvDesc_PdAdQ As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_PdAdQ, "CodProvDesc_PdAdQ")) 
		End Get
		Set
		    Call MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_PdAdQ, "CodProvDesc_PdAdQ"), value) 
		End Set
	End Property

	Public Overridable Property CredDeb_PdAdQ As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CredDeb_PdAdQ, "CredDeb_PdAdQ")) 
		End Get
		Set
		    Call MyBase.SetString(MyBase.GetField(fields.CredDeb_PdAdQ, "CredDeb_PdAdQ"), value) 
		End Set
	End Property

	Public Overridable Property Valor_PdAdQ As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_PdAdQ, "Valor_PdAdQ")) 
		End Get
		Set
		    Call MyBase.SetDouble(MyBase.GetField(fields.Valor_PdAdQ, "Valor_PdAdQ"), value) 
		End Set
	End Property

	Public Overridable Property Qtde_PdAdQ As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_PdAdQ, "Qtde_PdAdQ")) 
		End Get
		Set
		    Call MyBase.SetDouble(MyBase.GetField(fields.Qtde_PdAdQ, "Qtde_PdAdQ"), value) 
		End Set
	End Property

	Public Overridable Property DataPagto_PdAdQ As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPagto_PdAdQ, "DataPagto_PdAdQ")) 
		End Get
		Set
		    Call MyBase.SetDateTime(MyBase.GetField(fields.DataPagto_PdAdQ, "DataPagto_PdAdQ"), value) 
		End Set
	End Property

	Public Overridable Property Retencao_PdAdQ As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Retencao_PdAdQ, "Retencao_PdAdQ")) 
		End Get
		Set
		    Call MyBase.SetBoolean(MyBase.GetField(fields.Retencao_PdAdQ, "Retencao_PdAdQ"), value) 
		End Set
	End Property

	Public Overridable Property Cap_PdAdQ As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cap_PdAdQ, "Cap_PdAdQ")) 
		End Get
		Set
		    Call MyBase.SetString(MyBase.GetField(fields.Cap_PdAdQ, "Cap_PdAdQ"), value) 
		End Set
	End Property

	Public Overridable Property NumProc_PdAdQ As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_PdAdQ, "NumProc_PdAdQ")) 
		End Get
		Set
		    Call MyBase.SetInteger(MyBase.GetField(fields.NumProc_PdAdQ, "NumProc_PdAdQ"), value) 
		End Set
	End Property

	Public Overridable Property CodESocial_PdAdQ As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodESocial_PdAdQ, "CodESocial_PdAdQ")) 
		End Get
		Set
		    Call MyBase.SetString(MyBase.GetField(fields.CodESocial_PdAdQ, "CodESocial_PdAdQ"), value) 
		End Set
	End Property


	''' <summary>
	''' The s_ properties give a string view of each column in which String.Empty stands for
	''' database NULL. A null column reads back as "", and assigning "" sets the column to null
	''' rather than to a zero or default value.
	''' </summary>
	Public Overridable Property s_NumCapRH_PdAdQ As String
		Get
			If Me.IsColumnNull("NumCapRH_PdAdQ") Then
				Return String.Empty 
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_PdAdQ, "NumCapRH_PdAdQ"))	
			End If
		End Get
		Set
			' A non-empty value is parsed by SetIntegerAsString and then goes through the typed
			' setter, so both properties write the field the same way. Text that cannot be parsed
			' fails inside that base conversion.
			If String.Empty = value Then
				Me.SetColumnNull("NumCapRH_PdAdQ")
			Else	
				Me.NumCapRH_PdAdQ = MyBase.SetIntegerAsString(value) 
			End If
		End Set
	End Property

	Public Overridable Property s_DataFolha_PdAdQ As String
		Get
			If Me.IsColumnNull("DataFolha_PdAdQ") Then
				Return String.Empty 
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha_PdAdQ, "DataFolha_PdAdQ"))	
			End If
		End Get
		Set
			' Assigning "" here nulls a key column of the current row, which leaves that row
			' without a complete key for later key-based lookups.
			If String.Empty = value Then
				Me.SetColumnNull("DataFolha_PdAdQ")
			Else	
				Me.DataFolha_PdAdQ = MyBase.SetDateTimeAsString(value) 
			End If
		End Set
	End Property

	Public Overridable Property s_CodProvDesc_PdAdQ As String
		Get
			If Me.IsColumnNull("CodProvDesc_PdAdQ") Then
				Return String.Empty 
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc_PdAdQ, "CodProvDesc_PdAdQ"))	
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CodProvDesc_PdAdQ")
			Else	
				Me.CodProvDesc_PdAdQ = MyBase.SetShortAsString(value) 
			End If
		End Set
	End Property

	Public Overridable Property s_CredDeb_PdAdQ As String
		Get
			If Me.IsColumnNull("CredDeb_PdAdQ") Then
				Return String.Empty 
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CredDeb_PdAdQ, "CredDeb_PdAdQ"))	
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CredDeb_PdAdQ")
			Else	
				Me.CredDeb_PdAdQ = MyBase.SetStringAsString(value) 
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_PdAdQ As String
		Get
			If Me.IsColumnNull("Valor_PdAdQ") Then
				Return String.Empty 
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_PdAdQ, "Valor_PdAdQ"))	
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Valor_PdAdQ")
			Else	
				Me.Valor_PdAdQ = MyBase.SetDoubleAsString(value) 
			End If
		End Set
	End Property

	Public Overridable Property s_Qtde_PdAdQ As String
		Get
			If Me.IsColumnNull("Qtde_PdAdQ") Then
				Return String.Empty 
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_PdAdQ, "Qtde_PdAdQ"))	
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Qtde_PdAdQ")
			Else	
				Me.Qtde_PdAdQ = MyBase.SetDoubleAsString(value) 
			End If
		End Set
	End Property

	''' <summary>
	''' This column is one of the three that AddNew(info) and GetInfoData treat as nullable; they
	''' copy a null across instead of a value.
	''' </summary>
	Public Overridable Property s_DataPagto_PdAdQ As String
		Get
			If Me.IsColumnNull("DataPagto_PdAdQ") Then
				Return String.Empty 
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPagto_PdAdQ, "DataPagto_PdAdQ"))	
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DataPagto_PdAdQ")
			Else	
				Me.DataPagto_PdAdQ = MyBase.SetDateTimeAsString(value) 
			End If
		End Set
	End Property

	''' <summary>
	''' The text form comes from GetBooleanAsString, and any non-empty assignment is parsed by
	''' SetBooleanAsString, so the accepted spellings are decided by those base methods.
	''' </summary>
	Public Overridable Property s_Retencao_PdAdQ As String
		Get
			If Me.IsColumnNull("Retencao_PdAdQ") Then
				Return String.Empty 
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Retencao_PdAdQ, "Retencao_PdAdQ"))	
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Retencao_PdAdQ")
			Else	
				Me.Retencao_PdAdQ = MyBase.SetBooleanAsString(value) 
			End If
		End Set
	End Property

	Public Overridable Property s_Cap_PdAdQ As String
		Get
			If Me.IsColumnNull("Cap_PdAdQ") Then
				Return String.Empty 
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_PdAdQ, "Cap_PdAdQ"))	
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Cap_PdAdQ")
			Else	
				Me.Cap_PdAdQ = MyBase.SetStringAsString(value) 
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc_PdAdQ As String
		Get
			If Me.IsColumnNull("NumProc_PdAdQ") Then
				Return String.Empty 
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_PdAdQ, "NumProc_PdAdQ"))	
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumProc_PdAdQ")
			Else	
				Me.NumProc_PdAdQ = MyBase.SetIntegerAsString(value) 
			End If
		End Set
	End Property

	Public Overridable Property s_CodESocial_PdAdQ As String
		Get
			If Me.IsColumnNull("CodESocial_PdAdQ") Then
				Return String.Empty 
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodESocial_PdAdQ, "CodESocial_PdAdQ"))	
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CodESocial_PdAdQ")
			Else	
				Me.CodESocial_PdAdQ = MyBase.SetStringAsString(value) 
			End If
		End Set
	End Property


	''' <summary>
	''' Backing field for Where. It is created on first use and then kept, so conditions added
	''' through it accumulate on this entity's Query.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	Public ReadOnly Property Where As WhereClause
		Get
			' Lazily creates the clause bound to Me. Every later read returns the same instance,
			' together with its cached per-column parameters.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Backing field for Aggregate. It follows the same create-once pattern as _whereClause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			' Created on first read and reused afterwards, so the AggregateParameter objects
			' cached inside the clause persist until AggregateClauseReset.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a positional INSERT whose column list is derived from the parameter names themselves.
	''' Adding a column therefore only needs a new entry in CreateParameters and in the Parameters
	''' class.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = new CommandClass()
        Dim strColunas As new StringBuilder
        Dim strParams As new StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

        ' The parameters must be appended before the loop below, because the column list and the
        ' placeholders are generated from cmd.Parameters.
        CreateParameters(cmd)

		' For each parameter, the leading "@" is stripped to get the column name, and one "?"
		' placeholder is added. Columns and placeholders therefore match one to one and in the
		' same order.
		for each param As Parameter in cmd.Parameters
            strColunas.Append("[")
            strColunas.Append(param.Name.Replace("@",""))
            strColunas.Append("],")
            strParams.Append("?,")				
		next	

		' The ToString(0, Length - 1) calls drop the trailing comma. With the 11 parameters from
		' CreateParameters, the result is "INSERT INTO [ProvDescAdiantQuinz]
		' ([NumCapRH_PdAdQ],...,[CodESocial_PdAdQ]) VALUES (?,?,?,?,?,?,?,?,?,?,?)".
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", me.QuerySource, strColunas.ToString(0, strColunas.Length - 1),strParams.ToString(0, strParams.Length - 1))

		Return cmd

	End Function
	
	''' <summary>
	''' Uses the same 11 parameters as the insert. The base GetSQLUpdate turns that collection into
	''' the UPDATE text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = new CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		' The parameters are already on the command when GetSQLUpdate reads them, which is why
		' CreateParameters runs first.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function
	
	''' <summary>
	''' Builds a DELETE that needs only the three key parameters, so the non-key columns play no
	''' part in locating the row to remove.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim strSQL As StringBuilder = New StringBuilder
		
		Dim cmd As Command = new CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' The key parameters are appended before CriaDeclaracaoParametros reads cmd.Parameters.
		' Appending them afterwards would leave the declaration block without them.
		cmd.Parameters.Append(_ProvDescAdiantQuinz.Parameters.NumCapRH_PdAdQ)
		cmd.Parameters.Append(_ProvDescAdiantQuinz.Parameters.DataFolha_PdAdQ)
		cmd.Parameters.Append(_ProvDescAdiantQuinz.Parameters.CodProvDesc_PdAdQ)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The DELETE is appended after the declaration block, and its WHERE text comes from
		' GetWherePrimaryKey, which refers to the declared key parameters.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

		Return cmd

	End Function
	
	''' <summary>
	''' Appends all 11 column parameters in a fixed order, key columns first. This order sets the
	''' column order of the generated INSERT and of the collection handed to GetSQLUpdate.
	''' </summary>
	Private Sub CreateParameters(cmd As Command) 

		cmd.Parameters.Append(_ProvDescAdiantQuinz.Parameters.NumCapRH_PdAdQ)
		cmd.Parameters.Append(_ProvDescAdiantQuinz.Parameters.DataFolha_PdAdQ)
		cmd.Parameters.Append(_ProvDescAdiantQuinz.Parameters.CodProvDesc_PdAdQ)
		cmd.Parameters.Append(_ProvDescAdiantQuinz.Parameters.CredDeb_PdAdQ)
		cmd.Parameters.Append(_ProvDescAdiantQuinz.Parameters.Valor_PdAdQ)
		cmd.Parameters.Append(_ProvDescAdiantQuinz.Parameters.Qtde_PdAdQ)
		cmd.Parameters.Append(_ProvDescAdiantQuinz.Parameters.DataPagto_PdAdQ)
		cmd.Parameters.Append(_ProvDescAdiantQuinz.Parameters.Retencao_PdAdQ)
		cmd.Parameters.Append(_ProvDescAdiantQuinz.Parameters.Cap_PdAdQ)
		cmd.Parameters.Append(_ProvDescAdiantQuinz.Parameters.NumProc_PdAdQ)
		cmd.Parameters.Append(_ProvDescAdiantQuinz.Parameters.CodESocial_PdAdQ)

	End Sub

	''' <summary>
	''' Names the three columns that make up the composite key. The base class uses them for key
	''' lookups such as FindByPrimaryKey and GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {"CodProvDesc_PdAdQ" , "DataFolha_PdAdQ" , "NumCapRH_PdAdQ" }
		
	End Function

	''' <summary>
	''' Positions the cursor on the zero-based row Index by rewinding and then stepping forward, so
	''' the cost grows with Index. For example, Index 2 rewinds and calls MoveNext twice, landing on
	''' the third row.
	''' </summary>
	Public Sub Item(Index As Integer)
		' An Index at or beyond RowCount makes RowCount - 1 moves from the first row, which leaves
		' the cursor on the last row.
		If (Index >= RowCount) Then
			Rewind
			For i As Integer = 0 To RowCount - 2
				MoveNext
			Next
			Exit Sub
		End If
		' Zero or a negative Index leaves the cursor on the first row after the rewind, without
		' any MoveNext calls.
		If ( Index <= 0 ) Then
			Rewind
			Exit Sub
		End If
		Rewind
		For i As Integer = 0 To Index - 1
			MoveNext
		Next
	End Sub

	''' <summary>
	''' Backing field for Joins. It stays Nothing until a join is first requested.
	''' </summary>
	Private _joins As JoinsProxy = Nothing	
	
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			if (_joins is Nothing) Then
				
				_joins = new JoinsProxy()
				' The proxy is registered with Query only when it is first created. Replacing
				' _joins elsewhere would leave Query holding the old list.
				Query.SetJoins(_joins)

			End if

			Return _joins

		End Get
	End Property

	''' <summary>
	''' Single entry point for validation, used by AddNew(info), Insert and Alter. It currently
	''' checks only the required-field rule.
	''' </summary>
	Private Sub ValidaDados(ByVal objProvDescAdiantQuinzInfo as ProvDescAdiantQuinzInfo)
        Try        
			
			ValidaDadosNotNull(objProvDescAdiantQuinzInfo)
			
        Catch ex As Exception
			
            ' A bare Throw rethrows the caught exception with its original stack trace, so callers
            ' see the exception raised in ValidaDadosNotNull unchanged.
            Throw
			
        End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodProvDesc_PdAdQ As Int16, ByVal DataFolha_PdAdQ As DateTime, ByVal NumCapRH_PdAdQ As Int32)

	End Sub

	''' <summary>
	''' Collects every missing required field before throwing, so a single exception names all of
	''' them rather than only the first one found.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objProvDescAdiantQuinzInfo as ProvDescAdiantQuinzInfo )
		Dim camposobrigatorios As String = ""
		try
			' DataFolha_PdAdQ is compared with a fixed literal, and a match marks it as missing.
			' CredDeb_PdAdQ and Cap_PdAdQ count as missing only when they are Nothing.
			If (objProvDescAdiantQuinzInfo.DataFolha_PdAdQ = "#12:00:00 AM#") Then
				camposobrigatorios = camposobrigatorios + "DataFolha_PdAdQ,"
			End If
			If (objProvDescAdiantQuinzInfo.CredDeb_PdAdQ Is nothing) Then
				camposobrigatorios = camposobrigatorios + "CredDeb_PdAdQ,"
			End If
			If (objProvDescAdiantQuinzInfo.Cap_PdAdQ Is nothing) Then
				camposobrigatorios = camposobrigatorios + "Cap_PdAdQ,"
			End If
			' The list keeps its trailing comma. For example, if both strings are Nothing, the
			' message argument is "CredDeb_PdAdQ,Cap_PdAdQ,".
			If (camposobrigatorios <> "") Then
				throw new ExceptionValoresInvalidos("", camposobrigatorios)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Adds a row from an info object, or overwrites the loaded row that already has the same key.
	''' The copy happens only in the recordset; nothing here writes to the database.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objProvDescAdiantQuinzInfo as ProvDescAdiantQuinzInfo )
		try
			ValidaDados(objProvDescAdiantQuinzInfo)	
			
			' With rows loaded, the key is searched first so that an existing match is updated in
			' place instead of duplicated. An empty recordset always gets a new row.
			If (Me.RowCount() <> 0) Then
				Me.FindByPrimaryKey(objProvDescAdiantQuinzInfo)
				' EOF after FindByPrimaryKey means no row matched, so a row is added. Otherwise
				' the cursor stays on the match, and the assignments below overwrite it.
				If ( Me.DefaultView.EOF ) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
	
			' All columns are assigned even when an existing row matched, so the info object fully
			' replaces that row's values, including its key.
			Me.NumCapRH_PdAdQ = objProvDescAdiantQuinzInfo.NumCapRH_PdAdQ
			Me.DataFolha_PdAdQ = objProvDescAdiantQuinzInfo.DataFolha_PdAdQ
			Me.CodProvDesc_PdAdQ = objProvDescAdiantQuinzInfo.CodProvDesc_PdAdQ
			Me.CredDeb_PdAdQ = objProvDescAdiantQuinzInfo.CredDeb_PdAdQ
			Me.Valor_PdAdQ = objProvDescAdiantQuinzInfo.Valor_PdAdQ
			Me.Qtde_PdAdQ = objProvDescAdiantQuinzInfo.Qtde_PdAdQ
			' DataPagto_PdAdQ, NumProc_PdAdQ and CodESocial_PdAdQ are the nullable columns. A null
			' in the source becomes a null in the row instead of the info object's default value.
			If objProvDescAdiantQuinzInfo.IsColumnNull(objProvDescAdiantQuinzInfo.ColumnNames().DataPagto_PdAdQ) Then
				Me.SetColumnNull(objProvDescAdiantQuinzInfo.ColumnNames().DataPagto_PdAdQ)
			Else
				Me.DataPagto_PdAdQ = objProvDescAdiantQuinzInfo.DataPagto_PdAdQ
			End If
			Me.Retencao_PdAdQ = objProvDescAdiantQuinzInfo.Retencao_PdAdQ
			Me.Cap_PdAdQ = objProvDescAdiantQuinzInfo.Cap_PdAdQ
			If objProvDescAdiantQuinzInfo.IsColumnNull(objProvDescAdiantQuinzInfo.ColumnNames().NumProc_PdAdQ) Then
				Me.SetColumnNull(objProvDescAdiantQuinzInfo.ColumnNames().NumProc_PdAdQ)
			Else
				Me.NumProc_PdAdQ = objProvDescAdiantQuinzInfo.NumProc_PdAdQ
			End If
			If objProvDescAdiantQuinzInfo.IsColumnNull(objProvDescAdiantQuinzInfo.ColumnNames().CodESocial_PdAdQ) Then
				Me.SetColumnNull(objProvDescAdiantQuinzInfo.ColumnNames().CodESocial_PdAdQ)
			Else
				Me.CodESocial_PdAdQ = objProvDescAdiantQuinzInfo.CodESocial_PdAdQ
			End If

		Catch ex As Exception
		
			Throw
		
		End Try
	End Sub
			
	''' <summary>
	''' Validates, then hands the info object to the base Insert. Rows already loaded in this
	''' entity's recordset are not updated here.
	''' </summary>
	Public Sub Insert(ByVal objProvDescAdiantQuinzInfo as ProvDescAdiantQuinzInfo )
		Try
			
			ValidaDados(objProvDescAdiantQuinzInfo)	

			MyBase.Insert(objProvDescAdiantQuinzInfo)
			
		Catch ex As Exception
		
			Throw
		
		End Try
	End Sub

	''' <summary>
	''' Validates with the same required-field rule as Insert before the base Alter runs.
	''' </summary>
	Public Sub Alter(ByVal objProvDescAdiantQuinzInfo as ProvDescAdiantQuinzInfo )
		Try
			
			ValidaDados(objProvDescAdiantQuinzInfo)	

			MyBase.Alter(objProvDescAdiantQuinzInfo)
			
		Catch ex As Exception
		
			Throw
		
		End Try
	End Sub

	''' <summary>
	''' Convenience overload that builds a key-only info object and delegates to Delete(info), so
	''' both overloads share the same recordset clean-up.
	''' </summary>
	Public Sub Delete( ByVal CodProvDesc_PdAdQ As Int16,  ByVal DataFolha_PdAdQ As DateTime,  ByVal NumCapRH_PdAdQ As Int32) 
		Try
			ValidaDELETE(CodProvDesc_PdAdQ, DataFolha_PdAdQ, NumCapRH_PdAdQ)

			' Only the three key fields are set. The other fields keep their defaults, which
			' Delete(info) does not depend on.
			Dim objProvDescAdiantQuinzInfo as new ProvDescAdiantQuinzInfo		
			objProvDescAdiantQuinzInfo.NumCapRH_PdAdQ  = NumCapRH_PdAdQ
			objProvDescAdiantQuinzInfo.DataFolha_PdAdQ  = DataFolha_PdAdQ
			objProvDescAdiantQuinzInfo.CodProvDesc_PdAdQ  = CodProvDesc_PdAdQ

			Delete(objProvDescAdiantQuinzInfo)
			
		Catch ex As Exception
			
			Throw
			
		End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base class, then removes the same row from the loaded recordset, so a
	''' later read does not see a row that no longer exists.
	''' </summary>
	Public Sub Delete(ByVal objProvDescAdiantQuinzInfo as ProvDescAdiantQuinzInfo)		
        Dim objTemp As new ProvDescAdiantQuinz()

		Try

			ValidaDELETE(objProvDescAdiantQuinzInfo.CodProvDesc_PdAdQ,objProvDescAdiantQuinzInfo.DataFolha_PdAdQ,objProvDescAdiantQuinzInfo.NumCapRH_PdAdQ)

			MyBase.Delete(objProvDescAdiantQuinzInfo)

			' An empty recordset has nothing to clean up, so the search and the position save are
			' skipped.
			If (Me.RowCount() <> 0) Then
				Me.ArmazenarPosicaoEFiltro()
				Dim objCriterio as new ProvDescAdiantQuinzInfo
				objCriterio.NumCapRH_PdAdQ = objProvDescAdiantQuinzInfo.NumCapRH_PdAdQ 
				objCriterio.DataFolha_PdAdQ = objProvDescAdiantQuinzInfo.DataFolha_PdAdQ 
				objCriterio.CodProvDesc_PdAdQ = objProvDescAdiantQuinzInfo.CodProvDesc_PdAdQ 
				' A fresh key-only criterion is used, so only the key values drive the search.
				Me.FindByPrimaryKey(objCriterio)
				If Not (Me.DefaultView.EOF) Then			
					' The matching row is deleted from the view, and AcceptChanges commits only
					' that removal. Otherwise the recordset would keep a pending delete for a row
					' the database has already lost.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If


		Catch ex As Exception
			
			Throw
			
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. With no current row it returns an object
	''' with every field at its default.
	''' </summary>
	Public Function GetInfoData() As ProvDescAdiantQuinzInfo
		
        Dim objProvDescAdiantQuinzInfo As New ProvDescAdiantQuinzInfo
		
		' This condition is false when EOF or BOF is true, which means the recordset has no
		' current row.
		if (Not Me.DefaultView.EOF() AndAlso Not Me.DefaultView.BOF()) Then
		
			objProvDescAdiantQuinzInfo.NumCapRH_PdAdQ   = Me.NumCapRH_PdAdQ
			objProvDescAdiantQuinzInfo.DataFolha_PdAdQ   = Me.DataFolha_PdAdQ
			objProvDescAdiantQuinzInfo.CodProvDesc_PdAdQ   = Me.CodProvDesc_PdAdQ
			objProvDescAdiantQuinzInfo.CredDeb_PdAdQ   = Me.CredDeb_PdAdQ
			objProvDescAdiantQuinzInfo.Valor_PdAdQ   = Me.Valor_PdAdQ
			objProvDescAdiantQuinzInfo.Qtde_PdAdQ   = Me.Qtde_PdAdQ
			' When a nullable column is null, its assignment is skipped, so the info object keeps
			' that field at its own default rather than a converted null.
			If Not Me.IsColumnNull("DataPagto_PdAdQ") Then
				objProvDescAdiantQuinzInfo.DataPagto_PdAdQ = Me.DataPagto_PdAdQ
			End If
			objProvDescAdiantQuinzInfo.Retencao_PdAdQ   = Me.Retencao_PdAdQ
			objProvDescAdiantQuinzInfo.Cap_PdAdQ   = Me.Cap_PdAdQ
			If Not Me.IsColumnNull("NumProc_PdAdQ") Then
				objProvDescAdiantQuinzInfo.NumProc_PdAdQ = Me.NumProc_PdAdQ
			End If
			If Not Me.IsColumnNull("CodESocial_PdAdQ") Then
				objProvDescAdiantQuinzInfo.CodESocial_PdAdQ = Me.CodESocial_PdAdQ
			End If

		End if
		
		Return objProvDescAdiantQuinzInfo
		
	End Function

	''' <summary>
	''' Joins indexed by alias. The indexer wraps the stored JoinParameter in a new JoinClause on
	''' every lookup.
	''' </summary>
	<ComVisible(False)> _
	Public class JoinsProxy 
		Inherits ListJoinsParameter

		Default Public Shadows Readonly Property Item(JoinedAlias As String) As JoinClause
			Get
				' An unknown alias returns Nothing instead of throwing. Because a new wrapper is
				' built each time, the per-column caches in JoinClause are not shared between
				' separate lookups.
				If MyBase.Contains(JoinedAlias) then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property

	End Class
	
	''' <summary>
	''' Each property calls the factory on every read rather than caching a Parameter. The name is
	''' "@" plus the column name, which GetInsertCommand and AddJoinCondition rely on when they
	''' strip the "@".
	''' </summary>
	<ComVisible(False)> _
	Public class Parameters 

		Public Shared ReadOnly Property NumCapRH_PdAdQ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_PdAdQ", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataFolha_PdAdQ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_PdAdQ", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodProvDesc_PdAdQ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_PdAdQ", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CredDeb_PdAdQ As Parameter
			Get
				' Declared as VarChar with size 1, which matches the single-character column.
				Return UAUADODBUtil.CriaADODBAParameter("@CredDeb_PdAdQ", SqlDbType.VarChar, 1)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_PdAdQ As Parameter
			Get
				' The double columns use DataTypeEnum.adDouble with two extra arguments, 18 and 6,
				' instead of a SqlDbType value like the other columns.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_PdAdQ", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_PdAdQ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_PdAdQ", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property DataPagto_PdAdQ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPagto_PdAdQ", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Retencao_PdAdQ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Retencao_PdAdQ", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cap_PdAdQ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cap_PdAdQ", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_PdAdQ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_PdAdQ", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodESocial_PdAdQ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodESocial_PdAdQ", SqlDbType.VarChar, 30)
			End Get
		End Property

	End Class
	
	''' <summary>
	''' Marked ComClass, so the column names are exposed as instance properties that forward to the
	''' ColumnNames constants below. ColumnNamesCOM hands out one instance of this class.
	''' </summary>
	<ComClass()> _
	Public class ProvDescAdiantQuinzColumnNames
		
		Public ReadOnly Property NumCapRH_PdAdQ As String
			Get
				Return ColumnNames.NumCapRH_PdAdQ
			End Get
		End Property

		Public ReadOnly Property DataFolha_PdAdQ As String
			Get
				Return ColumnNames.DataFolha_PdAdQ
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PdAdQ As String
			Get
				Return ColumnNames.CodProvDesc_PdAdQ
			End Get
		End Property

		Public ReadOnly Property CredDeb_PdAdQ As String
			Get
				Return ColumnNames.CredDeb_PdAdQ
			End Get
		End Property

		Public ReadOnly Property Valor_PdAdQ As String
			Get
				Return ColumnNames.Valor_PdAdQ
			End Get
		End Property

		Public ReadOnly Property Qtde_PdAdQ As String
			Get
				Return ColumnNames.Qtde_PdAdQ
			End Get
		End Property

		Public ReadOnly Property DataPagto_PdAdQ As String
			Get
				Return ColumnNames.DataPagto_PdAdQ
			End Get
		End Property

		Public ReadOnly Property Retencao_PdAdQ As String
			Get
				Return ColumnNames.Retencao_PdAdQ
			End Get
		End Property

		Public ReadOnly Property Cap_PdAdQ As String
			Get
				Return ColumnNames.Cap_PdAdQ
			End Get
		End Property

		Public ReadOnly Property NumProc_PdAdQ As String
			Get
				Return ColumnNames.NumProc_PdAdQ
			End Get
		End Property

		Public ReadOnly Property CodESocial_PdAdQ As String
			Get
				Return ColumnNames.CodESocial_PdAdQ
			End Get
		End Property

	End Class	
	
	''' <summary>
	''' The string constants used as column names in IsColumnNull and SetColumnNull calls, in where,
	''' aggregate and join parameters, and as join-condition keys.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames	
	
		Public Const NumCapRH_PdAdQ As String = "NumCapRH_PdAdQ"
		Public Const DataFolha_PdAdQ As String = "DataFolha_PdAdQ"
		Public Const CodProvDesc_PdAdQ As String = "CodProvDesc_PdAdQ"
		Public Const CredDeb_PdAdQ As String = "CredDeb_PdAdQ"
		Public Const Valor_PdAdQ As String = "Valor_PdAdQ"
		Public Const Qtde_PdAdQ As String = "Qtde_PdAdQ"
		Public Const DataPagto_PdAdQ As String = "DataPagto_PdAdQ"
		Public Const Retencao_PdAdQ As String = "Retencao_PdAdQ"
		Public Const Cap_PdAdQ As String = "Cap_PdAdQ"
		Public Const NumProc_PdAdQ As String = "NumProc_PdAdQ"
		Public Const CodESocial_PdAdQ As String = "CodESocial_PdAdQ"
    End Class
   
	''' <summary>
	''' Holds one Field slot per column. The slot is passed, together with the column name, to
	''' GetField on every typed property read and write.
	''' </summary>
	Private Class MyFields
		Public Property NumCapRH_PdAdQ As Field
		Public Property DataFolha_PdAdQ As Field
		Public Property CodProvDesc_PdAdQ As Field
		Public Property CredDeb_PdAdQ As Field
		Public Property Valor_PdAdQ As Field
		Public Property Qtde_PdAdQ As Field
		Public Property DataPagto_PdAdQ As Field
		Public Property Retencao_PdAdQ As Field
		Public Property Cap_PdAdQ As Field
		Public Property NumProc_PdAdQ As Field
		Public Property CodESocial_PdAdQ As Field
	End Class

    ''' <summary>
    ''' A per-entity instance, so each entity passes its own Field slots to GetField.
    ''' </summary>
    Private fields As New MyFields
    
    ''' <summary>
    ''' Builds WHERE conditions for the entity it wraps. The plain properties cache one
    ''' WhereParameter per column, while TearOff adds a fresh condition on every read.
    ''' </summary>
    <ComVisible(False)> _
	Public class WhereClause
	
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		
		''' <summary>
		''' Created once per clause and reused. It holds no per-column state of its own.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each property read creates a WhereParameter with the Equal operand, registers it on the
		''' entity's Query under QuerySource, and returns it. Reading the same property twice adds
		''' two conditions for that column.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumCapRH_PdAdQ() As WhereParameter
				Get
					' The parameter definition comes from the Parameters factory, so the condition
					' carries the same name and SQL type as the insert and delete commands.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_PdAdQ, Parameters.NumCapRH_PdAdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFolha_PdAdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_PdAdQ, Parameters.DataFolha_PdAdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDesc_PdAdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc_PdAdQ, Parameters.CodProvDesc_PdAdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CredDeb_PdAdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CredDeb_PdAdQ, Parameters.CredDeb_PdAdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_PdAdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_PdAdQ, Parameters.Valor_PdAdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_PdAdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_PdAdQ, Parameters.Qtde_PdAdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPagto_PdAdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPagto_PdAdQ, Parameters.DataPagto_PdAdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retencao_PdAdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Retencao_PdAdQ, Parameters.Retencao_PdAdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_PdAdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_PdAdQ, Parameters.Cap_PdAdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_PdAdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_PdAdQ, Parameters.NumProc_PdAdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodESocial_PdAdQ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodESocial_PdAdQ, Parameters.CodESocial_PdAdQ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The first read registers the condition through TearOff; later reads return the cached
		''' object, so the column gets one condition until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property NumCapRH_PdAdQ() As WhereParameter 
			Get
				If _NumCapRH_PdAdQ_W Is Nothing Then
					_NumCapRH_PdAdQ_W = TearOff.NumCapRH_PdAdQ
				End If
				Return _NumCapRH_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_PdAdQ() As WhereParameter 
			Get
				If _DataFolha_PdAdQ_W Is Nothing Then
					_DataFolha_PdAdQ_W = TearOff.DataFolha_PdAdQ
				End If
				Return _DataFolha_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PdAdQ() As WhereParameter 
			Get
				If _CodProvDesc_PdAdQ_W Is Nothing Then
					_CodProvDesc_PdAdQ_W = TearOff.CodProvDesc_PdAdQ
				End If
				Return _CodProvDesc_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property CredDeb_PdAdQ() As WhereParameter 
			Get
				If _CredDeb_PdAdQ_W Is Nothing Then
					_CredDeb_PdAdQ_W = TearOff.CredDeb_PdAdQ
				End If
				Return _CredDeb_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property Valor_PdAdQ() As WhereParameter 
			Get
				If _Valor_PdAdQ_W Is Nothing Then
					_Valor_PdAdQ_W = TearOff.Valor_PdAdQ
				End If
				Return _Valor_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property Qtde_PdAdQ() As WhereParameter 
			Get
				If _Qtde_PdAdQ_W Is Nothing Then
					_Qtde_PdAdQ_W = TearOff.Qtde_PdAdQ
				End If
				Return _Qtde_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property DataPagto_PdAdQ() As WhereParameter 
			Get
				If _DataPagto_PdAdQ_W Is Nothing Then
					_DataPagto_PdAdQ_W = TearOff.DataPagto_PdAdQ
				End If
				Return _DataPagto_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PdAdQ() As WhereParameter 
			Get
				If _Retencao_PdAdQ_W Is Nothing Then
					_Retencao_PdAdQ_W = TearOff.Retencao_PdAdQ
				End If
				Return _Retencao_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property Cap_PdAdQ() As WhereParameter 
			Get
				If _Cap_PdAdQ_W Is Nothing Then
					_Cap_PdAdQ_W = TearOff.Cap_PdAdQ
				End If
				Return _Cap_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property NumProc_PdAdQ() As WhereParameter 
			Get
				If _NumProc_PdAdQ_W Is Nothing Then
					_NumProc_PdAdQ_W = TearOff.NumProc_PdAdQ
				End If
				Return _NumProc_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property CodESocial_PdAdQ() As WhereParameter 
			Get
				If _CodESocial_PdAdQ_W Is Nothing Then
					_CodESocial_PdAdQ_W = TearOff.CodESocial_PdAdQ
				End If
				Return _CodESocial_PdAdQ_W
			End Get
		End Property

		Private _NumCapRH_PdAdQ_W As WhereParameter = Nothing
		Private _DataFolha_PdAdQ_W As WhereParameter = Nothing
		Private _CodProvDesc_PdAdQ_W As WhereParameter = Nothing
		Private _CredDeb_PdAdQ_W As WhereParameter = Nothing
		Private _Valor_PdAdQ_W As WhereParameter = Nothing
		Private _Qtde_PdAdQ_W As WhereParameter = Nothing
		Private _DataPagto_PdAdQ_W As WhereParameter = Nothing
		Private _Retencao_PdAdQ_W As WhereParameter = Nothing
		Private _Cap_PdAdQ_W As WhereParameter = Nothing
		Private _NumProc_PdAdQ_W As WhereParameter = Nothing
		Private _CodESocial_PdAdQ_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached WhereParameter and flushes the Query's where list. Both are needed,
		''' because flushing alone would leave cached objects that are no longer registered, and
		''' later reads would return them without adding them back.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumCapRH_PdAdQ_W = Nothing
		_DataFolha_PdAdQ_W = Nothing
		_CodProvDesc_PdAdQ_W = Nothing
		_CredDeb_PdAdQ_W = Nothing
		_Valor_PdAdQ_W = Nothing
		_Qtde_PdAdQ_W = Nothing
		_DataPagto_PdAdQ_W = Nothing
		_Retencao_PdAdQ_W = Nothing
		_Cap_PdAdQ_W = Nothing
		_NumProc_PdAdQ_W = Nothing
		_CodESocial_PdAdQ_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' Mirrors WhereClause for aggregates: the plain properties cache one AggregateParameter per
	''' column, and TearOff adds a new one on every read.
	''' </summary>
	<ComVisible(False)> _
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

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Creates an aggregate parameter for the column and adds it to Query on each read. The
		''' local is named where, but it is an AggregateParameter.
		''' </summary>
		Public ReadOnly Property NumCapRH_PdAdQ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_PdAdQ, Parameters.NumCapRH_PdAdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFolha_PdAdQ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_PdAdQ, Parameters.DataFolha_PdAdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PdAdQ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc_PdAdQ, Parameters.CodProvDesc_PdAdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CredDeb_PdAdQ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CredDeb_PdAdQ, Parameters.CredDeb_PdAdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_PdAdQ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_PdAdQ, Parameters.Valor_PdAdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_PdAdQ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_PdAdQ, Parameters.Qtde_PdAdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataPagto_PdAdQ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPagto_PdAdQ, Parameters.DataPagto_PdAdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Retencao_PdAdQ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Retencao_PdAdQ, Parameters.Retencao_PdAdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cap_PdAdQ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_PdAdQ, Parameters.Cap_PdAdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_PdAdQ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_PdAdQ, Parameters.NumProc_PdAdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodESocial_PdAdQ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodESocial_PdAdQ, Parameters.CodESocial_PdAdQ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' The first read registers the aggregate through TearOff. Later reads reuse the cached
		''' object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property NumCapRH_PdAdQ() As AggregateParameter 
			Get
				If _NumCapRH_PdAdQ_W Is Nothing Then
					_NumCapRH_PdAdQ_W = TearOff.NumCapRH_PdAdQ
				End If
				Return _NumCapRH_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_PdAdQ() As AggregateParameter 
			Get
				If _DataFolha_PdAdQ_W Is Nothing Then
					_DataFolha_PdAdQ_W = TearOff.DataFolha_PdAdQ
				End If
				Return _DataFolha_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PdAdQ() As AggregateParameter 
			Get
				If _CodProvDesc_PdAdQ_W Is Nothing Then
					_CodProvDesc_PdAdQ_W = TearOff.CodProvDesc_PdAdQ
				End If
				Return _CodProvDesc_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property CredDeb_PdAdQ() As AggregateParameter 
			Get
				If _CredDeb_PdAdQ_W Is Nothing Then
					_CredDeb_PdAdQ_W = TearOff.CredDeb_PdAdQ
				End If
				Return _CredDeb_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property Valor_PdAdQ() As AggregateParameter 
			Get
				If _Valor_PdAdQ_W Is Nothing Then
					_Valor_PdAdQ_W = TearOff.Valor_PdAdQ
				End If
				Return _Valor_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property Qtde_PdAdQ() As AggregateParameter 
			Get
				If _Qtde_PdAdQ_W Is Nothing Then
					_Qtde_PdAdQ_W = TearOff.Qtde_PdAdQ
				End If
				Return _Qtde_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property DataPagto_PdAdQ() As AggregateParameter 
			Get
				If _DataPagto_PdAdQ_W Is Nothing Then
					_DataPagto_PdAdQ_W = TearOff.DataPagto_PdAdQ
				End If
				Return _DataPagto_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PdAdQ() As AggregateParameter 
			Get
				If _Retencao_PdAdQ_W Is Nothing Then
					_Retencao_PdAdQ_W = TearOff.Retencao_PdAdQ
				End If
				Return _Retencao_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property Cap_PdAdQ() As AggregateParameter 
			Get
				If _Cap_PdAdQ_W Is Nothing Then
					_Cap_PdAdQ_W = TearOff.Cap_PdAdQ
				End If
				Return _Cap_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property NumProc_PdAdQ() As AggregateParameter 
			Get
				If _NumProc_PdAdQ_W Is Nothing Then
					_NumProc_PdAdQ_W = TearOff.NumProc_PdAdQ
				End If
				Return _NumProc_PdAdQ_W
			End Get
		End Property

		Public ReadOnly Property CodESocial_PdAdQ() As AggregateParameter 
			Get
				If _CodESocial_PdAdQ_W Is Nothing Then
					_CodESocial_PdAdQ_W = TearOff.CodESocial_PdAdQ
				End If
				Return _CodESocial_PdAdQ_W
			End Get
		End Property

		Private _NumCapRH_PdAdQ_W As AggregateParameter = Nothing
		Private _DataFolha_PdAdQ_W As AggregateParameter = Nothing
		Private _CodProvDesc_PdAdQ_W As AggregateParameter = Nothing
		Private _CredDeb_PdAdQ_W As AggregateParameter = Nothing
		Private _Valor_PdAdQ_W As AggregateParameter = Nothing
		Private _Qtde_PdAdQ_W As AggregateParameter = Nothing
		Private _DataPagto_PdAdQ_W As AggregateParameter = Nothing
		Private _Retencao_PdAdQ_W As AggregateParameter = Nothing
		Private _Cap_PdAdQ_W As AggregateParameter = Nothing
		Private _NumProc_PdAdQ_W As AggregateParameter = Nothing
		Private _CodESocial_PdAdQ_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes the Query's aggregate list together,
		''' for the same reason WhereClauseReset does both.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCapRH_PdAdQ_W = Nothing
		_DataFolha_PdAdQ_W = Nothing
		_CodProvDesc_PdAdQ_W = Nothing
		_CredDeb_PdAdQ_W = Nothing
		_Valor_PdAdQ_W = Nothing
		_Qtde_PdAdQ_W = Nothing
		_DataPagto_PdAdQ_W = Nothing
		_Retencao_PdAdQ_W = Nothing
		_Cap_PdAdQ_W = Nothing
		_NumProc_PdAdQ_W = Nothing
		_CodESocial_PdAdQ_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class
	
	''' <summary>
	''' Wraps one JoinParameter and builds its join conditions. The per-column properties cache the
	''' condition, and TearOffJoinParameter reuses any condition already stored under the same key.
	''' </summary>
	<ComVisible(False)> _
	Public class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		
		''' <summary>
		''' Result columns are kept on the shared JoinParameter, not on this wrapper, so they
		''' survive when JoinsProxy hands out a new wrapper.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the stored conditions and the cached ones together. A cached condition left
		''' behind would no longer belong to the JoinParameter.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumCapRH_PdAdQ_J = Nothing
			_DataFolha_PdAdQ_J = Nothing
			_CodProvDesc_PdAdQ_J = Nothing
			_CredDeb_PdAdQ_J = Nothing
			_Valor_PdAdQ_J = Nothing
			_Qtde_PdAdQ_J = Nothing
			_DataPagto_PdAdQ_J = Nothing
			_Retencao_PdAdQ_J = Nothing
			_Cap_PdAdQ_J = Nothing
			_NumProc_PdAdQ_J = Nothing
			_CodESocial_PdAdQ_J = Nothing
		End Sub
		
		''' <summary>
		''' Adds, or reuses, a condition keyed by column name, optionally qualified by another
		''' join's alias. If the key already exists, the stored condition is returned unchanged, and
		''' the Operand argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim key As String
			' Without a source clause, the key is the bare column name. For example,
			' Parameters.Cap_PdAdQ gives "Cap_PdAdQ", the same key that the Cap_PdAdQ property
			' uses, so both share one condition.
			If FromJoinClause Is Nothing Then
				key = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause, the key is qualified by its alias. A joined alias "A" with
				' "@Cap_PdAdQ" gives "[A].[Cap_PdAdQ]".
				key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(key) Then
				Return _joinparameter.JoinConditions(key)
			End If

			' A new condition is created with an empty third argument and Nothing for the last two
			' arguments, unlike the tear-off properties, which pass "ProvDescAdiantQuinz" as their
			' last argument.
			Dim result As JoinCondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(result)

		    Return result

		End Function

		''' <summary>
		''' Cached per wrapper. Because TearOff also looks the key up in JoinConditions, a new
		''' wrapper still gets the stored condition instead of a duplicate.
		''' </summary>
		Public ReadOnly Property NumCapRH_PdAdQ() As JoinCondition 
			Get
				If _NumCapRH_PdAdQ_J Is Nothing Then
					_NumCapRH_PdAdQ_J = TearOff.NumCapRH_PdAdQ
				End If
				Return _NumCapRH_PdAdQ_J
			End Get
		End Property

		Public ReadOnly Property DataFolha_PdAdQ() As JoinCondition 
			Get
				If _DataFolha_PdAdQ_J Is Nothing Then
					_DataFolha_PdAdQ_J = TearOff.DataFolha_PdAdQ
				End If
				Return _DataFolha_PdAdQ_J
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PdAdQ() As JoinCondition 
			Get
				If _CodProvDesc_PdAdQ_J Is Nothing Then
					_CodProvDesc_PdAdQ_J = TearOff.CodProvDesc_PdAdQ
				End If
				Return _CodProvDesc_PdAdQ_J
			End Get
		End Property

		Public ReadOnly Property CredDeb_PdAdQ() As JoinCondition 
			Get
				If _CredDeb_PdAdQ_J Is Nothing Then
					_CredDeb_PdAdQ_J = TearOff.CredDeb_PdAdQ
				End If
				Return _CredDeb_PdAdQ_J
			End Get
		End Property

		Public ReadOnly Property Valor_PdAdQ() As JoinCondition 
			Get
				If _Valor_PdAdQ_J Is Nothing Then
					_Valor_PdAdQ_J = TearOff.Valor_PdAdQ
				End If
				Return _Valor_PdAdQ_J
			End Get
		End Property

		Public ReadOnly Property Qtde_PdAdQ() As JoinCondition 
			Get
				If _Qtde_PdAdQ_J Is Nothing Then
					_Qtde_PdAdQ_J = TearOff.Qtde_PdAdQ
				End If
				Return _Qtde_PdAdQ_J
			End Get
		End Property

		Public ReadOnly Property DataPagto_PdAdQ() As JoinCondition 
			Get
				If _DataPagto_PdAdQ_J Is Nothing Then
					_DataPagto_PdAdQ_J = TearOff.DataPagto_PdAdQ
				End If
				Return _DataPagto_PdAdQ_J
			End Get
		End Property

		Public ReadOnly Property Retencao_PdAdQ() As JoinCondition 
			Get
				If _Retencao_PdAdQ_J Is Nothing Then
					_Retencao_PdAdQ_J = TearOff.Retencao_PdAdQ
				End If
				Return _Retencao_PdAdQ_J
			End Get
		End Property

		Public ReadOnly Property Cap_PdAdQ() As JoinCondition 
			Get
				If _Cap_PdAdQ_J Is Nothing Then
					_Cap_PdAdQ_J = TearOff.Cap_PdAdQ
				End If
				Return _Cap_PdAdQ_J
			End Get
		End Property

		Public ReadOnly Property NumProc_PdAdQ() As JoinCondition 
			Get
				If _NumProc_PdAdQ_J Is Nothing Then
					_NumProc_PdAdQ_J = TearOff.NumProc_PdAdQ
				End If
				Return _NumProc_PdAdQ_J
			End Get
		End Property

		Public ReadOnly Property CodESocial_PdAdQ() As JoinCondition 
			Get
				If _CodESocial_PdAdQ_J Is Nothing Then
					_CodESocial_PdAdQ_J = TearOff.CodESocial_PdAdQ
				End If
				Return _CodESocial_PdAdQ_J
			End Get
		End Property


		''' <summary>
		''' Each property returns the condition already stored under the bare column name or adds a
		''' new Equal condition. Unlike the where and aggregate tear-offs, repeated reads never
		''' create duplicates.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property NumCapRH_PdAdQ() As JoinCondition
			Get
				Dim where As JoinCondition
				' The dictionary lookup uses the ColumnNames constant, so a condition added
				' earlier through AddJoinCondition with no source clause is found here too.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_PdAdQ)	Then
					where = Me._clause.JoinConditions(ColumnNames.NumCapRH_PdAdQ)
				Else
					' New tear-off conditions use the Equal operand and pass "ProvDescAdiantQuinz"
					' as their last argument.
					where = New JoinCondition(ColumnNames.NumCapRH_PdAdQ, Parameters.NumCapRH_PdAdQ, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescAdiantQuinz")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property DataFolha_PdAdQ() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataFolha_PdAdQ)	Then
					where = Me._clause.JoinConditions(ColumnNames.DataFolha_PdAdQ)
				Else
					where = New JoinCondition(ColumnNames.DataFolha_PdAdQ, Parameters.DataFolha_PdAdQ, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescAdiantQuinz")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PdAdQ() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodProvDesc_PdAdQ)	Then
					where = Me._clause.JoinConditions(ColumnNames.CodProvDesc_PdAdQ)
				Else
					where = New JoinCondition(ColumnNames.CodProvDesc_PdAdQ, Parameters.CodProvDesc_PdAdQ, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescAdiantQuinz")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property CredDeb_PdAdQ() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CredDeb_PdAdQ)	Then
					where = Me._clause.JoinConditions(ColumnNames.CredDeb_PdAdQ)
				Else
					where = New JoinCondition(ColumnNames.CredDeb_PdAdQ, Parameters.CredDeb_PdAdQ, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescAdiantQuinz")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property Valor_PdAdQ() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_PdAdQ)	Then
					where = Me._clause.JoinConditions(ColumnNames.Valor_PdAdQ)
				Else
					where = New JoinCondition(ColumnNames.Valor_PdAdQ, Parameters.Valor_PdAdQ, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescAdiantQuinz")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property Qtde_PdAdQ() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_PdAdQ)	Then
					where = Me._clause.JoinConditions(ColumnNames.Qtde_PdAdQ)
				Else
					where = New JoinCondition(ColumnNames.Qtde_PdAdQ, Parameters.Qtde_PdAdQ, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescAdiantQuinz")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property DataPagto_PdAdQ() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataPagto_PdAdQ)	Then
					where = Me._clause.JoinConditions(ColumnNames.DataPagto_PdAdQ)
				Else
					where = New JoinCondition(ColumnNames.DataPagto_PdAdQ, Parameters.DataPagto_PdAdQ, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescAdiantQuinz")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property Retencao_PdAdQ() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Retencao_PdAdQ)	Then
					where = Me._clause.JoinConditions(ColumnNames.Retencao_PdAdQ)
				Else
					where = New JoinCondition(ColumnNames.Retencao_PdAdQ, Parameters.Retencao_PdAdQ, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescAdiantQuinz")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property Cap_PdAdQ() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cap_PdAdQ)	Then
					where = Me._clause.JoinConditions(ColumnNames.Cap_PdAdQ)
				Else
					where = New JoinCondition(ColumnNames.Cap_PdAdQ, Parameters.Cap_PdAdQ, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescAdiantQuinz")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property NumProc_PdAdQ() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_PdAdQ)	Then
					where = Me._clause.JoinConditions(ColumnNames.NumProc_PdAdQ)
				Else
					where = New JoinCondition(ColumnNames.NumProc_PdAdQ, Parameters.NumProc_PdAdQ, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescAdiantQuinz")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property

		Public ReadOnly Property CodESocial_PdAdQ() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodESocial_PdAdQ)	Then
					where = Me._clause.JoinConditions(ColumnNames.CodESocial_PdAdQ)
				Else
					where = New JoinCondition(ColumnNames.CodESocial_PdAdQ, Parameters.CodESocial_PdAdQ, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescAdiantQuinz")
					Me._clause.AddJoinCondition(where)
				End If
				Return where 
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
		
		Private _NumCapRH_PdAdQ_J As JoinCondition = Nothing
		Private _DataFolha_PdAdQ_J As JoinCondition = Nothing
		Private _CodProvDesc_PdAdQ_J As JoinCondition = Nothing
		Private _CredDeb_PdAdQ_J As JoinCondition = Nothing
		Private _Valor_PdAdQ_J As JoinCondition = Nothing
		Private _Qtde_PdAdQ_J As JoinCondition = Nothing
		Private _DataPagto_PdAdQ_J As JoinCondition = Nothing
		Private _Retencao_PdAdQ_J As JoinCondition = Nothing
		Private _Cap_PdAdQ_J As JoinCondition = Nothing
		Private _NumProc_PdAdQ_J As JoinCondition = Nothing
		Private _CodESocial_PdAdQ_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

End Class
