' Maps one database table, whose name is set in the constructor and reused by every SQL statement,
' onto an ADO recordset-backed entity built on SqlClientEntity. Typed and string properties read
' and write the current row through the base class. LoadAll and LoadByPrimaryKey fill the
' recordset. The Insert, Alter and Delete overloads pass an info object to the base class after a
' null check on the two text key columns. The base class calls GetInsertCommand, GetUpdateCommand
' and GetDeleteCommand, which build their parameter lists from the shared Parameters factory. The
' Where, Aggregate and Joins helpers register column filters, aggregates and join conditions with
' the entity's Query object, which the base class keeps.
#Region "Includes"
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Collections.Specialized
#End Region

''' <summary>
''' Declared MustInherit, so callers work through a derived class. Every member below acts on the
''' recordset held by the base class and on its current row, so loading, moving and editing must
''' happen on the same instance.
''' </summary>
Public MustInherit Class _VendaDistratoCustaSeg
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot to GetField together
	''' with the column name, so the slot and the name must refer to the same column.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
		' commands, and the where-clause registrations.
		Me.QuerySource = "VendaDistratoCustaSeg"
	End Sub

	''' <summary>
	''' Only delegates to the base AddNew. The overload that takes an info object also calls the
	''' base AddNew, but only after it has searched for an existing row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Sends a parameterless SELECT of every column over the whole table. A Nothing dictionary
	''' tells LoadFromSql that there are no parameters to bind. The Boolean comes straight from the
	''' base class.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The arguments follow the alphabetical key order of GetPrimaryKeyFields, but they are added
	''' to the dictionary in column order. Each value is stored under a fresh Parameter from the
	''' Parameters class, so the dictionary maps parameter objects to the eight key values.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_vdcs As Short, ByVal NumParcGer_vdcs As Integer, ByVal NumParc_vdcs As Integer, ByVal NumVdd_vdcs As Integer, ByVal NumVend_vdcs As Integer, ByVal NumVhist_vdcs As Integer, ByVal Obra_vdcs As String, ByVal Tipo_vdcs As String) As Boolean
		' A new dictionary is built on every call, so values from an earlier lookup are never
		' reused.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim filtro As String = ""

		parametros.Add(Parameters.Empresa_vdcs, Empresa_vdcs)
		parametros.Add(Parameters.Obra_vdcs, Obra_vdcs)
		parametros.Add(Parameters.NumVend_vdcs, NumVend_vdcs)
		parametros.Add(Parameters.NumVhist_vdcs, NumVhist_vdcs)
		parametros.Add(Parameters.Tipo_vdcs, Tipo_vdcs)
		parametros.Add(Parameters.NumParc_vdcs, NumParc_vdcs)
		parametros.Add(Parameters.NumParcGer_vdcs, NumParcGer_vdcs)
		parametros.Add(Parameters.NumVdd_vdcs, NumVdd_vdcs)

		' The statement starts with the parameter declarations that CriaDeclaracaoParametros
		' builds from the dictionary, so the SELECT that follows can refer to the key values by
		' name.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' At this point filtro is still empty, so sql ends with "WHERE " and the key predicate has
		' not been added yet.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & filtro
		' The key predicate comes from the base class, which is expected to use the same eight key
		' columns as the dictionary. It is appended only in the LoadFromSql call below.
		filtro = MyBase.GetWherePrimaryKey()

		' The final text is the declarations, then "SELECT * FROM [table] WHERE ", then the key
		' predicate. If the predicate were not appended last, the statement would end at a bare
		' WHERE.
		Return MyBase.LoadFromSql(sql & filtro, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns the COM-visible column-name object. It is created on the first call and reused after
	''' that.
	''' </summary>
	Public Function ColumnNamesCOM() As VendaDistratoCustaSegColumnNames
		' A Static local inside an instance method keeps its value between calls and belongs to
		' each instance, so every entity object builds its own column-name object only once.
		Static colNames As VendaDistratoCustaSegColumnNames
		If colNames Is Nothing Then
			colNames = New VendaDistratoCustaSegColumnNames()
		End If
		Return colNames
	End Function

#Region "Properties"
	''' <summary>
	''' Each typed property reads or writes the current row. The getter passes the MyFields slot and
	''' the column name to GetField, then converts the result with the matching typed base helper
	''' (GetShort here, with SetShort in the setter).
	''' </summary>
	Public Overridable Property Empresa_vdcs() As Short
		Get
			' Reads the current row, so a row must be current. GetInfoData checks EOF and BOF
			' before it reads these properties.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vdcs, ColumnNames.Empresa_vdcs))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_vdcs, ColumnNames.Empresa_vdcs), Value)
		End Set
	End Property

	''' <summary>
	''' Text column. The matching Obra_vdcs parameter is declared as VarChar with size 5.
	''' </summary>
	Public Overridable Property Obra_vdcs() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_vdcs, ColumnNames.Obra_vdcs))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_vdcs, ColumnNames.Obra_vdcs), Value)
		End Set
	End Property

	Public Overridable Property NumVend_vdcs() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vdcs, ColumnNames.NumVend_vdcs))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVend_vdcs, ColumnNames.NumVend_vdcs), Value)
		End Set
	End Property

	Public Overridable Property NumVhist_vdcs() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVhist_vdcs, ColumnNames.NumVhist_vdcs))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVhist_vdcs, ColumnNames.NumVhist_vdcs), Value)
		End Set
	End Property

	''' <summary>
	''' Text column. The matching Tipo_vdcs parameter is declared as VarChar with size 3.
	''' </summary>
	Public Overridable Property Tipo_vdcs() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_vdcs, ColumnNames.Tipo_vdcs))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_vdcs, ColumnNames.Tipo_vdcs), Value)
		End Set
	End Property

	Public Overridable Property NumParc_vdcs() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_vdcs, ColumnNames.NumParc_vdcs))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumParc_vdcs, ColumnNames.NumParc_vdcs), Value)
		End Set
	End Property

	Public Overridable Property NumParcGer_vdcs() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_vdcs, ColumnNames.NumParcGer_vdcs))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_vdcs, ColumnNames.NumParcGer_vdcs), Value)
		End Set
	End Property

	''' <summary>
	''' Floating-point column that is read and written as Double. It is not part of the primary key,
	''' so it appears in insert and update commands but not in delete commands.
	''' </summary>
	Public Overridable Property ValCorrig_vdcs() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValCorrig_vdcs, ColumnNames.ValCorrig_vdcs))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValCorrig_vdcs, ColumnNames.ValCorrig_vdcs), Value)
		End Set
	End Property

	''' <summary>
	''' Byte-sized column, matching the TinyInt type of its parameter. Like ValCorrig_vdcs, it sits
	''' outside the primary key.
	''' </summary>
	Public Overridable Property StatusDev_vdcs() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.StatusDev_vdcs, ColumnNames.StatusDev_vdcs))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.StatusDev_vdcs, ColumnNames.StatusDev_vdcs), Value)
		End Set
	End Property

	Public Overridable Property NumVdd_vdcs() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVdd_vdcs, ColumnNames.NumVdd_vdcs))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVdd_vdcs, ColumnNames.NumVdd_vdcs), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' Each s_ property is a string view of a typed column. A null column reads as String.Empty,
	''' and assigning String.Empty sets the column to null. Any other text is converted and then
	''' stored through the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_vdcs() As String
		Get
			' The null check comes first, so the conversion helper below never sees a null column
			' value.
			If MyBase.IsColumnNull(ColumnNames.Empresa_vdcs) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vdcs, ColumnNames.Empresa_vdcs))
			End If
		End Get
		Set(ByVal Value As String)
			' Only an exact empty string clears the column. For example, "" sets Empresa_vdcs to
			' null, while "12" is converted by SetShortAsString and stored through Empresa_vdcs.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_vdcs)
			Else
				' The value goes through the typed setter, so it takes the same GetField path as a
				' direct assignment to Empresa_vdcs.
				Me.Empresa_vdcs = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For a text column the round trip still goes through the string helpers. Empty text is stored
	''' as null, not as an empty string, so an empty Obra_vdcs cannot be kept through this property.
	''' </summary>
	Public Overridable Property s_Obra_vdcs() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_vdcs) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vdcs, ColumnNames.Obra_vdcs))
			End If
		End Get
		Set(ByVal Value As String)
			' Assigning "" here sets Obra_vdcs to null. The null check in ValidaDadosNotNull
			' applies to info objects, not to this property, so this path is not checked by it.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Obra_vdcs)
			Else
				Me.Obra_vdcs = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern with integer conversion. For example, "42" is parsed by SetIntegerAsString and
	''' stored as 42, and a null column reads back as "".
	''' </summary>
	Public Overridable Property s_NumVend_vdcs() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumVend_vdcs) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_vdcs, ColumnNames.NumVend_vdcs))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumVend_vdcs)
			Else
				Me.NumVend_vdcs = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVhist_vdcs() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumVhist_vdcs) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVhist_vdcs, ColumnNames.NumVhist_vdcs))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumVhist_vdcs)
			Else
				Me.NumVhist_vdcs = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_vdcs() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Tipo_vdcs) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_vdcs, ColumnNames.Tipo_vdcs))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Tipo_vdcs)
			Else
				Me.Tipo_vdcs = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParc_vdcs() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumParc_vdcs) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_vdcs, ColumnNames.NumParc_vdcs))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumParc_vdcs)
			Else
				Me.NumParc_vdcs = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParcGer_vdcs() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumParcGer_vdcs) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_vdcs, ColumnNames.NumParcGer_vdcs))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumParcGer_vdcs)
			Else
				Me.NumParcGer_vdcs = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The Double column uses GetDoubleAsString and SetDoubleAsString, so the text format on both
	''' sides is whatever those base helpers use.
	''' </summary>
	Public Overridable Property s_ValCorrig_vdcs() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValCorrig_vdcs) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCorrig_vdcs, ColumnNames.ValCorrig_vdcs))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValCorrig_vdcs)
			Else
				' The parsed Double is stored through ValCorrig_vdcs, so the value written to the
				' row is the one the typed setter receives.
				Me.ValCorrig_vdcs = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte conversion. Text that is empty sets the column to null, and any other text goes through
	''' SetByteAsString before it is stored.
	''' </summary>
	Public Overridable Property s_StatusDev_vdcs() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.StatusDev_vdcs) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusDev_vdcs, ColumnNames.StatusDev_vdcs))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.StatusDev_vdcs)
			Else
				Me.StatusDev_vdcs = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVdd_vdcs() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumVdd_vdcs) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVdd_vdcs, ColumnNames.NumVdd_vdcs))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumVdd_vdcs)
			Else
				Me.NumVdd_vdcs = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "Where Clause"
	''' <summary>
	''' Creates one WhereClause per entity on first access. Filters registered through it accumulate
	''' in the entity's Query until WhereClauseReset flushes them.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' Lazy creation keeps the same WhereClause, and its cached parameters, for the
			' lifetime of the entity.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Stays Nothing until Where is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Works like Where. One AggregateClause is built lazily per entity, and its registrations
	''' build up in the Query until AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property [Aggregate]() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Stays Nothing until Aggregate is first read.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Commands"
	''' <summary>
	''' Builds an INSERT covering all ten columns, with one positional "?" placeholder for each
	''' parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim campos As StringBuilder = New StringBuilder()
		Dim valores As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters always appends ten parameters, so both builders below are never empty
		' and the trailing-comma trim never gets a negative length.
		CreateParameters(cmd)

		' Column names and placeholders are built in parameter order. Values bound by position
		' must follow the same order as CreateParameters.
		For Each param As Parameter In cmd.Parameters
			campos.Append("[")
			' Removing "@" turns a parameter name into its column name. For example, "@Obra_vdcs"
			' becomes "[Obra_vdcs],".
			campos.Append(param.Name.Replace("@", ""))
			campos.Append("],")
			valores.Append("?,")
		Next

		' ToString(0, Length - 1) drops the final comma. With ten parameters the result is ten
		' bracketed names and "?,?,?,?,?,?,?,?,?,?" without the last comma.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Uses the same ten parameters as the insert. The UPDATE text itself comes from the base
	''' GetSQLUpdate, which receives the full parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' Because the SQL is generated from cmd.Parameters, CreateParameters must run before this
		' line.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Binds only the eight key columns. ValCorrig_vdcs and StatusDev_vdcs have no role in a
	''' delete.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' This order matches LoadByPrimaryKey and CreateParameters for the key columns. It is not
		' the alphabetical order of GetPrimaryKeyFields.
		cmd.Parameters.Append(Parameters.Empresa_vdcs)
		cmd.Parameters.Append(Parameters.Obra_vdcs)
		cmd.Parameters.Append(Parameters.NumVend_vdcs)
		cmd.Parameters.Append(Parameters.NumVhist_vdcs)
		cmd.Parameters.Append(Parameters.Tipo_vdcs)
		cmd.Parameters.Append(Parameters.NumParc_vdcs)
		cmd.Parameters.Append(Parameters.NumParcGer_vdcs)
		cmd.Parameters.Append(Parameters.NumVdd_vdcs)

		' The command text starts with the declarations that CriaDeclaracaoParametros builds from
		' the appended parameters, so those parameters must be appended first.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The DELETE is added after the declarations, and its predicate comes from the base
		' class's key definition.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The single list of all ten columns, in table order. The insert and update commands both
	''' depend on this order, so a new column must be added here and to the Parameters class.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_vdcs)
		cmd.Parameters.Append(Parameters.Obra_vdcs)
		cmd.Parameters.Append(Parameters.NumVend_vdcs)
		cmd.Parameters.Append(Parameters.NumVhist_vdcs)
		cmd.Parameters.Append(Parameters.Tipo_vdcs)
		cmd.Parameters.Append(Parameters.NumParc_vdcs)
		cmd.Parameters.Append(Parameters.NumParcGer_vdcs)
		cmd.Parameters.Append(Parameters.ValCorrig_vdcs)
		cmd.Parameters.Append(Parameters.StatusDev_vdcs)
		cmd.Parameters.Append(Parameters.NumVdd_vdcs)
	End Sub

	''' <summary>
	''' The key columns in alphabetical order, returned to the base class. The key predicates in
	''' LoadByPrimaryKey and GetDeleteCommand come from GetWherePrimaryKey, which is expected to use
	''' this list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_vdcs", "NumParcGer_vdcs", "NumParc_vdcs", "NumVdd_vdcs", "NumVend_vdcs", "NumVhist_vdcs", "Obra_vdcs", "Tipo_vdcs"}
	End Function
