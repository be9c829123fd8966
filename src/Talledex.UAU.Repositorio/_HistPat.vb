' Maps the HistPat table onto an entity class. Typed properties read and write columns of the
' current row through the SqlClientEntity base, and matching s_ properties expose the same columns
' as strings, with the empty string standing for NULL. The load methods build parameterized SELECT
' text, and the overridden command builders produce the INSERT, UPDATE and DELETE text the base
' runs; all of them take column names from ColumnNames and new parameter objects from Parameters.
' AddNew, Insert and Alter check a HistPatInfo with ValidaDados before they copy it into the row
' set or pass it to the base. The nested Where, Aggregate and Join classes register conditions on
' the base Query and cache them per column until they are reset.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Runtime.InteropServices


''' <summary>
''' Abstract entity over the table named by QuerySource. Each mapped column appears four times, in
''' Parameters, ColumnNames, HistPatColumnNames and MyFields, and each of those sets must list the
''' same ten names for the property, command and clause code to line up.
''' </summary>
Public MustInherit Class _HistPat
	Inherits SqlClientEntity

#Region " 01 - Construtor "

	Public Sub New() 
		' Every SQL string built in this class and every Where parameter registration reads
		' QuerySource, so changing it here retargets loads, inserts, deletes and filters together.
		Me.QuerySource = "HistPat"
	End Sub

#End Region

#Region " 02 - Adicionar registro "
	''' <summary>
	''' Adds a blank row with no validation and no copying; the overload taking a HistPatInfo below
	''' validates first and fills the row.
	''' </summary>
	Public Overrides Sub AddNew() 
		MyBase.AddNew()
	End Sub

#End Region

#Region " 03- Carrega informaçoes "

	Public Function LoadAll() As Boolean
		' The table name is concatenated without brackets here, unlike the bracketed form used by
		' LoadByPrimaryKey and the command builders. The Boolean result is whatever the base
		' LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	''' <summary>
	''' Loads the rows matching the two-column key, NumPat_HistPat then Num_HistPat, the same pair
	''' and order that GetPrimaryKeyFields and GetDeleteCommand use.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumPat_HistPat As Integer, ByVal Num_HistPat As Integer) As Boolean 

		' The dictionary maps each new Parameter object to its value, and the same dictionary is
		' passed to LoadFromSql so values bind to the names in the generated text.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim parameterList As String = ""

		parameters.Add(_HistPat.Parameters.NumPat_HistPat, NumPat_HistPat)
		parameters.Add(_HistPat.Parameters.Num_HistPat, Num_HistPat)

		' The helper builds its output from the parameter dictionary, and that output goes ahead
		' of the SELECT so the statement can refer to the parameter names.
		Dim sqlCommand As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' parameterList is still the empty string at this point, so this concatenation ends with
		' "WHERE " and nothing after it; the actual key condition is joined on in the return
		' statement below.
		sqlCommand = sqlCommand + "SELECT * FROM [" & Me.QuerySource & "] WHERE " + parameterList

		' GetWherePrimaryKey comes from the base and supplies the condition text that completes
		' the WHERE begun above.
		parameterList = GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlCommand + parameterList, parameters)

	End Function

#End Region

#Region " 04 - ColumnsNames "

	''' <summary>
	''' Created on first request by ColumnNamesCOM and then reused for the life of the entity.
	''' </summary>
	Private vx As HistPatColumnNames

	''' <summary>
	''' Lazily creates the COM-visible column name holder. The s_ properties call it on every null
	''' check, so after the first call no new objects are made.
	''' </summary>
	Public Function ColumnNamesCOM() As HistPatColumnNames
		If vx Is Nothing Then vx = New HistPatColumnNames
		Return vx
	End Function
#End Region

#Region " 05 - Propriedades Mapeadas "

	''' <summary>
	''' Holds one Field slot per column, and each typed property hands its slot to GetField together
	''' with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

#Region " 05.1 - Propriedades do Tipo Mapeadas "

	''' <summary>
	''' Maps to HistPat.DataAquis_HistPat
	''' </summary>
	Public Overridable Property DataAquis_HistPat() As DateTime
		Get
			' Every typed getter follows this pattern: GetField resolves the column from the
			' MyFields slot and the ColumnNames constant, and a type-specific base reader converts
			' the value. A column that is NULL is read through these base readers and is not
			' checked here, so callers who need to tell NULL apart should use the s_ form or
			' IsColumnNull.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAquis_HistPat, ColumnNames.DataAquis_HistPat))
		End Get
		Set(ByVal Value As DateTime)
			' Setters write through the same resolved field, so a property and its s_ counterpart
			' always touch the same column.
			MyBase.SetDateTime(MyBase.GetField(fields.DataAquis_HistPat, ColumnNames.DataAquis_HistPat), Value)
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.UsrCad_HistPat
	''' </summary>
	Public Overridable Property UsrCad_HistPat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_HistPat, ColumnNames.UsrCad_HistPat))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_HistPat, ColumnNames.UsrCad_HistPat), Value)
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.DataCad_HistPat
	''' </summary>
	Public Overridable Property DataCad_HistPat() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_HistPat, ColumnNames.DataCad_HistPat))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_HistPat, ColumnNames.DataCad_HistPat), Value)
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.Anexos_HistPat
	''' </summary>
	Public Overridable Property Anexos_HistPat() As Byte
		Get
			' Anexos_HistPat is a Byte here and TinyInt in Parameters, so both sides work in the 0
			' to 255 range.
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_HistPat, ColumnNames.Anexos_HistPat))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_HistPat, ColumnNames.Anexos_HistPat), Value)
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.NumPat_HistPat
	''' </summary>
	Public Overridable Property NumPat_HistPat() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPat_HistPat, ColumnNames.NumPat_HistPat))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPat_HistPat, ColumnNames.NumPat_HistPat), Value)
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.Empresa_HistPat
	''' </summary>
	Public Overridable Property Empresa_HistPat() As Short
		Get
			' Empresa_HistPat is a Short here, matching the SmallInt parameter declared for it.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_HistPat, ColumnNames.Empresa_HistPat))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_HistPat, ColumnNames.Empresa_HistPat), Value)
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.NumProc_HistPat
	''' </summary>
	Public Overridable Property NumProc_HistPat() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_HistPat, ColumnNames.NumProc_HistPat))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_HistPat, ColumnNames.NumProc_HistPat), Value)
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.Obra_HistPat
	''' </summary>
	Public Overridable Property Obra_HistPat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_HistPat, ColumnNames.Obra_HistPat))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_HistPat, ColumnNames.Obra_HistPat), Value)
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.CodIns_HistPat
	''' </summary>
	Public Overridable Property CodIns_HistPat() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodIns_HistPat, ColumnNames.CodIns_HistPat))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodIns_HistPat, ColumnNames.CodIns_HistPat), Value)
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.Num_HistPat
	''' </summary>
	Public Overridable Property Num_HistPat() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_HistPat, ColumnNames.Num_HistPat))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_HistPat, ColumnNames.Num_HistPat), Value)
		End Set
	End Property


