' Maps rows of the VendaDistratoDesconto table onto a data-access entity built on SqlClientEntity,
' with typed and string accessors for its eleven columns. Callers load rows with LoadAll or
' LoadByPrimaryKey, read or change the current row through the properties, and send changes back
' through the insert, update and delete commands, which the base class asks for through the
' overridden Get*Command methods. The Info-based AddNew, Insert, Alter and Delete run a not-null
' check first and, for Delete, also drop the matching row from the loaded set. The nested Where,
' Aggregate and Join clause classes register column-bound parameters on the base Query for dynamic
' queries.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Abstract entity for one table. Its constructor sets QuerySource, and every SQL statement and
''' clause built in this class uses it as the table name, so concrete subclasses inherit that
''' binding.
''' </summary>
Public MustInherit Class _VendaDistratoDesconto
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Each typed property hands its slot to GetField together
	''' with the column name, and reads and writes the value through what GetField returns.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Cached COM-facing column-name wrapper. It is created on the first ColumnNamesCOM call and
	''' the same instance is returned afterwards.
	''' </summary>
	Private _columnNames As VendaDistratoDescontoColumnNames

	Public Sub New()
		' The table name is set here before any load or command runs. LoadAll, LoadByPrimaryKey,
		' the Get*Command methods and every Where and Aggregate parameter read QuerySource.
		Me.QuerySource = "VendaDistratoDesconto"
	End Sub

	<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1062")>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Loads every row of the table into the entity and returns the base LoadFromSql result.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parametros As ListDictionary = Nothing

		' No parameters are needed, so Nothing is passed as the parameter dictionary and the
		' statement is plain text.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function


	''' <summary>
	''' Loads the single row identified by the six key columns. Parameter values go into a
	''' dictionary, whose declaration text is prefixed to the SELECT, and the key condition comes
	''' from the base class and is appended last.
	''' </summary>
	<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1026")>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_vdc As Short, ByVal NumVdd_vdc As Integer, ByVal NumVend_vdc As Integer, ByVal NumVhist_vdc As Integer, ByVal Num_vdc As Integer, ByVal Obra_vdc As String) As Boolean

		' Keys are the parameter objects from the Parameters class and values are the caller's
		' arguments. The same dictionary is passed to LoadFromSql together with the finished text.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		' Parameters are added in the order Empresa, Obra, NumVend, NumVhist, Num, NumVdd. This is
		' the same order GetDeleteCommand appends them in.
		parametros.Add(_VendaDistratoDesconto.Parameters.Empresa_vdc, Empresa_vdc)

		parametros.Add(_VendaDistratoDesconto.Parameters.Obra_vdc, Obra_vdc)

		parametros.Add(_VendaDistratoDesconto.Parameters.NumVend_vdc, NumVend_vdc)

		parametros.Add(_VendaDistratoDesconto.Parameters.NumVhist_vdc, NumVhist_vdc)

		parametros.Add(_VendaDistratoDesconto.Parameters.Num_vdc, Num_vdc)

		parametros.Add(_VendaDistratoDesconto.Parameters.NumVdd_vdc, NumVdd_vdc)

		' CriaDeclaracaoParametros turns the dictionary into leading SQL text, so the query
		' carries its own parameter declarations ahead of the SELECT.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' At this point wherePrimaryKey is still the empty string, so the text ends with "WHERE ".
		' The real key condition is concatenated on the return line.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey


		' The base class builds the primary-key condition. It is joined to the text after "WHERE "
		' in the LoadFromSql call.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql + wherePrimaryKey, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns the COM-visible column-name object, creating it on first use. Later calls reuse the
	''' cached instance.
	''' </summary>
	Public Function ColumnNamesCOM() As VendaDistratoDescontoColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New VendaDistratoDescontoColumnNames()
		End If

		Return _columnNames
	End Function

	''' <summary>
	''' Typed column accessors follow, one per column. Each resolves its Field through GetField with
	''' its MyFields slot and ColumnNames constant, then converts with the matching base Get or Set
	''' helper for Short, String, Integer, Double, Byte or Boolean.
	''' </summary>
	Public Overridable Property Empresa_vdc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vdc, ColumnNames.Empresa_vdc))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_vdc, ColumnNames.Empresa_vdc), Value)
		End Set
	End Property

	Public Overridable Property Obra_vdc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_vdc, ColumnNames.Obra_vdc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_vdc, ColumnNames.Obra_vdc), Value)
		End Set
	End Property

	Public Overridable Property NumVend_vdc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vdc, ColumnNames.NumVend_vdc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVend_vdc, ColumnNames.NumVend_vdc), Value)
		End Set
	End Property

	Public Overridable Property NumVhist_vdc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVhist_vdc, ColumnNames.NumVhist_vdc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVhist_vdc, ColumnNames.NumVhist_vdc), Value)
		End Set
	End Property

	Public Overridable Property Num_vdc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_vdc, ColumnNames.Num_vdc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_vdc, ColumnNames.Num_vdc), Value)
		End Set
	End Property

	''' <summary>
	''' PorcDesc_vdc and ValBase_vdc are exposed as Double and map to the adDouble parameters
	''' declared in the Parameters class.
	''' </summary>
	Public Overridable Property PorcDesc_vdc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcDesc_vdc, ColumnNames.PorcDesc_vdc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcDesc_vdc, ColumnNames.PorcDesc_vdc), Value)
		End Set
	End Property

	Public Overridable Property TipoDesc_vdc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoDesc_vdc, ColumnNames.TipoDesc_vdc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoDesc_vdc, ColumnNames.TipoDesc_vdc), Value)
		End Set
	End Property

	Public Overridable Property ValBase_vdc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValBase_vdc, ColumnNames.ValBase_vdc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValBase_vdc, ColumnNames.ValBase_vdc), Value)
		End Set
	End Property

	Public Overridable Property Descr_vdc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_vdc, ColumnNames.Descr_vdc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_vdc, ColumnNames.Descr_vdc), Value)
		End Set
	End Property

	''' <summary>
	''' Tipo_vdc maps to a Bit parameter and is read and written as Boolean.
	''' </summary>
	Public Overridable Property Tipo_vdc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Tipo_vdc, ColumnNames.Tipo_vdc))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Tipo_vdc, ColumnNames.Tipo_vdc), Value)
		End Set
	End Property

	Public Overridable Property NumVdd_vdc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVdd_vdc, ColumnNames.NumVdd_vdc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVdd_vdc, ColumnNames.NumVdd_vdc), Value)
		End Set
	End Property


	''' <summary>
	''' String forms of the columns follow. A null column reads back as String.Empty, and assigning
	''' String.Empty stores a null instead of a value. Any other text is converted by the base
	''' SetXAsString helper and written through the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_vdc As String
		Get
			' The null test runs before GetField, so a null Empresa_vdc yields "" rather than a
			' converted default number.
			If Me.IsColumnNull(ColumnNames.Empresa_vdc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vdc, ColumnNames.Empresa_vdc))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also makes the column null. Writing "" and then reading gives "" back.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_vdc)
			Else
				' Non-empty text goes through the typed setter. For example, "12" is converted by
				' SetShortAsString and then stored as the Short 12.
				Me.Empresa_vdc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_vdc As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_vdc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vdc, ColumnNames.Obra_vdc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obra_vdc)
			Else
				Me.Obra_vdc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVend_vdc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVend_vdc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_vdc, ColumnNames.NumVend_vdc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumVend_vdc)
			Else
				Me.NumVend_vdc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVhist_vdc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVhist_vdc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVhist_vdc, ColumnNames.NumVhist_vdc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumVhist_vdc)
			Else
				Me.NumVhist_vdc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_vdc As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_vdc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_vdc, ColumnNames.Num_vdc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_vdc)
			Else
				Me.Num_vdc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' A null PorcDesc_vdc reads as "". Otherwise the stored Double is formatted by
	''' GetDoubleAsString, and text assigned here is parsed back by SetDoubleAsString.
	''' </summary>
	Public Overridable Property s_PorcDesc_vdc As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcDesc_vdc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcDesc_vdc, ColumnNames.PorcDesc_vdc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.PorcDesc_vdc)
			Else
				Me.PorcDesc_vdc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoDesc_vdc As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoDesc_vdc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoDesc_vdc, ColumnNames.TipoDesc_vdc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoDesc_vdc)
			Else
				Me.TipoDesc_vdc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValBase_vdc As String
		Get
			If Me.IsColumnNull(ColumnNames.ValBase_vdc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBase_vdc, ColumnNames.ValBase_vdc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValBase_vdc)
			Else
				Me.ValBase_vdc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_vdc As String
		Get
			If Me.IsColumnNull(ColumnNames.Descr_vdc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_vdc, ColumnNames.Descr_vdc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Descr_vdc)
			Else
				Me.Descr_vdc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean columns use the same null-as-empty rule. Non-empty text is converted by
	''' SetBooleanAsString before it reaches Tipo_vdc.
	''' </summary>
	Public Overridable Property s_Tipo_vdc As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_vdc) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Tipo_vdc, ColumnNames.Tipo_vdc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Tipo_vdc)
			Else
				Me.Tipo_vdc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVdd_vdc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVdd_vdc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVdd_vdc, ColumnNames.NumVdd_vdc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumVdd_vdc)
			Else
				Me.NumVdd_vdc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Backing field for Where, created on first access. Because it is kept, repeated reads of
	''' Where share one clause object and its cached parameters.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Entry point for building filter conditions. The WhereClause receives this entity so its
	''' parameters are registered on this entity's Query under this QuerySource.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Backing field for Aggregate, created on first access in the same way as the Where clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Entry point for aggregate columns. Each parameter taken from it is registered on this
	''' entity's Query.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds the INSERT for the current row. Column names come from the parameter names with "@"
	''' removed, and one "?" placeholder is written per parameter, so the values bind by position in
	''' CreateParameters order.
	''' </summary>
	<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1062"), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033")>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim strColumnTemp As StringBuilder = New StringBuilder()
		Dim strParameterTemp As StringBuilder = New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' Each parameter adds "[Name]," to the column list and "?," to the value list. Both lists
		' grow in the same order, which keeps each column aligned with its value.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			strColumnTemp.Append("[")
			' Removing "@" turns a parameter name such as "@Obra_vdc" into the column name
			' Obra_vdc. This relies on every parameter name being "@" plus its column name.
			strColumnTemp.Append(p.Name.Replace("@", ""))
			strColumnTemp.Append("],")
			strParameterTemp.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With the eleven parameters this gives
		' "INSERT INTO [VendaDistratoDesconto] ([Empresa_vdc],...,[NumVdd_vdc]) VALUES (?,...,?)"
		' with eleven placeholders.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumnTemp.ToString(0, strColumnTemp.Length - 1), strParameterTemp.ToString(0, strParameterTemp.Length - 1))
		Return cmd

	End Function

	''' <summary>
	''' Builds the UPDATE for the current row. The same eleven parameters are created, and the base
	''' GetSQLUpdate derives the statement text from that parameter collection.
	''' </summary>
	<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1062"), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033")>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' The SQL depends on the parameter collection just filled, so CreateParameters has to run
		' before this line.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	''' <summary>
	''' Builds the DELETE for the current row. Only the six key parameters are appended, and the
	''' condition comes from the base GetWherePrimaryKey.
	''' </summary>
	<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1062"), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033")>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim bob As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Key parameters are appended in the order Empresa, Obra, NumVend, NumVhist, Num, NumVdd,
		' the same order LoadByPrimaryKey uses.
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.Empresa_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.Obra_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.NumVend_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.NumVhist_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.Num_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.NumVdd_vdc)
		' The command text starts with the declarations generated from the appended parameters.
		' The DELETE is concatenated after them.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The declaration prefix and the DELETE are one text, so both run in the same command.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Appends all eleven column parameters in the fixed column order. INSERT and UPDATE both use
	''' this order, and the INSERT column list is derived from it, so reordering here reorders those
	''' statements.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)


		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.Empresa_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.Obra_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.NumVend_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.NumVhist_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.Num_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.PorcDesc_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.TipoDesc_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.ValBase_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.Descr_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.Tipo_vdc)
		cmd.Parameters.Append(_VendaDistratoDesconto.Parameters.NumVdd_vdc)
	End Sub

	''' <summary>
	''' Names the six key columns the base class uses for its key handling, such as
	''' GetWherePrimaryKey and FindByPrimaryKey.
	''' </summary>
	<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1021"), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024")>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The names must match the ColumnNames constants exactly, because they name the key
		' columns of the loaded rows.
		Return New String() {"Empresa_vdc", "NumVdd_vdc", "NumVend_vdc", "NumVhist_vdc", "Num_vdc", "Obra_vdc"}
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward. Indexes
	''' out of range are clamped to the first or last row.
	''' </summary>
	<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1021")>
	Public Sub Item(ByVal Index As Integer)
		' An index at or past RowCount rewinds and then steps RowCount - 1 times, which leaves
		' the cursor on the last row. With three rows, Item(3) and Item(7) both end on the
		' last row.
		If Index >= RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i As Integer = 0 To (Index - 1)
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Backing field for the join list. It is created once and handed to the base Query at that
	''' moment.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' SetJoins is called only on first creation, so the Query keeps a reference to the
				' same JoinsProxy that later reads of Joins return.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#Region "Métodos Fornecidos pela Talledex"
	''' <summary>
	''' Validation run by AddNew, Insert and Alter before they touch any data. Any exception from
	''' the not-null check reaches the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objVendaDistratoDescontoInfo As VendaDistratoDescontoInfo)

		Try
			ValidaDadosNotNull(objVendaDistratoDescontoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_vdc As Short, ByVal NumVdd_vdc As Integer, ByVal NumVend_vdc As Integer, ByVal NumVhist_vdc As Integer, ByVal Num_vdc As Integer, ByVal Obra_vdc As String)

	End Sub

	''' <summary>
	''' Checks that the two string fields that must not be Nothing are set. It collects every
	''' missing name before throwing, so one exception reports all of them.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objVendaDistratoDescontoInfo As VendaDistratoDescontoInfo)

		' Comma-terminated list of missing field names. If both fields are Nothing it becomes
		' "Obra_vdc,Descr_vdc,".
		Dim camposFaltantes As String = ""

		Try

			' Only Nothing counts as missing here. An empty string passes this check.
			If objVendaDistratoDescontoInfo.Obra_vdc Is Nothing Then
				camposFaltantes = camposFaltantes + "Obra_vdc,"
			End If

			If objVendaDistratoDescontoInfo.Descr_vdc Is Nothing Then
				camposFaltantes = camposFaltantes + "Descr_vdc,"
			End If

			If camposFaltantes <> "" Then

				' The missing-field list goes in the second argument, and an empty string is given
				' as the first.
				Throw New ExceptionValoresInvalidos("", camposFaltantes)

			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies an Info object into the loaded set as an add-or-update. If a loaded row with the same
	''' key exists, its values are overwritten; otherwise a new row is added and filled.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objVendaDistratoDescontoInfo As VendaDistratoDescontoInfo)

		Try

			ValidaDados(objVendaDistratoDescontoInfo)

			' With no rows loaded there is nothing to search, so the else branch adds a row
			' straight away.
			If (MyBase.RowCount <> 0) Then

				' Searches the loaded rows by the Info's key fields. The resulting view position
				' decides whether a new row is needed.
				MyBase.FindByPrimaryKey(objVendaDistratoDescontoInfo)

				' EOF after the search means no loaded row matched, so a new row is added. When a
				' row does match, the assignments below write onto the row the search left
				' current.
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If

			Else

				MyBase.AddNew()

			End If

			' Every column, keys included, is copied from the Info to the current row. The row is
			' either the one just added or the one the key search found.
			Me.Empresa_vdc = objVendaDistratoDescontoInfo.Empresa_vdc
			Me.Obra_vdc = objVendaDistratoDescontoInfo.Obra_vdc
			Me.NumVend_vdc = objVendaDistratoDescontoInfo.NumVend_vdc
			Me.NumVhist_vdc = objVendaDistratoDescontoInfo.NumVhist_vdc
			Me.Num_vdc = objVendaDistratoDescontoInfo.Num_vdc
			Me.PorcDesc_vdc = objVendaDistratoDescontoInfo.PorcDesc_vdc
			Me.TipoDesc_vdc = objVendaDistratoDescontoInfo.TipoDesc_vdc
			Me.ValBase_vdc = objVendaDistratoDescontoInfo.ValBase_vdc
			Me.Descr_vdc = objVendaDistratoDescontoInfo.Descr_vdc
			Me.Tipo_vdc = objVendaDistratoDescontoInfo.Tipo_vdc
			Me.NumVdd_vdc = objVendaDistratoDescontoInfo.NumVdd_vdc

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates the Info and then lets the base Insert persist it. A validation failure throws
	''' before the base Insert is called.
	''' </summary>
	Public Sub Insert(ByVal objVendaDistratoDescontoInfo As VendaDistratoDescontoInfo)

		Try

			ValidaDados(objVendaDistratoDescontoInfo)
			MyBase.Insert(objVendaDistratoDescontoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Same validation gate as Insert, followed by the base Alter for the record described by the
	''' Info.
	''' </summary>
	Public Sub Alter(ByVal objVendaDistratoDescontoInfo As VendaDistratoDescontoInfo)

		Try

			ValidaDados(objVendaDistratoDescontoInfo)
			MyBase.Alter(objVendaDistratoDescontoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes by key values. It wraps the six keys in a fresh Info and passes it to the Info
	''' overload, which does the deletion.
	''' </summary>
	Public Sub Delete(ByVal Empresa_vdc As Short, ByVal NumVdd_vdc As Integer, ByVal NumVend_vdc As Integer, ByVal NumVhist_vdc As Integer, ByVal Num_vdc As Integer, ByVal Obra_vdc As String)

		Try

			ValidaDELETE(Empresa_vdc, NumVdd_vdc, NumVend_vdc, NumVhist_vdc, Num_vdc, Obra_vdc)

			' Only the key fields are set on this Info. The other fields keep their defaults,
			' which the Info-based Delete does not read.
			Dim objVendaDistratoDescontoInfo As VendaDistratoDescontoInfo = New VendaDistratoDescontoInfo()

			objVendaDistratoDescontoInfo.Empresa_vdc = Empresa_vdc
			objVendaDistratoDescontoInfo.Obra_vdc = Obra_vdc
			objVendaDistratoDescontoInfo.NumVend_vdc = NumVend_vdc
			objVendaDistratoDescontoInfo.NumVhist_vdc = NumVhist_vdc
			objVendaDistratoDescontoInfo.Num_vdc = Num_vdc
			objVendaDistratoDescontoInfo.NumVdd_vdc = NumVdd_vdc

			Delete(objVendaDistratoDescontoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes the record through the base class and then removes the matching row from the loaded
	''' set. The cursor position and filter are kept across that removal.
	''' </summary>
	Public Sub Delete(ByVal objVendaDistratoDescontoInfo As VendaDistratoDescontoInfo)

		Dim objVendaDistratoDesconto As VendaDistratoDesconto = New VendaDistratoDesconto()

		Try
			ValidaDELETE(objVendaDistratoDescontoInfo.Empresa_vdc, objVendaDistratoDescontoInfo.NumVdd_vdc, objVendaDistratoDescontoInfo.NumVend_vdc, objVendaDistratoDescontoInfo.NumVhist_vdc, objVendaDistratoDescontoInfo.Num_vdc, objVendaDistratoDescontoInfo.Obra_vdc)

			' The base Delete runs first. The in-memory removal below happens only if this call
			' does not throw.
			MyBase.Delete(objVendaDistratoDescontoInfo)

			' With no rows loaded there is no copy to remove, so the in-memory step is skipped.
			If Me.RowCount <> 0 Then

				' Saves the current position and filter before FindByPrimaryKey moves the view.
				' RestaurarPosicaoFiltro puts them back afterwards, and the two calls must stay
				' paired.
				MyBase.ArmazenarPosicaoEFiltro()

				' A separate Info carrying only the six key fields is used for the search.
				Dim objVendaDistratoDescontoInfoTemp As VendaDistratoDescontoInfo = New VendaDistratoDescontoInfo()

				objVendaDistratoDescontoInfoTemp.Empresa_vdc = objVendaDistratoDescontoInfo.Empresa_vdc
				objVendaDistratoDescontoInfoTemp.Obra_vdc = objVendaDistratoDescontoInfo.Obra_vdc
				objVendaDistratoDescontoInfoTemp.NumVend_vdc = objVendaDistratoDescontoInfo.NumVend_vdc
				objVendaDistratoDescontoInfoTemp.NumVhist_vdc = objVendaDistratoDescontoInfo.NumVhist_vdc
				objVendaDistratoDescontoInfoTemp.Num_vdc = objVendaDistratoDescontoInfo.Num_vdc
				objVendaDistratoDescontoInfoTemp.NumVdd_vdc = objVendaDistratoDescontoInfo.NumVdd_vdc

				' Positions the view on the loaded row with the deleted key. If no such row is
				' loaded, the view is left at EOF.
				MyBase.FindByPrimaryKey(objVendaDistratoDescontoInfoTemp)

				' The row is removed only when the search found it. A key that is not loaded
				' leaves the set untouched.
				If (Not Me.DefaultView.EOF) Then
					' The current row is deleted and then accepted at once, so it does not remain
					' as a pending change for a later save.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				' Restores the position and filter saved before the search, so callers keep the
				' cursor they had apart from the removed row.
				MyBase.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Copies the current row's eleven columns into a new Info through the typed properties. It
	''' makes no database call.
	''' </summary>
	Public Function GetInfoData() As VendaDistratoDescontoInfo

		Dim objVendaDistratoDescontoInfo As VendaDistratoDescontoInfo = New VendaDistratoDescontoInfo()

		' With no current row, with BOF or EOF true, it yields a new info holding default
		' field values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objVendaDistratoDescontoInfo.Empresa_vdc = Empresa_vdc
			objVendaDistratoDescontoInfo.Obra_vdc = Obra_vdc
			objVendaDistratoDescontoInfo.NumVend_vdc = NumVend_vdc
			objVendaDistratoDescontoInfo.NumVhist_vdc = NumVhist_vdc
			objVendaDistratoDescontoInfo.Num_vdc = Num_vdc
			objVendaDistratoDescontoInfo.PorcDesc_vdc = PorcDesc_vdc
			objVendaDistratoDescontoInfo.TipoDesc_vdc = TipoDesc_vdc
			objVendaDistratoDescontoInfo.ValBase_vdc = ValBase_vdc
			objVendaDistratoDescontoInfo.Descr_vdc = Descr_vdc
			objVendaDistratoDescontoInfo.Tipo_vdc = Tipo_vdc
			objVendaDistratoDescontoInfo.NumVdd_vdc = NumVdd_vdc

		End If

		Return objVendaDistratoDescontoInfo

	End Function

#End Region

	''' <summary>
	''' Parameter factory per column. Each property read calls CriaADODBAParameter again with the
	''' "@"-prefixed column name and type, rather than handing out a cached object.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class Parameters


		''' <summary>
		''' Integer-type columns pass 0 as the size argument. Names are "@" plus the exact column
		''' name, which GetInsertCommand and AddJoinCondition rely on when they strip the "@".
		''' </summary>
		Public Shared ReadOnly Property Empresa_vdc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vdc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_vdc As UAUADODB.Parameter
			Get
				' Obra_vdc is declared as VarChar with size 5.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_vdc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVend_vdc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_vdc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumVhist_vdc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVhist_vdc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_vdc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_vdc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PorcDesc_vdc As UAUADODB.Parameter
			Get
				' The Double columns use the DataTypeEnum overload, which takes two trailing
				' numeric arguments instead of a single size.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcDesc_vdc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property TipoDesc_vdc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoDesc_vdc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValBase_vdc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValBase_vdc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_vdc As UAUADODB.Parameter
			Get
				' Descr_vdc is declared as VarChar with size 150.
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_vdc", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_vdc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_vdc", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumVdd_vdc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVdd_vdc", SqlDbType.Int, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' COM-visible wrapper whose read-only properties return the ColumnNames constants. COM clients
	''' reach the names through an instance obtained from ColumnNamesCOM.
	''' </summary>
	<ComClass()>
	Public Class VendaDistratoDescontoColumnNames

		Public ReadOnly Property Empresa_vdc As String
			Get
				Return ColumnNames.Empresa_vdc
			End Get
		End Property

		Public ReadOnly Property Obra_vdc As String
			Get
				Return ColumnNames.Obra_vdc
			End Get
		End Property

		Public ReadOnly Property NumVend_vdc As String
			Get
				Return ColumnNames.NumVend_vdc
			End Get
		End Property

		Public ReadOnly Property NumVhist_vdc As String
			Get
				Return ColumnNames.NumVhist_vdc
			End Get
		End Property

		Public ReadOnly Property Num_vdc As String
			Get
				Return ColumnNames.Num_vdc
			End Get
		End Property

		Public ReadOnly Property PorcDesc_vdc As String
			Get
				Return ColumnNames.PorcDesc_vdc
			End Get
		End Property

		Public ReadOnly Property TipoDesc_vdc As String
			Get
				Return ColumnNames.TipoDesc_vdc
			End Get
		End Property

		Public ReadOnly Property ValBase_vdc As String
			Get
				Return ColumnNames.ValBase_vdc
			End Get
		End Property

		Public ReadOnly Property Descr_vdc As String
			Get
				Return ColumnNames.Descr_vdc
			End Get
		End Property

		Public ReadOnly Property Tipo_vdc As String
			Get
				Return ColumnNames.Tipo_vdc
			End Get
		End Property

		Public ReadOnly Property NumVdd_vdc As String
			Get
				Return ColumnNames.NumVdd_vdc
			End Get
		End Property

	End Class

