' Maps one database table to a row-oriented entity in which each of its ten columns has a typed
' property and an s_ string property, both reading and writing the current row through the base
' class. For the s_ properties a null column shows as an empty string. Rows are loaded through
' LoadAll or LoadByPrimaryKey. The base class gets its insert, update and delete commands from the
' overrides here, which all draw on one parameter list whose order, with the key last, the insert
' text depends on. The info-object methods validate first and then merge, insert, alter or delete
' rows; on delete the in-memory set is kept in step with the database. Where, Aggregate and Joins
' hand out per-column query builders that are created on first use, cached on the instance, and
' cleared by reset methods that empty both the caches and the query.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Encapsulates the 'RegistroRecebiveisDomicilioBancario' table
''' </summary>
Public MustInherit Class _RegistroRecebiveisDomicilioBancario
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' The class is MustInherit, so this runs when a derived entity is created, before any load or
	''' command builder can read QuerySource.
	''' </summary>
	Public Sub New() 
		' Every statement this class builds names the table through QuerySource.
		Me.QuerySource = "RegistroRecebiveisDomicilioBancario"
	End Sub

	''' <summary>
	''' Adds a blank row through the base class and does nothing more. The overload that takes an
	''' info object calls MyBase.AddNew directly, so code placed here would not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
			
	End Sub
				
	''' <summary>
	''' Returns whatever LoadFromSql returns for a plain-text query with no filter. The Where
	''' builder is not applied here, because the statement is fixed text.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean

		' Nothing is passed as it stands, not an empty dictionary, because the statement has no
		' placeholders to fill.
		Dim parametros As ListDictionary = Nothing
		
		' No parameters are passed, so every row of the table is loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Overridable, so a derived entity can replace the lookup. The key value travels in the
	''' dictionary under the key parameter, while the condition text comes from the base class's
	''' primary-key helper.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal Num_rrdb As Int64) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		' The key must be in the dictionary before the declaration text is built just below, since
		' that text is generated from the dictionary's contents.
		parametros.Add(Parameters.Num_rrdb, Num_rrdb)
		
		' The generated declaration text is placed ahead of the SELECT, so the statement sent is
		' the declarations followed by the query.
		Dim sqlSafeStmt As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' wherePrimaryKey is still empty at this point, so only the prefix and "WHERE " are
		' built here. The key condition is appended after it is filled in, at the LoadFromSql
		' call.
		sqlSafeStmt = sqlSafeStmt & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		' The key condition is fetched only now, and the return below joins it onto the prefix
		' built above.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlSafeStmt & wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)

	End Function
	
	''' <summary>
	''' ColumnNames is hidden from COM. COM callers read the same column names through this
	''' instance, which is created on first use and reused after that.
	''' </summary>
	Public Function ColumnNamesCOM() As RegistroRecebiveisDomicilioBancarioColumnNames 

		' Lazy creation means every call after the first returns the same wrapper object instead
		' of allocating a new one.
		If _columnNames Is Nothing Then
			_columnNames = New RegistroRecebiveisDomicilioBancarioColumnNames()
		End If

		Return _columnNames
	End Function

	''' <summary>
	''' Each typed property hands GetField the column's slot in _fields together with its column
	''' constant, then converts with the typed getter or setter. Int64 here matches the BigInt key
	''' parameter.
	''' </summary>
	Public Overridable Property Num_rrdb() As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(_fields.Num_rrdb, ColumnNames.Num_rrdb))
		End Get
		Set(value As Int64)

			MyBase.SetLong(MyBase.GetField(_fields.Num_rrdb, ColumnNames.Num_rrdb), value)
		End Set
	End Property
	
	''' <summary>
	''' String columns use GetString and SetString. The 36-character limit of this column is set
	''' only on the parameter, not checked by the property.
	''' </summary>
	Public Overridable Property RefExtDomicilio_rrdb() As String
		Get
			Return MyBase.GetString(MyBase.GetField(_fields.RefExtDomicilio_rrdb, ColumnNames.RefExtDomicilio_rrdb))
		End Get
		Set(value As String)

			MyBase.SetString(MyBase.GetField(_fields.RefExtDomicilio_rrdb, ColumnNames.RefExtDomicilio_rrdb), value)
		End Set
	End Property
	
	''' <summary>
	''' DataCad_rrdb is exposed as Date to match the DateTime parameter used in insert and update
	''' commands.
	''' </summary>
	Public Overridable Property DataCad_rrdb() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(_fields.DataCad_rrdb, ColumnNames.DataCad_rrdb))
		End Get
		Set(value As Date)

			MyBase.SetDateTime(MyBase.GetField(_fields.DataCad_rrdb, ColumnNames.DataCad_rrdb), value)
		End Set
	End Property
	
	Public Overridable Property UsrCad_rrdb() As String
		Get
			Return MyBase.GetString(MyBase.GetField(_fields.UsrCad_rrdb, ColumnNames.UsrCad_rrdb))
		End Get
		Set(value As String)

			MyBase.SetString(MyBase.GetField(_fields.UsrCad_rrdb, ColumnNames.UsrCad_rrdb), value)
		End Set
	End Property
	
	''' <summary>
	''' Int16 matches the SmallInt parameter, so a value read from the row can be written back
	''' through the same property without a narrowing conversion.
	''' </summary>
	Public Overridable Property Empresa_rrdb() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(_fields.Empresa_rrdb, ColumnNames.Empresa_rrdb))
		End Get
		Set(value As Int16)

			MyBase.SetShort(MyBase.GetField(_fields.Empresa_rrdb, ColumnNames.Empresa_rrdb), value)
		End Set
	End Property
	
	''' <summary>
	''' Integer matches the Int parameter used for this column.
	''' </summary>
	Public Overridable Property NumPcb_rrdb() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(_fields.NumPcb_rrdb, ColumnNames.NumPcb_rrdb))
		End Get
		Set(value As Integer)

			MyBase.SetInteger(MyBase.GetField(_fields.NumPcb_rrdb, ColumnNames.NumPcb_rrdb), value)
		End Set
	End Property
	
	''' <summary>
	''' PayloadBody_rrdb, PayloadResponse_rrdb and PayloadBodyCompleto_rrdb all map to text
	''' parameters, and all three come through as plain String properties.
	''' </summary>
	Public Overridable Property PayloadBody_rrdb() As String
		Get
			Return MyBase.GetString(MyBase.GetField(_fields.PayloadBody_rrdb, ColumnNames.PayloadBody_rrdb))
		End Get
		Set(value As String)

			MyBase.SetString(MyBase.GetField(_fields.PayloadBody_rrdb, ColumnNames.PayloadBody_rrdb), value)
		End Set
	End Property
	
	Public Overridable Property PayloadResponse_rrdb() As String
		Get
			Return MyBase.GetString(MyBase.GetField(_fields.PayloadResponse_rrdb, ColumnNames.PayloadResponse_rrdb))
		End Get
		Set(value As String)

			MyBase.SetString(MyBase.GetField(_fields.PayloadResponse_rrdb, ColumnNames.PayloadResponse_rrdb), value)
		End Set
	End Property
	
	Public Overridable Property TipoOperacao_rrdb() As String
		Get
			Return MyBase.GetString(MyBase.GetField(_fields.TipoOperacao_rrdb, ColumnNames.TipoOperacao_rrdb))
		End Get
		Set(value As String)

			MyBase.SetString(MyBase.GetField(_fields.TipoOperacao_rrdb, ColumnNames.TipoOperacao_rrdb), value)
		End Set
	End Property
	
	Public Overridable Property PayloadBodyCompleto_rrdb() As String
		Get
			Return MyBase.GetString(MyBase.GetField(_fields.PayloadBodyCompleto_rrdb, ColumnNames.PayloadBodyCompleto_rrdb))
		End Get
		Set(value As String)

			MyBase.SetString(MyBase.GetField(_fields.PayloadBodyCompleto_rrdb, ColumnNames.PayloadBodyCompleto_rrdb), value)
		End Set
	End Property
	

	''' <summary>
	''' The s_ properties give a string view of each column, which suits text-based binding. Each
	''' has the same shape: a null check, then a typed-to-string conversion on read, and a
	''' string-to-typed conversion on write.
	''' </summary>
	Public Overridable Property s_Num_rrdb() As String
		Get
			' The null check comes before the typed read, so a null column never reaches
			' GetLongAsString and always comes back as String.Empty.
			If Me.IsColumnNull(ColumnNames.Num_rrdb) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(_fields.Num_rrdb, ColumnNames.Num_rrdb))
			End If
		End Get
		Set(value As String)
			' An empty string is stored as database null, and a null column reads back as an
			' empty string. So an empty string can never be written through this property.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_rrdb)
			Else
				' SetLongAsString converts the text, and the result is stored through the typed
				' Num_rrdb property, so both write paths end in the same SetLong call. Example:
				' "42" is converted and then stored as 42.
				Me.Num_rrdb = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_RefExtDomicilio_rrdb() As String
		Get
			If Me.IsColumnNull(ColumnNames.RefExtDomicilio_rrdb) Then
				Return String.Empty
			Else
				' For string columns the conversion pair GetStringAsString and SetStringAsString
				' is still used, keeping this property shaped like the numeric and date ones.
				Return MyBase.GetStringAsString(MyBase.GetField(_fields.RefExtDomicilio_rrdb, ColumnNames.RefExtDomicilio_rrdb))
			End If
		End Get
		Set(value As String)
			' As in the other s_ setters, an empty value here becomes null, not a zero-length
			' string.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.RefExtDomicilio_rrdb)
			Else
				Me.RefExtDomicilio_rrdb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataCad_rrdb() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_rrdb) Then
				Return String.Empty
			Else
				' The date's text form comes from GetDateTimeAsString, and the setter below parses
				' through SetDateTimeAsString. How text is formatted and read back is decided
				' there, not here.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(_fields.DataCad_rrdb, ColumnNames.DataCad_rrdb))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_rrdb)
			Else
				Me.DataCad_rrdb = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_UsrCad_rrdb() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_rrdb) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(_fields.UsrCad_rrdb, ColumnNames.UsrCad_rrdb))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_rrdb)
			Else
				Me.UsrCad_rrdb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Empresa_rrdb() As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_rrdb) Then
				Return String.Empty
			Else
				' The text passes through GetShortAsString on read and SetShortAsString on write
				' before it reaches the Int16 property.
				Return MyBase.GetShortAsString(MyBase.GetField(_fields.Empresa_rrdb, ColumnNames.Empresa_rrdb))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_rrdb)
			Else
				Me.Empresa_rrdb = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumPcb_rrdb() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumPcb_rrdb) Then
				Return String.Empty
			Else
				' Same pattern for the Integer column. The setter converts with SetIntegerAsString
				' before assigning NumPcb_rrdb.
				Return MyBase.GetIntegerAsString(MyBase.GetField(_fields.NumPcb_rrdb, ColumnNames.NumPcb_rrdb))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumPcb_rrdb)
			Else
				Me.NumPcb_rrdb = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_PayloadBody_rrdb() As String
		Get
			If Me.IsColumnNull(ColumnNames.PayloadBody_rrdb) Then
				Return String.Empty
			Else
				' The payload columns use the same string conversions as the other text columns,
				' whatever their length.
				Return MyBase.GetStringAsString(MyBase.GetField(_fields.PayloadBody_rrdb, ColumnNames.PayloadBody_rrdb))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PayloadBody_rrdb)
			Else
				Me.PayloadBody_rrdb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_PayloadResponse_rrdb() As String
		Get
			If Me.IsColumnNull(ColumnNames.PayloadResponse_rrdb) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(_fields.PayloadResponse_rrdb, ColumnNames.PayloadResponse_rrdb))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PayloadResponse_rrdb)
			Else
				Me.PayloadResponse_rrdb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_TipoOperacao_rrdb() As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoOperacao_rrdb) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(_fields.TipoOperacao_rrdb, ColumnNames.TipoOperacao_rrdb))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TipoOperacao_rrdb)
			Else
				Me.TipoOperacao_rrdb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_PayloadBodyCompleto_rrdb() As String
		Get
			If Me.IsColumnNull(ColumnNames.PayloadBodyCompleto_rrdb) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(_fields.PayloadBodyCompleto_rrdb, ColumnNames.PayloadBodyCompleto_rrdb))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PayloadBodyCompleto_rrdb)
			Else
				Me.PayloadBodyCompleto_rrdb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	#Region "Where Clause"
	''' <summary>
	''' Stays Nothing until Where is first read. The builder created then holds a reference to this
	''' entity and adds its conditions to this entity's Query.
	''' </summary>
	Private _whereClause As WhereClause = Nothing 
	''' <summary>
	''' Created on first access and reused, so conditions added through it stay together on one
	''' query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property


	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Stays Nothing until Aggregate is first read, after which the same builder is returned for
	''' the life of the entity.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing 
	''' <summary>
	''' Created on first access and reused, like Where.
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
	''' The column list and placeholder list come from one pass over the parameters that
	''' CreateParameters appended, so their order is exactly the append order in that method.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass
		Dim strSQLInsert As New System.Text.StringBuilder
		Dim strSQLValues As New System.Text.StringBuilder
		' The command is given only its type and text here; it has no connection and no parameter
		' values at this point.
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		Dim p As Parameter
		For Each p In cmd.Parameters
			' The key is left out of the column list because the database assigns it as the
			' identity. It still stays in the parameter collection to receive the generated
			' value.
			If p.Name <> Parameters.Num_rrdb.Name Then
				strSQLInsert.Append("[")
				' The column name comes from stripping the @ off the parameter name. Example:
				' "@UsrCad_rrdb" becomes "[UsrCad_rrdb],". Each parameter name must therefore
				' equal its column name plus a leading @.
				strSQLInsert.Append(p.Name.Replace("@", ""))
				strSQLInsert.Append("],")
				' One ? is written per column kept. With the ten parameters that CreateParameters
				' appends, nine columns and nine placeholders result.
				strSQLValues.Append("?,")
			End If
		Next 

		Dim identityParameter As Parameter = New ParameterClass

		' Output direction lets SCOPE_IDENTITY() write the new key back into this parameter.
		' SCOPE_IDENTITY returns the identity from this statement's scope, not one raised by a
		' trigger on another table.
		cmd.Parameters(Parameters.Num_rrdb.Name).Direction = ParameterDirectionEnum.adParamOutput

		' The nine ? placeholders in VALUES bind by position to the first nine parameters, and
		' the last ? binds to Num_rrdb. So the identity produced by this INSERT comes back
		' through the output parameter. Example: the column list
		' "[RefExtDomicilio_rrdb],...,[PayloadBodyCompleto_rrdb]" and "?,?,?,?,?,?,?,?,?" each
		' lose their trailing comma through ToString(0, Length - 1).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, strSQLInsert.ToString(0, (strSQLInsert.Length - 1)), strSQLValues.ToString(0, (strSQLValues.Length - 1)), "?"})
		
		' The caller receives the command with its parameters and text set; values are bound
		' elsewhere before it runs.
		Return cmd

	End Function

	''' <summary>
	''' Num_rrdb is appended last here just as for insert, but its direction is left unchanged, so
	''' it stays an input value beside the other nine.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText
		  
		' The parameter order follows CreateParameters, and the update text is generated from
		' this same collection.
		CreateParameters(cmd)

		' The update text depends entirely on the parameter collection passed in, so adding a
		' column means appending its parameter in CreateParameters for it to take part.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Unlike insert and update, this command does not use CreateParameters, so it carries one
	''' parameter instead of ten.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim strSQLWhere As New System.Text.StringBuilder
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the key parameter is appended for a delete, unlike the insert and update
		' commands.
		cmd.Parameters.Append(Parameters.Num_rrdb)
	
		' The text built from the key parameter comes before the DELETE statement. The delete
		' always targets a single row by Num_rrdb.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' += appends to the declaration text already set, keeping that text ahead of the DELETE
		' statement, in the same layout LoadByPrimaryKey uses.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Shared by the insert and update builders, so both commands always carry the same ten
	''' parameters in the same order. Each Parameters property calls the factory helper again every
	''' time it is read.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		' The order of these nine appends is the column order of the INSERT statement and
		' therefore the order of its ? placeholders.
		cmd.Parameters.Append(Parameters.RefExtDomicilio_rrdb)
		
		cmd.Parameters.Append(Parameters.DataCad_rrdb)
		
		cmd.Parameters.Append(Parameters.UsrCad_rrdb)
		
		cmd.Parameters.Append(Parameters.Empresa_rrdb)
		
		cmd.Parameters.Append(Parameters.NumPcb_rrdb)
		
		cmd.Parameters.Append(Parameters.PayloadBody_rrdb)
		
		cmd.Parameters.Append(Parameters.PayloadResponse_rrdb)
		
		cmd.Parameters.Append(Parameters.TipoOperacao_rrdb)
		
		cmd.Parameters.Append(Parameters.PayloadBodyCompleto_rrdb)
		
			
		' Num_rrdb must stay the last parameter appended. In the insert text, the final ? (the
		' SCOPE_IDENTITY target) is matched to it by position, so reordering these appends
		' would bind values to the wrong columns.
		cmd.Parameters.Append(Parameters.Num_rrdb)
		
	End Sub

	#Region "Helper Methods"

	''' <summary>
	''' A single-column key whose literal must stay equal to ColumnNames.Num_rrdb. The key is held
	''' here as a separate string, so renaming the column means changing both places.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "Num_rrdb" }
	End Function

	''' <summary>
	''' The identity column is the same as the key. This agrees with the insert builder, which
	''' leaves Num_rrdb out of the column list and reads it back afterwards.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_rrdb"
	End Function

	#End Region
		
	''' <summary>
	''' Positions the cursor on the zero-based row Index by rewinding and stepping forward.
	''' Example: Index 2 means two MoveNext calls, which lands on the third row. Zero or a
	''' negative value stays on the first row. Index &gt;= RowCount steps RowCount - 1 times,
	''' which ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)	
		' Covers every Index at or past the end, including an empty set: with RowCount 0 the loop
		' below runs no times and only Rewind happens.
		If Index >= MyBase.RowCount Then
		
			Rewind()
			' The upper bound RowCount - 2 gives RowCount - 1 steps. Example: RowCount 5 runs i =
			' 0 to 3, four MoveNext calls, landing on the fifth row.
			For i As Integer = 0 to MyBase.RowCount - 2
				MoveNext()
			Next
		ElseIf Index <= 0 Then
			Rewind()
		Else
			Rewind()
			' The upper bound Index - 1 gives exactly Index steps. Example: Index 3 runs i = 0, 1,
			' 2 and lands on the fourth row.
			For i As Integer = 0 to Index -1
				MoveNext()
			Next
		End If
	End Sub
	
	''' <summary>
	''' Stays Nothing until Joins is first read, which is also the moment the list is handed to the
	''' query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is registered with the query only once, on first access. Later reads
			' return the same list, so joins added through it stay part of the query.
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
	''' <summary>
	''' Only the not-null check runs here. The bare Throw rethrows the original exception object
	''' with its stack trace intact, so callers see the exception raised by ValidaDadosNotNull.
	''' </summary>
	Private Sub ValidaDados(objRegistroRecebiveisDomicilioBancarioInfo As RegistroRecebiveisDomicilioBancarioInfo)
		
		Try

			ValidaDadosNotNull(objRegistroRecebiveisDomicilioBancarioInfo)
			
		Catch ex As Exception

			Throw

		End Try
		
		
	End Sub
	
	Private Sub ValidaDELETE(ByVal Num_rrdb As Int64)
		
	
	End Sub
	
	''' <summary>
	''' All missing fields are gathered before anything is thrown, so one exception lists every
	''' one of them. Example: missing UsrCad and TipoOperacao gives
	''' "UsrCad_rrdb,TipoOperacao_rrdb,". Empresa_rrdb and NumPcb_rrdb are value types and are
	''' not checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull(objRegistroRecebiveisDomicilioBancarioInfo As RegistroRecebiveisDomicilioBancarioInfo)
		
		' The accumulator for missing field names. It stays empty only when every check below
		' passes, and that decides whether anything is thrown.
		Dim strErro As String = ""
		
		Try

			' Only a reference that is Nothing is reported for the string columns. Each check is
			' independent, so several names can be appended in one call.
			If objRegistroRecebiveisDomicilioBancarioInfo.RefExtDomicilio_rrdb Is Nothing Then
				strErro += "RefExtDomicilio_rrdb,"
			End if
			if objRegistroRecebiveisDomicilioBancarioInfo.DataCad_rrdb = "#12:00:00 AM#" Then 
				strErro += "DataCad_rrdb,"
			End if
			if objRegistroRecebiveisDomicilioBancarioInfo.UsrCad_rrdb Is Nothing Then
				strErro += "UsrCad_rrdb,"
			End if
			
			if objRegistroRecebiveisDomicilioBancarioInfo.PayloadBody_rrdb Is Nothing Then
				strErro += "PayloadBody_rrdb,"
			End if
			
			if objRegistroRecebiveisDomicilioBancarioInfo.PayloadResponse_rrdb Is Nothing Then
				strErro += "PayloadResponse_rrdb,"
			End if
			
			if objRegistroRecebiveisDomicilioBancarioInfo.TipoOperacao_rrdb Is Nothing Then
				strErro += "TipoOperacao_rrdb,"
			End if
			
			if objRegistroRecebiveisDomicilioBancarioInfo.PayloadBodyCompleto_rrdb Is Nothing Then
				strErro += "PayloadBodyCompleto_rrdb,"
			End if
						

			' Nothing is thrown when every checked field is set.
			If strErro <> "" Then
				' The gathered names go as the second argument, trailing comma and all. The first
				' argument is passed as the literal shown.
				Throw New ExceptionValoresInvalidos("",strErro)
			End If
			
		Catch ex As Exception
			Throw
		End Try
	End Sub		
	
	''' <summary>
	''' Validation runs before any row is touched, so an info object that fails it throws without
	''' adding a row or changing the current one.
	''' </summary>
	Public Overloads Sub AddNew(objRegistroRecebiveisDomicilioBancarioInfo As RegistroRecebiveisDomicilioBancarioInfo)
		
		Try
			
			ValidaDados(objRegistroRecebiveisDomicilioBancarioInfo)
			
               ' With rows already loaded, the row with the same key is looked up first. A match
               ' is overwritten with the incoming values instead of a second row being added.
               ' With no rows loaded, a new row is always added.
               If MyBase.RowCount <> 0 Then
                   
                   'Se pesquisar pessoa existente o AddNew nao adiciona outro registro de mesmo nome
                   MyBase.FindByPrimaryKey(objRegistroRecebiveisDomicilioBancarioInfo)
                       
                   ' When the lookup ends at Eof, the blank row added here becomes the current
                   ' row. When it finds a match, the cursor is left on that row, and the
                   ' assignments below write into whichever row is current.
                   If Me.DefaultView.Eof Then
                       MyBase.AddNew()
                   End If
                   
               Else
                   MyBase.AddNew()
               End If
               
			' Num_rrdb is never copied from the info object. A new row gets its key only from
			' the identity when it is saved.
			RefExtDomicilio_rrdb = objRegistroRecebiveisDomicilioBancarioInfo.RefExtDomicilio_rrdb
			' These assignments go through the typed properties, so each lands on the current row
			' chosen above. This method builds and runs no command itself.
			DataCad_rrdb = objRegistroRecebiveisDomicilioBancarioInfo.DataCad_rrdb
			UsrCad_rrdb = objRegistroRecebiveisDomicilioBancarioInfo.UsrCad_rrdb
			Empresa_rrdb = objRegistroRecebiveisDomicilioBancarioInfo.Empresa_rrdb
			NumPcb_rrdb = objRegistroRecebiveisDomicilioBancarioInfo.NumPcb_rrdb
			PayloadBody_rrdb = objRegistroRecebiveisDomicilioBancarioInfo.PayloadBody_rrdb
			PayloadResponse_rrdb = objRegistroRecebiveisDomicilioBancarioInfo.PayloadResponse_rrdb
			TipoOperacao_rrdb = objRegistroRecebiveisDomicilioBancarioInfo.TipoOperacao_rrdb
			' After this line every column except the key holds the info object's value. A matched
			' row keeps its own Num_rrdb, and a new row's key stays unset until it is saved.
			PayloadBodyCompleto_rrdb = objRegistroRecebiveisDomicilioBancarioInfo.PayloadBodyCompleto_rrdb
			
		Catch ex As Exception
			Throw
		End Try
						
	End Sub
	
	''' <summary>
	''' Runs the same validation as AddNew and Alter before passing the info object to the base
	''' insert, so invalid input never reaches the database call.
	''' </summary>
	Public Overloads Function Insert(objRegistroRecebiveisDomicilioBancarioInfo As RegistroRecebiveisDomicilioBancarioInfo) As Integer
		
		Try

			ValidaDados(objRegistroRecebiveisDomicilioBancarioInfo)
						
			MyBase.Insert(objRegistroRecebiveisDomicilioBancarioInfo)	

			' The key is read back from the info object after the base insert, so this value
			' comes from whatever MyBase.Insert writes into it.
			Return objRegistroRecebiveisDomicilioBancarioInfo.Num_rrdb
		Catch ex As Exception
			Throw
		End Try
	End Function
	
	''' <summary>
	''' The same checks as Insert run first, so both paths reject the same missing fields.
	''' </summary>
	Public Overloads Sub Alter(objRegistroRecebiveisDomicilioBancarioInfo As RegistroRecebiveisDomicilioBancarioInfo)
		
		Try

			ValidaDados(objRegistroRecebiveisDomicilioBancarioInfo)
		
			MyBase.Alter(objRegistroRecebiveisDomicilioBancarioInfo)		
		
		Catch ex As Exception
			Throw
		End Try			
	
	End Sub

	''' <summary>
	''' Only the key is set on the info object. Everything else about the row is left at its
	''' defaults.
	''' </summary>
	Public Overloads Sub Delete (ByVal Num_rrdb As Int64)
		
		Try
			ValidaDELETE(Num_rrdb)
		
			Dim objRegistroRecebiveisDomicilioBancarioInfo As New RegistroRecebiveisDomicilioBancarioInfo			
		
			objRegistroRecebiveisDomicilioBancarioInfo.Num_rrdb = Num_rrdb
			
			' Hands over to the info overload, which performs the database delete and then the
			' in-memory removal.
			Delete(objRegistroRecebiveisDomicilioBancarioInfo)
			
		Catch ex As Exception
			Throw
		End Try
		
	End Sub
	
	Public Overloads Sub Delete(objRegistroRecebiveisDomicilioBancarioInfo As RegistroRecebiveisDomicilioBancarioInfo)
		
		' From here on, the database row is deleted first, and only then is the copy held in
		' memory removed.
		Dim local As New RegistroRecebiveisDomicilioBancario
		
		Try
			ValidaDELETE(objRegistroRecebiveisDomicilioBancarioInfo.Num_rrdb)
			' Salva a posição do registro e remove o filtro aplicado
			
			MyBase.Delete(objRegistroRecebiveisDomicilioBancarioInfo)
			' Caso exista algum registro a posição e o filtro anterior são restaurados
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				
				' A separate info object holding only the key is built for the search, so the
				' caller's object is only read here.
				Dim objRegistroRecebiveisDomicilioBancarioInfoLocal As New RegistroRecebiveisDomicilioBancarioInfo
				
				objRegistroRecebiveisDomicilioBancarioInfoLocal.Num_rrdb = objRegistroRecebiveisDomicilioBancarioInfo.Num_rrdb
				
				' Only the local copy of the deleted row is removed here. The database delete
				' already happened in MyBase.Delete. Saving and restoring position and filter
				' keeps the caller's cursor where it was.
				MyBase.FindByPrimaryKey(objRegistroRecebiveisDomicilioBancarioInfoLocal)
				
				If Not Me.DefaultView.Eof Then
					' The deletion is accepted at once for the current row only, so later
					' saves do not try to delete the row a second time.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Accepting just the current row leaves pending edits on other rows untouched.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Restoring here puts back the position and filter saved before the search, which
				' FindByPrimaryKey had moved.
				MyBase.RestaurarPosicaoFiltro()

			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Builds a new info object on each call, copying each column of the current row through its
	''' typed getter. Changes made to the returned object do not reach the row.
	''' </summary>
	Public Function GetInfoData() As RegistroRecebiveisDomicilioBancarioInfo

		Dim info As New RegistroRecebiveisDomicilioBancarioInfo
		
		' A set at EOF or at BOF (one with no current row) is skipped. In that case the
		' returned info keeps its default values, including key 0.
		If Not (Me.DefaultView.Eof OrElse Me.DefaultView.Bof) Then
			
			info.Num_rrdb = Num_rrdb


			info.RefExtDomicilio_rrdb = RefExtDomicilio_rrdb


			info.DataCad_rrdb = DataCad_rrdb


			info.UsrCad_rrdb = UsrCad_rrdb


			info.Empresa_rrdb = Empresa_rrdb


			info.NumPcb_rrdb = NumPcb_rrdb


			info.PayloadBody_rrdb = PayloadBody_rrdb


			info.PayloadResponse_rrdb = PayloadResponse_rrdb


			info.TipoOperacao_rrdb = TipoOperacao_rrdb


			info.PayloadBodyCompleto_rrdb = PayloadBodyCompleto_rrdb

		End If
	
		' The returned object is never Nothing; without a current row it simply holds default
		' values.
		Return info
	End Function
	
	''' <summary>
	''' Shared factories for each column's parameter. Each name is the column name with @ in front,
	''' and the insert builder relies on that when it strips the @ to get the column.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters
		
		
		''' <summary>
		''' The key is a bigint, which matches the Int64 Num_rrdb property.
		''' </summary>
		Public Shared ReadOnly Property Num_rrdb() As Parameter
			Get
				' Size 0 is passed for the fixed-size types here and for DateTime, SmallInt and
				' Int below. Only the varchar and text parameters carry a length.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_rrdb", SqlDbType.BigInt, 0)
			End Get
		End Property
		
		
		Public Shared ReadOnly Property RefExtDomicilio_rrdb() As Parameter
			Get
				' Sizes follow the columns: RefExtDomicilio_rrdb is 36 characters, UsrCad_rrdb
				' is 8, and TipoOperacao_rrdb is 1.
				Return UAUADODBUtil.CriaADODBAParameter("@RefExtDomicilio_rrdb", SqlDbType.VarChar, 36)
			End Get
		End Property
		
		
		Public Shared ReadOnly Property DataCad_rrdb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_rrdb", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		
		Public Shared ReadOnly Property UsrCad_rrdb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_rrdb", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		
		Public Shared ReadOnly Property Empresa_rrdb() As Parameter
			Get
				' SmallInt pairs with the Int16 Empresa_rrdb property and Int with the Integer
				' NumPcb_rrdb property below.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_rrdb", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		
		Public Shared ReadOnly Property NumPcb_rrdb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPcb_rrdb", SqlDbType.Int, 0)
			End Get
		End Property
		
		
		Public Shared ReadOnly Property PayloadBody_rrdb() As Parameter
			Get
				' 2147483647 is Int32.MaxValue, the largest length of a SQL Server text value.
				Return UAUADODBUtil.CriaADODBAParameter("@PayloadBody_rrdb", SqlDbType.Text, 2147483647)
			End Get
		End Property
		
		
		Public Shared ReadOnly Property PayloadResponse_rrdb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PayloadResponse_rrdb", SqlDbType.Text, 2147483647)
			End Get
		End Property
		
		
		Public Shared ReadOnly Property TipoOperacao_rrdb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoOperacao_rrdb", SqlDbType.VarChar, 1)
			End Get
		End Property
		
		
		Public Shared ReadOnly Property PayloadBodyCompleto_rrdb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PayloadBodyCompleto_rrdb", SqlDbType.Text, 2147483647)
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' COM-visible instance properties that return the same strings as the ColumnNames constants,
	''' because ColumnNames itself is hidden from COM.
	''' </summary>
	<ComClass()>
	Public Class RegistroRecebiveisDomicilioBancarioColumnNames
		
		Public ReadOnly Property Num_rrdb() As String
			Get
				Return ColumnNames.Num_rrdb
			End Get
		End Property
		
		Public ReadOnly Property RefExtDomicilio_rrdb() As String
			Get
				Return ColumnNames.RefExtDomicilio_rrdb
			End Get
		End Property
		
		Public ReadOnly Property DataCad_rrdb() As String
			Get
				Return ColumnNames.DataCad_rrdb
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_rrdb() As String
			Get
				Return ColumnNames.UsrCad_rrdb
			End Get
		End Property
		
		Public ReadOnly Property Empresa_rrdb() As String
			Get
				Return ColumnNames.Empresa_rrdb
			End Get
		End Property
		
		Public ReadOnly Property NumPcb_rrdb() As String
			Get
				Return ColumnNames.NumPcb_rrdb
			End Get
		End Property
		
		Public ReadOnly Property PayloadBody_rrdb() As String
			Get
				Return ColumnNames.PayloadBody_rrdb
			End Get
		End Property
		
		Public ReadOnly Property PayloadResponse_rrdb() As String
			Get
				Return ColumnNames.PayloadResponse_rrdb
			End Get
		End Property
		
		Public ReadOnly Property TipoOperacao_rrdb() As String
			Get
				Return ColumnNames.TipoOperacao_rrdb
			End Get
		End Property
		
		Public ReadOnly Property PayloadBodyCompleto_rrdb() As String
			Get
				Return ColumnNames.PayloadBodyCompleto_rrdb
			End Get
		End Property
		
	End Class
			
	''' <summary>
	''' These literals must match the table's columns and the parameter names without @. The
	''' properties and filters use these constants, while the insert text takes its column names
	''' from the parameters.
	''' </summary>
	<ComVisible(false)>
	Public Class ColumnNames
		
		Public Const Num_rrdb As String = "Num_rrdb" 
		Public Const RefExtDomicilio_rrdb As String = "RefExtDomicilio_rrdb" 
		Public Const DataCad_rrdb As String = "DataCad_rrdb" 
		Public Const UsrCad_rrdb As String = "UsrCad_rrdb" 
		Public Const Empresa_rrdb As String = "Empresa_rrdb" 
		Public Const NumPcb_rrdb As String = "NumPcb_rrdb" 
		Public Const PayloadBody_rrdb As String = "PayloadBody_rrdb" 
		Public Const PayloadResponse_rrdb As String = "PayloadResponse_rrdb" 
		Public Const TipoOperacao_rrdb As String = "TipoOperacao_rrdb" 
		Public Const PayloadBodyCompleto_rrdb As String = "PayloadBodyCompleto_rrdb" 
			
	End Class

	''' <summary>
	''' Holds one Field slot per column. Every typed property passes its slot to GetField together
	''' with the column name. The slots start as Nothing, and this class only stores whatever is
	''' assigned to them.
	''' </summary>
	Private class MyFields
		
		Private _Num_rrdb As Field 
		Private _RefExtDomicilio_rrdb As Field 
		Private _DataCad_rrdb As Field 
		Private _UsrCad_rrdb As Field 
		Private _Empresa_rrdb As Field 
		Private _NumPcb_rrdb As Field 
		Private _PayloadBody_rrdb As Field 
		Private _PayloadResponse_rrdb As Field 
		Private _TipoOperacao_rrdb As Field 
		Private _PayloadBodyCompleto_rrdb As Field 
	
		Public Property Num_rrdb() As Field 
			Get
				Return _Num_rrdb
			End Get
			Set(value As Field )
				_Num_rrdb = value
			End Set
		End Property
		
		Public Property RefExtDomicilio_rrdb() As Field 
			Get
				Return _RefExtDomicilio_rrdb
			End Get
			Set(value As Field )
				_RefExtDomicilio_rrdb = value
			End Set
		End Property
		
		Public Property DataCad_rrdb() As Field 
			Get
				Return _DataCad_rrdb
			End Get
			Set(value As Field )
				_DataCad_rrdb = value
			End Set
		End Property
		
		Public Property UsrCad_rrdb() As Field 
			Get
				Return _UsrCad_rrdb
			End Get
			Set(value As Field )
				_UsrCad_rrdb = value
			End Set
		End Property
		
		Public Property Empresa_rrdb() As Field 
			Get
				Return _Empresa_rrdb
			End Get
			Set(value As Field )
				_Empresa_rrdb = value
			End Set
		End Property
		
		Public Property NumPcb_rrdb() As Field 
			Get
				Return _NumPcb_rrdb
			End Get
			Set(value As Field )
				_NumPcb_rrdb = value
			End Set
		End Property
		
		Public Property PayloadBody_rrdb() As Field 
			Get
				Return _PayloadBody_rrdb
			End Get
			Set(value As Field )
				_PayloadBody_rrdb = value
			End Set
		End Property
		
		Public Property PayloadResponse_rrdb() As Field 
			Get
				Return _PayloadResponse_rrdb
			End Get
			Set(value As Field )
				_PayloadResponse_rrdb = value
			End Set
		End Property
		
		Public Property TipoOperacao_rrdb() As Field 
			Get
				Return _TipoOperacao_rrdb
			End Get
			Set(value As Field )
				_TipoOperacao_rrdb = value
			End Set
		End Property
		
		Public Property PayloadBodyCompleto_rrdb() As Field 
			Get
				Return _PayloadBodyCompleto_rrdb
			End Get
			Set(value As Field )
				_PayloadBodyCompleto_rrdb = value
			End Set
		End Property
		
	End Class
	
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM first creates the wrapper.
	''' </summary>
	Private _columnNames As RegistroRecebiveisDomicilioBancarioColumnNames 
	
	''' <summary>
	''' Created with the entity, so each entity instance has its own set of Field slots.
	''' </summary>
	Private _fields As New MyFields()

	''' <summary>
	''' Gives each column a where parameter tied to one entity's query. The entity is fixed at
	''' construction and every condition goes to that entity's Query.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause
		
	#Region "Where Clause"
		
		Public Sub New(ByVal entity As BusinessEntity)
			_entity = entity
		End Sub 
		
		''' <summary>
		''' One tear-off per WhereClause, created on first read and holding a back reference to this
		''' clause to reach the entity.
		''' </summary>
		Public  ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
	
				Return _tearOff
			End Get
		End Property
	
	
	#Region "TearOff's"
		<ComVisible(False)>
		Public class TearOffWhereParameter
	
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub 
	
	
			''' <summary>
			''' Every read creates a new Equal condition and registers it with the entity's
			''' query. Read it through the cached properties of WhereClause unless a second
			''' condition on the same column is wanted.
			''' </summary>
			Public ReadOnly Property Num_rrdb() As WhereParameter
		
				Get
					' The condition carries the column name, the column's parameter definition and
					' the Equal operand. The entity's QuerySource goes with it into the query as
					' the table name.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_rrdb, Parameters.Num_rrdb, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' The method name is called as it is spelled. Because registration happens
					' inside the getter, merely reading this property changes the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
			
			Public ReadOnly Property RefExtDomicilio_rrdb() As WhereParameter
		
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RefExtDomicilio_rrdb, Parameters.RefExtDomicilio_rrdb, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
			
			Public ReadOnly Property DataCad_rrdb() As WhereParameter
		
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_rrdb, Parameters.DataCad_rrdb, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
			
			Public ReadOnly Property UsrCad_rrdb() As WhereParameter
		
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_rrdb, Parameters.UsrCad_rrdb, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
			
			Public ReadOnly Property Empresa_rrdb() As WhereParameter
		
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_rrdb, Parameters.Empresa_rrdb, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
			
			Public ReadOnly Property NumPcb_rrdb() As WhereParameter
		
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPcb_rrdb, Parameters.NumPcb_rrdb, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
			
			Public ReadOnly Property PayloadBody_rrdb() As WhereParameter
		
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadBody_rrdb, Parameters.PayloadBody_rrdb, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
			
			Public ReadOnly Property PayloadResponse_rrdb() As WhereParameter
		
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadResponse_rrdb, Parameters.PayloadResponse_rrdb, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
			
			Public ReadOnly Property TipoOperacao_rrdb() As WhereParameter
		
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOperacao_rrdb, Parameters.TipoOperacao_rrdb, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
			
			Public ReadOnly Property PayloadBodyCompleto_rrdb() As WhereParameter
		
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadBodyCompleto_rrdb, Parameters.PayloadBodyCompleto_rrdb, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
		
			Private _clause as WhereClause
		End Class
	#End Region	
		
		''' <summary>
		''' Reading a TearOff property adds a new parameter to the query on every read. These
		''' cached properties make sure each column is added at most once until
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Num_rrdb() As WhereParameter 
			Get
				' The first read goes through the tear-off and so registers the condition. Later
				' reads return the stored parameter without touching the query.
				If _Num_rrdb_W Is Nothing Then
					_Num_rrdb_W = TearOff.Num_rrdb
				End If
				Return _Num_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property RefExtDomicilio_rrdb() As WhereParameter 
			Get
				If _RefExtDomicilio_rrdb_W Is Nothing Then
					_RefExtDomicilio_rrdb_W = TearOff.RefExtDomicilio_rrdb
				End If
				Return _RefExtDomicilio_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property DataCad_rrdb() As WhereParameter 
			Get
				If _DataCad_rrdb_W Is Nothing Then
					_DataCad_rrdb_W = TearOff.DataCad_rrdb
				End If
				Return _DataCad_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property UsrCad_rrdb() As WhereParameter 
			Get
				If _UsrCad_rrdb_W Is Nothing Then
					_UsrCad_rrdb_W = TearOff.UsrCad_rrdb
				End If
				Return _UsrCad_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property Empresa_rrdb() As WhereParameter 
			Get
				If _Empresa_rrdb_W Is Nothing Then
					_Empresa_rrdb_W = TearOff.Empresa_rrdb
				End If
				Return _Empresa_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property NumPcb_rrdb() As WhereParameter 
			Get
				If _NumPcb_rrdb_W Is Nothing Then
					_NumPcb_rrdb_W = TearOff.NumPcb_rrdb
				End If
				Return _NumPcb_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property PayloadBody_rrdb() As WhereParameter 
			Get
				If _PayloadBody_rrdb_W Is Nothing Then
					_PayloadBody_rrdb_W = TearOff.PayloadBody_rrdb
				End If
				Return _PayloadBody_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property PayloadResponse_rrdb() As WhereParameter 
			Get
				If _PayloadResponse_rrdb_W Is Nothing Then
					_PayloadResponse_rrdb_W = TearOff.PayloadResponse_rrdb
				End If
				Return _PayloadResponse_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property TipoOperacao_rrdb() As WhereParameter 
			Get
				If _TipoOperacao_rrdb_W Is Nothing Then
					_TipoOperacao_rrdb_W = TearOff.TipoOperacao_rrdb
				End If
				Return _TipoOperacao_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property PayloadBodyCompleto_rrdb() As WhereParameter 
			Get
				If _PayloadBodyCompleto_rrdb_W Is Nothing Then
					_PayloadBodyCompleto_rrdb_W = TearOff.PayloadBodyCompleto_rrdb
				End If
				Return _PayloadBodyCompleto_rrdb_W
			End Get
		End Property
	
		''' <summary>
		''' Clearing the cached fields alone would leave the old conditions in the query.
		''' Flushing the query alone would let the cached properties return parameters that are
		''' no longer part of it. Both steps are needed.
		''' </summary>
		Public Sub WhereClauseReset()
	
			_Num_rrdb_W = Nothing
			_RefExtDomicilio_rrdb_W = Nothing
			_DataCad_rrdb_W = Nothing
			_UsrCad_rrdb_W = Nothing
			_Empresa_rrdb_W = Nothing
			_NumPcb_rrdb_W = Nothing
			_PayloadBody_rrdb_W = Nothing
			_PayloadResponse_rrdb_W = Nothing
			_TipoOperacao_rrdb_W = Nothing
			_PayloadBodyCompleto_rrdb_W = Nothing
			' Runs after the fields are cleared, so by the time this method returns both the cache
			' and the query's where list are empty.
			_entity.Query.FlushWhereParameters()
	
		End Sub
	
		''' <summary>
		''' Cache fields for the cached properties above. Nothing means the column has no condition
		''' registered through this clause since creation or the last reset.
		''' </summary>
		Private _Num_rrdb_W As WhereParameter = Nothing
		Private _RefExtDomicilio_rrdb_W As WhereParameter = Nothing
		Private _DataCad_rrdb_W As WhereParameter = Nothing
		Private _UsrCad_rrdb_W As WhereParameter = Nothing
		Private _Empresa_rrdb_W As WhereParameter = Nothing
		Private _NumPcb_rrdb_W As WhereParameter = Nothing
		Private _PayloadBody_rrdb_W As WhereParameter = Nothing
		Private _PayloadResponse_rrdb_W As WhereParameter = Nothing
		Private _TipoOperacao_rrdb_W As WhereParameter = Nothing
		Private _PayloadBodyCompleto_rrdb_W As WhereParameter = Nothing
	
		''' <summary>
		''' The entity whose Query receives every condition built through this clause and its
		''' tear-off.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	#End Region	
	
	End Class
	
	''' <summary>
	''' Same structure as WhereClause, for aggregate parameters. The tear-off adds to the query's
	''' aggregate list and the cached properties guard against repeats.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause
		
	#Region "Aggregate Clause"
		Public Sub New(ByVal entity As BusinessEntity)
			_entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If
	
				Return _tearOff
			End Get
		End Property
	
	
	#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public class TearOffAggregateParameter
	
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' As with the where tear-offs, every read adds another aggregate parameter to the
			''' query.
			''' </summary>
			Public ReadOnly Property Num_rrdb() As AggregateParameter
				Get
					' Unlike the where tear-off, no operand and no table name are passed. Only the
					' column name and its parameter definition go into the aggregate parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_rrdb, Parameters.Num_rrdb)
					Me._clause._entity.Query.AddAggregateParameter(where) 
					Return where
				End Get
			End Property
			Public ReadOnly Property RefExtDomicilio_rrdb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefExtDomicilio_rrdb, Parameters.RefExtDomicilio_rrdb)
					Me._clause._entity.Query.AddAggregateParameter(where) 
					Return where
				End Get
			End Property
			Public ReadOnly Property DataCad_rrdb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_rrdb, Parameters.DataCad_rrdb)
					Me._clause._entity.Query.AddAggregateParameter(where) 
					Return where
				End Get
			End Property
			Public ReadOnly Property UsrCad_rrdb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_rrdb, Parameters.UsrCad_rrdb)
					Me._clause._entity.Query.AddAggregateParameter(where) 
					Return where
				End Get
			End Property
			Public ReadOnly Property Empresa_rrdb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_rrdb, Parameters.Empresa_rrdb)
					Me._clause._entity.Query.AddAggregateParameter(where) 
					Return where
				End Get
			End Property
			Public ReadOnly Property NumPcb_rrdb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPcb_rrdb, Parameters.NumPcb_rrdb)
					Me._clause._entity.Query.AddAggregateParameter(where) 
					Return where
				End Get
			End Property
			Public ReadOnly Property PayloadBody_rrdb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBody_rrdb, Parameters.PayloadBody_rrdb)
					Me._clause._entity.Query.AddAggregateParameter(where) 
					Return where
				End Get
			End Property
			Public ReadOnly Property PayloadResponse_rrdb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadResponse_rrdb, Parameters.PayloadResponse_rrdb)
					Me._clause._entity.Query.AddAggregateParameter(where) 
					Return where
				End Get
			End Property
			Public ReadOnly Property TipoOperacao_rrdb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOperacao_rrdb, Parameters.TipoOperacao_rrdb)
					Me._clause._entity.Query.AddAggregateParameter(where) 
					Return where
				End Get
			End Property
			Public ReadOnly Property PayloadBodyCompleto_rrdb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBodyCompleto_rrdb, Parameters.PayloadBodyCompleto_rrdb)
					Me._clause._entity.Query.AddAggregateParameter(where) 
					Return where
				End Get
			End Property
			Private _clause as AggregateClause
		End Class
	#End Region	
	
		''' <summary>
		''' Cached so that repeated reads add the column's aggregate only once until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_rrdb() As AggregateParameter 
			Get
				' Only the first read calls the tear-off, so one aggregate per column is
				' registered until the reset below clears this field.
				If _Num_rrdb_W Is Nothing Then
					_Num_rrdb_W = TearOff.Num_rrdb
				End If
				Return _Num_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property RefExtDomicilio_rrdb() As AggregateParameter 
			Get
				If _RefExtDomicilio_rrdb_W Is Nothing Then
					_RefExtDomicilio_rrdb_W = TearOff.RefExtDomicilio_rrdb
				End If
				Return _RefExtDomicilio_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property DataCad_rrdb() As AggregateParameter 
			Get
				If _DataCad_rrdb_W Is Nothing Then
					_DataCad_rrdb_W = TearOff.DataCad_rrdb
				End If
				Return _DataCad_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property UsrCad_rrdb() As AggregateParameter 
			Get
				If _UsrCad_rrdb_W Is Nothing Then
					_UsrCad_rrdb_W = TearOff.UsrCad_rrdb
				End If
				Return _UsrCad_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property Empresa_rrdb() As AggregateParameter 
			Get
				If _Empresa_rrdb_W Is Nothing Then
					_Empresa_rrdb_W = TearOff.Empresa_rrdb
				End If
				Return _Empresa_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property NumPcb_rrdb() As AggregateParameter 
			Get
				If _NumPcb_rrdb_W Is Nothing Then
					_NumPcb_rrdb_W = TearOff.NumPcb_rrdb
				End If
				Return _NumPcb_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property PayloadBody_rrdb() As AggregateParameter 
			Get
				If _PayloadBody_rrdb_W Is Nothing Then
					_PayloadBody_rrdb_W = TearOff.PayloadBody_rrdb
				End If
				Return _PayloadBody_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property PayloadResponse_rrdb() As AggregateParameter 
			Get
				If _PayloadResponse_rrdb_W Is Nothing Then
					_PayloadResponse_rrdb_W = TearOff.PayloadResponse_rrdb
				End If
				Return _PayloadResponse_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property TipoOperacao_rrdb() As AggregateParameter 
			Get
				If _TipoOperacao_rrdb_W Is Nothing Then
					_TipoOperacao_rrdb_W = TearOff.TipoOperacao_rrdb
				End If
				Return _TipoOperacao_rrdb_W
			End Get
		End Property
	
		Public ReadOnly Property PayloadBodyCompleto_rrdb() As AggregateParameter 
			Get
				If _PayloadBodyCompleto_rrdb_W Is Nothing Then
					_PayloadBodyCompleto_rrdb_W = TearOff.PayloadBodyCompleto_rrdb
				End If
				Return _PayloadBodyCompleto_rrdb_W
			End Get
		End Property
	
		''' <summary>
		''' Both the cached fields and the query's aggregate list are cleared, so the next read
		''' starts a fresh aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()
	
			_Num_rrdb_W = Nothing
			_RefExtDomicilio_rrdb_W = Nothing
			_DataCad_rrdb_W = Nothing
			_UsrCad_rrdb_W = Nothing
			_Empresa_rrdb_W = Nothing
			_NumPcb_rrdb_W = Nothing
			_PayloadBody_rrdb_W = Nothing
			_PayloadResponse_rrdb_W = Nothing
			_TipoOperacao_rrdb_W = Nothing
			_PayloadBodyCompleto_rrdb_W = Nothing
			' Flushing the query's aggregate list after clearing the fields leaves cache and query
			' agreeing that no aggregates are set.
			_entity.Query.FlushAggregateParameters()
	
		End Sub
	
		''' <summary>
		''' Nothing here means no aggregate for that column has been registered through this clause
		''' since creation or the last reset.
		''' </summary>
		Private _Num_rrdb_W As AggregateParameter = Nothing
		Private _RefExtDomicilio_rrdb_W As AggregateParameter = Nothing
		Private _DataCad_rrdb_W As AggregateParameter = Nothing
		Private _UsrCad_rrdb_W As AggregateParameter = Nothing
		Private _Empresa_rrdb_W As AggregateParameter = Nothing
		Private _NumPcb_rrdb_W As AggregateParameter = Nothing
		Private _PayloadBody_rrdb_W As AggregateParameter = Nothing
		Private _PayloadResponse_rrdb_W As AggregateParameter = Nothing
		Private _TipoOperacao_rrdb_W As AggregateParameter = Nothing
		Private _PayloadBodyCompleto_rrdb_W As AggregateParameter = Nothing
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	#End Region	
	
	End Class
	
	''' <summary>
	''' Wraps one JoinParameter from the query's join list and gives per-column join conditions on
	''' it. Conditions are stored in that JoinParameter's dictionary, not in this wrapper.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinClause
	
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	
		''' <summary>
		''' Only the JoinParameter is kept. The wrapper holds no entity, so everything it does goes
		''' straight to the join it was built from.
		''' </summary>
		Public Sub New(JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
	
		#Region "JoinClause TearOff's"
		<ComVisible(False)>
		Public Class TearOffJoinParameter
	
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Private _clause as JoinParameter
	
			''' <summary>
			''' A condition already present for this column is reused instead of being added
			''' again. This keeps one join condition per column name.
			''' </summary>
			Public ReadOnly Property Num_rrdb() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' The dictionary is keyed by the bare column name, so a second read finds the
					' first condition instead of adding a duplicate.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_rrdb) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_rrdb) 
					Else
						' The last argument here is this table's name, whereas AddJoinCondition
						' further down passes Nothing in that position.
						where = New JoinCondition(ColumnNames.Num_rrdb, Parameters.Num_rrdb, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisDomicilioBancario")
						Me._clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property RefExtDomicilio_rrdb() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.RefExtDomicilio_rrdb) Then
						where = Me._clause.JoinConditions(ColumnNames.RefExtDomicilio_rrdb) 
					Else
						where = New JoinCondition(ColumnNames.RefExtDomicilio_rrdb, Parameters.RefExtDomicilio_rrdb, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisDomicilioBancario")
						Me._clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property DataCad_rrdb() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_rrdb) Then
						where = Me._clause.JoinConditions(ColumnNames.DataCad_rrdb) 
					Else
						where = New JoinCondition(ColumnNames.DataCad_rrdb, Parameters.DataCad_rrdb, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisDomicilioBancario")
						Me._clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property UsrCad_rrdb() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_rrdb) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrCad_rrdb) 
					Else
						where = New JoinCondition(ColumnNames.UsrCad_rrdb, Parameters.UsrCad_rrdb, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisDomicilioBancario")
						Me._clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property Empresa_rrdb() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_rrdb) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_rrdb) 
					Else
						where = New JoinCondition(ColumnNames.Empresa_rrdb, Parameters.Empresa_rrdb, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisDomicilioBancario")
						Me._clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property NumPcb_rrdb() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPcb_rrdb) Then
						where = Me._clause.JoinConditions(ColumnNames.NumPcb_rrdb) 
					Else
						where = New JoinCondition(ColumnNames.NumPcb_rrdb, Parameters.NumPcb_rrdb, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisDomicilioBancario")
						Me._clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property PayloadBody_rrdb() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PayloadBody_rrdb) Then
						where = Me._clause.JoinConditions(ColumnNames.PayloadBody_rrdb) 
					Else
						where = New JoinCondition(ColumnNames.PayloadBody_rrdb, Parameters.PayloadBody_rrdb, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisDomicilioBancario")
						Me._clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property PayloadResponse_rrdb() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PayloadResponse_rrdb) Then
						where = Me._clause.JoinConditions(ColumnNames.PayloadResponse_rrdb) 
					Else
						where = New JoinCondition(ColumnNames.PayloadResponse_rrdb, Parameters.PayloadResponse_rrdb, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisDomicilioBancario")
						Me._clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property TipoOperacao_rrdb() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoOperacao_rrdb) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoOperacao_rrdb) 
					Else
						where = New JoinCondition(ColumnNames.TipoOperacao_rrdb, Parameters.TipoOperacao_rrdb, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisDomicilioBancario")
						Me._clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property PayloadBodyCompleto_rrdb() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PayloadBodyCompleto_rrdb) Then
						where = Me._clause.JoinConditions(ColumnNames.PayloadBodyCompleto_rrdb) 
					Else
						where = New JoinCondition(ColumnNames.PayloadBodyCompleto_rrdb, Parameters.PayloadBodyCompleto_rrdb, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisDomicilioBancario")
						Me._clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property
	
		End Class
	
		#End Region	
	
		''' <summary>
		''' Built over the wrapped JoinParameter rather than over this clause, so the tear-off
		''' writes straight into that join's condition dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property
	
		''' <summary>
		''' Passes straight through to the wrapped join. The column is recorded as a result column
		''' of the joined table.
		''' </summary>
		Public Sub AddResultColumn ( ByVal ColumnName As String )
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
	
		''' <summary>
		''' Passes straight through to the wrapped join, dropping the result columns added with
		''' AddResultColumn.
		''' </summary>
		Public Sub ClearResultColumn ()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		''' <summary>
		''' Removes every condition of this join, including those added through the tear-off
		''' properties, and sets the fields those properties cache back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary is emptied first, then the caches. If only the caches were cleared,
			' the tear-off would still find and return the old conditions.
			_joinparameter.JoinConditions.Clear() 
			_Num_rrdb_J = Nothing
			_RefExtDomicilio_rrdb_J = Nothing
			_DataCad_rrdb_J = Nothing
			_UsrCad_rrdb_J = Nothing
			_Empresa_rrdb_J = Nothing
			_NumPcb_rrdb_J = Nothing
			_PayloadBody_rrdb_J = Nothing
			_PayloadResponse_rrdb_J = Nothing
			_TipoOperacao_rrdb_J = Nothing
			_PayloadBodyCompleto_rrdb_J = Nothing
		End Sub
		
		''' <summary>
		''' New conditions are created with the Operand argument, Equal by default.
		''' </summary>
		Public Function AddJoinCondition ( FromJoinClause As JoinClause,
								ColumnParameter As Parameter,
								Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
			Dim where As JoinCondition
			Dim columnName As String 
	
			If FromJoinClause Is Nothing Then
				' Without another join, the key is the bare column name, the same form the
				' tear-off properties use. Both paths therefore reach one shared condition for
				' that column.
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' When another join is given, the column is qualified with that join's alias.
				' Example: alias "x" and parameter "@Empresa_rrdb" give "[x].[Empresa_rrdb]";
				' without a join the result is "Empresa_rrdb".
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If 
	
			' Conditions are keyed by the column text built above, so the same column with or
			' without an alias counts as two different conditions.
			If _joinparameter.JoinConditions.ContainsKey( columnName ) Then
				where = _joinparameter.JoinConditions( columnName )
			Else
				' The Operand given by the caller is used only when the condition is new. An
				' existing condition is returned with whatever operand it already had.
				where = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition( where )
			End If
	
			Return where
	
		End Function
		
		''' <summary>
		''' Cached per JoinClause wrapper. Since the tear-off itself looks in the dictionary first,
		''' a cleared cache still returns the existing condition rather than a duplicate.
		''' </summary>
		Public ReadOnly Property Num_rrdb() As JoinCondition
			Get
				If _Num_rrdb_J Is Nothing Then
					_Num_rrdb_J = TearOff.Num_rrdb
				End If
				Return _Num_rrdb_J
			End Get
		End Property
	
		Public ReadOnly Property RefExtDomicilio_rrdb() As JoinCondition
			Get
				If _RefExtDomicilio_rrdb_J Is Nothing Then
					_RefExtDomicilio_rrdb_J = TearOff.RefExtDomicilio_rrdb
				End If
				Return _RefExtDomicilio_rrdb_J
			End Get
		End Property
	
		Public ReadOnly Property DataCad_rrdb() As JoinCondition
			Get
				If _DataCad_rrdb_J Is Nothing Then
					_DataCad_rrdb_J = TearOff.DataCad_rrdb
				End If
				Return _DataCad_rrdb_J
			End Get
		End Property
	
		Public ReadOnly Property UsrCad_rrdb() As JoinCondition
			Get
				If _UsrCad_rrdb_J Is Nothing Then
					_UsrCad_rrdb_J = TearOff.UsrCad_rrdb
				End If
				Return _UsrCad_rrdb_J
			End Get
		End Property
	
		Public ReadOnly Property Empresa_rrdb() As JoinCondition
			Get
				If _Empresa_rrdb_J Is Nothing Then
					_Empresa_rrdb_J = TearOff.Empresa_rrdb
				End If
				Return _Empresa_rrdb_J
			End Get
		End Property
	
		Public ReadOnly Property NumPcb_rrdb() As JoinCondition
			Get
				If _NumPcb_rrdb_J Is Nothing Then
					_NumPcb_rrdb_J = TearOff.NumPcb_rrdb
				End If
				Return _NumPcb_rrdb_J
			End Get
		End Property
	
		Public ReadOnly Property PayloadBody_rrdb() As JoinCondition
			Get
				If _PayloadBody_rrdb_J Is Nothing Then
					_PayloadBody_rrdb_J = TearOff.PayloadBody_rrdb
				End If
				Return _PayloadBody_rrdb_J
			End Get
		End Property
	
		Public ReadOnly Property PayloadResponse_rrdb() As JoinCondition
			Get
				If _PayloadResponse_rrdb_J Is Nothing Then
					_PayloadResponse_rrdb_J = TearOff.PayloadResponse_rrdb
				End If
				Return _PayloadResponse_rrdb_J
			End Get
		End Property
	
		Public ReadOnly Property TipoOperacao_rrdb() As JoinCondition
			Get
				If _TipoOperacao_rrdb_J Is Nothing Then
					_TipoOperacao_rrdb_J = TearOff.TipoOperacao_rrdb
				End If
				Return _TipoOperacao_rrdb_J
			End Get
		End Property
	
		Public ReadOnly Property PayloadBodyCompleto_rrdb() As JoinCondition
			Get
				If _PayloadBodyCompleto_rrdb_J Is Nothing Then
					_PayloadBodyCompleto_rrdb_J = TearOff.PayloadBodyCompleto_rrdb
				End If
				Return _PayloadBodyCompleto_rrdb_J
			End Get
		End Property
	
		''' <summary>
		''' Caches for the cached join properties. They last only as long as this wrapper, and
		''' JoinsProxy builds a new wrapper on each lookup.
		''' </summary>
		Private _Num_rrdb_J As JoinCondition = Nothing
		Private _RefExtDomicilio_rrdb_J As JoinCondition = Nothing
		Private _DataCad_rrdb_J As JoinCondition = Nothing
		Private _UsrCad_rrdb_J As JoinCondition = Nothing
		Private _Empresa_rrdb_J As JoinCondition = Nothing
		Private _NumPcb_rrdb_J As JoinCondition = Nothing
		Private _PayloadBody_rrdb_J As JoinCondition = Nothing
		Private _PayloadResponse_rrdb_J As JoinCondition = Nothing
		Private _TipoOperacao_rrdb_J As JoinCondition = Nothing
		Private _PayloadBodyCompleto_rrdb_J As JoinCondition = Nothing
		
	End Class

	''' <summary>
	''' The join list that Joins registers with the query. Lookups by alias come back wrapped in a
	''' JoinClause so that conditions can be added per column.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
	
		''' <summary>
		''' A new JoinClause wrapper is returned on every access, so its cached conditions last
		''' only as long as that wrapper. An alias that is not in the list returns Nothing.
		''' </summary>
		Public Shadows Default ReadOnly Property Item (  JoinedAlias As String ) As JoinClause
			Get
				' Contains is checked before MyBase.Item, so an unknown alias makes the lookup
				' return Nothing and MyBase.Item is never called for it.
				If MyBase.Contains(JoinedAlias) Then
					' The wrapper shares the stored JoinParameter, so conditions added through it
					' go into the join already held in this list.
					Dim where As New JoinClause (MyBase.Item(JoinedAlias))
					Return where
				Else	
					Return Nothing
				End If
			End Get
		End Property
	
	End Class

End Class