#End Region

	''' <summary>
	''' Moves the cursor to the row at a zero-based Index. Each call rewinds first, so the cost
	''' grows with Index.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' An Index at or past RowCount moves RowCount - 1 steps from the start, to the last
		' row. For example, RowCount 5 and Index 7 gives four moves.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Index 0 or any negative Index leaves the cursor on the first row. With RowCount 0
			' the first branch is taken instead, because 0 >= 0, and its loop from 0 to -2 runs no
			' times.
			MyBase.Rewind()
		Else
			' A valid Index takes Index moves from the start. For example, Index 3 calls MoveNext
			' three times and leaves the cursor on the fourth row.
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Creates the join list once, on first access, and registers it with the Query through
	''' SetJoins. The Query then holds the same object that later calls return.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' Registration happens only when the proxy is created, so joins added later
				' through this proxy are already visible to the Query.
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Stays Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

#Region "Validacoes"
	''' <summary>
	''' Runs the null checks for Insert, Alter and AddNew. An exception from ValidaDadosNotNull is
	''' rethrown with Throw, so callers see it unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objVendaDistratoCustaSegInfo As VendaDistratoCustaSegInfo)
		Try
			ValidaDadosNotNull(objVendaDistratoCustaSegInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_vdcs As Short, ByVal NumParcGer_vdcs As Integer, ByVal NumParc_vdcs As Integer, ByVal NumVdd_vdcs As Integer, ByVal NumVend_vdcs As Integer, ByVal NumVhist_vdcs As Integer, ByVal Obra_vdcs As String, ByVal Tipo_vdcs As String)
	End Sub

	''' <summary>
	''' Collects the name of every required text column that is Nothing, so a single exception
	''' reports all of them at once.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objVendaDistratoCustaSegInfo As VendaDistratoCustaSegInfo)
		Dim campos As String = ""
		Try
			' Obra_vdcs and Tipo_vdcs are the only fields checked. The numeric fields are value
			' types and cannot be Nothing.
			If objVendaDistratoCustaSegInfo.Obra_vdcs Is Nothing Then
				campos &= "Obra_vdcs,"
			End If
			If objVendaDistratoCustaSegInfo.Tipo_vdcs Is Nothing Then
				campos &= "Tipo_vdcs,"
			End If
			' Names are joined with a trailing comma. If both fields are Nothing the list is
			' "Obra_vdcs,Tipo_vdcs,".
			If campos <> "" Then
				' The column list is the second argument and the first argument is empty.
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Manutencao"
	''' <summary>
	''' Validates the info, then either adds a new row or reuses an existing row with the same key,
	''' and copies all ten fields onto that row. The change is made only in the loaded recordset.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objVendaDistratoCustaSegInfo As VendaDistratoCustaSegInfo)
		Try
			' Validation runs before anything else, so a null Obra_vdcs or Tipo_vdcs leaves the
			' recordset untouched.
			ValidaDados(objVendaDistratoCustaSegInfo)
			' The key search runs only when rows are loaded. With an empty recordset the code adds
			' a row directly.
			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor. If a match is found, the copies below
				' overwrite that existing row instead of adding a duplicate.
				MyBase.FindByPrimaryKey(objVendaDistratoCustaSegInfo)
				' EOF after the search means no row has the key, so a new row is added.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The copies write to whatever row is current after the steps above, either the new
			' row or the matched row.
			Me.Empresa_vdcs = objVendaDistratoCustaSegInfo.Empresa_vdcs
			Me.Obra_vdcs = objVendaDistratoCustaSegInfo.Obra_vdcs
			Me.NumVend_vdcs = objVendaDistratoCustaSegInfo.NumVend_vdcs
			Me.NumVhist_vdcs = objVendaDistratoCustaSegInfo.NumVhist_vdcs
			Me.Tipo_vdcs = objVendaDistratoCustaSegInfo.Tipo_vdcs
			Me.NumParc_vdcs = objVendaDistratoCustaSegInfo.NumParc_vdcs
			Me.NumParcGer_vdcs = objVendaDistratoCustaSegInfo.NumParcGer_vdcs
			Me.ValCorrig_vdcs = objVendaDistratoCustaSegInfo.ValCorrig_vdcs
			Me.StatusDev_vdcs = objVendaDistratoCustaSegInfo.StatusDev_vdcs
			Me.NumVdd_vdcs = objVendaDistratoCustaSegInfo.NumVdd_vdcs
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info and hands it to the base Insert.
	''' </summary>
	Public Overloads Sub Insert(ByVal objVendaDistratoCustaSegInfo As VendaDistratoCustaSegInfo)
		Try
			ValidaDados(objVendaDistratoCustaSegInfo)
			MyBase.Insert(objVendaDistratoCustaSegInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same pattern as Insert, handing the info to the base Alter after the null check.
	''' </summary>
	Public Overloads Sub Alter(ByVal objVendaDistratoCustaSegInfo As VendaDistratoCustaSegInfo)
		Try
			ValidaDados(objVendaDistratoCustaSegInfo)
			MyBase.Alter(objVendaDistratoCustaSegInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info from the eight key values and forwards it to the info overload. The non-key
	''' fields keep their default values, which the delete does not use.
	''' </summary>
	Public Overloads Sub Delete(ByVal Empresa_vdcs As Short, ByVal NumParcGer_vdcs As Integer, ByVal NumParc_vdcs As Integer, ByVal NumVdd_vdcs As Integer, ByVal NumVend_vdcs As Integer, ByVal NumVhist_vdcs As Integer, ByVal Obra_vdcs As String, ByVal Tipo_vdcs As String)
		Try
			' ValidaDELETE has no body, so this call performs no check.
			ValidaDELETE(Empresa_vdcs, NumParcGer_vdcs, NumParc_vdcs, NumVdd_vdcs, NumVend_vdcs, NumVhist_vdcs, Obra_vdcs, Tipo_vdcs)

			Dim info As VendaDistratoCustaSegInfo = New VendaDistratoCustaSegInfo()
			info.Empresa_vdcs = Empresa_vdcs
			info.Obra_vdcs = Obra_vdcs
			info.NumVend_vdcs = NumVend_vdcs
			info.NumVhist_vdcs = NumVhist_vdcs
			info.Tipo_vdcs = Tipo_vdcs
			info.NumParc_vdcs = NumParc_vdcs
			info.NumParcGer_vdcs = NumParcGer_vdcs
			info.NumVdd_vdcs = NumVdd_vdcs
			' All delete logic, including the recordset sync, lives in the info overload, so both
			' overloads behave the same.
			Delete(info)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then removes the matching row from the loaded recordset so
	''' the in-memory data agrees with the table.
	''' </summary>
	Public Overloads Sub Delete(ByVal objVendaDistratoCustaSegInfo As VendaDistratoCustaSegInfo)
		Try
			ValidaDELETE(objVendaDistratoCustaSegInfo.Empresa_vdcs, objVendaDistratoCustaSegInfo.NumParcGer_vdcs, objVendaDistratoCustaSegInfo.NumParc_vdcs, objVendaDistratoCustaSegInfo.NumVdd_vdcs, objVendaDistratoCustaSegInfo.NumVend_vdcs, objVendaDistratoCustaSegInfo.NumVhist_vdcs, objVendaDistratoCustaSegInfo.Obra_vdcs, objVendaDistratoCustaSegInfo.Tipo_vdcs)
			' The base delete runs first. If it throws, the recordset is not changed.
			MyBase.Delete(objVendaDistratoCustaSegInfo)

			' With no rows loaded there is nothing to keep in sync, so the search is skipped.
			If MyBase.RowCount <> 0 Then
				' Saves the cursor position and filter, because FindByPrimaryKey below moves the
				' cursor.
				MyBase.ArmazenarPosicaoEFiltro()

				' A key-only copy is used for the search, so ValCorrig_vdcs and StatusDev_vdcs
				' from the caller's info play no part in it.
				Dim info As VendaDistratoCustaSegInfo = New VendaDistratoCustaSegInfo()
				info.Empresa_vdcs = objVendaDistratoCustaSegInfo.Empresa_vdcs
				info.Obra_vdcs = objVendaDistratoCustaSegInfo.Obra_vdcs
				info.NumVend_vdcs = objVendaDistratoCustaSegInfo.NumVend_vdcs
				info.NumVhist_vdcs = objVendaDistratoCustaSegInfo.NumVhist_vdcs
				info.Tipo_vdcs = objVendaDistratoCustaSegInfo.Tipo_vdcs
				info.NumParc_vdcs = objVendaDistratoCustaSegInfo.NumParc_vdcs
				info.NumParcGer_vdcs = objVendaDistratoCustaSegInfo.NumParcGer_vdcs
				info.NumVdd_vdcs = objVendaDistratoCustaSegInfo.NumVdd_vdcs
				MyBase.FindByPrimaryKey(info)

				' EOF means the row is not in the loaded set, for example because it was never
				' loaded, and then nothing is removed locally.
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' Deletes only the current row, the one FindByPrimaryKey positioned on.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					' Commits the local removal for the current row only, so other pending edits
					' in the recordset are not affected.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Restores the position and filter saved above, so callers find the cursor where
				' it was before the delete.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. The info can then be passed back to Insert,
	''' Alter or Delete.
	''' </summary>
	Public Function GetInfoData() As VendaDistratoCustaSegInfo
		Dim info As VendaDistratoCustaSegInfo = New VendaDistratoCustaSegInfo()
		' Fields are read only when neither EOF nor BOF is true; for an ADO recordset one of
		' them is true when it has no current row. Otherwise the info is returned with its
		' default values.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			info.Empresa_vdcs = Me.Empresa_vdcs
			info.Obra_vdcs = Me.Obra_vdcs
			info.NumVend_vdcs = Me.NumVend_vdcs
			info.NumVhist_vdcs = Me.NumVhist_vdcs
			info.Tipo_vdcs = Me.Tipo_vdcs
			info.NumParc_vdcs = Me.NumParc_vdcs
			info.NumParcGer_vdcs = Me.NumParcGer_vdcs
			info.ValCorrig_vdcs = Me.ValCorrig_vdcs
			info.StatusDev_vdcs = Me.StatusDev_vdcs
			info.NumVdd_vdcs = Me.NumVdd_vdcs
		End If
		Return info
	End Function
#End Region

#Region "Parameters"
	''' <summary>
	''' Factory for ADO parameters, one per column. Each property calls CriaADODBAParameter on every
	''' access instead of keeping a Parameter, and the insert, update, delete, where, aggregate and
	''' join code all depend on it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		''' <summary>
		''' Named with "@" plus the column name. GetInsertCommand and AddJoinCondition strip the "@"
		''' to get the column name back, so the two names must stay in step.
		''' </summary>
		Public Shared ReadOnly Property Empresa_vdcs() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vdcs", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_vdcs() As Parameter
			Get
				' The size argument 5 is the declared VarChar length for this column.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_vdcs", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVend_vdcs() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_vdcs", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumVhist_vdcs() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVhist_vdcs", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_vdcs() As Parameter
			Get
				' The size argument 3 is the declared VarChar length for this column.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_vdcs", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_vdcs() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_vdcs", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcGer_vdcs() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_vdcs", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValCorrig_vdcs() As Parameter
			Get
				' This is the only parameter built from DataTypeEnum instead of SqlDbType, and the
				' only one given a second numeric argument.
				Return UAUADODBUtil.CriaADODBAParameter("@ValCorrig_vdcs", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property StatusDev_vdcs() As Parameter
			Get
				' TinyInt, which matches the Byte type of the StatusDev_vdcs property.
				Return UAUADODBUtil.CriaADODBAParameter("@StatusDev_vdcs", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumVdd_vdcs() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVdd_vdcs", SqlDbType.Int, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' COM-exposed class with one read-only property per column name. ColumnNamesCOM returns a
	''' single instance of it per entity.
	''' </summary>
	<ComClass()> _
	Public Class VendaDistratoCustaSegColumnNames

		Public ReadOnly Property Empresa_vdcs() As String
			Get
				Return "Empresa_vdcs"
			End Get
		End Property

		Public ReadOnly Property Obra_vdcs() As String
			Get
				Return "Obra_vdcs"
			End Get
		End Property

		Public ReadOnly Property NumVend_vdcs() As String
			Get
				Return "NumVend_vdcs"
			End Get
		End Property

		Public ReadOnly Property NumVhist_vdcs() As String
			Get
				Return "NumVhist_vdcs"
			End Get
		End Property

		Public ReadOnly Property Tipo_vdcs() As String
			Get
				Return "Tipo_vdcs"
			End Get
		End Property

		Public ReadOnly Property NumParc_vdcs() As String
			Get
				Return "NumParc_vdcs"
			End Get
		End Property

		Public ReadOnly Property NumParcGer_vdcs() As String
			Get
				Return "NumParcGer_vdcs"
			End Get
		End Property

		Public ReadOnly Property ValCorrig_vdcs() As String
			Get
				Return "ValCorrig_vdcs"
			End Get
		End Property

		Public ReadOnly Property StatusDev_vdcs() As String
			Get
				Return "StatusDev_vdcs"
			End Get
		End Property

		Public ReadOnly Property NumVdd_vdcs() As String
			Get
				Return "NumVdd_vdcs"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constants used in .NET code wherever a column name is needed: GetField, the null checks in
	''' the s_ properties, and the where, aggregate and join builders.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

		Public Const Empresa_vdcs As String = "Empresa_vdcs"
		Public Const Obra_vdcs As String = "Obra_vdcs"
		Public Const NumVend_vdcs As String = "NumVend_vdcs"
		Public Const NumVhist_vdcs As String = "NumVhist_vdcs"
		Public Const Tipo_vdcs As String = "Tipo_vdcs"
		Public Const NumParc_vdcs As String = "NumParc_vdcs"
		Public Const NumParcGer_vdcs As String = "NumParcGer_vdcs"
		Public Const ValCorrig_vdcs As String = "ValCorrig_vdcs"
		Public Const StatusDev_vdcs As String = "StatusDev_vdcs"
		Public Const NumVdd_vdcs As String = "NumVdd_vdcs"

	End Class
#End Region

#Region "MyFields"
	''' <summary>
	''' Holds the ten Field slots handed to GetField. Nothing in this class fills them itself.
	''' </summary>
	Private Class MyFields

		Private _Empresa_vdcs As Field
		Private _Obra_vdcs As Field
		Private _NumVend_vdcs As Field
		Private _NumVhist_vdcs As Field
		Private _Tipo_vdcs As Field
		Private _NumParc_vdcs As Field
		Private _NumParcGer_vdcs As Field
		Private _ValCorrig_vdcs As Field
		Private _StatusDev_vdcs As Field
		Private _NumVdd_vdcs As Field

		Public Property Empresa_vdcs() As Field
			Get
				Return Me._Empresa_vdcs
			End Get
			Set(ByVal Value As Field)
				Me._Empresa_vdcs = Value
			End Set
		End Property

		Public Property Obra_vdcs() As Field
			Get
				Return Me._Obra_vdcs
			End Get
			Set(ByVal Value As Field)
				Me._Obra_vdcs = Value
			End Set
		End Property

		Public Property NumVend_vdcs() As Field
			Get
				Return Me._NumVend_vdcs
			End Get
			Set(ByVal Value As Field)
				Me._NumVend_vdcs = Value
			End Set
		End Property

		Public Property NumVhist_vdcs() As Field
			Get
				Return Me._NumVhist_vdcs
			End Get
			Set(ByVal Value As Field)
				Me._NumVhist_vdcs = Value
			End Set
		End Property

		Public Property Tipo_vdcs() As Field
			Get
				Return Me._Tipo_vdcs
			End Get
			Set(ByVal Value As Field)
				Me._Tipo_vdcs = Value
			End Set
		End Property

		Public Property NumParc_vdcs() As Field
			Get
				Return Me._NumParc_vdcs
			End Get
			Set(ByVal Value As Field)
				Me._NumParc_vdcs = Value
			End Set
		End Property

		Public Property NumParcGer_vdcs() As Field
			Get
				Return Me._NumParcGer_vdcs
			End Get
			Set(ByVal Value As Field)
				Me._NumParcGer_vdcs = Value
			End Set
		End Property

		Public Property ValCorrig_vdcs() As Field
			Get
				Return Me._ValCorrig_vdcs
			End Get
			Set(ByVal Value As Field)
				Me._ValCorrig_vdcs = Value
			End Set
		End Property

		Public Property StatusDev_vdcs() As Field
			Get
				Return Me._StatusDev_vdcs
			End Get
			Set(ByVal Value As Field)
				Me._StatusDev_vdcs = Value
			End Set
		End Property

		Public Property NumVdd_vdcs() As Field
			Get
				Return Me._NumVdd_vdcs
			End Get
			Set(ByVal Value As Field)
				Me._NumVdd_vdcs = Value
			End Set
		End Property

	End Class
#End Region

#Region "Where Clause"
	''' <summary>
	''' Filter builder for one entity. The first access to a column property registers an equality
	''' WhereParameter with the Query, and later accesses return the same parameter, so reading the
	''' property again does not add a second filter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Private _Empresa_vdcs_W As WhereParameter = Nothing
		Private _Obra_vdcs_W As WhereParameter = Nothing
		Private _NumVend_vdcs_W As WhereParameter = Nothing
		Private _NumVhist_vdcs_W As WhereParameter = Nothing
		Private _Tipo_vdcs_W As WhereParameter = Nothing
		Private _NumParc_vdcs_W As WhereParameter = Nothing
		Private _NumParcGer_vdcs_W As WhereParameter = Nothing
		Private _ValCorrig_vdcs_W As WhereParameter = Nothing
		Private _StatusDev_vdcs_W As WhereParameter = Nothing
		Private _NumVdd_vdcs_W As WhereParameter = Nothing

		''' <summary>
		''' The entity whose Query receives the registrations and whose QuerySource qualifies them.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created lazily and shared. Unlike the cached column properties, the TearOff properties
		''' register a new parameter every time they are read.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each column property caches what the TearOff returns. A second read, for example of
		''' Empresa_vdcs, returns the parameter already registered.
		''' </summary>
		Public ReadOnly Property Empresa_vdcs() As WhereParameter
			Get
				If _Empresa_vdcs_W Is Nothing Then
					_Empresa_vdcs_W = TearOff.Empresa_vdcs
				End If
				Return _Empresa_vdcs_W
			End Get
		End Property

		Public ReadOnly Property Obra_vdcs() As WhereParameter
			Get
				If _Obra_vdcs_W Is Nothing Then
					_Obra_vdcs_W = TearOff.Obra_vdcs
				End If
				Return _Obra_vdcs_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vdcs() As WhereParameter
			Get
				If _NumVend_vdcs_W Is Nothing Then
					_NumVend_vdcs_W = TearOff.NumVend_vdcs
				End If
				Return _NumVend_vdcs_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_vdcs() As WhereParameter
			Get
				If _NumVhist_vdcs_W Is Nothing Then
					_NumVhist_vdcs_W = TearOff.NumVhist_vdcs
				End If
				Return _NumVhist_vdcs_W
			End Get
		End Property

		Public ReadOnly Property Tipo_vdcs() As WhereParameter
			Get
				If _Tipo_vdcs_W Is Nothing Then
					_Tipo_vdcs_W = TearOff.Tipo_vdcs
				End If
				Return _Tipo_vdcs_W
			End Get
		End Property

		Public ReadOnly Property NumParc_vdcs() As WhereParameter
			Get
				If _NumParc_vdcs_W Is Nothing Then
					_NumParc_vdcs_W = TearOff.NumParc_vdcs
				End If
				Return _NumParc_vdcs_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_vdcs() As WhereParameter
			Get
				If _NumParcGer_vdcs_W Is Nothing Then
					_NumParcGer_vdcs_W = TearOff.NumParcGer_vdcs
				End If
				Return _NumParcGer_vdcs_W
			End Get
		End Property

		Public ReadOnly Property ValCorrig_vdcs() As WhereParameter
			Get
				If _ValCorrig_vdcs_W Is Nothing Then
					_ValCorrig_vdcs_W = TearOff.ValCorrig_vdcs
				End If
				Return _ValCorrig_vdcs_W
			End Get
		End Property

		Public ReadOnly Property StatusDev_vdcs() As WhereParameter
			Get
				If _StatusDev_vdcs_W Is Nothing Then
					_StatusDev_vdcs_W = TearOff.StatusDev_vdcs
				End If
				Return _StatusDev_vdcs_W
			End Get
		End Property

		Public ReadOnly Property NumVdd_vdcs() As WhereParameter
			Get
				If _NumVdd_vdcs_W Is Nothing Then
					_NumVdd_vdcs_W = TearOff.NumVdd_vdcs
				End If
				Return _NumVdd_vdcs_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached parameter and flushes the Query's where list. After this, the next
		''' read of a column property registers a fresh filter.
		''' </summary>
		Public Sub WhereClauseReset()
			_Empresa_vdcs_W = Nothing
			_Obra_vdcs_W = Nothing
			_NumVend_vdcs_W = Nothing
			_NumVhist_vdcs_W = Nothing
			_Tipo_vdcs_W = Nothing
			_NumParc_vdcs_W = Nothing
			_NumParcGer_vdcs_W = Nothing
			_ValCorrig_vdcs_W = Nothing
			_StatusDev_vdcs_W = Nothing
			_NumVdd_vdcs_W = Nothing
			' Both steps are needed. Clearing only the caches would leave the old filters in the
			' Query, and flushing only the Query would leave stale cached parameters that the
			' Query no longer holds.
			Me._entity.Query.FlushWhereParameters()
		End Sub

#Region "TearOff's"
		''' <summary>
		''' Raw builder behind the cached properties. Each read builds a new equality parameter for
		''' one column and adds it to the Query, so reading it directly twice registers two filters.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Private _clause As WhereClause

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_vdcs() As WhereParameter
				Get
					' Equal is fixed as the operand here. Callers can change the returned
					' parameter through whatever members WhereParameter exposes.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vdcs, Parameters.Empresa_vdcs, WhereParameter.Operand.Equal)
					' The registration names the entity's table as the source for this filter.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vdcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vdcs, Parameters.Obra_vdcs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vdcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vdcs, Parameters.NumVend_vdcs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vdcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_vdcs, Parameters.NumVhist_vdcs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_vdcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_vdcs, Parameters.Tipo_vdcs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_vdcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_vdcs, Parameters.NumParc_vdcs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_vdcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_vdcs, Parameters.NumParcGer_vdcs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCorrig_vdcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCorrig_vdcs, Parameters.ValCorrig_vdcs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusDev_vdcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusDev_vdcs, Parameters.StatusDev_vdcs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVdd_vdcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVdd_vdcs, Parameters.NumVdd_vdcs, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class
#End Region

	End Class
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Aggregate counterpart of WhereClause, with the same lazy caching. Each column's
	''' AggregateParameter is registered with the Query only once until AggregateClauseReset is
	''' called.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Private _Empresa_vdcs_W As AggregateParameter = Nothing
		Private _Obra_vdcs_W As AggregateParameter = Nothing
		Private _NumVend_vdcs_W As AggregateParameter = Nothing
		Private _NumVhist_vdcs_W As AggregateParameter = Nothing
		Private _Tipo_vdcs_W As AggregateParameter = Nothing
		Private _NumParc_vdcs_W As AggregateParameter = Nothing
		Private _NumParcGer_vdcs_W As AggregateParameter = Nothing
		Private _ValCorrig_vdcs_W As AggregateParameter = Nothing
		Private _StatusDev_vdcs_W As AggregateParameter = Nothing
		Private _NumVdd_vdcs_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created lazily and shared. Reading its properties directly registers a new aggregate
		''' each time.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Caches the first AggregateParameter for this column, so repeated reads add nothing more
		''' to the Query.
		''' </summary>
		Public ReadOnly Property Empresa_vdcs() As AggregateParameter
			Get
				If _Empresa_vdcs_W Is Nothing Then
					_Empresa_vdcs_W = TearOff.Empresa_vdcs
				End If
				Return _Empresa_vdcs_W
			End Get
		End Property

		Public ReadOnly Property Obra_vdcs() As AggregateParameter
			Get
				If _Obra_vdcs_W Is Nothing Then
					_Obra_vdcs_W = TearOff.Obra_vdcs
				End If
				Return _Obra_vdcs_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vdcs() As AggregateParameter
			Get
				If _NumVend_vdcs_W Is Nothing Then
					_NumVend_vdcs_W = TearOff.NumVend_vdcs
				End If
				Return _NumVend_vdcs_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_vdcs() As AggregateParameter
			Get
				If _NumVhist_vdcs_W Is Nothing Then
					_NumVhist_vdcs_W = TearOff.NumVhist_vdcs
				End If
				Return _NumVhist_vdcs_W
			End Get
		End Property

		Public ReadOnly Property Tipo_vdcs() As AggregateParameter
			Get
				If _Tipo_vdcs_W Is Nothing Then
					_Tipo_vdcs_W = TearOff.Tipo_vdcs
				End If
				Return _Tipo_vdcs_W
			End Get
		End Property

		Public ReadOnly Property NumParc_vdcs() As AggregateParameter
			Get
				If _NumParc_vdcs_W Is Nothing Then
					_NumParc_vdcs_W = TearOff.NumParc_vdcs
				End If
				Return _NumParc_vdcs_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_vdcs() As AggregateParameter
			Get
				If _NumParcGer_vdcs_W Is Nothing Then
					_NumParcGer_vdcs_W = TearOff.NumParcGer_vdcs
				End If
				Return _NumParcGer_vdcs_W
			End Get
		End Property

		Public ReadOnly Property ValCorrig_vdcs() As AggregateParameter
			Get
				If _ValCorrig_vdcs_W Is Nothing Then
					_ValCorrig_vdcs_W = TearOff.ValCorrig_vdcs
				End If
				Return _ValCorrig_vdcs_W
			End Get
		End Property

		Public ReadOnly Property StatusDev_vdcs() As AggregateParameter
			Get
				If _StatusDev_vdcs_W Is Nothing Then
					_StatusDev_vdcs_W = TearOff.StatusDev_vdcs
				End If
				Return _StatusDev_vdcs_W
			End Get
		End Property

		Public ReadOnly Property NumVdd_vdcs() As AggregateParameter
			Get
				If _NumVdd_vdcs_W Is Nothing Then
					_NumVdd_vdcs_W = TearOff.NumVdd_vdcs
				End If
				Return _NumVdd_vdcs_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached aggregate parameters and flushes the Query's aggregate list. As with
		''' WhereClauseReset, both steps keep the caches and the Query consistent.
		''' </summary>
		Public Sub AggregateClauseReset()
			_Empresa_vdcs_W = Nothing
			_Obra_vdcs_W = Nothing
			_NumVend_vdcs_W = Nothing
			_NumVhist_vdcs_W = Nothing
			_Tipo_vdcs_W = Nothing
			_NumParc_vdcs_W = Nothing
			_NumParcGer_vdcs_W = Nothing
			_ValCorrig_vdcs_W = Nothing
			_StatusDev_vdcs_W = Nothing
			_NumVdd_vdcs_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
		End Sub

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Raw aggregate builder. Each read adds a new AggregateParameter for the column to the
		''' Query, without the table qualifier that where parameters receive.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Private _clause As AggregateClause

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_vdcs() As AggregateParameter
				Get
					' The local is named where but holds an aggregate parameter. It is built from
					' the column name and a fresh Parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vdcs, Parameters.Empresa_vdcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vdcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vdcs, Parameters.Obra_vdcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vdcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vdcs, Parameters.NumVend_vdcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vdcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_vdcs, Parameters.NumVhist_vdcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_vdcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_vdcs, Parameters.Tipo_vdcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_vdcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_vdcs, Parameters.NumParc_vdcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_vdcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_vdcs, Parameters.NumParcGer_vdcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCorrig_vdcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCorrig_vdcs, Parameters.ValCorrig_vdcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusDev_vdcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusDev_vdcs, Parameters.StatusDev_vdcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVdd_vdcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVdd_vdcs, Parameters.NumVdd_vdcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		End Class
#End Region

	End Class
#End Region

#Region "JoinClause"
	''' <summary>
	''' Wraps a single JoinParameter, one joined alias. It adds result columns and join conditions
	''' to it and caches the condition for each column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Private _Empresa_vdcs_J As JoinCondition = Nothing
		Private _Obra_vdcs_J As JoinCondition = Nothing
		Private _NumVend_vdcs_J As JoinCondition = Nothing
		Private _NumVhist_vdcs_J As JoinCondition = Nothing
		Private _Tipo_vdcs_J As JoinCondition = Nothing
		Private _NumParc_vdcs_J As JoinCondition = Nothing
		Private _NumParcGer_vdcs_J As JoinCondition = Nothing
		Private _ValCorrig_vdcs_J As JoinCondition = Nothing
		Private _StatusDev_vdcs_J As JoinCondition = Nothing
		Private _NumVdd_vdcs_J As JoinCondition = Nothing

		''' <summary>
		''' The JoinParameter whose JoinConditions dictionary all the methods below read and change.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' The TearOff works directly on the same JoinParameter, so conditions it adds are visible
		''' through JoinConditions.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the result set of this join.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes every result column added through AddResultColumn for this join.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

#Region "Nova Classe de Join"
		''' <summary>
		''' Empties the dictionary and clears every cached condition. Clearing only one of them
		''' would leave cached conditions that the join no longer contains.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_vdcs_J = Nothing
			_Obra_vdcs_J = Nothing
			_NumVend_vdcs_J = Nothing
			_NumVhist_vdcs_J = Nothing
			_Tipo_vdcs_J = Nothing
			_NumParc_vdcs_J = Nothing
			_NumParcGer_vdcs_J = Nothing
			_ValCorrig_vdcs_J = Nothing
			_StatusDev_vdcs_J = Nothing
			_NumVdd_vdcs_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition stored under a key made from the column and, optionally, another
		''' join's alias. If the key already exists the same condition is returned, so repeated
		''' calls never add duplicates.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim key As String
			Dim Join As JoinCondition

			' With no source join the key is the bare column name, for example "@Obra_vdcs" gives
			' "Obra_vdcs", the same key the TearOff properties use.
			If FromJoinClause Is Nothing Then
				key = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source join the key is qualified by that join's alias. For example, an
				' alias V and "@Obra_vdcs" give "[V].[Obra_vdcs]", which stays apart from the
				' bare-name key.
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' The key lookup is what makes repeated calls return the existing condition.
			If _joinparameter.JoinConditions.ContainsKey(key) Then
				Join = _joinparameter.JoinConditions(key)
			Else
				' New conditions always use the given Operand. An existing condition keeps the
				' operand it was created with, even if this call passes another one.
				Join = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(Join)
			End If

			Return Join
		End Function
#End Region

		''' <summary>
		''' Caches the condition from the TearOff. Since the TearOff also checks the dictionary,
		''' even an uncached read returns the stored condition.
		''' </summary>
		Public ReadOnly Property Empresa_vdcs() As JoinCondition
			Get
				If _Empresa_vdcs_J Is Nothing Then
					_Empresa_vdcs_J = TearOff.Empresa_vdcs
				End If
				Return _Empresa_vdcs_J
			End Get
		End Property

		Public ReadOnly Property Obra_vdcs() As JoinCondition
			Get
				If _Obra_vdcs_J Is Nothing Then
					_Obra_vdcs_J = TearOff.Obra_vdcs
				End If
				Return _Obra_vdcs_J
			End Get
		End Property

		Public ReadOnly Property NumVend_vdcs() As JoinCondition
			Get
				If _NumVend_vdcs_J Is Nothing Then
					_NumVend_vdcs_J = TearOff.NumVend_vdcs
				End If
				Return _NumVend_vdcs_J
			End Get
		End Property

		Public ReadOnly Property NumVhist_vdcs() As JoinCondition
			Get
				If _NumVhist_vdcs_J Is Nothing Then
					_NumVhist_vdcs_J = TearOff.NumVhist_vdcs
				End If
				Return _NumVhist_vdcs_J
			End Get
		End Property

		Public ReadOnly Property Tipo_vdcs() As JoinCondition
			Get
				If _Tipo_vdcs_J Is Nothing Then
					_Tipo_vdcs_J = TearOff.Tipo_vdcs
				End If
				Return _Tipo_vdcs_J
			End Get
		End Property

		Public ReadOnly Property NumParc_vdcs() As JoinCondition
			Get
				If _NumParc_vdcs_J Is Nothing Then
					_NumParc_vdcs_J = TearOff.NumParc_vdcs
				End If
				Return _NumParc_vdcs_J
			End Get
		End Property

		Public ReadOnly Property NumParcGer_vdcs() As JoinCondition
			Get
				If _NumParcGer_vdcs_J Is Nothing Then
					_NumParcGer_vdcs_J = TearOff.NumParcGer_vdcs
				End If
				Return _NumParcGer_vdcs_J
			End Get
		End Property

		Public ReadOnly Property ValCorrig_vdcs() As JoinCondition
			Get
				If _ValCorrig_vdcs_J Is Nothing Then
					_ValCorrig_vdcs_J = TearOff.ValCorrig_vdcs
				End If
				Return _ValCorrig_vdcs_J
			End Get
		End Property

		Public ReadOnly Property StatusDev_vdcs() As JoinCondition
			Get
				If _StatusDev_vdcs_J Is Nothing Then
					_StatusDev_vdcs_J = TearOff.StatusDev_vdcs
				End If
				Return _StatusDev_vdcs_J
			End Get
		End Property

		Public ReadOnly Property NumVdd_vdcs() As JoinCondition
			Get
				If _NumVdd_vdcs_J Is Nothing Then
					_NumVdd_vdcs_J = TearOff.NumVdd_vdcs
				End If
				Return _NumVdd_vdcs_J
			End Get
		End Property

		''' <summary>
		''' Finds or creates one join condition per column, keyed by the bare column name and tagged
		''' with this entity's table name.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Private _clause As JoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_vdcs() As JoinCondition
				Get
					Dim where As JoinCondition
					' Looking the key up first means a condition added earlier, by this class or
					' by AddJoinCondition without a source join, is reused.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vdcs) Then
						where = _clause.JoinConditions(ColumnNames.Empresa_vdcs)
					Else
						' The last argument names this entity's table, which AddJoinCondition
						' leaves as Nothing.
						where = New JoinCondition(ColumnNames.Empresa_vdcs, Parameters.Empresa_vdcs, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoCustaSeg")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vdcs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_vdcs) Then
						where = _clause.JoinConditions(ColumnNames.Obra_vdcs)
					Else
						where = New JoinCondition(ColumnNames.Obra_vdcs, Parameters.Obra_vdcs, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoCustaSeg")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vdcs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_vdcs) Then
						where = _clause.JoinConditions(ColumnNames.NumVend_vdcs)
					Else
						where = New JoinCondition(ColumnNames.NumVend_vdcs, Parameters.NumVend_vdcs, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoCustaSeg")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vdcs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumVhist_vdcs) Then
						where = _clause.JoinConditions(ColumnNames.NumVhist_vdcs)
					Else
						where = New JoinCondition(ColumnNames.NumVhist_vdcs, Parameters.NumVhist_vdcs, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoCustaSeg")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_vdcs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_vdcs) Then
						where = _clause.JoinConditions(ColumnNames.Tipo_vdcs)
					Else
						where = New JoinCondition(ColumnNames.Tipo_vdcs, Parameters.Tipo_vdcs, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoCustaSeg")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_vdcs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_vdcs) Then
						where = _clause.JoinConditions(ColumnNames.NumParc_vdcs)
					Else
						where = New JoinCondition(ColumnNames.NumParc_vdcs, Parameters.NumParc_vdcs, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoCustaSeg")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_vdcs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_vdcs) Then
						where = _clause.JoinConditions(ColumnNames.NumParcGer_vdcs)
					Else
						where = New JoinCondition(ColumnNames.NumParcGer_vdcs, Parameters.NumParcGer_vdcs, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoCustaSeg")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValCorrig_vdcs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValCorrig_vdcs) Then
						where = _clause.JoinConditions(ColumnNames.ValCorrig_vdcs)
					Else
						where = New JoinCondition(ColumnNames.ValCorrig_vdcs, Parameters.ValCorrig_vdcs, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoCustaSeg")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property StatusDev_vdcs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.StatusDev_vdcs) Then
						where = _clause.JoinConditions(ColumnNames.StatusDev_vdcs)
					Else
						where = New JoinCondition(ColumnNames.StatusDev_vdcs, Parameters.StatusDev_vdcs, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoCustaSeg")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumVdd_vdcs() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumVdd_vdcs) Then
						where = _clause.JoinConditions(ColumnNames.NumVdd_vdcs)
					Else
						where = New JoinCondition(ColumnNames.NumVdd_vdcs, Parameters.NumVdd_vdcs, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistratoCustaSeg")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

		End Class

	End Class

	''' <summary>
	''' Alias-keyed list of the joins for this entity. The indexer wraps each stored JoinParameter
	''' in a JoinClause for column-level access.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not present, so callers must check the result
		''' before using it.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause is built on every read, so its cache does not last between
					' reads. Conditions still persist in the shared JoinParameter, and the TearOff
					' finds them by key.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region

End Class
