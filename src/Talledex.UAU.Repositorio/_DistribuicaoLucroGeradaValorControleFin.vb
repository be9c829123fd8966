' Maps one database table, whose name is set as the query source, to a row-oriented entity built
' on SqlClientEntity and ADODB commands. Callers load rows with LoadAll or LoadByPrimaryKey, read
' and write columns through typed or string properties, and move data to and from
' DistribuicaoLucroGeradaValorControleFinInfo objects through AddNew, Insert, Alter, Delete and
' GetInfoData. The Where, Aggregate and Joins properties each build one helper on first access and
' register filter, aggregate or join entries on the shared base Query object that later loads use.
' The nested Parameters, ColumnNames and MyFields classes supply the ADO parameter definitions,
' the column-name constants and the per-column Field slots that every accessor passes to the base
' class.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


Public MustInherit Class _DistribuicaoLucroGeradaValorControleFin
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed property passes its slot together with the
	''' matching ColumnNames constant to MyBase.GetField.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Created on first read of Where and kept for the life of the entity, so filters added through
	''' it build up on the same Query until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first read of Aggregate and kept afterwards; aggregate entries build up on the
	''' shared Query until AggregateClauseReset flushes them.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first read of Joins, which is also the only place the proxy is handed to
	''' Query.SetJoins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on first call to ColumnNamesCOM and then reused.
	''' </summary>
	Private pn As DistribuicaoLucroGeradaValorControleFinColumnNames

	Public Sub New()
		' Every SQL statement built in this class reads the table name from QuerySource, so this
		' value controls all the generated SELECT, INSERT, UPDATE and DELETE text.
		Me.QuerySource = "DistribuicaoLucroGeradaValorControleFin"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table with no parameters and no filter, and returns the Boolean that
	''' LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim lParams As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lParams, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Id_dlgvc As Integer) As Boolean
		Dim lParams As ListDictionary = New ListDictionary()
		Dim sWhere As String = ""
		lParams.Add(Parameters.Id_dlgvc, Id_dlgvc)
		Dim sSql As String = UAUADODBUtil.CriaDeclaracaoParametros(lParams)
		' sWhere is still the empty string here, so this line ends with "WHERE ". The key
		' condition is only added on the next two lines, and it has to be appended after that
		' point.
		sSql = sSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
		' The condition comes from GetWherePrimaryKey, which depends on GetPrimaryKeyFields
		' returning "Id_dlgvc" so that it lines up with the @Id_dlgvc parameter added above.
		sWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sSql & sWhere, lParams, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns the same COM-visible column-name wrapper on every call after the first, so COM
	''' callers can read column names without access to the ColumnNames constants.
	''' </summary>
	Public Function ColumnNamesCOM() As DistribuicaoLucroGeradaValorControleFinColumnNames
		If pn Is Nothing Then
			pn = New DistribuicaoLucroGeradaValorControleFinColumnNames()
		End If
		Return pn
	End Function