#Region "Columns Names"

	''' <summary>
	''' Column-name constants shared by the typed properties, the parameters and the where,
	''' aggregate and join conditions. Each value equals its member name and the table's column
	''' name.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class ColumnNames

		Public Const Empresa_vdc As String = "Empresa_vdc"
		Public Const Obra_vdc As String = "Obra_vdc"
		Public Const NumVend_vdc As String = "NumVend_vdc"
		Public Const NumVhist_vdc As String = "NumVhist_vdc"
		Public Const Num_vdc As String = "Num_vdc"
		Public Const PorcDesc_vdc As String = "PorcDesc_vdc"
		Public Const TipoDesc_vdc As String = "TipoDesc_vdc"
		Public Const ValBase_vdc As String = "ValBase_vdc"
		Public Const Descr_vdc As String = "Descr_vdc"
		Public Const Tipo_vdc As String = "Tipo_vdc"
		Public Const NumVdd_vdc As String = "NumVdd_vdc"

	End Class

	''' <summary>
	''' Holds one Field slot per column for GetField. The instance lives in the entity's fields
	''' member and is shared by all the typed properties.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_vdc As UAUADODB.Field
		Public Property Obra_vdc As UAUADODB.Field
		Public Property NumVend_vdc As UAUADODB.Field
		Public Property NumVhist_vdc As UAUADODB.Field
		Public Property Num_vdc As UAUADODB.Field
		Public Property PorcDesc_vdc As UAUADODB.Field
		Public Property TipoDesc_vdc As UAUADODB.Field
		Public Property ValBase_vdc As UAUADODB.Field
		Public Property Descr_vdc As UAUADODB.Field
		Public Property Tipo_vdc As UAUADODB.Field
		Public Property NumVdd_vdc As UAUADODB.Field
	End Class
#End Region

#Region "Where Clause"
	''' <summary>
	''' Filter builder bound to one entity. Each per-column property returns a cached
	''' WhereParameter, registering it on the entity's Query the first time it is read.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			_entity = entity
		End Sub

		Private _entity As BusinessEntity

		''' <summary>
		''' Tear-off factory created once per clause. Its properties register a new parameter on
		''' every read, while the clause's own properties cache the first one.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		''' <summary>
		''' Creates and registers a new equality WhereParameter for a column on every property read.
		''' This lets the same column take part in more than one condition.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_vdc() As WhereParameter
				Get
					' Each condition starts as Equal, bound to the column's name and its parameter
					' from the Parameters class.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vdc, Parameters.Empresa_vdc, WhereParameter.Operand.Equal)
					' Registration uses the entity's QuerySource, so the condition applies to this
					' entity's table in the built query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vdc, Parameters.Obra_vdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vdc, Parameters.NumVend_vdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_vdc, Parameters.NumVhist_vdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_vdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_vdc, Parameters.Num_vdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDesc_vdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcDesc_vdc, Parameters.PorcDesc_vdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoDesc_vdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoDesc_vdc, Parameters.TipoDesc_vdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBase_vdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBase_vdc, Parameters.ValBase_vdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_vdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_vdc, Parameters.Descr_vdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_vdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_vdc, Parameters.Tipo_vdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVdd_vdc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVdd_vdc, Parameters.NumVdd_vdc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class

		''' <summary>
		''' Cached per-column conditions follow. Repeated reads of Where.Empresa_vdc return one
		''' parameter and register it once; use TearOff to add a second condition on the same
		''' column.
		''' </summary>
		Public ReadOnly Property Empresa_vdc() As WhereParameter
			Get
				' The cache is empty until the first read or until WhereClauseReset clears it.
				If _Empresa_vdc_W Is Nothing Then
					_Empresa_vdc_W = TearOff.Empresa_vdc
				End If
				Return _Empresa_vdc_W
			End Get
		End Property

		Public ReadOnly Property Obra_vdc() As WhereParameter
			Get
				If _Obra_vdc_W Is Nothing Then
					_Obra_vdc_W = TearOff.Obra_vdc
				End If
				Return _Obra_vdc_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vdc() As WhereParameter
			Get
				If _NumVend_vdc_W Is Nothing Then
					_NumVend_vdc_W = TearOff.NumVend_vdc
				End If
				Return _NumVend_vdc_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_vdc() As WhereParameter
			Get
				If _NumVhist_vdc_W Is Nothing Then
					_NumVhist_vdc_W = TearOff.NumVhist_vdc
				End If
				Return _NumVhist_vdc_W
			End Get
		End Property

		Public ReadOnly Property Num_vdc() As WhereParameter
			Get
				If _Num_vdc_W Is Nothing Then
					_Num_vdc_W = TearOff.Num_vdc
				End If
				Return _Num_vdc_W
			End Get
		End Property

		Public ReadOnly Property PorcDesc_vdc() As WhereParameter
			Get
				If _PorcDesc_vdc_W Is Nothing Then
					_PorcDesc_vdc_W = TearOff.PorcDesc_vdc
				End If
				Return _PorcDesc_vdc_W
			End Get
		End Property

		Public ReadOnly Property TipoDesc_vdc() As WhereParameter
			Get
				If _TipoDesc_vdc_W Is Nothing Then
					_TipoDesc_vdc_W = TearOff.TipoDesc_vdc
				End If
				Return _TipoDesc_vdc_W
			End Get
		End Property

		Public ReadOnly Property ValBase_vdc() As WhereParameter
			Get
				If _ValBase_vdc_W Is Nothing Then
					_ValBase_vdc_W = TearOff.ValBase_vdc
				End If
				Return _ValBase_vdc_W
			End Get
		End Property

		Public ReadOnly Property Descr_vdc() As WhereParameter
			Get
				If _Descr_vdc_W Is Nothing Then
					_Descr_vdc_W = TearOff.Descr_vdc
				End If
				Return _Descr_vdc_W
			End Get
		End Property

		Public ReadOnly Property Tipo_vdc() As WhereParameter
			Get
				If _Tipo_vdc_W Is Nothing Then
					_Tipo_vdc_W = TearOff.Tipo_vdc
				End If
				Return _Tipo_vdc_W
			End Get
		End Property

		Public ReadOnly Property NumVdd_vdc() As WhereParameter
			Get
				If _NumVdd_vdc_W Is Nothing Then
					_NumVdd_vdc_W = TearOff.NumVdd_vdc
				End If
				Return _NumVdd_vdc_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches behind the properties above. They hold what the TearOff properties
		''' returned and are cleared only by WhereClauseReset.
		''' </summary>
		Private _Empresa_vdc_W As WhereParameter = Nothing
		Private _Obra_vdc_W As WhereParameter = Nothing
		Private _NumVend_vdc_W As WhereParameter = Nothing
		Private _NumVhist_vdc_W As WhereParameter = Nothing
		Private _Num_vdc_W As WhereParameter = Nothing
		Private _PorcDesc_vdc_W As WhereParameter = Nothing
		Private _TipoDesc_vdc_W As WhereParameter = Nothing
		Private _ValBase_vdc_W As WhereParameter = Nothing
		Private _Descr_vdc_W As WhereParameter = Nothing
		Private _Tipo_vdc_W As WhereParameter = Nothing
		Private _NumVdd_vdc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached condition and flushes the where parameters from the entity's Query.
		''' Without the flush, parameters registered earlier would stay in the query even though the
		''' caches are empty.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_vdc_W = Nothing
			_Obra_vdc_W = Nothing
			_NumVend_vdc_W = Nothing
			_NumVhist_vdc_W = Nothing
			_Num_vdc_W = Nothing
			_PorcDesc_vdc_W = Nothing
			_TipoDesc_vdc_W = Nothing
			_ValBase_vdc_W = Nothing
			_Descr_vdc_W = Nothing
			_Tipo_vdc_W = Nothing
			_NumVdd_vdc_W = Nothing
			' Flushing after the caches are cleared leaves the clause and the query empty
			' together, so the next property read registers afresh.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _tearOff As TearOffWhereParameter = Nothing
#End Region

	End Class

	''' <summary>
	''' Aggregate builder mirroring WhereClause. Cached per-column AggregateParameter objects are
	''' registered on the entity's Query through AddAggregateParameter.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _entity As BusinessEntity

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
		''' Creates and registers a new AggregateParameter for the column on every read. Unlike the
		''' where tear-offs, no operand and no QuerySource are passed.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_vdc() As AggregateParameter
				Get
					' The parameter is bound to the column name and its Parameters entry and is
					' added to the Query before being returned.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vdc, Parameters.Empresa_vdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vdc, Parameters.Obra_vdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vdc, Parameters.NumVend_vdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_vdc, Parameters.NumVhist_vdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_vdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_vdc, Parameters.Num_vdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDesc_vdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcDesc_vdc, Parameters.PorcDesc_vdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoDesc_vdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoDesc_vdc, Parameters.TipoDesc_vdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBase_vdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBase_vdc, Parameters.ValBase_vdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_vdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_vdc, Parameters.Descr_vdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_vdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_vdc, Parameters.Tipo_vdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVdd_vdc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVdd_vdc, Parameters.NumVdd_vdc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' Cached aggregate parameters follow. The first read registers one through TearOff, and
		''' later reads return the same object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_vdc() As AggregateParameter
			Get
				If _Empresa_vdc_W Is Nothing Then
					_Empresa_vdc_W = TearOff.Empresa_vdc
				End If
				Return _Empresa_vdc_W
			End Get
		End Property
		Public ReadOnly Property Obra_vdc() As AggregateParameter
			Get
				If _Obra_vdc_W Is Nothing Then
					_Obra_vdc_W = TearOff.Obra_vdc
				End If
				Return _Obra_vdc_W
			End Get
		End Property
		Public ReadOnly Property NumVend_vdc() As AggregateParameter
			Get
				If _NumVend_vdc_W Is Nothing Then
					_NumVend_vdc_W = TearOff.NumVend_vdc
				End If
				Return _NumVend_vdc_W
			End Get
		End Property
		Public ReadOnly Property NumVhist_vdc() As AggregateParameter
			Get
				If _NumVhist_vdc_W Is Nothing Then
					_NumVhist_vdc_W = TearOff.NumVhist_vdc
				End If
				Return _NumVhist_vdc_W
			End Get
		End Property
		Public ReadOnly Property Num_vdc() As AggregateParameter
			Get
				If _Num_vdc_W Is Nothing Then
					_Num_vdc_W = TearOff.Num_vdc
				End If
				Return _Num_vdc_W
			End Get
		End Property
		Public ReadOnly Property PorcDesc_vdc() As AggregateParameter
			Get
				If _PorcDesc_vdc_W Is Nothing Then
					_PorcDesc_vdc_W = TearOff.PorcDesc_vdc
				End If
				Return _PorcDesc_vdc_W
			End Get
		End Property
		Public ReadOnly Property TipoDesc_vdc() As AggregateParameter
			Get
				If _TipoDesc_vdc_W Is Nothing Then
					_TipoDesc_vdc_W = TearOff.TipoDesc_vdc
				End If
				Return _TipoDesc_vdc_W
			End Get
		End Property
		Public ReadOnly Property ValBase_vdc() As AggregateParameter
			Get
				If _ValBase_vdc_W Is Nothing Then
					_ValBase_vdc_W = TearOff.ValBase_vdc
				End If
				Return _ValBase_vdc_W
			End Get
		End Property
		Public ReadOnly Property Descr_vdc() As AggregateParameter
			Get
				If _Descr_vdc_W Is Nothing Then
					_Descr_vdc_W = TearOff.Descr_vdc
				End If
				Return _Descr_vdc_W
			End Get
		End Property
		Public ReadOnly Property Tipo_vdc() As AggregateParameter
			Get
				If _Tipo_vdc_W Is Nothing Then
					_Tipo_vdc_W = TearOff.Tipo_vdc
				End If
				Return _Tipo_vdc_W
			End Get
		End Property
		Public ReadOnly Property NumVdd_vdc() As AggregateParameter
			Get
				If _NumVdd_vdc_W Is Nothing Then
					_NumVdd_vdc_W = TearOff.NumVdd_vdc
				End If
				Return _NumVdd_vdc_W
			End Get
		End Property

		Private _Empresa_vdc_W As AggregateParameter = Nothing
		Private _Obra_vdc_W As AggregateParameter = Nothing
		Private _NumVend_vdc_W As AggregateParameter = Nothing
		Private _NumVhist_vdc_W As AggregateParameter = Nothing
		Private _Num_vdc_W As AggregateParameter = Nothing
		Private _PorcDesc_vdc_W As AggregateParameter = Nothing
		Private _TipoDesc_vdc_W As AggregateParameter = Nothing
		Private _ValBase_vdc_W As AggregateParameter = Nothing
		Private _Descr_vdc_W As AggregateParameter = Nothing
		Private _Tipo_vdc_W As AggregateParameter = Nothing
		Private _NumVdd_vdc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears every cached aggregate parameter and flushes them from the Query, so the next
		''' read starts a fresh aggregate list.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_vdc_W = Nothing
			_Obra_vdc_W = Nothing
			_NumVend_vdc_W = Nothing
			_NumVhist_vdc_W = Nothing
			_Num_vdc_W = Nothing
			_PorcDesc_vdc_W = Nothing
			_TipoDesc_vdc_W = Nothing
			_ValBase_vdc_W = Nothing
			_Descr_vdc_W = Nothing
			_Tipo_vdc_W = Nothing
			_NumVdd_vdc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _tearOff As TearOffAggregateParameter = Nothing