#End Region

#Region " 05.2 - Propriedades do Tipo String Mapeadas "

	''' <summary>
	''' Maps to HistPat.DataAquis_HistPat
	''' </summary>
	Public Overridable Property s_DataAquis_HistPat() As String
		Get
			' All s_ getters return String.Empty for a NULL column and otherwise format the typed
			' value. A NULL and a real empty value therefore read back the same way.
			If IsColumnNull(me.ColumnNamesCOM.DataAquis_HistPat) Then
				Return String.Empty
			Else 
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAquis_HistPat, ColumnNames.DataAquis_HistPat))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string sets the column to NULL instead of parsing it. For example,
			' assigning "" leaves the column NULL, and reading s_DataAquis_HistPat again returns
			' "".
			If String.Empty = value Then
				SetColumnNull(me.ColumnNamesCOM.DataAquis_HistPat)
			Else 
				' A non-empty value is converted by the base parser and then goes through the
				' typed setter, so any conversion failure arises in the base parser.
				Me.DataAquis_HistPat = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.UsrCad_HistPat
	''' </summary>
	Public Overridable Property s_UsrCad_HistPat() As String
		Get
			If IsColumnNull(me.ColumnNamesCOM.UsrCad_HistPat) Then
				Return String.Empty
			Else 
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_HistPat, ColumnNames.UsrCad_HistPat))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				' Because "" maps to NULL, an empty user name can't be stored through this
				' property; assigning UsrCad_HistPat directly is the only way to write an empty
				' string.
				SetColumnNull(me.ColumnNamesCOM.UsrCad_HistPat)
			Else 
				Me.UsrCad_HistPat = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.DataCad_HistPat
	''' </summary>
	Public Overridable Property s_DataCad_HistPat() As String
		Get
			If IsColumnNull(me.ColumnNamesCOM.DataCad_HistPat) Then
				Return String.Empty
			Else 
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_HistPat, ColumnNames.DataCad_HistPat))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(me.ColumnNamesCOM.DataCad_HistPat)
			Else 
				Me.DataCad_HistPat = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.Anexos_HistPat
	''' </summary>
	Public Overridable Property s_Anexos_HistPat() As String
		Get
			If IsColumnNull(me.ColumnNamesCOM.Anexos_HistPat) Then
				Return String.Empty
			Else 
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_HistPat, ColumnNames.Anexos_HistPat))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(me.ColumnNamesCOM.Anexos_HistPat)
			Else 
				' The text is converted to a Byte before assignment, so only text the base parser
				' accepts as a value from 0 to 255 reaches the column.
				Me.Anexos_HistPat = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.NumPat_HistPat
	''' </summary>
	Public Overridable Property s_NumPat_HistPat() As String
		Get
			If IsColumnNull(me.ColumnNamesCOM.NumPat_HistPat) Then
				Return String.Empty
			Else 
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPat_HistPat, ColumnNames.NumPat_HistPat))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(me.ColumnNamesCOM.NumPat_HistPat)
			Else 
				' Key columns follow the same rule: assigning "" to s_NumPat_HistPat sets half of
				' the primary key to NULL.
				Me.NumPat_HistPat = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.Empresa_HistPat
	''' </summary>
	Public Overridable Property s_Empresa_HistPat() As String
		Get
			If IsColumnNull(me.ColumnNamesCOM.Empresa_HistPat) Then
				Return String.Empty
			Else 
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_HistPat, ColumnNames.Empresa_HistPat))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(me.ColumnNamesCOM.Empresa_HistPat)
			Else 
				Me.Empresa_HistPat = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.NumProc_HistPat
	''' </summary>
	Public Overridable Property s_NumProc_HistPat() As String
		Get
			If IsColumnNull(me.ColumnNamesCOM.NumProc_HistPat) Then
				Return String.Empty
			Else 
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_HistPat, ColumnNames.NumProc_HistPat))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(me.ColumnNamesCOM.NumProc_HistPat)
			Else 
				Me.NumProc_HistPat = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.Obra_HistPat
	''' </summary>
	Public Overridable Property s_Obra_HistPat() As String
		Get
			If IsColumnNull(me.ColumnNamesCOM.Obra_HistPat) Then
				Return String.Empty
			Else 
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_HistPat, ColumnNames.Obra_HistPat))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(me.ColumnNamesCOM.Obra_HistPat)
			Else 
				' Obra_HistPat follows the same empty-to-NULL rule, so an empty obra code can't be
				' written through this property.
				Me.Obra_HistPat = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.CodIns_HistPat
	''' </summary>
	Public Overridable Property s_CodIns_HistPat() As String
		Get
			If IsColumnNull(me.ColumnNamesCOM.CodIns_HistPat) Then
				Return String.Empty
			Else 
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_HistPat, ColumnNames.CodIns_HistPat))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(me.ColumnNamesCOM.CodIns_HistPat)
			Else 
				Me.CodIns_HistPat = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Maps to HistPat.Num_HistPat
	''' </summary>
	Public Overridable Property s_Num_HistPat() As String
		Get
			If IsColumnNull(me.ColumnNamesCOM.Num_HistPat) Then
				Return String.Empty
			Else 
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_HistPat, ColumnNames.Num_HistPat))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull(me.ColumnNamesCOM.Num_HistPat)
			Else 
				Me.Num_HistPat = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


#End Region  

#End Region	

#Region " 06 - Where e Aggregate "

	''' <summary>
	''' Both clause objects are created on first access and kept, so conditions registered through
	''' them build up on the same Query until they are reset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Returns the same WhereClause on every call, bound to this entity, so its cached per-column
	''' parameters persist between calls.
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
	''' Same lazy pattern as Where; the AggregateClause registers its parameters on this entity's
	''' Query.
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

