' Maps rows of the CondicaoAmbientalTrabalho table onto an ADO-backed entity, giving typed and
' string-form accessors for its eleven columns plus the SQL for load, insert, update and delete.
' Typed properties read and write the current row through the base GetField helpers, using a
' cached Field slot and the column name; the s_ properties add an empty-string-means-null layer on
' top of them. The info-based methods (AddNew, Insert, Alter, Delete, GetInfoData) check required
' fields first, then call the base persistence methods and keep the loaded recordset in step.
' Nested classes build the parameter objects and column names, and the Where, Aggregate and Join
' clauses register conditions on the entity's shared Query object.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.UAUException

''' <summary>
''' Holds the column mapping and commands for one table; it cannot be created directly, and
''' Delete(Info) below creates the derived CondicaoAmbientalTrabalho type.
''' </summary>
Public MustInherit Class _CondicaoAmbientalTrabalho
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' One instance per entity. Every typed accessor passes its slot here, with the column name, to
	''' GetField; no code in this file assigns these slots itself.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' QuerySource is the table name used in every statement built here and in the table name
		' given with each where condition.
		Me.QuerySource = "CondicaoAmbientalTrabalho"
	End Sub
	
	''' <summary>
	''' Only delegates to the base. The AddNew(Info) overload further down is the one that validates
	''' and fills the new row.
	''' </summary>
	Public Overrides Sub AddNew() 
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing
		' No parameters are passed, so the statement is plain text that selects the whole table.
		' The table name is not bracketed here, unlike in the key-based load.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function
	
	''' <summary>
	''' Builds the text in three parts: a parameter declaration prefix made from the dictionary,
	''' then the SELECT, then the key predicate from GetWherePrimaryKey. For key 42 the dictionary
	''' holds the Num_cAmbTrab parameter with value 42, and the statement ends with the base class's
	''' predicate on Num_cAmbTrab.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_cAmbTrab As Integer) As Boolean
		Dim parameters As ListDictionary = New ListDictionary()
		Dim where As String = "" 
		
		' Parameters.Num_cAmbTrab calls CriaADODBAParameter on each read, so the dictionary key
		' comes from a fresh call rather than a parameter object held by this class.
		parameters.Add(_CondicaoAmbientalTrabalho.Parameters.Num_cAmbTrab, Num_cAmbTrab)
		
		Dim sqlText As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		
		' At this point where is still empty, so this line ends with "WHERE ". The predicate
		' itself is appended only in the LoadFromSql call below.
		sqlText = sqlText + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
		
		where = Me.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(sqlText + where, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function
	''' <summary>
	''' Created on first request and then reused for the life of the entity.
	''' </summary>
	Dim _CondicaoAmbientalTrabalhoColumnNames As CondicaoAmbientalTrabalhoColumnNames
	''' <summary>
	''' Returns the COM-exposed instance form of the column names. .NET callers can use the
	''' constants in ColumnNames instead.
	''' </summary>
	Public Function ColumnNamesCOM() As CondicaoAmbientalTrabalhoColumnNames
		If _CondicaoAmbientalTrabalhoColumnNames Is Nothing Then
			_CondicaoAmbientalTrabalhoColumnNames = New CondicaoAmbientalTrabalhoColumnNames()
		End If

		Return _CondicaoAmbientalTrabalhoColumnNames
	End Function

#Region "Class Property Declarations" 
	''' <summary>
	''' Typed accessors convert between the field's value and the .NET type via the base Get/Set
	''' helpers. Use the s_ form when a database null must be read or written.
	''' </summary>
	Public Overridable Property Num_cAmbTrab() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_cAmbTrab, "Num_cAmbTrab"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_cAmbTrab, "Num_cAmbTrab"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to the Int parameter of the same name.
	''' </summary>
	Public Overridable Property NumGExp_cAmbTrab() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumGExp_cAmbTrab, "NumGExp_cAmbTrab"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumGExp_cAmbTrab, "NumGExp_cAmbTrab"), Value)
		End Set
	End Property

	Public Overridable Property NumCapRH_cAmbTrab() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_cAmbTrab, "NumCapRH_cAmbTrab"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_cAmbTrab, "NumCapRH_cAmbTrab"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column, paired with a DateTime parameter. ValidaDadosNotNull requires it to be set
	''' before saves that take an info object.
	''' </summary>
	Public Overridable Property DataInicio_cAmbTrab() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_cAmbTrab, "DataInicio_cAmbTrab"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_cAmbTrab, "DataInicio_cAmbTrab"), Value)
		End Set
	End Property

	''' <summary>
	''' Text column whose parameter declares VarChar with size 999. A Nothing value in an info
	''' object fails validation.
	''' </summary>
	Public Overridable Property DescrAtivDes_cAmbTrab() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescrAtivDes_cAmbTrab, "DescrAtivDes_cAmbTrab"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.DescrAtivDes_cAmbTrab, "DescrAtivDes_cAmbTrab"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte property matching a TinyInt parameter, so the values range from 0 to 255.
	''' </summary>
	Public Overridable Property TipoEstabAmb_cAmbTrab() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoEstabAmb_cAmbTrab, "TipoEstabAmb_cAmbTrab"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoEstabAmb_cAmbTrab, "TipoEstabAmb_cAmbTrab"), Value)
		End Set
	End Property

	''' <summary>
	''' Short property matching a SmallInt parameter.
	''' </summary>
	Public Overridable Property CodEmp_cAmbTrab() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_cAmbTrab, "CodEmp_cAmbTrab"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CodEmp_cAmbTrab, "CodEmp_cAmbTrab"), Value)
		End Set
	End Property

	''' <summary>
	''' Its parameter is VarChar with size 5. This is one of two columns that AddNew(Info) and
	''' GetInfoData treat as nullable.
	''' </summary>
	Public Overridable Property CodObra_cAmbTrab() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodObra_cAmbTrab, "CodObra_cAmbTrab"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodObra_cAmbTrab, "CodObra_cAmbTrab"), Value)
		End Set
	End Property

	''' <summary>
	''' TinyInt column that is also handled as nullable by AddNew(Info) and GetInfoData.
	''' </summary>
	Public Overridable Property Anexo_cAmbTrab() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexo_cAmbTrab, "Anexo_cAmbTrab"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexo_cAmbTrab, "Anexo_cAmbTrab"), Value)
		End Set
	End Property

	''' <summary>
	''' Its parameter is VarChar with size 8, and the column is required by ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property UsrAlt_cAmbTrab() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_cAmbTrab, "UsrAlt_cAmbTrab"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_cAmbTrab, "UsrAlt_cAmbTrab"), Value)
		End Set
	End Property

	''' <summary>
	''' A DateTime that is required by ValidaDadosNotNull, like DataInicio_cAmbTrab.
	''' </summary>
	Public Overridable Property DataAlt_cAmbTrab() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_cAmbTrab, "DataAlt_cAmbTrab"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_cAmbTrab, "DataAlt_cAmbTrab"), Value)
		End Set
	End Property


	''' <summary>
	''' String view of the column. A null column reads as an empty string, and writing an empty
	''' string sets the column to null. Otherwise the text is converted by SetIntegerAsString and
	''' stored through the typed property, so "15" stores 15.
	''' </summary>
	Public Overridable Property s_Num_cAmbTrab() As String
		Get
			If Me.IsColumnNull("Num_cAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_cAmbTrab, "Num_cAmbTrab"))
			End If
		End Get
		Set
			' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
			' also makes the column null.
			If String.Empty = value Then
				Me.SetColumnNull("Num_cAmbTrab")
			Else
				Me.Num_cAmbTrab = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-means-null rule as s_Num_cAmbTrab, with integer text.
	''' </summary>
	Public Overridable Property s_NumGExp_cAmbTrab() As String
		Get
			If Me.IsColumnNull("NumGExp_cAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumGExp_cAmbTrab, "NumGExp_cAmbTrab"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumGExp_cAmbTrab")
			Else
				Me.NumGExp_cAmbTrab = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-means-null rule, with integer text.
	''' </summary>
	Public Overridable Property s_NumCapRH_cAmbTrab() As String
		Get
			If Me.IsColumnNull("NumCapRH_cAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_cAmbTrab, "NumCapRH_cAmbTrab"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumCapRH_cAmbTrab")
			Else
				Me.NumCapRH_cAmbTrab = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text is formatted and parsed by the base DateTime helpers, and an empty string stands
	''' for null.
	''' </summary>
	Public Overridable Property s_DataInicio_cAmbTrab() As String
		Get
			If Me.IsColumnNull("DataInicio_cAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_cAmbTrab, "DataInicio_cAmbTrab"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DataInicio_cAmbTrab")
			Else
				Me.DataInicio_cAmbTrab = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For a text column an empty string cannot be stored as itself through this property; it
	''' always becomes a null.
	''' </summary>
	Public Overridable Property s_DescrAtivDes_cAmbTrab() As String
		Get
			If Me.IsColumnNull("DescrAtivDes_cAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescrAtivDes_cAmbTrab, "DescrAtivDes_cAmbTrab"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DescrAtivDes_cAmbTrab")
			Else
				Me.DescrAtivDes_cAmbTrab = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte text is converted by SetByteAsString, so out-of-range text fails in that conversion.
	''' </summary>
	Public Overridable Property s_TipoEstabAmb_cAmbTrab() As String
		Get
			If Me.IsColumnNull("TipoEstabAmb_cAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoEstabAmb_cAmbTrab, "TipoEstabAmb_cAmbTrab"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("TipoEstabAmb_cAmbTrab")
			Else
				Me.TipoEstabAmb_cAmbTrab = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Short text goes through SetShortAsString before being stored.
	''' </summary>
	Public Overridable Property s_CodEmp_cAmbTrab() As String
		Get
			If Me.IsColumnNull("CodEmp_cAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_cAmbTrab, "CodEmp_cAmbTrab"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CodEmp_cAmbTrab")
			Else
				Me.CodEmp_cAmbTrab = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The empty-to-null rule here matches the nullable handling of this column in AddNew(Info).
	''' </summary>
	Public Overridable Property s_CodObra_cAmbTrab() As String
		Get
			If Me.IsColumnNull("CodObra_cAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodObra_cAmbTrab, "CodObra_cAmbTrab"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CodObra_cAmbTrab")
			Else
				Me.CodObra_cAmbTrab = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The empty-to-null rule here matches the nullable handling of this column in AddNew(Info).
	''' </summary>
	Public Overridable Property s_Anexo_cAmbTrab() As String
		Get
			If Me.IsColumnNull("Anexo_cAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexo_cAmbTrab, "Anexo_cAmbTrab"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Anexo_cAmbTrab")
			Else
				Me.Anexo_cAmbTrab = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Empty text becomes null, even though ValidaDadosNotNull treats only Nothing as missing on
	''' info objects.
	''' </summary>
	Public Overridable Property s_UsrAlt_cAmbTrab() As String
		Get
			If Me.IsColumnNull("UsrAlt_cAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_cAmbTrab, "UsrAlt_cAmbTrab"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("UsrAlt_cAmbTrab")
			Else
				Me.UsrAlt_cAmbTrab = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text goes through the base DateTime string helpers.
	''' </summary>
	Public Overridable Property s_DataAlt_cAmbTrab() As String
		Get
			If Me.IsColumnNull("DataAlt_cAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_cAmbTrab, "DataAlt_cAmbTrab"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DataAlt_cAmbTrab")
			Else
				Me.DataAlt_cAmbTrab = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


#End Region	

#Region "Where Clause" 
	''' <summary>
	''' Created on first access and kept, so conditions added through it build up on the entity's
	''' Query until WhereClauseReset runs.
	''' </summary>
	Dim _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
	
	Dim _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first access and kept, like Where. AggregateClauseReset clears what has been
	''' added.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
#End Region	


	''' <summary>
	''' Lists every appended parameter except the key as a bracketed column with a ? marker, then
	''' makes the key an output parameter. Markers bind by position, so the ten value markers match
	''' the first ten parameters, and the ? in the SCOPE_IDENTITY select matches Num_cAmbTrab, which
	''' CreateParameters appends last.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strCampos As StringBuilder = New StringBuilder()
		Dim strValores As StringBuilder = New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		For Each oParameter As UAUADODB.Parameter In cmd.Parameters
			If oParameter.Name <> _CondicaoAmbientalTrabalho.Parameters.Num_cAmbTrab.Name Then
				strCampos.Append("[")
				' Strips the @ prefix from the parameter name, so "@CodEmp_cAmbTrab" becomes the
				' column name CodEmp_cAmbTrab.
				strCampos.Append(oParameter.Name.Replace("@", ""))
				strCampos.Append("],")
				strValores.Append("?,")
			End If
		Next

		Dim campoIdentidade As UAUADODB.Parameter = New UAUADODB.ParameterClass()
		' Making the key an output parameter lets the identity produced by the INSERT come back
		' through the command.
		cmd.Parameters(_CondicaoAmbientalTrabalho.Parameters.Num_cAmbTrab.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
			
		' ToString(0, Length - 1) drops the trailing comma from each list, which needs at least
		' one non-key parameter; CreateParameters supplies ten. The result reads INSERT INTO
		' [CondicaoAmbientalTrabalho] ([NumGExp_cAmbTrab],...) VALUES (?,...) followed by the
		' identity select.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
			" SELECT {3} = SCOPE_IDENTITY() " & _
			" ", _
			New Object() {Me.QuerySource, strCampos.ToString(0, strCampos.Length - 1), strValores.ToString(0, strValores.Length - 1), "?"})

		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter collection and order as the insert, and lets the base GetSQLUpdate
	''' turn it into the statement text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the key is needed. The parameter declaration prefix comes first, and the statement
	''' deletes by GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strWhere As StringBuilder = New StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_CondicaoAmbientalTrabalho.Parameters.Num_cAmbTrab)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd

	End Function

	''' <summary>
	''' The order of appending matters because the commands bind ? markers by position. The key must
	''' stay last for the insert's identity select to line up.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_CondicaoAmbientalTrabalho.Parameters.NumGExp_cAmbTrab)
		cmd.Parameters.Append(_CondicaoAmbientalTrabalho.Parameters.NumCapRH_cAmbTrab)
		cmd.Parameters.Append(_CondicaoAmbientalTrabalho.Parameters.DataInicio_cAmbTrab)
		cmd.Parameters.Append(_CondicaoAmbientalTrabalho.Parameters.DescrAtivDes_cAmbTrab)
		cmd.Parameters.Append(_CondicaoAmbientalTrabalho.Parameters.TipoEstabAmb_cAmbTrab)
		cmd.Parameters.Append(_CondicaoAmbientalTrabalho.Parameters.CodEmp_cAmbTrab)
		cmd.Parameters.Append(_CondicaoAmbientalTrabalho.Parameters.CodObra_cAmbTrab)
		cmd.Parameters.Append(_CondicaoAmbientalTrabalho.Parameters.Anexo_cAmbTrab)
		cmd.Parameters.Append(_CondicaoAmbientalTrabalho.Parameters.UsrAlt_cAmbTrab)
		cmd.Parameters.Append(_CondicaoAmbientalTrabalho.Parameters.DataAlt_cAmbTrab)
		cmd.Parameters.Append(_CondicaoAmbientalTrabalho.Parameters.Num_cAmbTrab)


	End Sub
	
	''' <summary>
	''' Names a single key column, the same column that GetIdentityField reports as the identity.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { _
		        "Num_cAmbTrab"}
	End Function
	
	Protected Overrides Function GetIdentityField() As String
		Return "Num_cAmbTrab"
	End Function
	
	''' <summary>
	''' Moves the cursor to a zero-based row. An index at or past RowCount steps RowCount - 1
	''' times from the start, which leaves the cursor on the last row. Zero or a negative index
	''' stays at the position Rewind leaves. For example, Index 2 means two MoveNext calls,
	''' giving the third row; with RowCount 5, Index 7 makes four calls.
	''' </summary>
	Public Sub Item(ByVal Index As Integer) 
		' With an empty set, every index takes this branch: Rewind runs, and the loop from 0 to -2
		' makes no MoveNext calls.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind
			For x As Integer = 0 To MyBase.RowCount-2
				MyBase.MoveNext
			Next
			Exit Sub
		Else
			If Index <= 0 Then
				MyBase.Rewind
				Exit Sub
			End If
		End If
	
		MyBase.Rewind
		For x As Integer = 0 To Index-1
			MyBase.MoveNext
		Next 
	End Sub
	
	
	#Region "Proxy Class"
	#Region "Class Join Parameter Clause"
	'Usar como parametro para métodos da classe DynamicsQuery
	Dim _joins As JoinsProxy = Nothing
	''' <summary>
	''' The first read creates the list and hands it to Query.SetJoins once. Later reads return the
	''' same registered list, so joins added through it reach the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get 
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins) 
			End If
			Return _joins
		End Get
	End Property	
	