#End Region
	End Class

	''' <summary>
	''' Wrapper around one JoinParameter from the Joins list. Its per-column properties return join
	''' conditions stored in that JoinParameter, keyed by column name.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off works directly on the wrapped JoinParameter, so the conditions it creates
		''' are stored there rather than in this wrapper.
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
		''' Adds a column of the joined table to the result columns, through the JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the JoinParameter's condition map and every cached per-column condition, so both
		''' stay in step. Clearing only one would leave cached conditions that are no longer in the
		''' map.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_vdc_J = Nothing
			_Obra_vdc_J = Nothing
			_NumVend_vdc_J = Nothing
			_NumVhist_vdc_J = Nothing
			_Num_vdc_J = Nothing
			_PorcDesc_vdc_J = Nothing
			_TipoDesc_vdc_J = Nothing
			_ValBase_vdc_J = Nothing
			_Descr_vdc_J = Nothing
			_Tipo_vdc_J = Nothing
			_NumVdd_vdc_J = Nothing
		End Sub

		''' <summary>
		''' Returns the join condition for a column, reusing one already stored under the same name
		''' or creating and storing a new one. FromJoinClause, when given, qualifies the column with
		''' that join's alias.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim join As JoinCondition
			Dim ColumnName As String

			' Without a source join the key is the bare column name, the same key the tear-off
			' properties use, so the two paths share one condition.
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source join the key becomes alias-qualified. For example, alias X and
				' parameter "@Obra_vdc" give "[X].[Obra_vdc]", which is stored separately from the
				' bare "Obra_vdc".
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' Lookup by name means a second call for the same column returns the stored condition.
			' A different Operand passed then is not applied to it.
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				join = _joinparameter.JoinConditions.Item(ColumnName)
			Else
				' New conditions get an empty string and False for the middle arguments and
				' Nothing for the last two, then are added to the JoinParameter.
				join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(join)
			End If

			Return join
		End Function


		''' <summary>
		''' Cached per-column join conditions follow. The first read goes through TearOff, which
		''' reuses a condition already in the JoinParameter, and ClearJoinConditions resets these
		''' caches.
		''' </summary>
		Public ReadOnly Property Empresa_vdc() As JoinCondition
			Get
				If _Empresa_vdc_J Is Nothing Then
					_Empresa_vdc_J = TearOff.Empresa_vdc
				End If
				Return _Empresa_vdc_J
			End Get
		End Property


		Public ReadOnly Property Obra_vdc() As JoinCondition
			Get
				If _Obra_vdc_J Is Nothing Then
					_Obra_vdc_J = TearOff.Obra_vdc
				End If
				Return _Obra_vdc_J
			End Get
		End Property


		Public ReadOnly Property NumVend_vdc() As JoinCondition
			Get
				If _NumVend_vdc_J Is Nothing Then
					_NumVend_vdc_J = TearOff.NumVend_vdc
				End If
				Return _NumVend_vdc_J
			End Get
		End Property


		Public ReadOnly Property NumVhist_vdc() As JoinCondition
			Get
				If _NumVhist_vdc_J Is Nothing Then
					_NumVhist_vdc_J = TearOff.NumVhist_vdc
				End If
				Return _NumVhist_vdc_J
			End Get
		End Property


		Public ReadOnly Property Num_vdc() As JoinCondition
			Get
				If _Num_vdc_J Is Nothing Then
					_Num_vdc_J = TearOff.Num_vdc
				End If
				Return _Num_vdc_J
			End Get
		End Property


		Public ReadOnly Property PorcDesc_vdc() As JoinCondition
			Get
				If _PorcDesc_vdc_J Is Nothing Then
					_PorcDesc_vdc_J = TearOff.PorcDesc_vdc
				End If
				Return _PorcDesc_vdc_J
			End Get
		End Property


		Public ReadOnly Property TipoDesc_vdc() As JoinCondition
			Get
				If _TipoDesc_vdc_J Is Nothing Then
					_TipoDesc_vdc_J = TearOff.TipoDesc_vdc
				End If
				Return _TipoDesc_vdc_J
			End Get
		End Property


		Public ReadOnly Property ValBase_vdc() As JoinCondition
			Get
				If _ValBase_vdc_J Is Nothing Then
					_ValBase_vdc_J = TearOff.ValBase_vdc
				End If
				Return _ValBase_vdc_J
			End Get
		End Property


		Public ReadOnly Property Descr_vdc() As JoinCondition
			Get
				If _Descr_vdc_J Is Nothing Then
					_Descr_vdc_J = TearOff.Descr_vdc
				End If
				Return _Descr_vdc_J
			End Get
		End Property


		Public ReadOnly Property Tipo_vdc() As JoinCondition
			Get
				If _Tipo_vdc_J Is Nothing Then
					_Tipo_vdc_J = TearOff.Tipo_vdc
				End If
				Return _Tipo_vdc_J
			End Get
		End Property


		Public ReadOnly Property NumVdd_vdc() As JoinCondition
			Get
				If _NumVdd_vdc_J Is Nothing Then
					_NumVdd_vdc_J = TearOff.NumVdd_vdc
				End If
				Return _NumVdd_vdc_J
			End Get
		End Property


		Private _Empresa_vdc_J As JoinCondition = Nothing
		Private _Obra_vdc_J As JoinCondition = Nothing
		Private _NumVend_vdc_J As JoinCondition = Nothing
		Private _NumVhist_vdc_J As JoinCondition = Nothing
		Private _Num_vdc_J As JoinCondition = Nothing
		Private _PorcDesc_vdc_J As JoinCondition = Nothing
		Private _TipoDesc_vdc_J As JoinCondition = Nothing
		Private _ValBase_vdc_J As JoinCondition = Nothing
		Private _Descr_vdc_J As JoinCondition = Nothing
		Private _Tipo_vdc_J As JoinCondition = Nothing
		Private _NumVdd_vdc_J As JoinCondition = Nothing

		Private _tearOff As TearOffJoinParameter = Nothing
		Private _joinparameter As JoinParameter = Nothing

		''' <summary>
		''' Join-condition factory over one JoinParameter. Each property returns the condition
		''' already stored under its column name or creates, stores and returns a new equality
		''' condition.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_vdc() As JoinCondition
				Get

					' The map is keyed by the bare column name, so repeated reads, and new
					' JoinClause wrappers over the same JoinParameter, all get one condition.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vdc) Then
						Return _clause.JoinConditions(ColumnNames.Empresa_vdc)
					Else
						' New conditions use Equal and name the table VendaDistratoDesconto in the
						' last argument. The generated condition objects otherwise match those
						' made by AddJoinCondition.
						Dim where As New JoinCondition(ColumnNames.Empresa_vdc, Parameters.Empresa_vdc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoDesconto")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Obra_vdc() As JoinCondition
				Get

					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_vdc) Then
						Return _clause.JoinConditions(ColumnNames.Obra_vdc)
					Else
						Dim where As New JoinCondition(ColumnNames.Obra_vdc, Parameters.Obra_vdc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoDesconto")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property NumVend_vdc() As JoinCondition
				Get

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_vdc) Then
						Return _clause.JoinConditions(ColumnNames.NumVend_vdc)
					Else
						Dim where As New JoinCondition(ColumnNames.NumVend_vdc, Parameters.NumVend_vdc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoDesconto")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property NumVhist_vdc() As JoinCondition
				Get

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumVhist_vdc) Then
						Return _clause.JoinConditions(ColumnNames.NumVhist_vdc)
					Else
						Dim where As New JoinCondition(ColumnNames.NumVhist_vdc, Parameters.NumVhist_vdc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoDesconto")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Num_vdc() As JoinCondition
				Get

					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_vdc) Then
						Return _clause.JoinConditions(ColumnNames.Num_vdc)
					Else
						Dim where As New JoinCondition(ColumnNames.Num_vdc, Parameters.Num_vdc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoDesconto")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property PorcDesc_vdc() As JoinCondition
				Get

					If _clause.JoinConditions.ContainsKey(ColumnNames.PorcDesc_vdc) Then
						Return _clause.JoinConditions(ColumnNames.PorcDesc_vdc)
					Else
						Dim where As New JoinCondition(ColumnNames.PorcDesc_vdc, Parameters.PorcDesc_vdc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoDesconto")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property TipoDesc_vdc() As JoinCondition
				Get

					If _clause.JoinConditions.ContainsKey(ColumnNames.TipoDesc_vdc) Then
						Return _clause.JoinConditions(ColumnNames.TipoDesc_vdc)
					Else
						Dim where As New JoinCondition(ColumnNames.TipoDesc_vdc, Parameters.TipoDesc_vdc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoDesconto")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property ValBase_vdc() As JoinCondition
				Get

					If _clause.JoinConditions.ContainsKey(ColumnNames.ValBase_vdc) Then
						Return _clause.JoinConditions(ColumnNames.ValBase_vdc)
					Else
						Dim where As New JoinCondition(ColumnNames.ValBase_vdc, Parameters.ValBase_vdc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoDesconto")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Descr_vdc() As JoinCondition
				Get

					If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_vdc) Then
						Return _clause.JoinConditions(ColumnNames.Descr_vdc)
					Else
						Dim where As New JoinCondition(ColumnNames.Descr_vdc, Parameters.Descr_vdc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoDesconto")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Tipo_vdc() As JoinCondition
				Get

					If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_vdc) Then
						Return _clause.JoinConditions(ColumnNames.Tipo_vdc)
					Else
						Dim where As New JoinCondition(ColumnNames.Tipo_vdc, Parameters.Tipo_vdc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoDesconto")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property NumVdd_vdc() As JoinCondition
				Get

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumVdd_vdc) Then
						Return _clause.JoinConditions(ColumnNames.NumVdd_vdc)
					Else
						Dim where As New JoinCondition(ColumnNames.NumVdd_vdc, Parameters.NumVdd_vdc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoDesconto")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
	End Class
	''' <summary>
	''' Join list handed to the Query by the Joins property. Its indexer wraps stored join
	''' parameters in JoinClause objects for this table's columns.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		Public Sub New()

		End Sub

		''' <summary>
		''' Shadows the base indexer so a lookup by alias returns a typed JoinClause instead of the
		''' raw JoinParameter.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause is built on every lookup, so its cached conditions do not
					' carry over between lookups. The conditions themselves live in the shared
					' JoinParameter and are found again by name.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An alias that is not in the list yields Nothing, and callers must check for
					' it before using the result.
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region

End Class