#Region " 07 - Comandos "

	''' <summary>
	''' Builds an INSERT covering all ten columns in the order CreateParameters appends them. Each
	''' column gets a positional ? marker, so values bind by parameter position and column order
	''' must match parameter order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim columnList As StringBuilder = New StringBuilder()
		Dim valueList As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		' Column names come from the parameter names with "@" removed, so "@Obra_HistPat" becomes
		' "[Obra_HistPat]".
		For Each param As Parameter In cmd.Parameters
			columnList.Append("[")
			columnList.Append(param.Name.Replace("@", ""))
			columnList.Append("],")
			valueList.Append("?,")
		Next

		' The ToString(0, Length - 1) calls drop the trailing comma. With ten parameters the
		' result is INSERT INTO [HistPat] ([DataAquis_HistPat],...,[Num_HistPat]) VALUES
		' (?,?,?,?,?,?,?,?,?,?). CreateParameters always appends ten, so neither builder is empty
		' when it is trimmed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnList.ToString(0, columnList.Length - 1), valueList.ToString(0, valueList.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Appends every column parameter and lets the base GetSQLUpdate build the statement text from
	''' that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the two key parameters are appended, in key order, because the DELETE filters on the
	''' primary key alone.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_HistPat.Parameters.NumPat_HistPat)
		cmd.Parameters.Append(_HistPat.Parameters.Num_HistPat)

		' The helper output built from the command's parameters starts the text, and the DELETE
		' statement is appended after it with &=.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Fixes the parameter order that GetInsertCommand depends on for its column list and
	''' positional markers; reordering these lines reorders the INSERT columns to match.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(_HistPat.Parameters.DataAquis_HistPat)
		cmd.Parameters.Append(_HistPat.Parameters.UsrCad_HistPat)
		cmd.Parameters.Append(_HistPat.Parameters.DataCad_HistPat)
		cmd.Parameters.Append(_HistPat.Parameters.Anexos_HistPat)
		cmd.Parameters.Append(_HistPat.Parameters.NumPat_HistPat)
		cmd.Parameters.Append(_HistPat.Parameters.Empresa_HistPat)
		cmd.Parameters.Append(_HistPat.Parameters.NumProc_HistPat)
		cmd.Parameters.Append(_HistPat.Parameters.Obra_HistPat)
		cmd.Parameters.Append(_HistPat.Parameters.CodIns_HistPat)
		cmd.Parameters.Append(_HistPat.Parameters.Num_HistPat)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Lists the key columns, NumPat_HistPat and Num_HistPat, that this class's load and delete
		' code use as parameters.
		Return New String() {ColumnNames.NumPat_HistPat, ColumnNames.Num_HistPat}
	End Function

#End Region

#Region " 08 - Navegacao "

	''' <summary>
	''' Positions the row set by rewinding and stepping forward. Zero and negative indexes land on
	''' the first row, and each call starts from the first row again, so the cost grows with the
	''' index.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' An index at or past RowCount steps once per row after the first and ends on the last
		' row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' For an index inside the range the loop runs Index times. For example, Index = 3 with
			' 5 rows calls MoveNext three times and leaves the cursor on the fourth row, which is
			' zero-based row 3.
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

#End Region

#Region " Joins "

	''' <summary>
	''' Created on first access to Joins and registered with the Query once, at that time.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' The Query receives this proxy instance itself, so joins added to it later
				' through the proxy are seen by the query without being registered again.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins

		End Get
	End Property

#End Region

#Region " Private Methods "

	''' <summary>
	''' Runs the required-field checks. The catch rethrows with Throw, which keeps the original
	''' stack trace, so callers see ExceptionValoresInvalidos unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objHistPatInfo As HistPatInfo)
		Try
			ValidaDadosNotNull(objHistPatInfo)
		Catch ex As Exception 
			Throw
		End Try 
	End Sub

	Private Sub ValidaDELETE(ByVal NumPat_HistPat As Integer, ByVal Num_HistPat As Integer)
	End Sub

	''' <summary>
	''' Only the two dates and the three string columns are checked. The numeric columns, including
	''' both key columns, are value types and always hold some value.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objHistPatInfo As HistPatInfo)
	'* Validação de campos obrigatórios
			Dim Msg As String = ""
		Try
			' A date equal to the value CDate gives for this literal counts as missing, so a
			' HistPatInfo whose date was never assigned is expected to compare equal to it.
			If(objHistPatInfo.DataAquis_HistPat = CDate("#12:00:00 AM#")) Then
				Msg = Msg & "DataAquis_HistPat,"

			End If

			' Only Nothing counts as missing for the strings; an empty string passes this check.
			If(objHistPatInfo.UsrCad_HistPat Is Nothing) Then
				Msg = Msg & "UsrCad_HistPat,"

			End If

			If(objHistPatInfo.DataCad_HistPat = CDate("#12:00:00 AM#")) Then
				Msg = Msg & "DataCad_HistPat,"

			End If

			If(objHistPatInfo.Obra_HistPat Is Nothing) Then
				Msg = Msg & "Obra_HistPat,"

			End If

			If(objHistPatInfo.CodIns_HistPat Is Nothing) Then
				Msg = Msg & "CodIns_HistPat,"

			End If

			' Names build up with a trailing comma. For example, a missing UsrCad_HistPat and a
			' missing Obra_HistPat give "UsrCad_HistPat,Obra_HistPat,", and that text is passed as
			' the second argument of the exception.
			If (Msg <> "" )  Then
				Throw New ExceptionValoresInvalidos("", Msg)
			End If

		Catch ex As  Exception 
				Throw
		End Try 

	End Sub

#End Region

		  
#Region " AddNew Table HistPat "

	''' <summary>
	''' Validates the Info and then copies every field into a row of the local row set. A row is
	''' added only when no row with the same key is found, so repeated calls with the same key write
	''' over the found row instead of adding another.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objHistPatInfo As HistPatInfo)
		Try
			ValidaDados(objHistPatInfo)

            	' With no rows loaded there is nothing to search, so a new row is added directly.
            	If (Me.RowCount <> 0) Then
					Me.FindByPrimaryKey(objHistPatInfo)
					' If the key search leaves the view at EOF, a new row is added; otherwise the
					' fields below are written into the row the search left current.
					If (Me.DefaultView.EOF) Then MyBase.AddNew()
				Else
					MyBase.AddNew()
				End If

				Me.DataAquis_HistPat = objHistPatInfo.DataAquis_HistPat
				Me.UsrCad_HistPat = objHistPatInfo.UsrCad_HistPat
				Me.DataCad_HistPat = objHistPatInfo.DataCad_HistPat
                ' Anexos_HistPat is copied as a null flag when the source column is NULL, so a
                ' NULL survives the copy instead of becoming the default Byte.
                If objHistPatInfo.IsColumnNull(objHistPatInfo.ColumnNames().Anexos_HistPat) Then
                    SetColumnNull(objHistPatInfo.ColumnNames().Anexos_HistPat)
                	Else
					   Me.Anexos_HistPat = objHistPatInfo.Anexos_HistPat
				End If
				' Key columns are assigned like any other field, so on the update path they
				' receive the same values the search matched on.
				Me.NumPat_HistPat = objHistPatInfo.NumPat_HistPat
				Me.Empresa_HistPat = objHistPatInfo.Empresa_HistPat
				Me.NumProc_HistPat = objHistPatInfo.NumProc_HistPat
				Me.Obra_HistPat = objHistPatInfo.Obra_HistPat
				Me.CodIns_HistPat = objHistPatInfo.CodIns_HistPat
				Me.Num_HistPat = objHistPatInfo.Num_HistPat

		Catch ex As Exception
			Throw
	End Try
	End Sub


#End Region

#Region " Insert Table HistPat "

	''' <summary>
	''' Validates first, so a HistPatInfo with missing required fields throws before the base Insert
	''' is reached.
	''' </summary>
	Public Overloads Sub Insert(ByVal objHistPatInfo As HistPatInfo)
		Try
			ValidaDados(objHistPatInfo)

			' The base Insert takes the general Info type; the cast is an upcast of the same
			' object.
			MyBase.Insert(CType(objHistPatInfo, Info))

		Catch ex As Exception
			Throw
	End Try
	End Sub


#End Region

#Region " Alter Table HistPat "

	''' <summary>
	''' Same order as Insert: the required-field check comes first, then the base Alter receives the
	''' Info.
	''' </summary>
	Public Overloads Sub Alter(ByVal objHistPatInfo As HistPatInfo)
    	Try
            	ValidaDados(objHistPatInfo)

                MyBase.Alter(Ctype(objHistPatInfo, Info))

        Catch ex As Exception
            Throw
		End Try
	End Sub

#End Region

#Region " Delete Table HistPat "

	''' <summary>
	''' Convenience overload that builds a HistPatInfo holding only the two key values and passes it
	''' to the Info overload, so both paths share the same delete steps.
	''' </summary>
	Public Overloads Sub Delete( ByVal NumPat_HistPat As Integer ,ByVal Num_HistPat As Integer )
		Try
			ValidaDELETE(NumPat_HistPat, Num_HistPat)

			
			' Non-key fields stay at their defaults; the delete path reads only the key values.
			Dim objHistPatInfo As New HistPatInfo 
            objHistPatInfo.NumPat_HistPat = NumPat_HistPat
            objHistPatInfo.Num_HistPat = Num_HistPat
            Delete(objHistPatInfo)
            
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes the record through the base and then removes the matching row from the local row
	''' set, so a loaded set no longer shows the deleted record.
	''' </summary>
	Public Overloads Sub Delete(ByVal objHistPatInfo As HistPatInfo)
		Try
            	ValidaDELETE(objHistPatInfo.NumPat_HistPat ,objHistPatInfo.Num_HistPat )

				' The base delete runs before the local row set is touched; if it throws, the
				' local rows are left as they were.
				MyBase.Delete(CType(objHistPatInfo, Info))
  				If (Me.RowCount <> 0) Then
					' The current position and filter are saved because the key search below moves
					' the cursor; RestaurarPosicaoFiltro puts them back afterwards.
					Me.ArmazenarPosicaoEFiltro()

					' A new Info holding only the key values is searched for, so other field
					' values of the caller's object play no part in finding the row.
					Dim DeletehistPatInfo As New HistPatInfo 
                	DeletehistPatInfo.NumPat_HistPat = objHistPatInfo.NumPat_HistPat
                	DeletehistPatInfo.Num_HistPat = objHistPatInfo.Num_HistPat

					Me.FindByPrimaryKey(DeletehistPatInfo)
					If Not Me.DefaultView.EOF Then
                    	' Only the current row is deleted and its change accepted, which removes
                    	' it locally without queuing another delete for the base to send.
                    	Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    	Me.AcceptChanges(AffectEnum.adAffectCurrent)
                	End If
					' Runs whether or not the row was found, so the caller's position and filter
					' come back either way.
					Me.RestaurarPosicaoFiltro()
                End If

        Catch ex As Exception
            Throw
		End Try
	End Sub

#End Region

#Region " GetInfo Table HistPat "

	''' <summary>
	''' Copies the current row into a new HistPatInfo; the caller gets an independent object and
	''' later edits to it do not touch the row set.
	''' </summary>
	Public Overloads Function GetInfoData() As HistPatInfo
		Dim objHistPatInfo As New HistPatInfo

		' Fields are copied unless the view has no current row (BOF or EOF true). Then a
		' new HistPatInfo with default values is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objHistPatInfo.DataAquis_HistPat = Me.DataAquis_HistPat
			objHistPatInfo.UsrCad_HistPat = Me.UsrCad_HistPat
			objHistPatInfo.DataCad_HistPat = Me.DataCad_HistPat
			' A NULL Anexos_HistPat is skipped, so the Info keeps its default Byte value and can't
			' be told apart from a stored default.
			If Not Me.IsColumnNull("Anexos_HistPat") Then
				objHistPatInfo.Anexos_HistPat = Me.Anexos_HistPat
			End If
			objHistPatInfo.NumPat_HistPat = Me.NumPat_HistPat
			objHistPatInfo.Empresa_HistPat = Me.Empresa_HistPat
			objHistPatInfo.NumProc_HistPat = Me.NumProc_HistPat
			objHistPatInfo.Obra_HistPat = Me.Obra_HistPat
			objHistPatInfo.CodIns_HistPat = Me.CodIns_HistPat
			objHistPatInfo.Num_HistPat = Me.Num_HistPat
		End If

		Return objHistPatInfo
	End Function

#End Region

#Region "Parameters"
	''' <summary>
	''' Each property builds a new Parameter on every call, so each command, load and clause gets
	''' its own objects and values set on one never reach another.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property DataAquis_HistPat() As Parameter
			Get
				' Date and numeric parameters pass a size of 0; only the VarChar ones carry a
				' length.
				Return UAUADODBUtil.CriaADODBAParameter("@DataAquis_HistPat", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_HistPat() As Parameter
			Get
				' The VarChar sizes 8, 5 and 10 for UsrCad, Obra and CodIns set the declared text
				' length of those parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_HistPat", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_HistPat() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_HistPat", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_HistPat() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_HistPat", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumPat_HistPat() As Parameter
			Get
				' Key parameter; LoadByPrimaryKey, GetDeleteCommand and CreateParameters all get
				' their own new instance from this getter.
				Return UAUADODBUtil.CriaADODBAParameter("@NumPat_HistPat", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_HistPat() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_HistPat", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_HistPat() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_HistPat", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_HistPat() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_HistPat", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CodIns_HistPat() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodIns_HistPat", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Num_HistPat() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_HistPat", SqlDbType.Int, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames COM"
	''' <summary>
	''' COM-exposed copy of the column names, reached through ColumnNamesCOM; its strings must stay
	''' identical to the ColumnNames constants because the s_ properties pass them to IsColumnNull
	''' and SetColumnNull.
	''' </summary>
	<ComClass()> _
	Public Class HistPatColumnNames

		''' <summary>
		''' A public parameterless constructor lets COM clients create the class.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property DataAquis_HistPat() As String
			Get
				Return "DataAquis_HistPat"
			End Get
		End Property

		Public ReadOnly Property UsrCad_HistPat() As String
			Get
				Return "UsrCad_HistPat"
			End Get
		End Property

		Public ReadOnly Property DataCad_HistPat() As String
			Get
				Return "DataCad_HistPat"
			End Get
		End Property

		Public ReadOnly Property Anexos_HistPat() As String
			Get
				Return "Anexos_HistPat"
			End Get
		End Property

		Public ReadOnly Property NumPat_HistPat() As String
			Get
				Return "NumPat_HistPat"
			End Get
		End Property

		Public ReadOnly Property Empresa_HistPat() As String
			Get
				Return "Empresa_HistPat"
			End Get
		End Property

		Public ReadOnly Property NumProc_HistPat() As String
			Get
				Return "NumProc_HistPat"
			End Get
		End Property

		Public ReadOnly Property Obra_HistPat() As String
			Get
				Return "Obra_HistPat"
			End Get
		End Property

		Public ReadOnly Property CodIns_HistPat() As String
			Get
				Return "CodIns_HistPat"
			End Get
		End Property

		Public ReadOnly Property Num_HistPat() As String
			Get
				Return "Num_HistPat"
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Compile-time names used by the typed properties, the primary key list and every clause
	''' class; renaming a column means changing it here and in HistPatColumnNames.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const DataAquis_HistPat As String = "DataAquis_HistPat"
		Public Const UsrCad_HistPat As String = "UsrCad_HistPat"
		Public Const DataCad_HistPat As String = "DataCad_HistPat"
		Public Const Anexos_HistPat As String = "Anexos_HistPat"
		Public Const NumPat_HistPat As String = "NumPat_HistPat"
		Public Const Empresa_HistPat As String = "Empresa_HistPat"
		Public Const NumProc_HistPat As String = "NumProc_HistPat"
		Public Const Obra_HistPat As String = "Obra_HistPat"
		Public Const CodIns_HistPat As String = "CodIns_HistPat"
		Public Const Num_HistPat As String = "Num_HistPat"
	End Class
#End Region

#Region "MyFields"
	''' <summary>
	''' Per-entity storage for one Field slot per column. The slots start as Nothing and are passed
	''' to GetField on every property access.
	''' </summary>
	Private Class MyFields
		Private _DataAquis_HistPat As Field
		Private _UsrCad_HistPat As Field
		Private _DataCad_HistPat As Field
		Private _Anexos_HistPat As Field
		Private _NumPat_HistPat As Field
		Private _Empresa_HistPat As Field
		Private _NumProc_HistPat As Field
		Private _Obra_HistPat As Field
		Private _CodIns_HistPat As Field
		Private _Num_HistPat As Field

		Public Property DataAquis_HistPat() As Field
			Get
				Return _DataAquis_HistPat
			End Get
			Set(ByVal Value As Field)
				_DataAquis_HistPat = Value
			End Set
		End Property

		Public Property UsrCad_HistPat() As Field
			Get
				Return _UsrCad_HistPat
			End Get
			Set(ByVal Value As Field)
				_UsrCad_HistPat = Value
			End Set
		End Property

		Public Property DataCad_HistPat() As Field
			Get
				Return _DataCad_HistPat
			End Get
			Set(ByVal Value As Field)
				_DataCad_HistPat = Value
			End Set
		End Property

		Public Property Anexos_HistPat() As Field
			Get
				Return _Anexos_HistPat
			End Get
			Set(ByVal Value As Field)
				_Anexos_HistPat = Value
			End Set
		End Property

		Public Property NumPat_HistPat() As Field
			Get
				Return _NumPat_HistPat
			End Get
			Set(ByVal Value As Field)
				_NumPat_HistPat = Value
			End Set
		End Property

		Public Property Empresa_HistPat() As Field
			Get
				Return _Empresa_HistPat
			End Get
			Set(ByVal Value As Field)
				_Empresa_HistPat = Value
			End Set
		End Property

		Public Property NumProc_HistPat() As Field
			Get
				Return _NumProc_HistPat
			End Get
			Set(ByVal Value As Field)
				_NumProc_HistPat = Value
			End Set
		End Property

		Public Property Obra_HistPat() As Field
			Get
				Return _Obra_HistPat
			End Get
			Set(ByVal Value As Field)
				_Obra_HistPat = Value
			End Set
		End Property

		Public Property CodIns_HistPat() As Field
			Get
				Return _CodIns_HistPat
			End Get
			Set(ByVal Value As Field)
				_CodIns_HistPat = Value
			End Set
		End Property

		Public Property Num_HistPat() As Field
			Get
				Return _Num_HistPat
			End Get
			Set(ByVal Value As Field)
				_Num_HistPat = Value
			End Set
		End Property

	End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Holds filter conditions for one entity. Each column property returns the same WhereParameter
    ''' until WhereClauseReset, so setting a value twice changes one condition instead of adding a
    ''' second.
    ''' </summary>
    <ComVisible(False)> _
    Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' The tear-off is created once per WhereClause and shared by all the cached column
        ''' properties.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "TearOff's"
        ''' <summary>
        ''' Unlike the cached properties, every read of a property here creates a new WhereParameter
        ''' and adds it to the Query, so reading one twice registers two conditions on the same
        ''' column.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
	
			Public ReadOnly Property DataAquis_HistPat() As WhereParameter
				Get
					' Each condition uses the Equal operand and a new parameter, and is registered
					' under the entity's QuerySource.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAquis_HistPat, Parameters.DataAquis_HistPat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_HistPat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_HistPat, Parameters.UsrCad_HistPat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_HistPat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_HistPat, Parameters.DataCad_HistPat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_HistPat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_HistPat, Parameters.Anexos_HistPat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPat_HistPat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPat_HistPat, Parameters.NumPat_HistPat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_HistPat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_HistPat, Parameters.Empresa_HistPat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_HistPat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_HistPat, Parameters.NumProc_HistPat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_HistPat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_HistPat, Parameters.Obra_HistPat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_HistPat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_HistPat, Parameters.CodIns_HistPat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_HistPat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_HistPat, Parameters.Num_HistPat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the owning clause, used to reach its entity and Query.
			''' </summary>
			Private _clause as WhereClause
        End Class
		#End Region	

		''' <summary>
		''' The first read registers the condition through the tear-off; later reads return the
		''' cached object without registering again.
		''' </summary>
		Public ReadOnly Property DataAquis_HistPat() As WhereParameter 
			Get
				If _DataAquis_HistPat_W Is Nothing Then
					_DataAquis_HistPat_W = TearOff.DataAquis_HistPat
				End If
				Return _DataAquis_HistPat_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_HistPat() As WhereParameter 
			Get
				If _UsrCad_HistPat_W Is Nothing Then
					_UsrCad_HistPat_W = TearOff.UsrCad_HistPat
				End If
				Return _UsrCad_HistPat_W
			End Get
		End Property

		Public ReadOnly Property DataCad_HistPat() As WhereParameter 
			Get
				If _DataCad_HistPat_W Is Nothing Then
					_DataCad_HistPat_W = TearOff.DataCad_HistPat
				End If
				Return _DataCad_HistPat_W
			End Get
		End Property

		Public ReadOnly Property Anexos_HistPat() As WhereParameter 
			Get
				If _Anexos_HistPat_W Is Nothing Then
					_Anexos_HistPat_W = TearOff.Anexos_HistPat
				End If
				Return _Anexos_HistPat_W
			End Get
		End Property

		Public ReadOnly Property NumPat_HistPat() As WhereParameter 
			Get
				If _NumPat_HistPat_W Is Nothing Then
					_NumPat_HistPat_W = TearOff.NumPat_HistPat
				End If
				Return _NumPat_HistPat_W
			End Get
		End Property

		Public ReadOnly Property Empresa_HistPat() As WhereParameter 
			Get
				If _Empresa_HistPat_W Is Nothing Then
					_Empresa_HistPat_W = TearOff.Empresa_HistPat
				End If
				Return _Empresa_HistPat_W
			End Get
		End Property

		Public ReadOnly Property NumProc_HistPat() As WhereParameter 
			Get
				If _NumProc_HistPat_W Is Nothing Then
					_NumProc_HistPat_W = TearOff.NumProc_HistPat
				End If
				Return _NumProc_HistPat_W
			End Get
		End Property

		Public ReadOnly Property Obra_HistPat() As WhereParameter 
			Get
				If _Obra_HistPat_W Is Nothing Then
					_Obra_HistPat_W = TearOff.Obra_HistPat
				End If
				Return _Obra_HistPat_W
			End Get
		End Property

		Public ReadOnly Property CodIns_HistPat() As WhereParameter 
			Get
				If _CodIns_HistPat_W Is Nothing Then
					_CodIns_HistPat_W = TearOff.CodIns_HistPat
				End If
				Return _CodIns_HistPat_W
			End Get
		End Property

		Public ReadOnly Property Num_HistPat() As WhereParameter 
			Get
				If _Num_HistPat_W Is Nothing Then
					_Num_HistPat_W = TearOff.Num_HistPat
				End If
				Return _Num_HistPat_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means the column has no condition registered through
		''' this clause yet.
		''' </summary>
		Private _DataAquis_HistPat_W As WhereParameter = Nothing
		Private _UsrCad_HistPat_W As WhereParameter = Nothing
		Private _DataCad_HistPat_W As WhereParameter = Nothing
		Private _Anexos_HistPat_W As WhereParameter = Nothing
		Private _NumPat_HistPat_W As WhereParameter = Nothing
		Private _Empresa_HistPat_W As WhereParameter = Nothing
		Private _NumProc_HistPat_W As WhereParameter = Nothing
		Private _Obra_HistPat_W As WhereParameter = Nothing
		Private _CodIns_HistPat_W As WhereParameter = Nothing
		Private _Num_HistPat_W As WhereParameter = Nothing


			''' <summary>
			''' Clears the cache and flushes the Query's where parameters together, so cached
			''' objects never point at conditions the Query has dropped.
			''' </summary>
			Public Sub WhereClauseReset()

			_DataAquis_HistPat_W = Nothing
			_UsrCad_HistPat_W = Nothing
			_DataCad_HistPat_W = Nothing
			_Anexos_HistPat_W = Nothing
			_NumPat_HistPat_W = Nothing
			_Empresa_HistPat_W = Nothing
			_NumProc_HistPat_W = Nothing
			_Obra_HistPat_W = Nothing
			_CodIns_HistPat_W = Nothing
			_Num_HistPat_W = Nothing
				' If this flush is left out, the next read of a column property would register a
				' new condition while the old ones are still active.
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		''' <summary>
		''' The entity whose Query receives the conditions.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
		End Class

	#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same cached tear-off pattern as WhereClause, applied to aggregate parameters; each column
    ''' property adds its AggregateParameter once until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public class AggregateClause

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

    #Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property DataAquis_HistPat() As AggregateParameter
			Get
				' The aggregate parameter is added without a table argument, unlike where
				' parameters, which are registered under QuerySource.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAquis_HistPat, Parameters.DataAquis_HistPat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_HistPat() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_HistPat, Parameters.UsrCad_HistPat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_HistPat() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_HistPat, Parameters.DataCad_HistPat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_HistPat() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_HistPat, Parameters.Anexos_HistPat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPat_HistPat() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPat_HistPat, Parameters.NumPat_HistPat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_HistPat() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_HistPat, Parameters.Empresa_HistPat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_HistPat() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_HistPat, Parameters.NumProc_HistPat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_HistPat() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_HistPat, Parameters.Obra_HistPat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIns_HistPat() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_HistPat, Parameters.CodIns_HistPat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_HistPat() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_HistPat, Parameters.Num_HistPat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers the aggregate; later reads return the cached instance.
		''' </summary>
		Public ReadOnly Property DataAquis_HistPat() As AggregateParameter 
			Get
				If _DataAquis_HistPat_W Is Nothing Then
					_DataAquis_HistPat_W = TearOff.DataAquis_HistPat
				End If
				Return _DataAquis_HistPat_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_HistPat() As AggregateParameter 
			Get
				If _UsrCad_HistPat_W Is Nothing Then
					_UsrCad_HistPat_W = TearOff.UsrCad_HistPat
				End If
				Return _UsrCad_HistPat_W
			End Get
		End Property

		Public ReadOnly Property DataCad_HistPat() As AggregateParameter 
			Get
				If _DataCad_HistPat_W Is Nothing Then
					_DataCad_HistPat_W = TearOff.DataCad_HistPat
				End If
				Return _DataCad_HistPat_W
			End Get
		End Property

		Public ReadOnly Property Anexos_HistPat() As AggregateParameter 
			Get
				If _Anexos_HistPat_W Is Nothing Then
					_Anexos_HistPat_W = TearOff.Anexos_HistPat
				End If
				Return _Anexos_HistPat_W
			End Get
		End Property

		Public ReadOnly Property NumPat_HistPat() As AggregateParameter 
			Get
				If _NumPat_HistPat_W Is Nothing Then
					_NumPat_HistPat_W = TearOff.NumPat_HistPat
				End If
				Return _NumPat_HistPat_W
			End Get
		End Property

		Public ReadOnly Property Empresa_HistPat() As AggregateParameter 
			Get
				If _Empresa_HistPat_W Is Nothing Then
					_Empresa_HistPat_W = TearOff.Empresa_HistPat
				End If
				Return _Empresa_HistPat_W
			End Get
		End Property

		Public ReadOnly Property NumProc_HistPat() As AggregateParameter 
			Get
				If _NumProc_HistPat_W Is Nothing Then
					_NumProc_HistPat_W = TearOff.NumProc_HistPat
				End If
				Return _NumProc_HistPat_W
			End Get
		End Property

		Public ReadOnly Property Obra_HistPat() As AggregateParameter 
			Get
				If _Obra_HistPat_W Is Nothing Then
					_Obra_HistPat_W = TearOff.Obra_HistPat
				End If
				Return _Obra_HistPat_W
			End Get
		End Property

		Public ReadOnly Property CodIns_HistPat() As AggregateParameter 
			Get
				If _CodIns_HistPat_W Is Nothing Then
					_CodIns_HistPat_W = TearOff.CodIns_HistPat
				End If
				Return _CodIns_HistPat_W
			End Get
		End Property

		Public ReadOnly Property Num_HistPat() As AggregateParameter 
			Get
				If _Num_HistPat_W Is Nothing Then
					_Num_HistPat_W = TearOff.Num_HistPat
				End If
				Return _Num_HistPat_W
			End Get
		End Property

		Private _DataAquis_HistPat_W As AggregateParameter = Nothing
		Private _UsrCad_HistPat_W As AggregateParameter = Nothing
		Private _DataCad_HistPat_W As AggregateParameter = Nothing
		Private _Anexos_HistPat_W As AggregateParameter = Nothing
		Private _NumPat_HistPat_W As AggregateParameter = Nothing
		Private _Empresa_HistPat_W As AggregateParameter = Nothing
		Private _NumProc_HistPat_W As AggregateParameter = Nothing
		Private _Obra_HistPat_W As AggregateParameter = Nothing
		Private _CodIns_HistPat_W As AggregateParameter = Nothing
		Private _Num_HistPat_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached aggregates and flushes them from the Query, keeping both sides empty
		''' together.
		''' </summary>
		Public Sub AggregateClauseReset()

		_DataAquis_HistPat_W = Nothing
		_UsrCad_HistPat_W = Nothing
		_DataCad_HistPat_W = Nothing
		_Anexos_HistPat_W = Nothing
		_NumPat_HistPat_W = Nothing
		_Empresa_HistPat_W = Nothing
		_NumProc_HistPat_W = Nothing
		_Obra_HistPat_W = Nothing
		_CodIns_HistPat_W = Nothing
		_Num_HistPat_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	#End Region	

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter, meaning one joined alias, and exposes its join conditions per
	''' column. The JoinsProxy indexer builds a new JoinClause on every lookup, so the cached _J
	''' fields last only as long as the JoinClause instance the caller holds.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off shares the same JoinParameter, so conditions it adds show up in
        ''' _joinparameter.JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter )
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are kept on the JoinParameter, not on this wrapper, so they survive new
        ''' JoinClause instances for the same alias.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As string)
            	Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
           Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions on the JoinParameter and the local cache together, so no cached
        ''' JoinCondition is left pointing at a removed entry.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._DataAquis_HistPat_J = Nothing
            Me._UsrCad_HistPat_J = Nothing
            Me._DataCad_HistPat_J = Nothing
            Me._Anexos_HistPat_J = Nothing
            Me._NumPat_HistPat_J = Nothing
            Me._Empresa_HistPat_J = Nothing
            Me._NumProc_HistPat_J = Nothing
            Me._Obra_HistPat_J = Nothing
            Me._CodIns_HistPat_J = Nothing
            Me._Num_HistPat_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a Foreingkey COLUMN JoinCondition to current JoinClause object <see cref="JoinCondition"/>
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As Parameter _
                            , Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal _
                         ) as JoinCondition
                         
            ' Builds the key for a condition and returns any condition already stored under that
            ' key, so each column gets at most one condition per join.
            Dim CompleteColumnName As String
            Dim jc As JoinCondition

            ' Without a source clause the key is the bare column name, for example
            ' "NumPat_HistPat".
            If FromJoinClause is Nothing Then
                CompleteColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the key is qualified by that clause's alias. For example,
                ' alias "P" and parameter "@NumPat_HistPat" give "[P].[NumPat_HistPat]", so the
                ' same column joined from two aliases yields two distinct conditions.
                CompleteColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

                    ' A second call with the same key returns the stored condition and ignores the
                    ' new Operand argument.
                    If(Not _joinparameter.JoinConditions.ContainsKey(CompleteColumnName)) Then
                        'Cria objeto JoinCondition se não existir
                        jc = New JoinCondition(CompleteColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                        _joinparameter.AddJoinCondition(jc)
                    Else
                        'Recupera objeto JoinCondition se já criado para esta coluna (NAO EH POSSIVEL CRIAR OUTRA JOINCONDITION PARA A MESMA COLUNA)
                        jc = _joinparameter.JoinConditions.Item(CompleteColumnName)
                    End If


            Return jc

        End Function

			''' <summary>
			''' The first read looks up or creates the condition through the tear-off; the cached
			''' copy is then returned for the life of this JoinClause.
			''' </summary>
			Public ReadOnly Property DataAquis_HistPat() As JoinCondition 
				Get
					If _DataAquis_HistPat_J Is Nothing Then
						_DataAquis_HistPat_J = TearOff.DataAquis_HistPat
					End If
					Return _DataAquis_HistPat_J
				End Get
			End Property

			Public ReadOnly Property UsrCad_HistPat() As JoinCondition 
				Get
					If _UsrCad_HistPat_J Is Nothing Then
						_UsrCad_HistPat_J = TearOff.UsrCad_HistPat
					End If
					Return _UsrCad_HistPat_J
				End Get
			End Property

			Public ReadOnly Property DataCad_HistPat() As JoinCondition 
				Get
					If _DataCad_HistPat_J Is Nothing Then
						_DataCad_HistPat_J = TearOff.DataCad_HistPat
					End If
					Return _DataCad_HistPat_J
				End Get
			End Property

			Public ReadOnly Property Anexos_HistPat() As JoinCondition 
				Get
					If _Anexos_HistPat_J Is Nothing Then
						_Anexos_HistPat_J = TearOff.Anexos_HistPat
					End If
					Return _Anexos_HistPat_J
				End Get
			End Property

			Public ReadOnly Property NumPat_HistPat() As JoinCondition 
				Get
					If _NumPat_HistPat_J Is Nothing Then
						_NumPat_HistPat_J = TearOff.NumPat_HistPat
					End If
					Return _NumPat_HistPat_J
				End Get
			End Property

			Public ReadOnly Property Empresa_HistPat() As JoinCondition 
				Get
					If _Empresa_HistPat_J Is Nothing Then
						_Empresa_HistPat_J = TearOff.Empresa_HistPat
					End If
					Return _Empresa_HistPat_J
				End Get
			End Property

			Public ReadOnly Property NumProc_HistPat() As JoinCondition 
				Get
					If _NumProc_HistPat_J Is Nothing Then
						_NumProc_HistPat_J = TearOff.NumProc_HistPat
					End If
					Return _NumProc_HistPat_J
				End Get
			End Property

			Public ReadOnly Property Obra_HistPat() As JoinCondition 
				Get
					If _Obra_HistPat_J Is Nothing Then
						_Obra_HistPat_J = TearOff.Obra_HistPat
					End If
					Return _Obra_HistPat_J
				End Get
			End Property

			Public ReadOnly Property CodIns_HistPat() As JoinCondition 
				Get
					If _CodIns_HistPat_J Is Nothing Then
						_CodIns_HistPat_J = TearOff.CodIns_HistPat
					End If
					Return _CodIns_HistPat_J
				End Get
			End Property

			Public ReadOnly Property Num_HistPat() As JoinCondition 
				Get
					If _Num_HistPat_J Is Nothing Then
						_Num_HistPat_J = TearOff.Num_HistPat
					End If
					Return _Num_HistPat_J
				End Get
			End Property

		''' <summary>
		''' One cache slot per column, cleared only by ClearJoinConditions.
		''' </summary>
		Private _DataAquis_HistPat_J As JoinCondition = Nothing
		Private _UsrCad_HistPat_J As JoinCondition = Nothing
		Private _DataCad_HistPat_J As JoinCondition = Nothing
		Private _Anexos_HistPat_J As JoinCondition = Nothing
		Private _NumPat_HistPat_J As JoinCondition = Nothing
		Private _Empresa_HistPat_J As JoinCondition = Nothing
		Private _NumProc_HistPat_J As JoinCondition = Nothing
		Private _Obra_HistPat_J As JoinCondition = Nothing
		Private _CodIns_HistPat_J As JoinCondition = Nothing
		Private _Num_HistPat_J As JoinCondition = Nothing

        #Region "TearOff's"
        ''' <summary>
        ''' Looks up a condition by the bare column name before creating one, so repeated reads and
        ''' new JoinClause wrappers for the same alias share one condition per column.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub

		Public ReadOnly Property DataAquis_HistPat() As JoinCondition
			Get
				Dim jc As JoinCondition
				' The lookup key is the unqualified ColumnNames constant, which is the same key
				' AddJoinCondition uses when no source clause is given.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAquis_HistPat) Then
				jc = Me._clause.JoinConditions.Item(ColumnNames.DataAquis_HistPat)
				Else
					' New conditions get the Equal operand, a new parameter and the table name
					' "HistPat" as their last argument.
					jc = New JoinCondition(ColumnNames.DataAquis_HistPat, Parameters.DataAquis_HistPat, "", WhereParameter.Operand.Equal, False, Nothing, "HistPat")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property UsrCad_HistPat() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_HistPat) Then
				jc = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_HistPat)
				Else
					jc = New JoinCondition(ColumnNames.UsrCad_HistPat, Parameters.UsrCad_HistPat, "", WhereParameter.Operand.Equal, False, Nothing, "HistPat")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property DataCad_HistPat() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_HistPat) Then
				jc = Me._clause.JoinConditions.Item(ColumnNames.DataCad_HistPat)
				Else
					jc = New JoinCondition(ColumnNames.DataCad_HistPat, Parameters.DataCad_HistPat, "", WhereParameter.Operand.Equal, False, Nothing, "HistPat")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property Anexos_HistPat() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_HistPat) Then
				jc = Me._clause.JoinConditions.Item(ColumnNames.Anexos_HistPat)
				Else
					jc = New JoinCondition(ColumnNames.Anexos_HistPat, Parameters.Anexos_HistPat, "", WhereParameter.Operand.Equal, False, Nothing, "HistPat")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property NumPat_HistPat() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPat_HistPat) Then
				jc = Me._clause.JoinConditions.Item(ColumnNames.NumPat_HistPat)
				Else
					jc = New JoinCondition(ColumnNames.NumPat_HistPat, Parameters.NumPat_HistPat, "", WhereParameter.Operand.Equal, False, Nothing, "HistPat")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property Empresa_HistPat() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_HistPat) Then
				jc = Me._clause.JoinConditions.Item(ColumnNames.Empresa_HistPat)
				Else
					jc = New JoinCondition(ColumnNames.Empresa_HistPat, Parameters.Empresa_HistPat, "", WhereParameter.Operand.Equal, False, Nothing, "HistPat")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property NumProc_HistPat() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_HistPat) Then
				jc = Me._clause.JoinConditions.Item(ColumnNames.NumProc_HistPat)
				Else
					jc = New JoinCondition(ColumnNames.NumProc_HistPat, Parameters.NumProc_HistPat, "", WhereParameter.Operand.Equal, False, Nothing, "HistPat")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property Obra_HistPat() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_HistPat) Then
				jc = Me._clause.JoinConditions.Item(ColumnNames.Obra_HistPat)
				Else
					jc = New JoinCondition(ColumnNames.Obra_HistPat, Parameters.Obra_HistPat, "", WhereParameter.Operand.Equal, False, Nothing, "HistPat")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property CodIns_HistPat() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIns_HistPat) Then
				jc = Me._clause.JoinConditions.Item(ColumnNames.CodIns_HistPat)
				Else
					jc = New JoinCondition(ColumnNames.CodIns_HistPat, Parameters.CodIns_HistPat, "", WhereParameter.Operand.Equal, False, Nothing, "HistPat")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property Num_HistPat() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_HistPat) Then
				jc = Me._clause.JoinConditions.Item(ColumnNames.Num_HistPat)
				Else
					jc = New JoinCondition(ColumnNames.Num_HistPat, Parameters.Num_HistPat, "", WhereParameter.Operand.Equal, False, Nothing, "HistPat")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property


        ''' <summary>
        ''' The JoinParameter whose condition dictionary these properties read and add to.
        ''' </summary>
        Private _clause as JoinParameter
        End Class
        #End Region
		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' The JoinParameter for the alias this clause was created for, shared with its tear-off.
		''' </summary>
		Private _joinparameter As JoinParameter
		End Class

#End Region	
	
#Region "JoinsProxy Class"
	''' <summary>
	''' Keyed collection of joins for this entity; the Joins property registers it with the Query on
	''' first access.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
        Public Sub New()
            MyBase.New()
        End Sub
		''' <summary>
		''' Returns Nothing for an alias not in the collection, so callers must check before using
		''' the result.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause 
		Get
			If MyBase.Contains(JoinedAlias) Then
				' A new JoinClause is made on every lookup, but it wraps the stored JoinParameter,
				' so conditions and result columns added through any wrapper persist.
				Return new JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property
End Class
#End Region	
End Class