#End Region
#End Region
	#Region "Funções de Validação e Transação"
	''' <summary>
	''' Only the not-null check runs here. The bare Throw rethrows the exception with its original
	''' stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objCondicaoAmbientalTrabalhoInfo As CondicaoAmbientalTrabalhoInfo)
	    Try
	        ValidaDadosNotNull(objCondicaoAmbientalTrabalhoInfo)


	    Catch ex As Exception
	        Throw
	    End Try
	End Sub
	Private Sub ValidaDELETE(ByVal Num_cAmbTrab As Int32)

	End Sub
	''' <summary>
	''' Collects the names of all missing required fields into one comma-separated text and raises a
	''' single exception for them. For example, if both dates are unset and the description is
	''' Nothing, the text is "DataInicio_cAmbTrab,DescrAtivDes_cAmbTrab,DataAlt_cAmbTrab," including
	''' the trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCondicaoAmbientalTrabalhoInfo As CondicaoAmbientalTrabalhoInfo)
	    Dim strCamposNull As String = ""
	    Try
	        ' Compares the date with the text "#12:00:00 AM#". This depends on VB converting
	        ' between string and date because strict typing is not on in this file.
	        If objCondicaoAmbientalTrabalhoInfo.DataInicio_cAmbTrab = "#12:00:00 AM#" Then
	            strCamposNull &= "DataInicio_cAmbTrab,"
	        End If

	        ' Only Nothing counts as missing, so an empty description passes this check.
	        If objCondicaoAmbientalTrabalhoInfo.DescrAtivDes_cAmbTrab Is Nothing Then
	            strCamposNull &= "DescrAtivDes_cAmbTrab,"
	        End If

	        If objCondicaoAmbientalTrabalhoInfo.UsrAlt_cAmbTrab Is Nothing Then
	            strCamposNull &= "UsrAlt_cAmbTrab,"
	        End If

	        If objCondicaoAmbientalTrabalhoInfo.DataAlt_cAmbTrab = "#12:00:00 AM#" Then
	            strCamposNull &= "DataAlt_cAmbTrab,"
	        End If

	        If strCamposNull <> "" Then
	            ' The accumulated list goes in the second argument and the first argument is
	            ' empty.
	            Throw New ExceptionValoresInvalidos("", strCamposNull)
	        End If
	    Catch ex As Exception
	        Throw
	    End Try
	End Sub

	''' <summary>
	''' Fills the current row from the info object. When rows are loaded, a row with the same key is
	''' reused and overwritten; otherwise a new row is added. The key itself is never copied,
	''' because insert gets it from the identity.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCondicaoAmbientalTrabalhoInfo As CondicaoAmbientalTrabalhoInfo)
	    Try
	        ValidaDados(objCondicaoAmbientalTrabalhoInfo)

	        ' Skips the search when nothing is loaded, since there is no row to find.
	        If MyBase.RowCount <> 0 Then
	            MyBase.FindByPrimaryKey(objCondicaoAmbientalTrabalhoInfo)
	            ' EOF after FindByPrimaryKey means no loaded row has this key, so a new row is
	            ' appended instead.
	            If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
	                MyBase.AddNew()
	            End If
	        Else
	            MyBase.AddNew()
	        End If

	        Me.NumGExp_cAmbTrab = objCondicaoAmbientalTrabalhoInfo.NumGExp_cAmbTrab
	        Me.NumCapRH_cAmbTrab = objCondicaoAmbientalTrabalhoInfo.NumCapRH_cAmbTrab
	        Me.DataInicio_cAmbTrab = objCondicaoAmbientalTrabalhoInfo.DataInicio_cAmbTrab
	        Me.DescrAtivDes_cAmbTrab = objCondicaoAmbientalTrabalhoInfo.DescrAtivDes_cAmbTrab
	        Me.TipoEstabAmb_cAmbTrab = objCondicaoAmbientalTrabalhoInfo.TipoEstabAmb_cAmbTrab
	        Me.CodEmp_cAmbTrab = objCondicaoAmbientalTrabalhoInfo.CodEmp_cAmbTrab
	        ' Nullability is read from the info object's own null flag, and that flag is copied as
	        ' a database null rather than as a default value.
	        If objCondicaoAmbientalTrabalhoInfo.IsColumnNull(objCondicaoAmbientalTrabalhoInfo.ColumnNames().CodObra_cAmbTrab) Then
	            MyBase.SetColumnNull(objCondicaoAmbientalTrabalhoInfo.ColumnNames().CodObra_cAmbTrab)
	        Else
	            Me.CodObra_cAmbTrab = objCondicaoAmbientalTrabalhoInfo.CodObra_cAmbTrab
	        End If
	        If objCondicaoAmbientalTrabalhoInfo.IsColumnNull(objCondicaoAmbientalTrabalhoInfo.ColumnNames().Anexo_cAmbTrab) Then
	            MyBase.SetColumnNull(objCondicaoAmbientalTrabalhoInfo.ColumnNames().Anexo_cAmbTrab)
	        Else
	            Me.Anexo_cAmbTrab = objCondicaoAmbientalTrabalhoInfo.Anexo_cAmbTrab
	        End If
	        Me.UsrAlt_cAmbTrab = objCondicaoAmbientalTrabalhoInfo.UsrAlt_cAmbTrab
	        Me.DataAlt_cAmbTrab = objCondicaoAmbientalTrabalhoInfo.DataAlt_cAmbTrab
	    Catch ex As Exception
	        Throw
	    End Try
	End Sub

	''' <summary>
	''' Validates, calls the base Insert, and then returns the key read back from the same info
	''' object after that call.
	''' </summary>
	Public Overloads Function Insert(ByVal objCondicaoAmbientalTrabalhoInfo As CondicaoAmbientalTrabalhoInfo) As Integer
	    Try
	        ValidaDados(objCondicaoAmbientalTrabalhoInfo)
	        MyBase.Insert(objCondicaoAmbientalTrabalhoInfo)
	        Return objCondicaoAmbientalTrabalhoInfo.Num_cAmbTrab
	    Catch ex As Exception
	        Throw
	    End Try
	End Function

	''' <summary>
	''' Runs the same validation as insert before the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objCondicaoAmbientalTrabalhoInfo As CondicaoAmbientalTrabalhoInfo)
	    Try
	        ValidaDados(objCondicaoAmbientalTrabalhoInfo)
	        MyBase.Alter(objCondicaoAmbientalTrabalhoInfo)
	    Catch ex As Exception
	        Throw
	    End Try
	End Sub

	''' <summary>
	''' Wraps the key in an otherwise default info object and routes it through the info overload.
	''' That overload only uses the key.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_cAmbTrab As Integer)
	    Try
	        ValidaDELETE(Num_cAmbTrab)
	        Dim objCondicaoAmbientalTrabalhoInfo As CondicaoAmbientalTrabalhoInfo = New CondicaoAmbientalTrabalhoInfo()
	        objCondicaoAmbientalTrabalhoInfo.Num_cAmbTrab = Num_cAmbTrab
	        Delete(objCondicaoAmbientalTrabalhoInfo)
	    Catch ex As Exception
	        Throw
	    End Try
	End Sub

	''' <summary>
	''' Deletes in the database through the base first, then removes the matching row from the
	''' loaded recordset if one is there. The cursor position and filter are saved before the search
	''' moves the cursor and are restored afterward.
	''' </summary>
	Public Overloads Sub Delete(ByVal objCondicaoAmbientalTrabalhoInfo As CondicaoAmbientalTrabalhoInfo)
	    Dim objCondicaoAmbientalTrabalho As CondicaoAmbientalTrabalho = New CondicaoAmbientalTrabalho()
	    Try
	        ValidaDELETE(objCondicaoAmbientalTrabalhoInfo.Num_cAmbTrab)
	        MyBase.Delete(objCondicaoAmbientalTrabalhoInfo)

	        If MyBase.RowCount <> 0 Then
	            MyBase.ArmazenarPosicaoEFiltro()
	            ' Uses a key-only info object so that FindByPrimaryKey searches on Num_cAmbTrab
	            ' alone.
	            Dim objChaveInfo As CondicaoAmbientalTrabalhoInfo = New CondicaoAmbientalTrabalhoInfo()
	            objChaveInfo.Num_cAmbTrab = objCondicaoAmbientalTrabalhoInfo.Num_cAmbTrab
	            MyBase.FindByPrimaryKey(objChaveInfo)
	            If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
	                ' Removes only the row found, and then accepts the change for that row alone
	                ' so that other pending edits in the set are left as they are.
	                CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
	                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
	            End If
	            MyBase.RestaurarPosicaoFiltro()
	        End If
	    Catch ex As Exception
	        Throw
	    End Try
	End Sub

	Public Function GetInfoData() As CondicaoAmbientalTrabalhoInfo
	    Dim objCondicaoAmbientalTrabalhoInfo As CondicaoAmbientalTrabalhoInfo = New CondicaoAmbientalTrabalhoInfo()

	    ' Fields are copied unless the view is at BOF or EOF, which ADO reports when there is
	    ' no current row. In that case the returned info object holds only default values.
	    If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
	        objCondicaoAmbientalTrabalhoInfo.Num_cAmbTrab = Me.Num_cAmbTrab
	        objCondicaoAmbientalTrabalhoInfo.NumGExp_cAmbTrab = Me.NumGExp_cAmbTrab
	        objCondicaoAmbientalTrabalhoInfo.NumCapRH_cAmbTrab = Me.NumCapRH_cAmbTrab
	        objCondicaoAmbientalTrabalhoInfo.DataInicio_cAmbTrab = Me.DataInicio_cAmbTrab
	        objCondicaoAmbientalTrabalhoInfo.DescrAtivDes_cAmbTrab = Me.DescrAtivDes_cAmbTrab
	        objCondicaoAmbientalTrabalhoInfo.TipoEstabAmb_cAmbTrab = Me.TipoEstabAmb_cAmbTrab
	        objCondicaoAmbientalTrabalhoInfo.CodEmp_cAmbTrab = Me.CodEmp_cAmbTrab
	        ' The nullable columns are copied only when set, so a null leaves the info object's
	        ' default value in place.
	        If Not MyBase.IsColumnNull("CodObra_cAmbTrab") Then
	            objCondicaoAmbientalTrabalhoInfo.CodObra_cAmbTrab = Me.CodObra_cAmbTrab
	        End If
	        If Not MyBase.IsColumnNull("Anexo_cAmbTrab") Then
	            objCondicaoAmbientalTrabalhoInfo.Anexo_cAmbTrab = Me.Anexo_cAmbTrab
	        End If
	        objCondicaoAmbientalTrabalhoInfo.UsrAlt_cAmbTrab = Me.UsrAlt_cAmbTrab
	        objCondicaoAmbientalTrabalhoInfo.DataAlt_cAmbTrab = Me.DataAlt_cAmbTrab
	    End If

	    Return objCondicaoAmbientalTrabalhoInfo
	End Function
	#End Region

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read with the @-prefixed name, SQL type and
	''' size. Size 0 is used for fixed-width types. No parameter object is stored in this class.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Num_cAmbTrab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_cAmbTrab", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumGExp_cAmbTrab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumGExp_cAmbTrab", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCapRH_cAmbTrab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_cAmbTrab", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataInicio_cAmbTrab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_cAmbTrab", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DescrAtivDes_cAmbTrab() As UAUADODB.Parameter
			Get
				' Size 999 is the declared text length for the description parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@DescrAtivDes_cAmbTrab", SqlDbType.VarChar, 999)
			End Get
		End Property

		Public Shared ReadOnly Property TipoEstabAmb_cAmbTrab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoEstabAmb_cAmbTrab", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodEmp_cAmbTrab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_cAmbTrab", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodObra_cAmbTrab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodObra_cAmbTrab", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Anexo_cAmbTrab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexo_cAmbTrab", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_cAmbTrab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_cAmbTrab", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_cAmbTrab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_cAmbTrab", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Instance properties that return the same names as the ColumnNames constants. The ComClass
	''' attribute exposes this form to COM callers.
	''' </summary>
	<ComClass()> _
	Public Class CondicaoAmbientalTrabalhoColumnNames

		Public ReadOnly Property Num_cAmbTrab() As String
			Get
				Return "Num_cAmbTrab"
			End Get
		End Property

		Public ReadOnly Property NumGExp_cAmbTrab() As String
			Get
				Return "NumGExp_cAmbTrab"
			End Get
		End Property

		Public ReadOnly Property NumCapRH_cAmbTrab() As String
			Get
				Return "NumCapRH_cAmbTrab"
			End Get
		End Property

		Public ReadOnly Property DataInicio_cAmbTrab() As String
			Get
				Return "DataInicio_cAmbTrab"
			End Get
		End Property

		Public ReadOnly Property DescrAtivDes_cAmbTrab() As String
			Get
				Return "DescrAtivDes_cAmbTrab"
			End Get
		End Property

		Public ReadOnly Property TipoEstabAmb_cAmbTrab() As String
			Get
				Return "TipoEstabAmb_cAmbTrab"
			End Get
		End Property

		Public ReadOnly Property CodEmp_cAmbTrab() As String
			Get
				Return "CodEmp_cAmbTrab"
			End Get
		End Property

		Public ReadOnly Property CodObra_cAmbTrab() As String
			Get
				Return "CodObra_cAmbTrab"
			End Get
		End Property

		Public ReadOnly Property Anexo_cAmbTrab() As String
			Get
				Return "Anexo_cAmbTrab"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_cAmbTrab() As String
			Get
				Return "UsrAlt_cAmbTrab"
			End Get
		End Property

		Public ReadOnly Property DataAlt_cAmbTrab() As String
			Get
				Return "DataAlt_cAmbTrab"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constants for .NET code, hidden from COM. They must stay identical to the instance
	''' properties above.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Num_cAmbTrab As String = "Num_cAmbTrab"
		Public Const NumGExp_cAmbTrab As String = "NumGExp_cAmbTrab"
		Public Const NumCapRH_cAmbTrab As String = "NumCapRH_cAmbTrab"
		Public Const DataInicio_cAmbTrab As String = "DataInicio_cAmbTrab"
		Public Const DescrAtivDes_cAmbTrab As String = "DescrAtivDes_cAmbTrab"
		Public Const TipoEstabAmb_cAmbTrab As String = "TipoEstabAmb_cAmbTrab"
		Public Const CodEmp_cAmbTrab As String = "CodEmp_cAmbTrab"
		Public Const CodObra_cAmbTrab As String = "CodObra_cAmbTrab"
		Public Const Anexo_cAmbTrab As String = "Anexo_cAmbTrab"
		Public Const UsrAlt_cAmbTrab As String = "UsrAlt_cAmbTrab"
		Public Const DataAlt_cAmbTrab As String = "DataAlt_cAmbTrab"
	End Class