#Region "Properties"

	''' <summary>
	''' Each typed property reads and writes the current row of the loaded recordset through the
	''' base Get/Set helpers. The value goes to whichever row the cursor is on, so call Item,
	''' FindByPrimaryKey or AddNew first to position it.
	''' </summary>
	Public Overridable Property Id_dlgvc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Id_dlgvc, ColumnNames.Id_dlgvc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Id_dlgvc, ColumnNames.Id_dlgvc), Value)
		End Set
	End Property

	Public Overridable Property Iddlgv_dlgvc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Iddlgv_dlgvc, ColumnNames.Iddlgv_dlgvc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Iddlgv_dlgvc, ColumnNames.Iddlgv_dlgvc), Value)
		End Set
	End Property

	Public Overridable Property Empresa_dlgvc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Empresa_dlgvc, ColumnNames.Empresa_dlgvc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Empresa_dlgvc, ColumnNames.Empresa_dlgvc), Value)
		End Set
	End Property

	Public Overridable Property Banco_dlgvc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Banco_dlgvc, ColumnNames.Banco_dlgvc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Banco_dlgvc, ColumnNames.Banco_dlgvc), Value)
		End Set
	End Property

	''' <summary>
	''' Conta_dlgvc is sent as VarChar with size 20, as defined in Parameters, so longer values are
	''' limited by that parameter definition when written.
	''' </summary>
	Public Overridable Property Conta_dlgvc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Conta_dlgvc, ColumnNames.Conta_dlgvc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Conta_dlgvc, ColumnNames.Conta_dlgvc), Value)
		End Set
	End Property

	Public Overridable Property NumEs_dlgvc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEs_dlgvc, ColumnNames.NumEs_dlgvc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumEs_dlgvc, ColumnNames.NumEs_dlgvc), Value)
		End Set
	End Property

	''' <summary>
	''' EntSai_dlgvc is a Byte in .NET and TinyInt in the parameter, so only values from 0 to 255
	''' fit.
	''' </summary>
	Public Overridable Property EntSai_dlgvc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.EntSai_dlgvc, ColumnNames.EntSai_dlgvc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.EntSai_dlgvc, ColumnNames.EntSai_dlgvc), Value)
		End Set
	End Property

	''' <summary>
	''' Obra_dlgvc is sent as VarChar with size 5. This column and Iddlgv_dlgvc are the only two
	''' that AddNew and GetInfoData copy in a null-aware way.
	''' </summary>
	Public Overridable Property Obra_dlgvc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_dlgvc, ColumnNames.Obra_dlgvc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_dlgvc, ColumnNames.Obra_dlgvc), Value)
		End Set
	End Property

	Public Overridable Property DataEs_dlgvc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataEs_dlgvc, ColumnNames.DataEs_dlgvc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataEs_dlgvc, ColumnNames.DataEs_dlgvc), Value)
		End Set
	End Property

	''' <summary>
	''' Valor_dlgvc is the one column whose parameter is built with an ADO DataTypeEnum value
	''' instead of a SqlDbType.
	''' </summary>
	Public Overridable Property Valor_dlgvc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_dlgvc, ColumnNames.Valor_dlgvc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_dlgvc, ColumnNames.Valor_dlgvc), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' The s_ properties map database null to String.Empty and back. For example, setting
	''' s_Valor_dlgvc to "" calls SetColumnNull, and a later read finds IsColumnNull true and
	''' returns "". Any other text goes through the base SetXxxAsString conversion and then into the
	''' typed property.
	''' </summary>
	Public Overridable Property s_Id_dlgvc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Id_dlgvc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Id_dlgvc, ColumnNames.Id_dlgvc))
			End If
		End Get
		Set(ByVal Value As String)
			' Only the exact empty string turns into null. Whitespace or other text is passed to
			' the conversion helper, which decides how to treat it.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Id_dlgvc)
			Else
				Me.Id_dlgvc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Iddlgv_dlgvc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Iddlgv_dlgvc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Iddlgv_dlgvc, ColumnNames.Iddlgv_dlgvc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Iddlgv_dlgvc)
			Else
				Me.Iddlgv_dlgvc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_dlgvc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_dlgvc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Empresa_dlgvc, ColumnNames.Empresa_dlgvc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_dlgvc)
			Else
				Me.Empresa_dlgvc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Banco_dlgvc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Banco_dlgvc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Banco_dlgvc, ColumnNames.Banco_dlgvc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Banco_dlgvc)
			Else
				Me.Banco_dlgvc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Conta_dlgvc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Conta_dlgvc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_dlgvc, ColumnNames.Conta_dlgvc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Conta_dlgvc)
			Else
				Me.Conta_dlgvc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumEs_dlgvc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumEs_dlgvc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEs_dlgvc, ColumnNames.NumEs_dlgvc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumEs_dlgvc)
			Else
				Me.NumEs_dlgvc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EntSai_dlgvc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.EntSai_dlgvc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.EntSai_dlgvc, ColumnNames.EntSai_dlgvc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.EntSai_dlgvc)
			Else
				Me.EntSai_dlgvc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_dlgvc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_dlgvc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_dlgvc, ColumnNames.Obra_dlgvc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Obra_dlgvc)
			Else
				Me.Obra_dlgvc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataEs_dlgvc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataEs_dlgvc) Then
				Return String.Empty
			Else
				' Read and write both use the base DateTime string helpers, so the text format is
				' whatever those helpers produce and accept.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEs_dlgvc, ColumnNames.DataEs_dlgvc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataEs_dlgvc)
			Else
				Me.DataEs_dlgvc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_dlgvc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Valor_dlgvc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_dlgvc, ColumnNames.Valor_dlgvc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Valor_dlgvc)
			Else
				Me.Valor_dlgvc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

#End Region

	''' <summary>
	''' Returns the single WhereClause bound to this entity. Reading any column on it registers a
	''' filter on Query, so reading it is not free of side effects.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Returns the single AggregateClause bound to this entity. Reading a column on it registers an
	''' aggregate parameter on Query.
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
	''' Builds a parameterized INSERT from the parameter list that CreateParameters produces. With
	''' ten parameters, Id_dlgvc is skipped in the loop, which leaves nine bracketed column names
	''' and nine "?" markers. The trailing comma of each list is dropped with ToString(0, Length -
	''' 1).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim sbColumns As New StringBuilder()
		Dim sbValues As New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		For Each param As Parameter In cmd.Parameters
			' The identity column is left out of the column and value lists because the database
			' generates it. Its parameter still stays in the command so that it can receive the
			' new key.
			If param.Name <> Parameters.Id_dlgvc.Name Then
				sbColumns.Append("[")
				' Column names come from the parameter names with "@" removed, so each parameter
				' name in Parameters must match its table column exactly.
				sbColumns.Append(param.Name.Replace("@", ""))
				sbColumns.Append("],")
				sbValues.Append("?,")
			End If
		Next

		' Id_dlgvc becomes an output parameter. It is the last parameter appended by
		' CreateParameters, so it lines up with the last "?", the one in "SELECT ? =
		' SCOPE_IDENTITY()". Moving it earlier in CreateParameters would make the positional
		' markers bind to the wrong parameters.
		cmd.Parameters(Parameters.Id_dlgvc.Name).Direction = ParameterDirectionEnum.adParamOutput
		' With nine insert columns and the identity output, the final text has ten "?" markers.
		' The first nine match the nine data parameters in order and the last receives
		' SCOPE_IDENTITY().
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sbColumns.ToString(0, sbColumns.Length - 1), sbValues.ToString(0, sbValues.Length - 1), "?")
		Return cmd
	End Function

	''' <summary>
	''' Sends all ten parameters, identity included, to GetSQLUpdate, which builds the UPDATE text
	''' from that collection. The base class uses the key fields to find the row.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Id_dlgvc)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Sets the parameter order for both insert and update. The nine data columns come first and
	''' Id_dlgvc comes last, and GetInsertCommand relies on that last position for its identity
	''' output.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Iddlgv_dlgvc)
		cmd.Parameters.Append(Parameters.Empresa_dlgvc)
		cmd.Parameters.Append(Parameters.Banco_dlgvc)
		cmd.Parameters.Append(Parameters.Conta_dlgvc)
		cmd.Parameters.Append(Parameters.NumEs_dlgvc)
		cmd.Parameters.Append(Parameters.EntSai_dlgvc)
		cmd.Parameters.Append(Parameters.Obra_dlgvc)
		cmd.Parameters.Append(Parameters.DataEs_dlgvc)
		cmd.Parameters.Append(Parameters.Valor_dlgvc)
		cmd.Parameters.Append(Parameters.Id_dlgvc)
	End Sub

	''' <summary>
	''' Both this and GetIdentityField return the literal "Id_dlgvc". The base class uses them to
	''' build key conditions and to find the identity, so they must stay equal to
	''' ColumnNames.Id_dlgvc.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Id_dlgvc"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Id_dlgvc"
	End Function

	''' <summary>
	''' Moves the recordset cursor to a zero-based row by rewinding and stepping forward. The cost
	''' grows with the index because every call starts again from the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' An index at or past RowCount steps RowCount - 1 times, which leaves the cursor on
		' the last row rather than raising an error.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Zero and any negative index both leave the cursor on the first row.
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' For Index 3 this loop runs for i = 0, 1 and 2, which is three MoveNext calls, so the
			' cursor ends on the fourth row, zero-based index 3.
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' On first access, creates the join proxy and attaches it to Query. Later reads return the
	''' same proxy without attaching it again, so joins added through it stay in effect for later
	''' loads.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Runs the not-null checks on the info object before AddNew, Insert and Alter change anything.
	''' Any exception, including ExceptionValoresInvalidos, is rethrown as is.
	''' </summary>
	Private Sub ValidaDados(ByVal objDistribuicaoLucroGeradaValorControleFinInfo As DistribuicaoLucroGeradaValorControleFinInfo)
		Try
			ValidaDadosNotNull(objDistribuicaoLucroGeradaValorControleFinInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Id_dlgvc As Integer)
	End Sub

	''' <summary>
	''' Collects the names of every missing required field into one comma-separated string and
	''' throws once, so a caller learns about all missing fields at the same time. For example, with
	''' both fields missing, sCampos becomes "Conta_dlgvc,DataEs_dlgvc,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objDistribuicaoLucroGeradaValorControleFinInfo As DistribuicaoLucroGeradaValorControleFinInfo)
		Dim sCampos As String = ""
		Try
			' Only Nothing counts as missing for Conta_dlgvc. An empty string passes this check.
			If objDistribuicaoLucroGeradaValorControleFinInfo.Conta_dlgvc Is Nothing Then
				sCampos &= "Conta_dlgvc,"
			End If
			' A DataEs_dlgvc equal to the DateTime produced by CDate of the midnight time literal
			' is treated as not set, and the field name is added to the list.
			If DateTime.Compare(objDistribuicaoLucroGeradaValorControleFinInfo.DataEs_dlgvc, CDate("#12:00:00 AM#")) = 0 Then
				sCampos &= "DataEs_dlgvc,"
			End If
			If sCampos <> "" Then
				Throw New ExceptionValoresInvalidos("", sCampos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Puts the info object's values into the loaded recordset. If rows are loaded and one matches
	''' the info's primary key, that row is overwritten. Otherwise a new row is added. The change
	''' stays in the recordset until the base class saves it.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objDistribuicaoLucroGeradaValorControleFinInfo As DistribuicaoLucroGeradaValorControleFinInfo)
		Try
			ValidaDados(objDistribuicaoLucroGeradaValorControleFinInfo)
			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor onto the matching row. If no row matches, the
				' view ends at EOF, and that case is what leads to a new row being added below.
				MyBase.FindByPrimaryKey(objDistribuicaoLucroGeradaValorControleFinInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				' With no rows loaded there is nothing to match against, so a new row is always
				' added.
				MyBase.AddNew()
			End If
			' Iddlgv_dlgvc and Obra_dlgvc follow the info object's own null state. A null in the
			' info becomes a null column here instead of a default value being copied.
			If objDistribuicaoLucroGeradaValorControleFinInfo.IsColumnNull(objDistribuicaoLucroGeradaValorControleFinInfo.ColumnNames().Iddlgv_dlgvc) Then
				MyBase.SetColumnNull(objDistribuicaoLucroGeradaValorControleFinInfo.ColumnNames().Iddlgv_dlgvc)
			Else
				Me.Iddlgv_dlgvc = objDistribuicaoLucroGeradaValorControleFinInfo.Iddlgv_dlgvc
			End If
			' The other columns are copied directly, so their values in the info object are
			' written as they are.
			Me.Empresa_dlgvc = objDistribuicaoLucroGeradaValorControleFinInfo.Empresa_dlgvc
			Me.Banco_dlgvc = objDistribuicaoLucroGeradaValorControleFinInfo.Banco_dlgvc
			Me.Conta_dlgvc = objDistribuicaoLucroGeradaValorControleFinInfo.Conta_dlgvc
			Me.NumEs_dlgvc = objDistribuicaoLucroGeradaValorControleFinInfo.NumEs_dlgvc
			Me.EntSai_dlgvc = objDistribuicaoLucroGeradaValorControleFinInfo.EntSai_dlgvc
			If objDistribuicaoLucroGeradaValorControleFinInfo.IsColumnNull(objDistribuicaoLucroGeradaValorControleFinInfo.ColumnNames().Obra_dlgvc) Then
				MyBase.SetColumnNull(objDistribuicaoLucroGeradaValorControleFinInfo.ColumnNames().Obra_dlgvc)
			Else
				Me.Obra_dlgvc = objDistribuicaoLucroGeradaValorControleFinInfo.Obra_dlgvc
			End If
			Me.DataEs_dlgvc = objDistribuicaoLucroGeradaValorControleFinInfo.DataEs_dlgvc
			Me.Valor_dlgvc = objDistribuicaoLucroGeradaValorControleFinInfo.Valor_dlgvc
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, passes the info object to the base Insert, and returns the Id_dlgvc that the info
	''' object holds once the base call has returned. Validation failures throw before anything is
	''' sent.
	''' </summary>
	Public Overloads Function Insert(ByVal objDistribuicaoLucroGeradaValorControleFinInfo As DistribuicaoLucroGeradaValorControleFinInfo) As Integer
		Try
			ValidaDados(objDistribuicaoLucroGeradaValorControleFinInfo)
			MyBase.Insert(objDistribuicaoLucroGeradaValorControleFinInfo)
			Return objDistribuicaoLucroGeradaValorControleFinInfo.Id_dlgvc
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Validates the info object and passes it to the base Alter. An invalid object throws before
	''' the base call.
	''' </summary>
	Public Overloads Sub Alter(ByVal objDistribuicaoLucroGeradaValorControleFinInfo As DistribuicaoLucroGeradaValorControleFinInfo)
		Try
			ValidaDados(objDistribuicaoLucroGeradaValorControleFinInfo)
			MyBase.Alter(objDistribuicaoLucroGeradaValorControleFinInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps a bare key in an info object that has only Id_dlgvc set, then uses the overload below,
	''' so both delete paths behave the same.
	''' </summary>
	Public Overloads Sub Delete(ByVal Id_dlgvc As Integer)
		Try
			ValidaDELETE(Id_dlgvc)
			Dim objInfo As New DistribuicaoLucroGeradaValorControleFinInfo()
			objInfo.Id_dlgvc = Id_dlgvc
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then removes the same row from the recordset held in memory
	''' so that the loaded rows match the table.
	''' </summary>
	Public Overloads Sub Delete(ByVal objDistribuicaoLucroGeradaValorControleFinInfo As DistribuicaoLucroGeradaValorControleFinInfo)
		Try
			ValidaDELETE(objDistribuicaoLucroGeradaValorControleFinInfo.Id_dlgvc)
			MyBase.Delete(objDistribuicaoLucroGeradaValorControleFinInfo)
			If MyBase.RowCount <> 0 Then
				' Saves the cursor position and filter first, because FindByPrimaryKey moves the
				' cursor. RestaurarPosicaoFiltro puts them back after the row is removed.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objInfo As New DistribuicaoLucroGeradaValorControleFinInfo()
				objInfo.Id_dlgvc = objDistribuicaoLucroGeradaValorControleFinInfo.Id_dlgvc
				' The lookup uses a new info object that holds only the key, so no other field of
				' the caller's object affects the search.
				MyBase.FindByPrimaryKey(objInfo)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' Only the current recordset row is deleted, and AcceptChanges on that same
					' row makes the removal final in memory, so a later save does not send it to
					' the database again.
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
	''' Copies the current row into a new info object. Only a recordset with no current row (EOF
	''' or BOF true) returns an object with no fields assigned.
	''' </summary>
	Public Function GetInfoData() As DistribuicaoLucroGeradaValorControleFinInfo
		Dim objInfo As New DistribuicaoLucroGeradaValorControleFinInfo()
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			objInfo.Id_dlgvc = Me.Id_dlgvc
			' As in AddNew, a null Iddlgv_dlgvc or Obra_dlgvc leaves that property unassigned on
			' the info object instead of copying a value.
			If Not MyBase.IsColumnNull("Iddlgv_dlgvc") Then
				objInfo.Iddlgv_dlgvc = Me.Iddlgv_dlgvc
			End If
			objInfo.Empresa_dlgvc = Me.Empresa_dlgvc
			objInfo.Banco_dlgvc = Me.Banco_dlgvc
			objInfo.Conta_dlgvc = Me.Conta_dlgvc
			objInfo.NumEs_dlgvc = Me.NumEs_dlgvc
			objInfo.EntSai_dlgvc = Me.EntSai_dlgvc
			If Not MyBase.IsColumnNull("Obra_dlgvc") Then
				objInfo.Obra_dlgvc = Me.Obra_dlgvc
			End If
			objInfo.DataEs_dlgvc = Me.DataEs_dlgvc
			objInfo.Valor_dlgvc = Me.Valor_dlgvc
		End If
		Return objInfo
	End Function

#Region "Where Clause"
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first access and reused afterwards. It is the factory the cached column
		''' properties below use to create their parameters.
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

		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Id_dlgvc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_dlgvc, Parameters.Id_dlgvc, WhereParameter.Operand.Equal)
					' The filter is registered under the entity's QuerySource, which ties it to
					' this table when the query is built.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Iddlgv_dlgvc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Iddlgv_dlgvc, Parameters.Iddlgv_dlgvc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_dlgvc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dlgvc, Parameters.Empresa_dlgvc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_dlgvc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_dlgvc, Parameters.Banco_dlgvc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_dlgvc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_dlgvc, Parameters.Conta_dlgvc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEs_dlgvc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEs_dlgvc, Parameters.NumEs_dlgvc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EntSai_dlgvc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EntSai_dlgvc, Parameters.EntSai_dlgvc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_dlgvc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_dlgvc, Parameters.Obra_dlgvc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEs_dlgvc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEs_dlgvc, Parameters.DataEs_dlgvc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_dlgvc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_dlgvc, Parameters.Valor_dlgvc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class

		''' <summary>
		''' The first read creates and registers the filter through TearOff. Later reads return that
		''' same object, so changing its value or operator changes a filter that is already
		''' registered.
		''' </summary>
		Public ReadOnly Property Id_dlgvc() As WhereParameter
			Get
				If _Id_dlgvc_W Is Nothing Then
					_Id_dlgvc_W = TearOff.Id_dlgvc
				End If
				Return _Id_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property Iddlgv_dlgvc() As WhereParameter
			Get
				If _Iddlgv_dlgvc_W Is Nothing Then
					_Iddlgv_dlgvc_W = TearOff.Iddlgv_dlgvc
				End If
				Return _Iddlgv_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_dlgvc() As WhereParameter
			Get
				If _Empresa_dlgvc_W Is Nothing Then
					_Empresa_dlgvc_W = TearOff.Empresa_dlgvc
				End If
				Return _Empresa_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property Banco_dlgvc() As WhereParameter
			Get
				If _Banco_dlgvc_W Is Nothing Then
					_Banco_dlgvc_W = TearOff.Banco_dlgvc
				End If
				Return _Banco_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property Conta_dlgvc() As WhereParameter
			Get
				If _Conta_dlgvc_W Is Nothing Then
					_Conta_dlgvc_W = TearOff.Conta_dlgvc
				End If
				Return _Conta_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property NumEs_dlgvc() As WhereParameter
			Get
				If _NumEs_dlgvc_W Is Nothing Then
					_NumEs_dlgvc_W = TearOff.NumEs_dlgvc
				End If
				Return _NumEs_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property EntSai_dlgvc() As WhereParameter
			Get
				If _EntSai_dlgvc_W Is Nothing Then
					_EntSai_dlgvc_W = TearOff.EntSai_dlgvc
				End If
				Return _EntSai_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property Obra_dlgvc() As WhereParameter
			Get
				If _Obra_dlgvc_W Is Nothing Then
					_Obra_dlgvc_W = TearOff.Obra_dlgvc
				End If
				Return _Obra_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property DataEs_dlgvc() As WhereParameter
			Get
				If _DataEs_dlgvc_W Is Nothing Then
					_DataEs_dlgvc_W = TearOff.DataEs_dlgvc
				End If
				Return _DataEs_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property Valor_dlgvc() As WhereParameter
			Get
				If _Valor_dlgvc_W Is Nothing Then
					_Valor_dlgvc_W = TearOff.Valor_dlgvc
				End If
				Return _Valor_dlgvc_W
			End Get
		End Property

		Private _Id_dlgvc_W As WhereParameter = Nothing
		Private _Iddlgv_dlgvc_W As WhereParameter = Nothing
		Private _Empresa_dlgvc_W As WhereParameter = Nothing
		Private _Banco_dlgvc_W As WhereParameter = Nothing
		Private _Conta_dlgvc_W As WhereParameter = Nothing
		Private _NumEs_dlgvc_W As WhereParameter = Nothing
		Private _EntSai_dlgvc_W As WhereParameter = Nothing
		Private _Obra_dlgvc_W As WhereParameter = Nothing
		Private _DataEs_dlgvc_W As WhereParameter = Nothing
		Private _Valor_dlgvc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached parameter and flushes the where parameters from Query. Both steps
		''' are needed: flushing alone would leave the cached objects pointing at filters that are
		''' no longer registered, and clearing alone would leave the old filters in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Id_dlgvc_W = Nothing
			_Iddlgv_dlgvc_W = Nothing
			_Empresa_dlgvc_W = Nothing
			_Banco_dlgvc_W = Nothing
			_Conta_dlgvc_W = Nothing
			_NumEs_dlgvc_W = Nothing
			_EntSai_dlgvc_W = Nothing
			_Obra_dlgvc_W = Nothing
			_DataEs_dlgvc_W = Nothing
			_Valor_dlgvc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Set by the constructor and used by both this class and its TearOff through
		''' _clause._entity to reach Query and QuerySource.
		''' </summary>
		Private _entity As BusinessEntity
	End Class

#End Region

#Region "Aggregate Clause"
	<ComVisible(False)> _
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

		Private _tearOff As TearOffAggregateParameter

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Id_dlgvc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_dlgvc, Parameters.Id_dlgvc)
					' Aggregate parameters are added to Query without a source name, unlike the
					' where parameters.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Iddlgv_dlgvc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Iddlgv_dlgvc, Parameters.Iddlgv_dlgvc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_dlgvc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dlgvc, Parameters.Empresa_dlgvc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_dlgvc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_dlgvc, Parameters.Banco_dlgvc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_dlgvc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_dlgvc, Parameters.Conta_dlgvc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEs_dlgvc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEs_dlgvc, Parameters.NumEs_dlgvc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EntSai_dlgvc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntSai_dlgvc, Parameters.EntSai_dlgvc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_dlgvc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_dlgvc, Parameters.Obra_dlgvc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEs_dlgvc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEs_dlgvc, Parameters.DataEs_dlgvc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_dlgvc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_dlgvc, Parameters.Valor_dlgvc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' The first read registers one aggregate for the column, and later reads return the same
		''' object until the reset.
		''' </summary>
		Public ReadOnly Property Id_dlgvc() As AggregateParameter
			Get
				If _Id_dlgvc_W Is Nothing Then
					_Id_dlgvc_W = TearOff.Id_dlgvc
				End If
				Return _Id_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property Iddlgv_dlgvc() As AggregateParameter
			Get
				If _Iddlgv_dlgvc_W Is Nothing Then
					_Iddlgv_dlgvc_W = TearOff.Iddlgv_dlgvc
				End If
				Return _Iddlgv_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_dlgvc() As AggregateParameter
			Get
				If _Empresa_dlgvc_W Is Nothing Then
					_Empresa_dlgvc_W = TearOff.Empresa_dlgvc
				End If
				Return _Empresa_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property Banco_dlgvc() As AggregateParameter
			Get
				If _Banco_dlgvc_W Is Nothing Then
					_Banco_dlgvc_W = TearOff.Banco_dlgvc
				End If
				Return _Banco_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property Conta_dlgvc() As AggregateParameter
			Get
				If _Conta_dlgvc_W Is Nothing Then
					_Conta_dlgvc_W = TearOff.Conta_dlgvc
				End If
				Return _Conta_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property NumEs_dlgvc() As AggregateParameter
			Get
				If _NumEs_dlgvc_W Is Nothing Then
					_NumEs_dlgvc_W = TearOff.NumEs_dlgvc
				End If
				Return _NumEs_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property EntSai_dlgvc() As AggregateParameter
			Get
				If _EntSai_dlgvc_W Is Nothing Then
					_EntSai_dlgvc_W = TearOff.EntSai_dlgvc
				End If
				Return _EntSai_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property Obra_dlgvc() As AggregateParameter
			Get
				If _Obra_dlgvc_W Is Nothing Then
					_Obra_dlgvc_W = TearOff.Obra_dlgvc
				End If
				Return _Obra_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property DataEs_dlgvc() As AggregateParameter
			Get
				If _DataEs_dlgvc_W Is Nothing Then
					_DataEs_dlgvc_W = TearOff.DataEs_dlgvc
				End If
				Return _DataEs_dlgvc_W
			End Get
		End Property

		Public ReadOnly Property Valor_dlgvc() As AggregateParameter
			Get
				If _Valor_dlgvc_W Is Nothing Then
					_Valor_dlgvc_W = TearOff.Valor_dlgvc
				End If
				Return _Valor_dlgvc_W
			End Get
		End Property

		Private _Id_dlgvc_W As AggregateParameter = Nothing
		Private _Iddlgv_dlgvc_W As AggregateParameter = Nothing
		Private _Empresa_dlgvc_W As AggregateParameter = Nothing
		Private _Banco_dlgvc_W As AggregateParameter = Nothing
		Private _Conta_dlgvc_W As AggregateParameter = Nothing
		Private _NumEs_dlgvc_W As AggregateParameter = Nothing
		Private _EntSai_dlgvc_W As AggregateParameter = Nothing
		Private _Obra_dlgvc_W As AggregateParameter = Nothing
		Private _DataEs_dlgvc_W As AggregateParameter = Nothing
		Private _Valor_dlgvc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears all cached aggregate parameters and flushes them from Query, which keeps the
		''' cache and the registered aggregates in step.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Id_dlgvc_W = Nothing
			_Iddlgv_dlgvc_W = Nothing
			_Empresa_dlgvc_W = Nothing
			_Banco_dlgvc_W = Nothing
			_Conta_dlgvc_W = Nothing
			_NumEs_dlgvc_W = Nothing
			_EntSai_dlgvc_W = Nothing
			_Obra_dlgvc_W = Nothing
			_DataEs_dlgvc_W = Nothing
			_Valor_dlgvc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class

