Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

''' <summary>
''' Derived classes provide the concrete entity. This layer fixes the table name, the column set,
''' the key and the SQL text that the base class runs.
''' </summary>
Public MustInherit Class _VendasSeguro
	Inherits SqlClientEntity
	Public Sub New()
		' Every SQL string built in this class reads QuerySource, so it must be set before any
		' load or command is built.
		Me.QuerySource = "VendasSeguro"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


	''' <summary>
	''' Selects every row and every column of the table with no parameters. The Boolean comes
	''' straight from the base LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim listParameters As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads at most the rows that match all four key values. The parameters are added to the
	''' ListDictionary in the order Empresa, Obra, NumVend, Tipo, the same order GetDeleteCommand
	''' uses.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_vseg As System.Int16, ByVal NumVend_vseg As System.Int32, ByVal Obra_vseg As System.String, ByVal Tipo_vseg As System.Byte) As Boolean

		Dim listParameters As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""

		listParameters.Add(_VendasSeguro.Parameters.Empresa_vseg, Empresa_vseg)
		listParameters.Add(_VendasSeguro.Parameters.Obra_vseg, Obra_vseg)
		listParameters.Add(_VendasSeguro.Parameters.NumVend_vseg, NumVend_vseg)
		listParameters.Add(_VendasSeguro.Parameters.Tipo_vseg, Tipo_vseg)

		' The statement text starts with whatever CriaDeclaracaoParametros builds from the four
		' parameters, followed by the SELECT.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		' strWhere is still empty at this point, so the text ends in "WHERE ". The key condition
		' is appended only when strWhere is concatenated again in the LoadFromSql call below.
		strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
		' The key condition comes from the base class, which knows the key columns through
		' GetPrimaryKeyFields.
		strWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSQL + strWhere, listParameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Created on first use by ColumnNamesCOM and then reused for the life of the entity.
	''' </summary>
	Private _columnNames As VendasSeguroColumnNames

	''' <summary>
	''' Returns the same VendasSeguroColumnNames instance on every call after the first.
	''' </summary>
	Public Function ColumnNamesCOM() As VendasSeguroColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New VendasSeguroColumnNames()
		End If

		Return _columnNames
	End Function

	''' <summary>
	''' Exposes the same nine column names as ColumnNames, but as read-only instance properties on a
	''' ComClass, so COM callers reach them through ColumnNamesCOM. Each property returns a fixed
	''' literal, so renaming a column means changing it here, in ColumnNames and in every literal
	''' passed to GetField.
	''' </summary>
	<ComClass()> Public Class VendasSeguroColumnNames

		Public ReadOnly Property Empresa_vseg() As String
			Get
				Return "Empresa_vseg"
			End Get
		End Property

		Public ReadOnly Property Obra_vseg() As String
			Get
				Return "Obra_vseg"
			End Get
		End Property

		Public ReadOnly Property NumVend_vseg() As String
			Get
				Return "NumVend_vseg"
			End Get
		End Property

		Public ReadOnly Property Tipo_vseg() As String
			Get
				Return "Tipo_vseg"
			End Get
		End Property

		Public ReadOnly Property PorTaxa_vseg() As String
			Get
				Return "PorTaxa_vseg"
			End Get
		End Property

		Public ReadOnly Property Valor_vseg() As String
			Get
				Return "Valor_vseg"
			End Get
		End Property

		Public ReadOnly Property UsrCad_vseg() As String
			Get
				Return "UsrCad_vseg"
			End Get
		End Property

		Public ReadOnly Property DataCad_vseg() As String
			Get
				Return "DataCad_vseg"
			End Get
		End Property

		Public ReadOnly Property Cap_vseg() As String
			Get
				Return "Cap_vseg"
			End Get
		End Property

	End Class

	''' <summary>
	''' Compile-time constants for the nine column names. The class is hidden from COM, unlike
	''' VendasSeguroColumnNames.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
		Public Const Empresa_vseg As String = "Empresa_vseg"
		Public Const Obra_vseg As String = "Obra_vseg"
		Public Const NumVend_vseg As String = "NumVend_vseg"
		Public Const Tipo_vseg As String = "Tipo_vseg"
		Public Const PorTaxa_vseg As String = "PorTaxa_vseg"
		Public Const Valor_vseg As String = "Valor_vseg"
		Public Const UsrCad_vseg As String = "UsrCad_vseg"
		Public Const DataCad_vseg As String = "DataCad_vseg"
		Public Const Cap_vseg As String = "Cap_vseg"
	End Class

	''' <summary>
	''' Describes each column as an ADODB parameter with its "@" name, SQL type and size. Each
	''' getter calls CriaADODBAParameter on every read, so nothing is cached here. The insert and
	''' join code strips "@" from these names to get column names, so each parameter name must stay
	''' "@" plus the exact column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

		Public Shared ReadOnly Property Empresa_vseg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vseg", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_vseg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_vseg", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVend_vseg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_vseg", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_vseg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_vseg", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PorTaxa_vseg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorTaxa_vseg", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_vseg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_vseg", UAUADODB.DataTypeEnum.adDouble, 27, 15)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_vseg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_vseg", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_vseg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_vseg", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cap_vseg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cap_vseg", SqlDbType.VarChar, 30)
			End Get
		End Property

	End Class

	''' <summary>
	''' Holds one Field slot per column. Each slot is handed, together with its column name, to the
	''' base GetField on every get and set of the matching typed property.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_vseg As UAUADODB.Field
		Public Property Obra_vseg As UAUADODB.Field
		Public Property NumVend_vseg As UAUADODB.Field
		Public Property Tipo_vseg As UAUADODB.Field
		Public Property PorTaxa_vseg As UAUADODB.Field
		Public Property Valor_vseg As UAUADODB.Field
		Public Property UsrCad_vseg As UAUADODB.Field
		Public Property DataCad_vseg As UAUADODB.Field
		Public Property Cap_vseg As UAUADODB.Field
	End Class
	''' <summary>
	''' One MyFields per entity instance, shared by all typed and string properties.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' The typed properties read and write the column of the current row through the base typed
	''' getters and setters. Which row is current depends on the cursor, which Item,
	''' FindByPrimaryKey, AddNew and the loads move.
	''' </summary>
	Public Overridable Property Empresa_vseg As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vseg, "Empresa_vseg"))
		End Get
		Set(ByVal value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_vseg, "Empresa_vseg"), value)
		End Set
	End Property

	Public Overridable Property Obra_vseg As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_vseg, "Obra_vseg"))
		End Get
		Set(ByVal value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Obra_vseg, "Obra_vseg"), value)
		End Set
	End Property

	Public Overridable Property NumVend_vseg As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vseg, "NumVend_vseg"))
		End Get
		Set(ByVal value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumVend_vseg, "NumVend_vseg"), value)
		End Set
	End Property

	Public Overridable Property Tipo_vseg As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_vseg, "Tipo_vseg"))
		End Get
		Set(ByVal value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Tipo_vseg, "Tipo_vseg"), value)
		End Set
	End Property

	Public Overridable Property PorTaxa_vseg As System.Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.PorTaxa_vseg, "PorTaxa_vseg"))
		End Get
		Set(ByVal value As System.Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.PorTaxa_vseg, "PorTaxa_vseg"), value)
		End Set
	End Property

	Public Overridable Property Valor_vseg As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_vseg, "Valor_vseg"))
		End Get
		Set(ByVal value As System.Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_vseg, "Valor_vseg"), value)
		End Set
	End Property

	Public Overridable Property UsrCad_vseg As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_vseg, "UsrCad_vseg"))
		End Get
		Set(ByVal value As System.String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_vseg, "UsrCad_vseg"), value)
		End Set
	End Property

	Public Overridable Property DataCad_vseg As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_vseg, "DataCad_vseg"))
		End Get
		Set(ByVal value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_vseg, "DataCad_vseg"), value)
		End Set
	End Property

	Public Overridable Property Cap_vseg As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cap_vseg, "Cap_vseg"))
		End Get
		Set(ByVal value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Cap_vseg, "Cap_vseg"), value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties give a string view of each column. A null column reads as String.Empty,
	''' and writing String.Empty sets the column to null, so "" round-trips as null rather than as a
	''' value.
	''' </summary>
	Public Overridable Property s_Empresa_vseg As String
		Get
			If MyBase.IsColumnNull("Empresa_vseg") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vseg, "Empresa_vseg"))
			End If
		End Get
		Set(ByVal value As String)
			' In Visual Basic the = operator treats Nothing as equal to String.Empty, so assigning
			' Nothing also takes this branch and nulls the column.
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_vseg")
			Else
				' Any other text is converted by SetShortAsString and then stored through the
				' typed Empresa_vseg setter. The same pattern repeats for the other eight columns
				' with their own converters.
				Me.Empresa_vseg = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_vseg As String
		Get
			If MyBase.IsColumnNull("Obra_vseg") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vseg, "Obra_vseg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Obra_vseg")
			Else
				Me.Obra_vseg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVend_vseg As String
		Get
			If MyBase.IsColumnNull("NumVend_vseg") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_vseg, "NumVend_vseg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumVend_vseg")
			Else
				Me.NumVend_vseg = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_vseg As String
		Get
			If MyBase.IsColumnNull("Tipo_vseg") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_vseg, "Tipo_vseg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Tipo_vseg")
			Else
				Me.Tipo_vseg = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorTaxa_vseg As String
		Get
			If MyBase.IsColumnNull("PorTaxa_vseg") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.PorTaxa_vseg, "PorTaxa_vseg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PorTaxa_vseg")
			Else
				Me.PorTaxa_vseg = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_vseg As String
		Get
			If MyBase.IsColumnNull("Valor_vseg") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_vseg, "Valor_vseg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Valor_vseg")
			Else
				Me.Valor_vseg = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_vseg As String
		Get
			If MyBase.IsColumnNull("UsrCad_vseg") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_vseg, "UsrCad_vseg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrCad_vseg")
			Else
				Me.UsrCad_vseg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_vseg As String
		Get
			If MyBase.IsColumnNull("DataCad_vseg") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_vseg, "DataCad_vseg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataCad_vseg")
			Else
				Me.DataCad_vseg = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cap_vseg As String
		Get
			If MyBase.IsColumnNull("Cap_vseg") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_vseg, "Cap_vseg"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Cap_vseg")
			Else
				Me.Cap_vseg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Lazily creates one WhereClause bound to this entity. Conditions added through it accumulate
	''' in the base Query until WhereClauseReset is called.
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
	''' Lazily creates one AggregateClause bound to this entity. It works like Where but registers
	''' aggregate parameters in the base Query.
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
	''' Builds a parameterized INSERT for all nine columns. The column list and the "?" placeholders
	''' come from the same loop over the parameters, so their positions always line up with the
	''' parameter order set by CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strSQLInsert As New StringBuilder()
		Dim strSQLInsertParams As New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The parameters have to be appended before the loop, because the loop reads its column
		' names from cmd.Parameters.
		CreateParameters(cmd)

		For Each objParam As UAUADODB.Parameter In cmd.Parameters
			strSQLInsert.Append("[")
			' Removing "@" turns the parameter name into the column name, for example "@Obra_vseg"
			' becomes "[Obra_vseg]".
			strSQLInsert.Append(objParam.Name.Replace("@", ""))
			strSQLInsert.Append("],")
			strSQLInsertParams.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With nine parameters this gives
		' "[Empresa_vseg],...,[Cap_vseg]" and "?,?,?,?,?,?,?,?,?". At least one parameter is
		' needed, because with none the length passed would be -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLInsert.ToString(0, strSQLInsert.Length - 1), strSQLInsertParams.ToString(0, strSQLInsertParams.Length - 1))

		Return cmd
	End Function


	''' <summary>
	''' Uses the same nine parameters as the insert, but the base GetSQLUpdate writes the statement
	''' text from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the four key parameters are appended, in the order Empresa, Obra, NumVend, Tipo, so the
	''' command carries no values for non-key columns.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSQL As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_VendasSeguro.Parameters.Empresa_vseg)
		cmd.Parameters.Append(_VendasSeguro.Parameters.Obra_vseg)
		cmd.Parameters.Append(_VendasSeguro.Parameters.NumVend_vseg)
		cmd.Parameters.Append(_VendasSeguro.Parameters.Tipo_vseg)
		' The command text starts with what CriaDeclaracaoParametros builds from the command's
		' four parameters. The DELETE statement is appended to it on the next line.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The row to delete is chosen only by the base primary-key condition, which is built from
		' GetPrimaryKeyFields.
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Fixes the parameter order shared by the INSERT column list, its placeholders and the
	''' collection passed to GetSQLUpdate. Reordering these lines changes the column order in both
	''' statements.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_VendasSeguro.Parameters.Empresa_vseg)
		cmd.Parameters.Append(_VendasSeguro.Parameters.Obra_vseg)
		cmd.Parameters.Append(_VendasSeguro.Parameters.NumVend_vseg)
		cmd.Parameters.Append(_VendasSeguro.Parameters.Tipo_vseg)
		cmd.Parameters.Append(_VendasSeguro.Parameters.PorTaxa_vseg)
		cmd.Parameters.Append(_VendasSeguro.Parameters.Valor_vseg)
		cmd.Parameters.Append(_VendasSeguro.Parameters.UsrCad_vseg)
		cmd.Parameters.Append(_VendasSeguro.Parameters.DataCad_vseg)
		cmd.Parameters.Append(_VendasSeguro.Parameters.Cap_vseg)
	End Sub

	''' <summary>
	''' Gives the base class the four key column names, which it uses for GetWherePrimaryKey and
	''' FindByPrimaryKey. These are the same four columns that LoadByPrimaryKey, GetDeleteCommand
	''' and Delete fill in.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_vseg", "NumVend_vseg", "Obra_vseg", "Tipo_vseg"}
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For example,
	''' Index = 3 runs MoveNext three times, for index2 from 0 to 2, and lands on the fourth row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' An Index at or past RowCount steps RowCount - 1 times, leaving the cursor on the
		' last row instead of raising an error.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For index2 As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			' The cursor is always rewound first, so the result does not depend on where the
			' cursor was before the call.
			MyBase.Rewind()
			For index2 As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If

	End Sub

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created once per entity and registered with the base Query on first access. Later accesses
	''' return the same proxy, so joins added through it stay attached to this entity's query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
				' The proxy is itself a ListJoinsParameter, so the Query holds the same object
				' that JoinsProxy.Item later reads joins from.
				MyBase.Query.SetJoins(CType(Me._joins, DynamicQuery.ListJoinsParameter))
			End If

			Return Me._joins

		End Get
	End Property

	''' <summary>
	''' The single validation entry point used by AddNew, Insert and Alter. It currently runs only
	''' the required-field checks.
	''' </summary>
	Private Sub ValidaDados(objVendasSeguroInfo As VendasSeguroInfo)
		Try
			ValidaDadosNotNull(objVendasSeguroInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE(ByVal Empresa_vseg As System.Int16, ByVal NumVend_vseg As System.Int32, ByVal Obra_vseg As System.String, ByVal Tipo_vseg As System.Byte)

	End Sub

	''' <summary>
	''' Collects the name of every required field that is missing into one comma-separated string,
	''' then throws once. For example, missing Obra_vseg and Cap_vseg gives "Obra_vseg,Cap_vseg,",
	''' with the trailing comma kept.
	''' </summary>
	Private Sub ValidaDadosNotNull(objVendasSeguroInfo As VendasSeguroInfo)
		Dim strValMin As String = ""


		Try
			' The string fields are checked only against Nothing, so an empty string passes
			' validation.
			If objVendasSeguroInfo.Obra_vseg Is Nothing Then
				strValMin += "Obra_vseg,"
			End If
			If objVendasSeguroInfo.UsrCad_vseg Is Nothing Then
				strValMin += "UsrCad_vseg,"
			End If
			' A DateTime cannot be Nothing, so DataCad_vseg is instead compared with the fixed
			' value that CDate returns for this literal.
			If objVendasSeguroInfo.DataCad_vseg = CDate("#12:00:00 AM#") Then
				strValMin += "DataCad_vseg,"
			End If
			If objVendasSeguroInfo.Cap_vseg Is Nothing Then
				strValMin += "Cap_vseg,"
			End If
			' PorTaxa_vseg, Valor_vseg and the key value types are never checked, so only these
			' four names can appear in the message.
			If strValMin <> "" Then
				Throw New ExceptionValoresInvalidos("", strValMin)
			End If

		Catch ex As Exception
			' Throw with no argument rethrows the same exception with its original stack trace, so
			' callers get ExceptionValoresInvalidos unchanged.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Puts the Info values into the loaded rows without touching the database. If a row with the
	''' same key is already loaded, it is overwritten; otherwise a new row is added. Validation runs
	''' first, so invalid input throws before any row is added or changed.
	''' </summary>
	Public Overloads Sub AddNew(objVendasSeguroInfo As VendasSeguroInfo)
		Try
			ValidaDados(objVendasSeguroInfo)
			' With no rows loaded there is nothing to search, so a new row is added directly.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objVendasSeguroInfo)
				' EOF after FindByPrimaryKey means no loaded row has this key. When a row is
				' found, the cursor stays on it and the assignments below overwrite it.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' All nine columns are copied, key columns included, onto whichever row is now
			' current.
			Me.Empresa_vseg = objVendasSeguroInfo.Empresa_vseg
			Me.Obra_vseg = objVendasSeguroInfo.Obra_vseg
			Me.NumVend_vseg = objVendasSeguroInfo.NumVend_vseg
			Me.Tipo_vseg = objVendasSeguroInfo.Tipo_vseg
			Me.PorTaxa_vseg = objVendasSeguroInfo.PorTaxa_vseg
			Me.Valor_vseg = objVendasSeguroInfo.Valor_vseg
			Me.UsrCad_vseg = objVendasSeguroInfo.UsrCad_vseg
			Me.DataCad_vseg = objVendasSeguroInfo.DataCad_vseg
			Me.Cap_vseg = objVendasSeguroInfo.Cap_vseg
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates before the base Insert runs, so an Info with missing required fields never reaches
	''' the base call.
	''' </summary>
	Public Sub Insert(objVendasSeguroInfo As VendasSeguroInfo)
		Try
			ValidaDados(objVendasSeguroInfo)
			MyBase.Insert(objVendasSeguroInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates and then calls the base Alter with the whole Info. The same required fields as for
	''' Insert must be set.
	''' </summary>
	Public Sub Alter(objVendasSeguroInfo As VendasSeguroInfo)
		Try
			ValidaDados(objVendasSeguroInfo)
			MyBase.Alter(objVendasSeguroInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info holding only the four key values and passes it to the Info overload. The
	''' other fields stay at their defaults, which is enough because deletion needs only the key.
	''' </summary>
	Public Sub Delete(ByVal Empresa_vseg As System.Int16, ByVal NumVend_vseg As System.Int32, ByVal Obra_vseg As System.String, ByVal Tipo_vseg As System.Byte)
		Try
			ValidaDELETE(Empresa_vseg, NumVend_vseg, Obra_vseg, Tipo_vseg)
			Dim objVendasSeguroInfo As New VendasSeguroInfo
			objVendasSeguroInfo.Empresa_vseg = Empresa_vseg
			objVendasSeguroInfo.Obra_vseg = Obra_vseg
			objVendasSeguroInfo.NumVend_vseg = NumVend_vseg
			objVendasSeguroInfo.Tipo_vseg = Tipo_vseg
			Delete(objVendasSeguroInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base Delete and then removes the matching row from the rows already
	''' loaded, so the in-memory set stays in step with the table.
	''' </summary>
	Public Sub Delete(objVendasSeguroInfo As VendasSeguroInfo)
		Dim objVendasSeguro As New VendasSeguro
		Try
			ValidaDELETE(objVendasSeguroInfo.Empresa_vseg, objVendasSeguroInfo.NumVend_vseg, objVendasSeguroInfo.Obra_vseg, objVendasSeguroInfo.Tipo_vseg)

			' The base delete runs first. If it throws, the loaded rows are not touched.
			MyBase.Delete(objVendasSeguroInfo)

			' With no rows loaded there is nothing to remove locally.
			If MyBase.RowCount <> 0 Then
				' Saves the cursor position and filter, because FindByPrimaryKey below moves the
				' cursor. RestaurarPosicaoFiltro puts both back afterwards.
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh Info carrying only the four key fields is used for the search, so only
				' the key decides which row is found.
				Dim objInfoTemp As New VendasSeguroInfo
				objInfoTemp.Empresa_vseg = objVendasSeguroInfo.Empresa_vseg
				objInfoTemp.Obra_vseg = objVendasSeguroInfo.Obra_vseg
				objInfoTemp.NumVend_vseg = objVendasSeguroInfo.NumVend_vseg
				objInfoTemp.Tipo_vseg = objVendasSeguroInfo.Tipo_vseg
				MyBase.FindByPrimaryKey(objInfoTemp)

				' EOF means the row was not among the loaded rows. In that case only the database
				' delete has happened.
				If Not (Me.DefaultView.EOF) Then
					' Deletes only the current record from the view and then accepts that change
					' for the current record alone, leaving other pending edits as they are.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the nine typed properties of the current row into a new VendasSeguroInfo. This makes
	''' it the counterpart of AddNew(Info), which copies an Info into a row.
	''' </summary>
	Public Function GetInfoData() As VendasSeguroInfo
		Dim objVendasSeguroInfo As New VendasSeguroInfo
		' This is false when the view is at EOF or BOF, that is, when there is no current
		' row. In that case a VendasSeguroInfo with default values is returned, not Nothing.
		If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then
			objVendasSeguroInfo.Empresa_vseg = Me.Empresa_vseg
			objVendasSeguroInfo.Obra_vseg = Me.Obra_vseg
			objVendasSeguroInfo.NumVend_vseg = Me.NumVend_vseg
			objVendasSeguroInfo.Tipo_vseg = Me.Tipo_vseg
			objVendasSeguroInfo.PorTaxa_vseg = Me.PorTaxa_vseg
			objVendasSeguroInfo.Valor_vseg = Me.Valor_vseg
			objVendasSeguroInfo.UsrCad_vseg = Me.UsrCad_vseg
			objVendasSeguroInfo.DataCad_vseg = Me.DataCad_vseg
			objVendasSeguroInfo.Cap_vseg = Me.Cap_vseg
		End If
		Return objVendasSeguroInfo
	End Function

	''' <summary>
	''' Builds equality filters on this entity's query. The column properties cache one
	''' WhereParameter each, so repeated access refers to a single condition until WhereClauseReset
	''' clears them.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' One tear-off per WhereClause, created on first use and passed this clause so it can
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

		''' <summary>
		''' Each property here creates a new equality WhereParameter and registers it in the
		''' entity's Query on every access. Reading the same property twice therefore adds two
		''' conditions on that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_vseg() As WhereParameter
				Get
					' The condition is registered under the entity's QuerySource, so it applies to
					' this table's columns. The returned object is the same one the Query holds,
					' so setting a value on it changes the registered condition.
					Dim objWhere As WhereParameter = New WhereParameter("Empresa_vseg", _VendasSeguro.Parameters.Empresa_vseg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property Obra_vseg() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter("Obra_vseg", _VendasSeguro.Parameters.Obra_vseg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property NumVend_vseg() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter("NumVend_vseg", _VendasSeguro.Parameters.NumVend_vseg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property Tipo_vseg() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter("Tipo_vseg", _VendasSeguro.Parameters.Tipo_vseg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property PorTaxa_vseg() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter("PorTaxa_vseg", _VendasSeguro.Parameters.PorTaxa_vseg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property Valor_vseg() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter("Valor_vseg", _VendasSeguro.Parameters.Valor_vseg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property UsrCad_vseg() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter("UsrCad_vseg", _VendasSeguro.Parameters.UsrCad_vseg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property DataCad_vseg() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter("DataCad_vseg", _VendasSeguro.Parameters.DataCad_vseg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property

			Public ReadOnly Property Cap_vseg() As WhereParameter
				Get
					Dim objWhere As WhereParameter = New WhereParameter("Cap_vseg", _VendasSeguro.Parameters.Cap_vseg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
					Return objWhere
				End Get
			End Property


			Private _clause As WhereClause
		End Class

		''' <summary>
		''' On first access, delegates to the tear-off, which registers the condition, and caches
		''' the result. Later accesses return the cached object and add nothing to the Query.
		''' </summary>
		Public ReadOnly Property Empresa_vseg() As WhereParameter
			Get
				If _Empresa_vseg_W Is Nothing Then
					_Empresa_vseg_W = TearOff.Empresa_vseg
				End If
				Return _Empresa_vseg_W
			End Get
		End Property

		Public ReadOnly Property Obra_vseg() As WhereParameter
			Get
				If _Obra_vseg_W Is Nothing Then
					_Obra_vseg_W = TearOff.Obra_vseg
				End If
				Return _Obra_vseg_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vseg() As WhereParameter
			Get
				If _NumVend_vseg_W Is Nothing Then
					_NumVend_vseg_W = TearOff.NumVend_vseg
				End If
				Return _NumVend_vseg_W
			End Get
		End Property

		Public ReadOnly Property Tipo_vseg() As WhereParameter
			Get
				If _Tipo_vseg_W Is Nothing Then
					_Tipo_vseg_W = TearOff.Tipo_vseg
				End If
				Return _Tipo_vseg_W
			End Get
		End Property

		Public ReadOnly Property PorTaxa_vseg() As WhereParameter
			Get
				If _PorTaxa_vseg_W Is Nothing Then
					_PorTaxa_vseg_W = TearOff.PorTaxa_vseg
				End If
				Return _PorTaxa_vseg_W
			End Get
		End Property

		Public ReadOnly Property Valor_vseg() As WhereParameter
			Get
				If _Valor_vseg_W Is Nothing Then
					_Valor_vseg_W = TearOff.Valor_vseg
				End If
				Return _Valor_vseg_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vseg() As WhereParameter
			Get
				If _UsrCad_vseg_W Is Nothing Then
					_UsrCad_vseg_W = TearOff.UsrCad_vseg
				End If
				Return _UsrCad_vseg_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vseg() As WhereParameter
			Get
				If _DataCad_vseg_W Is Nothing Then
					_DataCad_vseg_W = TearOff.DataCad_vseg
				End If
				Return _DataCad_vseg_W
			End Get
		End Property

		Public ReadOnly Property Cap_vseg() As WhereParameter
			Get
				If _Cap_vseg_W Is Nothing Then
					_Cap_vseg_W = TearOff.Cap_vseg
				End If
				Return _Cap_vseg_W
			End Get
		End Property

		Private _Empresa_vseg_W As WhereParameter = Nothing
		Private _Obra_vseg_W As WhereParameter = Nothing
		Private _NumVend_vseg_W As WhereParameter = Nothing
		Private _Tipo_vseg_W As WhereParameter = Nothing
		Private _PorTaxa_vseg_W As WhereParameter = Nothing
		Private _Valor_vseg_W As WhereParameter = Nothing
		Private _UsrCad_vseg_W As WhereParameter = Nothing
		Private _DataCad_vseg_W As WhereParameter = Nothing
		Private _Cap_vseg_W As WhereParameter = Nothing
		''' <summary>
		''' Clears all nine cached parameters and the Query's where list together. Clearing only the
		''' cache would leave old conditions in the Query, and clearing only the Query would make
		''' the properties return conditions that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_vseg_W = Nothing
			_Obra_vseg_W = Nothing
			_NumVend_vseg_W = Nothing
			_Tipo_vseg_W = Nothing
			_PorTaxa_vseg_W = Nothing
			_Valor_vseg_W = Nothing
			_UsrCad_vseg_W = Nothing
			_DataCad_vseg_W = Nothing
			_Cap_vseg_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class


	''' <summary>
	''' Works like WhereClause, but registers AggregateParameters through AddAggregateParameter
	''' instead of filters.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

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

		''' <summary>
		''' Each property registers a new AggregateParameter in the Query on every access. The
		''' AggregateClause properties cache the first one.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_vseg() As AggregateParameter
				Get
					Dim objAggregate As AggregateParameter = New AggregateParameter("Empresa_vseg", _VendasSeguro.Parameters.Empresa_vseg)
					Me._clause._entity.Query.AddAggregateParameter(objAggregate)
					Return objAggregate
				End Get
			End Property

			Public ReadOnly Property Obra_vseg() As AggregateParameter
				Get
					Dim objAggregate As AggregateParameter = New AggregateParameter("Obra_vseg", _VendasSeguro.Parameters.Obra_vseg)
					Me._clause._entity.Query.AddAggregateParameter(objAggregate)
					Return objAggregate
				End Get
			End Property

			Public ReadOnly Property NumVend_vseg() As AggregateParameter
				Get
					Dim objAggregate As AggregateParameter = New AggregateParameter("NumVend_vseg", _VendasSeguro.Parameters.NumVend_vseg)
					Me._clause._entity.Query.AddAggregateParameter(objAggregate)
					Return objAggregate
				End Get
			End Property

			Public ReadOnly Property Tipo_vseg() As AggregateParameter
				Get
					Dim objAggregate As AggregateParameter = New AggregateParameter("Tipo_vseg", _VendasSeguro.Parameters.Tipo_vseg)
					Me._clause._entity.Query.AddAggregateParameter(objAggregate)
					Return objAggregate
				End Get
			End Property

			Public ReadOnly Property PorTaxa_vseg() As AggregateParameter
				Get
					Dim objAggregate As AggregateParameter = New AggregateParameter("PorTaxa_vseg", _VendasSeguro.Parameters.PorTaxa_vseg)
					Me._clause._entity.Query.AddAggregateParameter(objAggregate)
					Return objAggregate
				End Get
			End Property

			Public ReadOnly Property Valor_vseg() As AggregateParameter
				Get
					Dim objAggregate As AggregateParameter = New AggregateParameter("Valor_vseg", _VendasSeguro.Parameters.Valor_vseg)
					Me._clause._entity.Query.AddAggregateParameter(objAggregate)
					Return objAggregate
				End Get
			End Property

			Public ReadOnly Property UsrCad_vseg() As AggregateParameter
				Get
					Dim objAggregate As AggregateParameter = New AggregateParameter("UsrCad_vseg", _VendasSeguro.Parameters.UsrCad_vseg)
					Me._clause._entity.Query.AddAggregateParameter(objAggregate)
					Return objAggregate
				End Get
			End Property

			Public ReadOnly Property DataCad_vseg() As AggregateParameter
				Get
					Dim objAggregate As AggregateParameter = New AggregateParameter("DataCad_vseg", _VendasSeguro.Parameters.DataCad_vseg)
					Me._clause._entity.Query.AddAggregateParameter(objAggregate)
					Return objAggregate
				End Get
			End Property

			Public ReadOnly Property Cap_vseg() As AggregateParameter
				Get
					Dim objAggregate As AggregateParameter = New AggregateParameter("Cap_vseg", _VendasSeguro.Parameters.Cap_vseg)
					Me._clause._entity.Query.AddAggregateParameter(objAggregate)
					Return objAggregate
				End Get
			End Property


			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' On first access, takes a parameter from the tear-off, which registers it, and caches it.
		''' Later accesses return the same object and register nothing more.
		''' </summary>
		Public ReadOnly Property Empresa_vseg() As AggregateParameter
			Get
				If _Empresa_vseg_W Is Nothing Then
					_Empresa_vseg_W = TearOff.Empresa_vseg
				End If
				Return _Empresa_vseg_W
			End Get
		End Property

		Public ReadOnly Property Obra_vseg() As AggregateParameter
			Get
				If _Obra_vseg_W Is Nothing Then
					_Obra_vseg_W = TearOff.Obra_vseg
				End If
				Return _Obra_vseg_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vseg() As AggregateParameter
			Get
				If _NumVend_vseg_W Is Nothing Then
					_NumVend_vseg_W = TearOff.NumVend_vseg
				End If
				Return _NumVend_vseg_W
			End Get
		End Property

		Public ReadOnly Property Tipo_vseg() As AggregateParameter
			Get
				If _Tipo_vseg_W Is Nothing Then
					_Tipo_vseg_W = TearOff.Tipo_vseg
				End If
				Return _Tipo_vseg_W
			End Get
		End Property

		Public ReadOnly Property PorTaxa_vseg() As AggregateParameter
			Get
				If _PorTaxa_vseg_W Is Nothing Then
					_PorTaxa_vseg_W = TearOff.PorTaxa_vseg
				End If
				Return _PorTaxa_vseg_W
			End Get
		End Property

		Public ReadOnly Property Valor_vseg() As AggregateParameter
			Get
				If _Valor_vseg_W Is Nothing Then
					_Valor_vseg_W = TearOff.Valor_vseg
				End If
				Return _Valor_vseg_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vseg() As AggregateParameter
			Get
				If _UsrCad_vseg_W Is Nothing Then
					_UsrCad_vseg_W = TearOff.UsrCad_vseg
				End If
				Return _UsrCad_vseg_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vseg() As AggregateParameter
			Get
				If _DataCad_vseg_W Is Nothing Then
					_DataCad_vseg_W = TearOff.DataCad_vseg
				End If
				Return _DataCad_vseg_W
			End Get
		End Property

		Public ReadOnly Property Cap_vseg() As AggregateParameter
			Get
				If _Cap_vseg_W Is Nothing Then
					_Cap_vseg_W = TearOff.Cap_vseg
				End If
				Return _Cap_vseg_W
			End Get
		End Property

		Private _Empresa_vseg_W As AggregateParameter = Nothing
		Private _Obra_vseg_W As AggregateParameter = Nothing
		Private _NumVend_vseg_W As AggregateParameter = Nothing
		Private _Tipo_vseg_W As AggregateParameter = Nothing
		Private _PorTaxa_vseg_W As AggregateParameter = Nothing
		Private _Valor_vseg_W As AggregateParameter = Nothing
		Private _UsrCad_vseg_W As AggregateParameter = Nothing
		Private _DataCad_vseg_W As AggregateParameter = Nothing
		Private _Cap_vseg_W As AggregateParameter = Nothing
		''' <summary>
		''' Clears the cached aggregate parameters and flushes the Query's aggregate list, so the
		''' next property access registers a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_vseg_W = Nothing
			_Obra_vseg_W = Nothing
			_NumVend_vseg_W = Nothing
			_Tipo_vseg_W = Nothing
			_PorTaxa_vseg_W = Nothing
			_Valor_vseg_W = Nothing
			_UsrCad_vseg_W = Nothing
			_DataCad_vseg_W = Nothing
			_Cap_vseg_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class


	''' <summary>
	''' Wraps one JoinParameter, the entry for a single joined alias, and builds its join conditions
	''' and result columns. The cached fields only spare repeated lookups; the conditions themselves
	''' are kept in the JoinParameter's JoinConditions dictionary.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

		Private _Empresa_vseg_J As JoinCondition = Nothing
		Private _Obra_vseg_J As JoinCondition = Nothing
		Private _NumVend_vseg_J As JoinCondition = Nothing
		Private _Tipo_vseg_J As JoinCondition = Nothing
		Private _PorTaxa_vseg_J As JoinCondition = Nothing
		Private _Valor_vseg_J As JoinCondition = Nothing
		Private _UsrCad_vseg_J As JoinCondition = Nothing
		Private _DataCad_vseg_J As JoinCondition = Nothing
		Private _Cap_vseg_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub


		''' <summary>
		''' One TearOffJoinParameter per JoinClause, created on first use and bound to the same
		''' JoinParameter.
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
		''' Adds a column of the joined table to the result. The call is passed straight to the
		''' JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the nine cached conditions together, so that no property
		''' returns a condition the JoinParameter no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_vseg_J = Nothing
			_Obra_vseg_J = Nothing
			_NumVend_vseg_J = Nothing
			_Tipo_vseg_J = Nothing
			_PorTaxa_vseg_J = Nothing
			_Valor_vseg_J = Nothing
			_UsrCad_vseg_J = Nothing
			_DataCad_vseg_J = Nothing
			_Cap_vseg_J = Nothing
		End Sub

		''' <summary>
		''' Adds a condition whose column comes from ColumnParameter's name, or returns the existing
		''' condition when that column key is already present. The Operand is used only when a new
		''' condition is created, so it is ignored for an existing key.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause,
					ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim column As String

			' With no FromJoinClause the key is the bare column name, for example "Obra_vseg" from
			' "@Obra_vseg".
			If FromJoinClause Is Nothing Then
				column = ColumnParameter.Name.Replace("@", "")
			Else
				' With a FromJoinClause the column is qualified by that clause's alias. For
				' example, alias "V2" and "@Obra_vseg" give "[V2].[Obra_vseg]", so the same column
				' from two aliases makes two different keys.
				column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' Checking the key first means duplicate calls for one column return the condition
			' already registered and never add a second one.
			If _joinparameter.JoinConditions.ContainsKey(column) Then
				Return _joinparameter.JoinConditions(column)
			End If

			Dim Join As JoinCondition = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(Join)
			Return Join
		End Function


		''' <summary>
		''' On first access, fetches or creates the condition through the tear-off and caches it on
		''' this JoinClause.
		''' </summary>
		Public ReadOnly Property Empresa_vseg() As JoinCondition
			Get
				If _Empresa_vseg_J Is Nothing Then
					_Empresa_vseg_J = TearOff.Empresa_vseg
				End If
				Return _Empresa_vseg_J
			End Get
		End Property

		Public ReadOnly Property Obra_vseg() As JoinCondition
			Get
				If _Obra_vseg_J Is Nothing Then
					_Obra_vseg_J = TearOff.Obra_vseg
				End If
				Return _Obra_vseg_J
			End Get
		End Property

		Public ReadOnly Property NumVend_vseg() As JoinCondition
			Get
				If _NumVend_vseg_J Is Nothing Then
					_NumVend_vseg_J = TearOff.NumVend_vseg
				End If
				Return _NumVend_vseg_J
			End Get
		End Property

		Public ReadOnly Property Tipo_vseg() As JoinCondition
			Get
				If _Tipo_vseg_J Is Nothing Then
					_Tipo_vseg_J = TearOff.Tipo_vseg
				End If
				Return _Tipo_vseg_J
			End Get
		End Property

		Public ReadOnly Property PorTaxa_vseg() As JoinCondition
			Get
				If _PorTaxa_vseg_J Is Nothing Then
					_PorTaxa_vseg_J = TearOff.PorTaxa_vseg
				End If
				Return _PorTaxa_vseg_J
			End Get
		End Property

		Public ReadOnly Property Valor_vseg() As JoinCondition
			Get
				If _Valor_vseg_J Is Nothing Then
					_Valor_vseg_J = TearOff.Valor_vseg
				End If
				Return _Valor_vseg_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_vseg() As JoinCondition
			Get
				If _UsrCad_vseg_J Is Nothing Then
					_UsrCad_vseg_J = TearOff.UsrCad_vseg
				End If
				Return _UsrCad_vseg_J
			End Get
		End Property

		Public ReadOnly Property DataCad_vseg() As JoinCondition
			Get
				If _DataCad_vseg_J Is Nothing Then
					_DataCad_vseg_J = TearOff.DataCad_vseg
				End If
				Return _DataCad_vseg_J
			End Get
		End Property

		Public ReadOnly Property Cap_vseg() As JoinCondition
			Get
				If _Cap_vseg_J Is Nothing Then
					_Cap_vseg_J = TearOff.Cap_vseg
				End If
				Return _Cap_vseg_J
			End Get
		End Property

		''' <summary>
		''' Unlike the where and aggregate tear-offs, these properties look up an existing condition
		''' by column name before creating one. Repeated access therefore returns the condition
		''' already stored in the JoinParameter.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_vseg() As JoinCondition
				Get
					Dim objJoin As JoinCondition
					' The key is the bare column name, the same key AddJoinCondition uses when
					' FromJoinClause is Nothing. A condition added that way for this column is
					' found and reused here.
					If Me._clause.JoinConditions.ContainsKey("Empresa_vseg") Then
						objJoin = Me._clause.JoinConditions("Empresa_vseg")
					Else
						objJoin = New JoinCondition("Empresa_vseg", _VendasSeguro.Parameters.Empresa_vseg, "", WhereParameter.Operand.Equal, False, Nothing, "VendasSeguro")
						Me._clause.AddJoinCondition(objJoin)
					End If
					Return objJoin

				End Get
			End Property

			Public ReadOnly Property Obra_vseg() As JoinCondition
				Get
					Dim objJoin As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Obra_vseg") Then
						objJoin = Me._clause.JoinConditions("Obra_vseg")
					Else
						objJoin = New JoinCondition("Obra_vseg", _VendasSeguro.Parameters.Obra_vseg, "", WhereParameter.Operand.Equal, False, Nothing, "VendasSeguro")
						Me._clause.AddJoinCondition(objJoin)
					End If
					Return objJoin

				End Get
			End Property

			Public ReadOnly Property NumVend_vseg() As JoinCondition
				Get
					Dim objJoin As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumVend_vseg") Then
						objJoin = Me._clause.JoinConditions("NumVend_vseg")
					Else
						objJoin = New JoinCondition("NumVend_vseg", _VendasSeguro.Parameters.NumVend_vseg, "", WhereParameter.Operand.Equal, False, Nothing, "VendasSeguro")
						Me._clause.AddJoinCondition(objJoin)
					End If
					Return objJoin

				End Get
			End Property

			Public ReadOnly Property Tipo_vseg() As JoinCondition
				Get
					Dim objJoin As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Tipo_vseg") Then
						objJoin = Me._clause.JoinConditions("Tipo_vseg")
					Else
						objJoin = New JoinCondition("Tipo_vseg", _VendasSeguro.Parameters.Tipo_vseg, "", WhereParameter.Operand.Equal, False, Nothing, "VendasSeguro")
						Me._clause.AddJoinCondition(objJoin)
					End If
					Return objJoin

				End Get
			End Property

			Public ReadOnly Property PorTaxa_vseg() As JoinCondition
				Get
					Dim objJoin As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("PorTaxa_vseg") Then
						objJoin = Me._clause.JoinConditions("PorTaxa_vseg")
					Else
						objJoin = New JoinCondition("PorTaxa_vseg", _VendasSeguro.Parameters.PorTaxa_vseg, "", WhereParameter.Operand.Equal, False, Nothing, "VendasSeguro")
						Me._clause.AddJoinCondition(objJoin)
					End If
					Return objJoin

				End Get
			End Property

			Public ReadOnly Property Valor_vseg() As JoinCondition
				Get
					Dim objJoin As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Valor_vseg") Then
						objJoin = Me._clause.JoinConditions("Valor_vseg")
					Else
						objJoin = New JoinCondition("Valor_vseg", _VendasSeguro.Parameters.Valor_vseg, "", WhereParameter.Operand.Equal, False, Nothing, "VendasSeguro")
						Me._clause.AddJoinCondition(objJoin)
					End If
					Return objJoin

				End Get
			End Property

			Public ReadOnly Property UsrCad_vseg() As JoinCondition
				Get
					Dim objJoin As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrCad_vseg") Then
						objJoin = Me._clause.JoinConditions("UsrCad_vseg")
					Else
						objJoin = New JoinCondition("UsrCad_vseg", _VendasSeguro.Parameters.UsrCad_vseg, "", WhereParameter.Operand.Equal, False, Nothing, "VendasSeguro")
						Me._clause.AddJoinCondition(objJoin)
					End If
					Return objJoin

				End Get
			End Property

			Public ReadOnly Property DataCad_vseg() As JoinCondition
				Get
					Dim objJoin As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataCad_vseg") Then
						objJoin = Me._clause.JoinConditions("DataCad_vseg")
					Else
						objJoin = New JoinCondition("DataCad_vseg", _VendasSeguro.Parameters.DataCad_vseg, "", WhereParameter.Operand.Equal, False, Nothing, "VendasSeguro")
						Me._clause.AddJoinCondition(objJoin)
					End If
					Return objJoin

				End Get
			End Property

			Public ReadOnly Property Cap_vseg() As JoinCondition
				Get
					Dim objJoin As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Cap_vseg") Then
						objJoin = Me._clause.JoinConditions("Cap_vseg")
					Else
						objJoin = New JoinCondition("Cap_vseg", _VendasSeguro.Parameters.Cap_vseg, "", WhereParameter.Operand.Equal, False, Nothing, "VendasSeguro")
						Me._clause.AddJoinCondition(objJoin)
					End If
					Return objJoin

				End Get
			End Property

			Private _clause As JoinParameter
		End Class


	End Class

	''' <summary>
	''' The join list registered with the Query by the Joins property, with a typed indexer by
	''' alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not in the list, so callers must check the result
		''' before using it.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause wrapper is built on every lookup, so its cached fields
					' start empty each time. The conditions stay in the shared JoinParameter, and
					' the tear-off reuses them by column name.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

End Class