#End Region

#Region "Fields"
	''' <summary>
	''' Plain holders with one ADO Field per column, read by every typed accessor of the outer
	''' class.
	''' </summary>
	Private Class MyFields
		Private _Num_cAmbTrab As UAUADODB.Field
		Private _NumGExp_cAmbTrab As UAUADODB.Field
		Private _NumCapRH_cAmbTrab As UAUADODB.Field
		Private _DataInicio_cAmbTrab As UAUADODB.Field
		Private _DescrAtivDes_cAmbTrab As UAUADODB.Field
		Private _TipoEstabAmb_cAmbTrab As UAUADODB.Field
		Private _CodEmp_cAmbTrab As UAUADODB.Field
		Private _CodObra_cAmbTrab As UAUADODB.Field
		Private _Anexo_cAmbTrab As UAUADODB.Field
		Private _UsrAlt_cAmbTrab As UAUADODB.Field
		Private _DataAlt_cAmbTrab As UAUADODB.Field

		Public Property Num_cAmbTrab() As UAUADODB.Field
			Get
				Return _Num_cAmbTrab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_cAmbTrab = Value
			End Set
		End Property

		Public Property NumGExp_cAmbTrab() As UAUADODB.Field
			Get
				Return _NumGExp_cAmbTrab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumGExp_cAmbTrab = Value
			End Set
		End Property

		Public Property NumCapRH_cAmbTrab() As UAUADODB.Field
			Get
				Return _NumCapRH_cAmbTrab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCapRH_cAmbTrab = Value
			End Set
		End Property

		Public Property DataInicio_cAmbTrab() As UAUADODB.Field
			Get
				Return _DataInicio_cAmbTrab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataInicio_cAmbTrab = Value
			End Set
		End Property

		Public Property DescrAtivDes_cAmbTrab() As UAUADODB.Field
			Get
				Return _DescrAtivDes_cAmbTrab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DescrAtivDes_cAmbTrab = Value
			End Set
		End Property

		Public Property TipoEstabAmb_cAmbTrab() As UAUADODB.Field
			Get
				Return _TipoEstabAmb_cAmbTrab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoEstabAmb_cAmbTrab = Value
			End Set
		End Property

		Public Property CodEmp_cAmbTrab() As UAUADODB.Field
			Get
				Return _CodEmp_cAmbTrab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodEmp_cAmbTrab = Value
			End Set
		End Property

		Public Property CodObra_cAmbTrab() As UAUADODB.Field
			Get
				Return _CodObra_cAmbTrab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodObra_cAmbTrab = Value
			End Set
		End Property

		Public Property Anexo_cAmbTrab() As UAUADODB.Field
			Get
				Return _Anexo_cAmbTrab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexo_cAmbTrab = Value
			End Set
		End Property

		Public Property UsrAlt_cAmbTrab() As UAUADODB.Field
			Get
				Return _UsrAlt_cAmbTrab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrAlt_cAmbTrab = Value
			End Set
		End Property

		Public Property DataAlt_cAmbTrab() As UAUADODB.Field
			Get
				Return _DataAlt_cAmbTrab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAlt_cAmbTrab = Value
			End Set
		End Property
	End Class