#End Region

#Region "Where Clause Join"
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created on first access over the same JoinParameter. Its properties look up or add
		''' conditions named by the bare column name.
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
		''' Adds a column of the joined table to the result. What gets selected is decided by
		''' JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub


		''' <summary>
		''' Empties the dictionary and every cached _J field together. Without clearing the cache,
		''' the column properties would keep returning conditions that are no longer in the
		''' dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Id_dlgvc_J = Nothing
			_Iddlgv_dlgvc_J = Nothing
			_Empresa_dlgvc_J = Nothing
			_Banco_dlgvc_J = Nothing
			_Conta_dlgvc_J = Nothing
			_NumEs_dlgvc_J = Nothing
			_EntSai_dlgvc_J = Nothing
			_Obra_dlgvc_J = Nothing
			_DataEs_dlgvc_J = Nothing
			_Valor_dlgvc_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition stored under a derived name, or creates and stores a new one. With
		''' no FromJoinClause the key is the parameter name without "@", such as "Empresa_dlgvc".
		''' With a FromJoinClause whose JoinedAlias is "x" the key is "[x].[Empresa_dlgvc]".
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
		                                 Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal _
		                                ) As JoinCondition

			Dim strName As String
			If FromJoinClause Is Nothing Then
				strName = ColumnParameter.Name.Replace("@", "")
			Else
				strName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If


			' When the key already exists, the stored condition is returned and the Operand
			' argument is ignored, so a second call cannot change the operator.
			If _joinparameter.JoinConditions.ContainsKey(strName) Then
				Dim jc As JoinCondition
				jc = _joinparameter.JoinConditions(strName)
				Return jc
			Else
				' New conditions made here pass Nothing as the last constructor argument, while
				' the TearOff properties pass this table's name in that position.
				Dim jc As New JoinCondition(strName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
				Return jc
			End If
		End Function


		''' <summary>
		''' Cached per JoinClause instance. The JoinsProxy indexer returns a new JoinClause on each
		''' lookup, so this cache only lasts as long as the caller keeps the same instance. The
		''' condition itself is kept in the JoinParameter dictionary.
		''' </summary>
		Public ReadOnly Property Id_dlgvc() As JoinCondition
			Get
				If _Id_dlgvc_J Is Nothing Then
					_Id_dlgvc_J = TearOff.Id_dlgvc
				End If
				Return _Id_dlgvc_J
			End Get
		End Property

		Public ReadOnly Property Iddlgv_dlgvc() As JoinCondition
			Get
				If _Iddlgv_dlgvc_J Is Nothing Then
					_Iddlgv_dlgvc_J = TearOff.Iddlgv_dlgvc
				End If
				Return _Iddlgv_dlgvc_J
			End Get
		End Property

		Public ReadOnly Property Empresa_dlgvc() As JoinCondition
			Get
				If _Empresa_dlgvc_J Is Nothing Then
					_Empresa_dlgvc_J = TearOff.Empresa_dlgvc
				End If
				Return _Empresa_dlgvc_J
			End Get
		End Property

		Public ReadOnly Property Banco_dlgvc() As JoinCondition
			Get
				If _Banco_dlgvc_J Is Nothing Then
					_Banco_dlgvc_J = TearOff.Banco_dlgvc
				End If
				Return _Banco_dlgvc_J
			End Get
		End Property

		Public ReadOnly Property Conta_dlgvc() As JoinCondition
			Get
				If _Conta_dlgvc_J Is Nothing Then
					_Conta_dlgvc_J = TearOff.Conta_dlgvc
				End If
				Return _Conta_dlgvc_J
			End Get
		End Property

		Public ReadOnly Property NumEs_dlgvc() As JoinCondition
			Get
				If _NumEs_dlgvc_J Is Nothing Then
					_NumEs_dlgvc_J = TearOff.NumEs_dlgvc
				End If
				Return _NumEs_dlgvc_J
			End Get
		End Property

		Public ReadOnly Property EntSai_dlgvc() As JoinCondition
			Get
				If _EntSai_dlgvc_J Is Nothing Then
					_EntSai_dlgvc_J = TearOff.EntSai_dlgvc
				End If
				Return _EntSai_dlgvc_J
			End Get
		End Property

		Public ReadOnly Property Obra_dlgvc() As JoinCondition
			Get
				If _Obra_dlgvc_J Is Nothing Then
					_Obra_dlgvc_J = TearOff.Obra_dlgvc
				End If
				Return _Obra_dlgvc_J
			End Get
		End Property

		Public ReadOnly Property DataEs_dlgvc() As JoinCondition
			Get
				If _DataEs_dlgvc_J Is Nothing Then
					_DataEs_dlgvc_J = TearOff.DataEs_dlgvc
				End If
				Return _DataEs_dlgvc_J
			End Get
		End Property

		Public ReadOnly Property Valor_dlgvc() As JoinCondition
			Get
				If _Valor_dlgvc_J Is Nothing Then
					_Valor_dlgvc_J = TearOff.Valor_dlgvc
				End If
				Return _Valor_dlgvc_J
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Id_dlgvc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Id_dlgvc") Then
						Return Me._clause.JoinConditions("Id_dlgvc")
					Else
						' The key "Id_dlgvc" is the same string as ColumnNames.Id_dlgvc and the
						' parameter name without "@", which is what makes the sharing with
						' AddJoinCondition work.
						Dim jc As New JoinCondition("Id_dlgvc", _DistribuicaoLucroGeradaValorControleFin.Parameters.Id_dlgvc, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorControleFin")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property Iddlgv_dlgvc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Iddlgv_dlgvc") Then
						Return Me._clause.JoinConditions("Iddlgv_dlgvc")
					Else
						Dim jc As New JoinCondition("Iddlgv_dlgvc", _DistribuicaoLucroGeradaValorControleFin.Parameters.Iddlgv_dlgvc, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorControleFin")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property Empresa_dlgvc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Empresa_dlgvc") Then
						Return Me._clause.JoinConditions("Empresa_dlgvc")
					Else
						Dim jc As New JoinCondition("Empresa_dlgvc", _DistribuicaoLucroGeradaValorControleFin.Parameters.Empresa_dlgvc, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorControleFin")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property Banco_dlgvc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Banco_dlgvc") Then
						Return Me._clause.JoinConditions("Banco_dlgvc")
					Else
						Dim jc As New JoinCondition("Banco_dlgvc", _DistribuicaoLucroGeradaValorControleFin.Parameters.Banco_dlgvc, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorControleFin")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property Conta_dlgvc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Conta_dlgvc") Then
						Return Me._clause.JoinConditions("Conta_dlgvc")
					Else
						Dim jc As New JoinCondition("Conta_dlgvc", _DistribuicaoLucroGeradaValorControleFin.Parameters.Conta_dlgvc, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorControleFin")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property NumEs_dlgvc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("NumEs_dlgvc") Then
						Return Me._clause.JoinConditions("NumEs_dlgvc")
					Else
						Dim jc As New JoinCondition("NumEs_dlgvc", _DistribuicaoLucroGeradaValorControleFin.Parameters.NumEs_dlgvc, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorControleFin")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property EntSai_dlgvc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("EntSai_dlgvc") Then
						Return Me._clause.JoinConditions("EntSai_dlgvc")
					Else
						Dim jc As New JoinCondition("EntSai_dlgvc", _DistribuicaoLucroGeradaValorControleFin.Parameters.EntSai_dlgvc, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorControleFin")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property Obra_dlgvc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Obra_dlgvc") Then
						Return Me._clause.JoinConditions("Obra_dlgvc")
					Else
						Dim jc As New JoinCondition("Obra_dlgvc", _DistribuicaoLucroGeradaValorControleFin.Parameters.Obra_dlgvc, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorControleFin")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property DataEs_dlgvc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DataEs_dlgvc") Then
						Return Me._clause.JoinConditions("DataEs_dlgvc")
					Else
						Dim jc As New JoinCondition("DataEs_dlgvc", _DistribuicaoLucroGeradaValorControleFin.Parameters.DataEs_dlgvc, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorControleFin")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property Valor_dlgvc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Valor_dlgvc") Then
						Return Me._clause.JoinConditions("Valor_dlgvc")
					Else
						Dim jc As New JoinCondition("Valor_dlgvc", _DistribuicaoLucroGeradaValorControleFin.Parameters.Valor_dlgvc, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorControleFin")
						Me._clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property


			Private _clause As JoinParameter
		End Class

		Private _Id_dlgvc_J As JoinCondition = Nothing
		Private _Iddlgv_dlgvc_J As JoinCondition = Nothing
		Private _Empresa_dlgvc_J As JoinCondition = Nothing
		Private _Banco_dlgvc_J As JoinCondition = Nothing
		Private _Conta_dlgvc_J As JoinCondition = Nothing
		Private _NumEs_dlgvc_J As JoinCondition = Nothing
		Private _EntSai_dlgvc_J As JoinCondition = Nothing
		Private _Obra_dlgvc_J As JoinCondition = Nothing
		Private _DataEs_dlgvc_J As JoinCondition = Nothing
		Private _Valor_dlgvc_J As JoinCondition = Nothing


		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An alias not in the list returns Nothing instead of throwing, so callers have to
				' check the result.
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper is built on every lookup around the stored JoinParameter.
					' Conditions added through any wrapper therefore go to the same parameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region

#Region "Parameters"

	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Id_dlgvc() As Parameter
			Get
				' Integer columns pass size 0, while the VarChar columns pass their lengths of 20
				' and 5.
				Return UAUADODBUtil.CriaADODBAParameter("@Id_dlgvc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Iddlgv_dlgvc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Iddlgv_dlgvc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_dlgvc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dlgvc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Banco_dlgvc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_dlgvc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Conta_dlgvc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Conta_dlgvc", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property NumEs_dlgvc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEs_dlgvc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EntSai_dlgvc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EntSai_dlgvc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_dlgvc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_dlgvc", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DataEs_dlgvc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataEs_dlgvc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_dlgvc() As Parameter
			Get
				' This is the only definition that uses DataTypeEnum.adDouble and passes a fourth,
				' Short argument, 2S, to the factory.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_dlgvc", DataTypeEnum.adDouble, 18, 2S)
			End Get
		End Property

	End Class
#End Region


	<Global.Microsoft.VisualBasic.ComClass()> _
	Public Class DistribuicaoLucroGeradaValorControleFinColumnNames
		Public ReadOnly Property Id_dlgvc() As String
			Get
				Return ColumnNames.Id_dlgvc
			End Get
		End Property
		Public ReadOnly Property Iddlgv_dlgvc() As String
			Get
				Return ColumnNames.Iddlgv_dlgvc
			End Get
		End Property
		Public ReadOnly Property Empresa_dlgvc() As String
			Get
				Return ColumnNames.Empresa_dlgvc
			End Get
		End Property
		Public ReadOnly Property Banco_dlgvc() As String
			Get
				Return ColumnNames.Banco_dlgvc
			End Get
		End Property
		Public ReadOnly Property Conta_dlgvc() As String
			Get
				Return ColumnNames.Conta_dlgvc
			End Get
		End Property
		Public ReadOnly Property NumEs_dlgvc() As String
			Get
				Return ColumnNames.NumEs_dlgvc
			End Get
		End Property
		Public ReadOnly Property EntSai_dlgvc() As String
			Get
				Return ColumnNames.EntSai_dlgvc
			End Get
		End Property
		Public ReadOnly Property Obra_dlgvc() As String
			Get
				Return ColumnNames.Obra_dlgvc
			End Get
		End Property
		Public ReadOnly Property DataEs_dlgvc() As String
			Get
				Return ColumnNames.DataEs_dlgvc
			End Get
		End Property
		Public ReadOnly Property Valor_dlgvc() As String
			Get
				Return ColumnNames.Valor_dlgvc
			End Get
		End Property

	End Class

	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Id_dlgvc As String = "Id_dlgvc"
		Public Const Iddlgv_dlgvc As String = "Iddlgv_dlgvc"
		Public Const Empresa_dlgvc As String = "Empresa_dlgvc"
		Public Const Banco_dlgvc As String = "Banco_dlgvc"
		Public Const Conta_dlgvc As String = "Conta_dlgvc"
		Public Const NumEs_dlgvc As String = "NumEs_dlgvc"
		Public Const EntSai_dlgvc As String = "EntSai_dlgvc"
		Public Const Obra_dlgvc As String = "Obra_dlgvc"
		Public Const DataEs_dlgvc As String = "DataEs_dlgvc"
		Public Const Valor_dlgvc As String = "Valor_dlgvc"

	End Class

	Private Class MyFields

		Public Property Id_dlgvc() As Field
			Get
				Return Me._Id_dlgvc
			End Get
			Set(ByVal value As Field)
				Me._Id_dlgvc = value
			End Set
		End Property

		Public Property Iddlgv_dlgvc() As Field
			Get
				Return Me._Iddlgv_dlgvc
			End Get
			Set(ByVal value As Field)
				Me._Iddlgv_dlgvc = value
			End Set
		End Property

		Public Property Empresa_dlgvc() As Field
			Get
				Return Me._Empresa_dlgvc
			End Get
			Set(ByVal value As Field)
				Me._Empresa_dlgvc = value
			End Set
		End Property

		Public Property Banco_dlgvc() As Field
			Get
				Return Me._Banco_dlgvc
			End Get
			Set(ByVal value As Field)
				Me._Banco_dlgvc = value
			End Set
		End Property

		Public Property Conta_dlgvc() As Field
			Get
				Return Me._Conta_dlgvc
			End Get
			Set(ByVal value As Field)
				Me._Conta_dlgvc = value
			End Set
		End Property

		Public Property NumEs_dlgvc() As Field
			Get
				Return Me._NumEs_dlgvc
			End Get
			Set(ByVal value As Field)
				Me._NumEs_dlgvc = value
			End Set
		End Property

		Public Property EntSai_dlgvc() As Field
			Get
				Return Me._EntSai_dlgvc
			End Get
			Set(ByVal value As Field)
				Me._EntSai_dlgvc = value
			End Set
		End Property

		Public Property Obra_dlgvc() As Field
			Get
				Return Me._Obra_dlgvc
			End Get
			Set(ByVal value As Field)
				Me._Obra_dlgvc = value
			End Set
		End Property

		Public Property DataEs_dlgvc() As Field
			Get
				Return Me._DataEs_dlgvc
			End Get
			Set(ByVal value As Field)
				Me._DataEs_dlgvc = value
			End Set
		End Property

		Public Property Valor_dlgvc() As Field
			Get
				Return Me._Valor_dlgvc
			End Get
			Set(ByVal value As Field)
				Me._Valor_dlgvc = value
			End Set
		End Property


		Private _Id_dlgvc As Field
		Private _Iddlgv_dlgvc As Field
		Private _Empresa_dlgvc As Field
		Private _Banco_dlgvc As Field
		Private _Conta_dlgvc As Field
		Private _NumEs_dlgvc As Field
		Private _EntSai_dlgvc As Field
		Private _Obra_dlgvc As Field
		Private _DataEs_dlgvc As Field
		Private _Valor_dlgvc As Field

	End Class

End Class