#End Region

#Region "WhereClause"
	''' <summary>
	''' Offers two ways in. The named properties cache the first condition, so reading
	''' Where.DataInicio_cAmbTrab twice gives one condition. TearOff builds and registers a new
	''' condition on each read, so reading TearOff.DataInicio_cAmbTrab twice adds two, which allows
	''' several conditions on one column.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause
		Private _Num_cAmbTrab_W As WhereParameter = Nothing
		Private _NumGExp_cAmbTrab_W As WhereParameter = Nothing
		Private _NumCapRH_cAmbTrab_W As WhereParameter = Nothing
		Private _DataInicio_cAmbTrab_W As WhereParameter = Nothing
		Private _DescrAtivDes_cAmbTrab_W As WhereParameter = Nothing
		Private _TipoEstabAmb_cAmbTrab_W As WhereParameter = Nothing
		Private _CodEmp_cAmbTrab_W As WhereParameter = Nothing
		Private _CodObra_cAmbTrab_W As WhereParameter = Nothing
		Private _Anexo_cAmbTrab_W As WhereParameter = Nothing
		Private _UsrAlt_cAmbTrab_W As WhereParameter = Nothing
		Private _DataAlt_cAmbTrab_W As WhereParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' The entity's Query is where every condition created here gets registered.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Num_cAmbTrab() As WhereParameter
			Get
				If _Num_cAmbTrab_W Is Nothing Then
					_Num_cAmbTrab_W = TearOff.Num_cAmbTrab
				End If
				Return _Num_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property NumGExp_cAmbTrab() As WhereParameter
			Get
				If _NumGExp_cAmbTrab_W Is Nothing Then
					_NumGExp_cAmbTrab_W = TearOff.NumGExp_cAmbTrab
				End If
				Return _NumGExp_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_cAmbTrab() As WhereParameter
			Get
				If _NumCapRH_cAmbTrab_W Is Nothing Then
					_NumCapRH_cAmbTrab_W = TearOff.NumCapRH_cAmbTrab
				End If
				Return _NumCapRH_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_cAmbTrab() As WhereParameter
			Get
				If _DataInicio_cAmbTrab_W Is Nothing Then
					_DataInicio_cAmbTrab_W = TearOff.DataInicio_cAmbTrab
				End If
				Return _DataInicio_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property DescrAtivDes_cAmbTrab() As WhereParameter
			Get
				If _DescrAtivDes_cAmbTrab_W Is Nothing Then
					_DescrAtivDes_cAmbTrab_W = TearOff.DescrAtivDes_cAmbTrab
				End If
				Return _DescrAtivDes_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property TipoEstabAmb_cAmbTrab() As WhereParameter
			Get
				If _TipoEstabAmb_cAmbTrab_W Is Nothing Then
					_TipoEstabAmb_cAmbTrab_W = TearOff.TipoEstabAmb_cAmbTrab
				End If
				Return _TipoEstabAmb_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_cAmbTrab() As WhereParameter
			Get
				If _CodEmp_cAmbTrab_W Is Nothing Then
					_CodEmp_cAmbTrab_W = TearOff.CodEmp_cAmbTrab
				End If
				Return _CodEmp_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property CodObra_cAmbTrab() As WhereParameter
			Get
				If _CodObra_cAmbTrab_W Is Nothing Then
					_CodObra_cAmbTrab_W = TearOff.CodObra_cAmbTrab
				End If
				Return _CodObra_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property Anexo_cAmbTrab() As WhereParameter
			Get
				If _Anexo_cAmbTrab_W Is Nothing Then
					_Anexo_cAmbTrab_W = TearOff.Anexo_cAmbTrab
				End If
				Return _Anexo_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_cAmbTrab() As WhereParameter
			Get
				If _UsrAlt_cAmbTrab_W Is Nothing Then
					_UsrAlt_cAmbTrab_W = TearOff.UsrAlt_cAmbTrab
				End If
				Return _UsrAlt_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_cAmbTrab() As WhereParameter
			Get
				If _DataAlt_cAmbTrab_W Is Nothing Then
					_DataAlt_cAmbTrab_W = TearOff.DataAlt_cAmbTrab
				End If
				Return _DataAlt_cAmbTrab_W
			End Get
		End Property

		''' <summary>
		''' Both steps are needed. Clearing only the cache would leave old conditions in the Query,
		''' and flushing only the Query would leave cached parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()
			_Num_cAmbTrab_W = Nothing
			_NumGExp_cAmbTrab_W = Nothing
			_NumCapRH_cAmbTrab_W = Nothing
			_DataInicio_cAmbTrab_W = Nothing
			_DescrAtivDes_cAmbTrab_W = Nothing
			_TipoEstabAmb_cAmbTrab_W = Nothing
			_CodEmp_cAmbTrab_W = Nothing
			_CodObra_cAmbTrab_W = Nothing
			_Anexo_cAmbTrab_W = Nothing
			_UsrAlt_cAmbTrab_W = Nothing
			_DataAlt_cAmbTrab_W = Nothing

			Me._entity.Query.FlushWhereParameters()
		End Sub

		<ComVisible(False)> _
		Public Class TearOffWhereParameter
			Private _clause As WhereClause

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_cAmbTrab() As WhereParameter
				Get
					' Starts with the Equal operand and registers the condition under the entity's
					' table name before returning it for the caller to set its value.
					Dim wp As WhereParameter = New WhereParameter("Num_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.Num_cAmbTrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property NumGExp_cAmbTrab() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter("NumGExp_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.NumGExp_cAmbTrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property NumCapRH_cAmbTrab() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter("NumCapRH_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.NumCapRH_cAmbTrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property DataInicio_cAmbTrab() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter("DataInicio_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.DataInicio_cAmbTrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property DescrAtivDes_cAmbTrab() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter("DescrAtivDes_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.DescrAtivDes_cAmbTrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property TipoEstabAmb_cAmbTrab() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter("TipoEstabAmb_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.TipoEstabAmb_cAmbTrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property CodEmp_cAmbTrab() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter("CodEmp_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.CodEmp_cAmbTrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property CodObra_cAmbTrab() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter("CodObra_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.CodObra_cAmbTrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property Anexo_cAmbTrab() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter("Anexo_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.Anexo_cAmbTrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property UsrAlt_cAmbTrab() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter("UsrAlt_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.UsrAlt_cAmbTrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property DataAlt_cAmbTrab() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter("DataAlt_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.DataAlt_cAmbTrab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property
		End Class
	End Class
#End Region

#Region "AggregateClause"
	''' <summary>
	''' Works the same way as WhereClause, with cached named properties and a TearOff that adds a
	''' new aggregate on each read. Aggregates are registered without a table name.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause
		Private _Num_cAmbTrab_W As AggregateParameter = Nothing
		Private _NumGExp_cAmbTrab_W As AggregateParameter = Nothing
		Private _NumCapRH_cAmbTrab_W As AggregateParameter = Nothing
		Private _DataInicio_cAmbTrab_W As AggregateParameter = Nothing
		Private _DescrAtivDes_cAmbTrab_W As AggregateParameter = Nothing
		Private _TipoEstabAmb_cAmbTrab_W As AggregateParameter = Nothing
		Private _CodEmp_cAmbTrab_W As AggregateParameter = Nothing
		Private _CodObra_cAmbTrab_W As AggregateParameter = Nothing
		Private _Anexo_cAmbTrab_W As AggregateParameter = Nothing
		Private _UsrAlt_cAmbTrab_W As AggregateParameter = Nothing
		Private _DataAlt_cAmbTrab_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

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

		Public ReadOnly Property Num_cAmbTrab() As AggregateParameter
			Get
				If _Num_cAmbTrab_W Is Nothing Then
					_Num_cAmbTrab_W = TearOff.Num_cAmbTrab
				End If
				Return _Num_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property NumGExp_cAmbTrab() As AggregateParameter
			Get
				If _NumGExp_cAmbTrab_W Is Nothing Then
					_NumGExp_cAmbTrab_W = TearOff.NumGExp_cAmbTrab
				End If
				Return _NumGExp_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_cAmbTrab() As AggregateParameter
			Get
				If _NumCapRH_cAmbTrab_W Is Nothing Then
					_NumCapRH_cAmbTrab_W = TearOff.NumCapRH_cAmbTrab
				End If
				Return _NumCapRH_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_cAmbTrab() As AggregateParameter
			Get
				If _DataInicio_cAmbTrab_W Is Nothing Then
					_DataInicio_cAmbTrab_W = TearOff.DataInicio_cAmbTrab
				End If
				Return _DataInicio_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property DescrAtivDes_cAmbTrab() As AggregateParameter
			Get
				If _DescrAtivDes_cAmbTrab_W Is Nothing Then
					_DescrAtivDes_cAmbTrab_W = TearOff.DescrAtivDes_cAmbTrab
				End If
				Return _DescrAtivDes_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property TipoEstabAmb_cAmbTrab() As AggregateParameter
			Get
				If _TipoEstabAmb_cAmbTrab_W Is Nothing Then
					_TipoEstabAmb_cAmbTrab_W = TearOff.TipoEstabAmb_cAmbTrab
				End If
				Return _TipoEstabAmb_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_cAmbTrab() As AggregateParameter
			Get
				If _CodEmp_cAmbTrab_W Is Nothing Then
					_CodEmp_cAmbTrab_W = TearOff.CodEmp_cAmbTrab
				End If
				Return _CodEmp_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property CodObra_cAmbTrab() As AggregateParameter
			Get
				If _CodObra_cAmbTrab_W Is Nothing Then
					_CodObra_cAmbTrab_W = TearOff.CodObra_cAmbTrab
				End If
				Return _CodObra_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property Anexo_cAmbTrab() As AggregateParameter
			Get
				If _Anexo_cAmbTrab_W Is Nothing Then
					_Anexo_cAmbTrab_W = TearOff.Anexo_cAmbTrab
				End If
				Return _Anexo_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_cAmbTrab() As AggregateParameter
			Get
				If _UsrAlt_cAmbTrab_W Is Nothing Then
					_UsrAlt_cAmbTrab_W = TearOff.UsrAlt_cAmbTrab
				End If
				Return _UsrAlt_cAmbTrab_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_cAmbTrab() As AggregateParameter
			Get
				If _DataAlt_cAmbTrab_W Is Nothing Then
					_DataAlt_cAmbTrab_W = TearOff.DataAlt_cAmbTrab
				End If
				Return _DataAlt_cAmbTrab_W
			End Get
		End Property

		''' <summary>
		''' Drops the cached aggregates and flushes them from the Query as well, for the same reason
		''' as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()
			_Num_cAmbTrab_W = Nothing
			_NumGExp_cAmbTrab_W = Nothing
			_NumCapRH_cAmbTrab_W = Nothing
			_DataInicio_cAmbTrab_W = Nothing
			_DescrAtivDes_cAmbTrab_W = Nothing
			_TipoEstabAmb_cAmbTrab_W = Nothing
			_CodEmp_cAmbTrab_W = Nothing
			_CodObra_cAmbTrab_W = Nothing
			_Anexo_cAmbTrab_W = Nothing
			_UsrAlt_cAmbTrab_W = Nothing
			_DataAlt_cAmbTrab_W = Nothing

			Me._entity.Query.FlushAggregateParameters()
		End Sub

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter
			Private _clause As AggregateClause

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_cAmbTrab() As AggregateParameter
				Get
					' Each read creates a new aggregate and adds it to the entity's Query.
					Dim ap As AggregateParameter = New AggregateParameter("Num_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.Num_cAmbTrab)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property NumGExp_cAmbTrab() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter("NumGExp_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.NumGExp_cAmbTrab)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property NumCapRH_cAmbTrab() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter("NumCapRH_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.NumCapRH_cAmbTrab)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property DataInicio_cAmbTrab() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter("DataInicio_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.DataInicio_cAmbTrab)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property DescrAtivDes_cAmbTrab() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter("DescrAtivDes_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.DescrAtivDes_cAmbTrab)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property TipoEstabAmb_cAmbTrab() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter("TipoEstabAmb_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.TipoEstabAmb_cAmbTrab)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property CodEmp_cAmbTrab() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter("CodEmp_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.CodEmp_cAmbTrab)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property CodObra_cAmbTrab() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter("CodObra_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.CodObra_cAmbTrab)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property Anexo_cAmbTrab() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter("Anexo_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.Anexo_cAmbTrab)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property UsrAlt_cAmbTrab() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter("UsrAlt_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.UsrAlt_cAmbTrab)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property DataAlt_cAmbTrab() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter("DataAlt_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.DataAlt_cAmbTrab)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property
		End Class
	End Class
#End Region

#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter whose JoinConditions dictionary is keyed by column text. Both the
	''' named properties and AddJoinCondition look that key up first, so asking for the same column
	''' again returns the existing condition.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		Private _Num_cAmbTrab_J As JoinCondition = Nothing
		Private _NumGExp_cAmbTrab_J As JoinCondition = Nothing
		Private _NumCapRH_cAmbTrab_J As JoinCondition = Nothing
		Private _DataInicio_cAmbTrab_J As JoinCondition = Nothing
		Private _DescrAtivDes_cAmbTrab_J As JoinCondition = Nothing
		Private _TipoEstabAmb_cAmbTrab_J As JoinCondition = Nothing
		Private _CodEmp_cAmbTrab_J As JoinCondition = Nothing
		Private _CodObra_cAmbTrab_J As JoinCondition = Nothing
		Private _Anexo_cAmbTrab_J As JoinCondition = Nothing
		Private _UsrAlt_cAmbTrab_J As JoinCondition = Nothing
		Private _DataAlt_cAmbTrab_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are kept on the wrapped JoinParameter, not on this wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the shared dictionary and the local caches together, so no cached property keeps
		''' returning a condition that has been removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_cAmbTrab_J = Nothing
			Me._NumGExp_cAmbTrab_J = Nothing
			Me._NumCapRH_cAmbTrab_J = Nothing
			Me._DataInicio_cAmbTrab_J = Nothing
			Me._DescrAtivDes_cAmbTrab_J = Nothing
			Me._TipoEstabAmb_cAmbTrab_J = Nothing
			Me._CodEmp_cAmbTrab_J = Nothing
			Me._CodObra_cAmbTrab_J = Nothing
			Me._Anexo_cAmbTrab_J = Nothing
			Me._UsrAlt_cAmbTrab_J = Nothing
			Me._DataAlt_cAmbTrab_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim oJoinCondition As JoinCondition
			Dim strColumn As String

			' The unqualified key is the same bare column name the TearOffJoinParameter properties
			' use, so both paths share one condition for a column.
			If FromJoinClause Is Nothing Then
				strColumn = ColumnParameter.Name.Replace("@", "")
			Else
				strColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(strColumn) Then
				oJoinCondition = Me._joinparameter.JoinConditions(strColumn)
			Else
				oJoinCondition = New JoinCondition(strColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(oJoinCondition)
			End If

			Return oJoinCondition
		End Function

		Public ReadOnly Property Num_cAmbTrab() As JoinCondition
			Get
				If _Num_cAmbTrab_J Is Nothing Then
					_Num_cAmbTrab_J = TearOff.Num_cAmbTrab
				End If
				Return _Num_cAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property NumGExp_cAmbTrab() As JoinCondition
			Get
				If _NumGExp_cAmbTrab_J Is Nothing Then
					_NumGExp_cAmbTrab_J = TearOff.NumGExp_cAmbTrab
				End If
				Return _NumGExp_cAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property NumCapRH_cAmbTrab() As JoinCondition
			Get
				If _NumCapRH_cAmbTrab_J Is Nothing Then
					_NumCapRH_cAmbTrab_J = TearOff.NumCapRH_cAmbTrab
				End If
				Return _NumCapRH_cAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_cAmbTrab() As JoinCondition
			Get
				If _DataInicio_cAmbTrab_J Is Nothing Then
					_DataInicio_cAmbTrab_J = TearOff.DataInicio_cAmbTrab
				End If
				Return _DataInicio_cAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property DescrAtivDes_cAmbTrab() As JoinCondition
			Get
				If _DescrAtivDes_cAmbTrab_J Is Nothing Then
					_DescrAtivDes_cAmbTrab_J = TearOff.DescrAtivDes_cAmbTrab
				End If
				Return _DescrAtivDes_cAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property TipoEstabAmb_cAmbTrab() As JoinCondition
			Get
				If _TipoEstabAmb_cAmbTrab_J Is Nothing Then
					_TipoEstabAmb_cAmbTrab_J = TearOff.TipoEstabAmb_cAmbTrab
				End If
				Return _TipoEstabAmb_cAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property CodEmp_cAmbTrab() As JoinCondition
			Get
				If _CodEmp_cAmbTrab_J Is Nothing Then
					_CodEmp_cAmbTrab_J = TearOff.CodEmp_cAmbTrab
				End If
				Return _CodEmp_cAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property CodObra_cAmbTrab() As JoinCondition
			Get
				If _CodObra_cAmbTrab_J Is Nothing Then
					_CodObra_cAmbTrab_J = TearOff.CodObra_cAmbTrab
				End If
				Return _CodObra_cAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property Anexo_cAmbTrab() As JoinCondition
			Get
				If _Anexo_cAmbTrab_J Is Nothing Then
					_Anexo_cAmbTrab_J = TearOff.Anexo_cAmbTrab
				End If
				Return _Anexo_cAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_cAmbTrab() As JoinCondition
			Get
				If _UsrAlt_cAmbTrab_J Is Nothing Then
					_UsrAlt_cAmbTrab_J = TearOff.UsrAlt_cAmbTrab
				End If
				Return _UsrAlt_cAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_cAmbTrab() As JoinCondition
			Get
				If _DataAlt_cAmbTrab_J Is Nothing Then
					_DataAlt_cAmbTrab_J = TearOff.DataAlt_cAmbTrab
				End If
				Return _DataAlt_cAmbTrab_J
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffJoinParameter
			Private _clause As JoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Unlike the where tear-off, this reuses a condition that already has the same bare
			''' column key. A new condition is given the Equal operand and the table name
			''' CondicaoAmbientalTrabalho.
			''' </summary>
			Public ReadOnly Property Num_cAmbTrab() As JoinCondition
				Get
					Dim oJoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Num_cAmbTrab") Then
						oJoinCondition = Me._clause.JoinConditions("Num_cAmbTrab")
					Else
						oJoinCondition = New JoinCondition("Num_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.Num_cAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "CondicaoAmbientalTrabalho")
						Me._clause.AddJoinCondition(oJoinCondition)
					End If
					Return oJoinCondition
				End Get
			End Property

			Public ReadOnly Property NumGExp_cAmbTrab() As JoinCondition
				Get
					Dim oJoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumGExp_cAmbTrab") Then
						oJoinCondition = Me._clause.JoinConditions("NumGExp_cAmbTrab")
					Else
						oJoinCondition = New JoinCondition("NumGExp_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.NumGExp_cAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "CondicaoAmbientalTrabalho")
						Me._clause.AddJoinCondition(oJoinCondition)
					End If
					Return oJoinCondition
				End Get
			End Property

			Public ReadOnly Property NumCapRH_cAmbTrab() As JoinCondition
				Get
					Dim oJoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumCapRH_cAmbTrab") Then
						oJoinCondition = Me._clause.JoinConditions("NumCapRH_cAmbTrab")
					Else
						oJoinCondition = New JoinCondition("NumCapRH_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.NumCapRH_cAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "CondicaoAmbientalTrabalho")
						Me._clause.AddJoinCondition(oJoinCondition)
					End If
					Return oJoinCondition
				End Get
			End Property

			Public ReadOnly Property DataInicio_cAmbTrab() As JoinCondition
				Get
					Dim oJoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataInicio_cAmbTrab") Then
						oJoinCondition = Me._clause.JoinConditions("DataInicio_cAmbTrab")
					Else
						oJoinCondition = New JoinCondition("DataInicio_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.DataInicio_cAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "CondicaoAmbientalTrabalho")
						Me._clause.AddJoinCondition(oJoinCondition)
					End If
					Return oJoinCondition
				End Get
			End Property

			Public ReadOnly Property DescrAtivDes_cAmbTrab() As JoinCondition
				Get
					Dim oJoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DescrAtivDes_cAmbTrab") Then
						oJoinCondition = Me._clause.JoinConditions("DescrAtivDes_cAmbTrab")
					Else
						oJoinCondition = New JoinCondition("DescrAtivDes_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.DescrAtivDes_cAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "CondicaoAmbientalTrabalho")
						Me._clause.AddJoinCondition(oJoinCondition)
					End If
					Return oJoinCondition
				End Get
			End Property

			Public ReadOnly Property TipoEstabAmb_cAmbTrab() As JoinCondition
				Get
					Dim oJoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TipoEstabAmb_cAmbTrab") Then
						oJoinCondition = Me._clause.JoinConditions("TipoEstabAmb_cAmbTrab")
					Else
						oJoinCondition = New JoinCondition("TipoEstabAmb_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.TipoEstabAmb_cAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "CondicaoAmbientalTrabalho")
						Me._clause.AddJoinCondition(oJoinCondition)
					End If
					Return oJoinCondition
				End Get
			End Property

			Public ReadOnly Property CodEmp_cAmbTrab() As JoinCondition
				Get
					Dim oJoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodEmp_cAmbTrab") Then
						oJoinCondition = Me._clause.JoinConditions("CodEmp_cAmbTrab")
					Else
						oJoinCondition = New JoinCondition("CodEmp_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.CodEmp_cAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "CondicaoAmbientalTrabalho")
						Me._clause.AddJoinCondition(oJoinCondition)
					End If
					Return oJoinCondition
				End Get
			End Property

			Public ReadOnly Property CodObra_cAmbTrab() As JoinCondition
				Get
					Dim oJoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodObra_cAmbTrab") Then
						oJoinCondition = Me._clause.JoinConditions("CodObra_cAmbTrab")
					Else
						oJoinCondition = New JoinCondition("CodObra_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.CodObra_cAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "CondicaoAmbientalTrabalho")
						Me._clause.AddJoinCondition(oJoinCondition)
					End If
					Return oJoinCondition
				End Get
			End Property

			Public ReadOnly Property Anexo_cAmbTrab() As JoinCondition
				Get
					Dim oJoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Anexo_cAmbTrab") Then
						oJoinCondition = Me._clause.JoinConditions("Anexo_cAmbTrab")
					Else
						oJoinCondition = New JoinCondition("Anexo_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.Anexo_cAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "CondicaoAmbientalTrabalho")
						Me._clause.AddJoinCondition(oJoinCondition)
					End If
					Return oJoinCondition
				End Get
			End Property

			Public ReadOnly Property UsrAlt_cAmbTrab() As JoinCondition
				Get
					Dim oJoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrAlt_cAmbTrab") Then
						oJoinCondition = Me._clause.JoinConditions("UsrAlt_cAmbTrab")
					Else
						oJoinCondition = New JoinCondition("UsrAlt_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.UsrAlt_cAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "CondicaoAmbientalTrabalho")
						Me._clause.AddJoinCondition(oJoinCondition)
					End If
					Return oJoinCondition
				End Get
			End Property

			Public ReadOnly Property DataAlt_cAmbTrab() As JoinCondition
				Get
					Dim oJoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataAlt_cAmbTrab") Then
						oJoinCondition = Me._clause.JoinConditions("DataAlt_cAmbTrab")
					Else
						oJoinCondition = New JoinCondition("DataAlt_cAmbTrab", _CondicaoAmbientalTrabalho.Parameters.DataAlt_cAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "CondicaoAmbientalTrabalho")
						Me._clause.AddJoinCondition(oJoinCondition)
					End If
					Return oJoinCondition
				End Get
			End Property
		End Class
	End Class

	''' <summary>
	''' Shadows the base indexer to return a typed JoinClause for a stored alias, or Nothing when
	''' the alias is absent.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper is built on each indexer read, so its cached condition fields
					' do not carry over between reads. The JoinConditions dictionary is what keeps
					' conditions from being duplicated.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region
End Class
