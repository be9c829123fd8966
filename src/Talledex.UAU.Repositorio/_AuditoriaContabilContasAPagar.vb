' Maps rows of the AuditoriaContabilContasAPagar table onto an ADO recordset held by the
' SqlClientEntity base class. Typed properties and their s_ string forms read and write columns of
' the current row. The load methods and the insert, update and delete commands build parameterized
' SQL against the table named in QuerySource. ColumnNames, Parameters and MyFields give each of
' the fourteen columns a name, a parameter factory and a field slot, and the other members reach
' columns through them. Where, Aggregate and Joins lazily create helper objects that register
' conditions with the base Query. The Info-based methods run ValidaDados where they call it and
' then delegate to the base class; Delete also removes the matching row from the loaded recordset.
#Region "Diretrizes de Importação"
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Info
#End Region

Public MustInherit Class _AuditoriaContabilContasAPagar
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column. Every typed getter and setter hands its slot to GetField together
	''' with the column name, so the typed properties and the s_ string forms share these slots.
	''' </summary>
	Private fields As New MyFields

	''' <summary>
	''' QuerySource has to be set before any load, command or where registration. Every SQL text
	''' built in this class and every AddWhereParemeter call reads it as the table name.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "AuditoriaContabilContasAPagar"
	End Sub

	''' <summary>
	''' Adds a new <see cref="AuditoriaContabilContasAPagar"/> object to the database.
	''' </summary>
	Public Overrides Sub AddNew()
		' Only delegates to the base class. The Info overload of AddNew calls MyBase.AddNew
		' directly, so code added to this override would not run on that path.
		MyBase.AddNew()
	End Sub


	Public Function LoadAll() As Boolean
		' Reads every row with no filter and no parameters. The table name goes into the text
		' without the square brackets that LoadByPrimaryKey and the commands put around it.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)
	End Function

	''' <summary>
	''' Loads a <see cref="AuditoriaContabilContasAPagar"/> object from the database.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodInsProc_acca As String, [Empresa_acca] As Int16, [NumAccl_acca] As Int64, NumParcProc_acca As Integer, NumProc_acca As Integer, [Obra_acca] As String) As Boolean 

		' The keys of this dictionary are parameter objects from the Parameters class and the
		' values are the caller's key values. The same collection builds the declaration text and
		' is then passed to LoadFromSql with the query.
		Dim p_coll As New System.Collections.Specialized.ListDictionary
		' Still empty when the SELECT text is concatenated, so that text ends in "WHERE ". The
		' real condition arrives only when w is reassigned from GetWherePrimaryKey and appended in
		' the final call.
		Dim w As String = ""

		' The six keys are added in the order GetPrimaryKeyFields and GetDeleteCommand use:
		' CodInsProc_acca, Empresa_acca, NumAccl_acca, NumParcProc_acca, NumProc_acca, Obra_acca.
		' Keep all three lists in step if the key ever changes.
		p_coll.Add(_AuditoriaContabilContasAPagar.Parameters.CodInsProc_acca, CodInsProc_acca)
		p_coll.Add(_AuditoriaContabilContasAPagar.Parameters.Empresa_acca, [Empresa_acca])
		p_coll.Add(_AuditoriaContabilContasAPagar.Parameters.NumAccl_acca, [NumAccl_acca])
		p_coll.Add(_AuditoriaContabilContasAPagar.Parameters.NumParcProc_acca, NumParcProc_acca)
		p_coll.Add(_AuditoriaContabilContasAPagar.Parameters.NumProc_acca, NumProc_acca)
		p_coll.Add(_AuditoriaContabilContasAPagar.Parameters.Obra_acca, [Obra_acca])
		' The declaration text built from the dictionary comes first, and the SELECT statement is
		' appended after it.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(p_coll)
		sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & w


		w = Me.GetWherePrimaryKey
		' The text sent is the declaration, then SELECT * FROM [AuditoriaContabilContasAPagar]
		' WHERE, then the key condition. The Boolean the base class returns is passed back
		' unchanged.
		Return MyBase.LoadFromSql(sql & w, p_coll)

	End Function

	''' <summary>
	''' Backing field for ColumnNamesCOM. It stays Nothing until the first call creates the
	''' instance.
	''' </summary>
	Private dw As AuditoriaContabilContasAPagarColumnNames


	''' <summary>
	''' Creates the name object on the first call and returns that same instance on every later call
	''' for the life of this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As AuditoriaContabilContasAPagarColumnNames
		If dw Is Nothing Then
			dw = New AuditoriaContabilContasAPagarColumnNames
		End If
		Return dw

	End Function


	''' <summary>
	''' Gets and sets the Empresa_acca field in the database.
	''' </summary>
	Public Overridable Property [Empresa_acca] As Int16

		Get
			' GetField resolves the column from the cached slot and the name, and GetShort turns
			' it into Int16. When the column may be null, read s_Empresa_acca instead, because it
			' checks IsColumnNull before converting anything.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.[Empresa_acca], ColumnNames.[Empresa_acca]))
		End Get

		Set(ByVal Value As Int16)
			' Writes to whichever row is current. AddNew and the s_ setter both call this setter,
			' so they share one write path for the column.
			MyBase.SetShort(MyBase.GetField(Me.fields.[Empresa_acca], ColumnNames.[Empresa_acca]), Value)
		End Set

	End Property
	''' <summary>
	''' Gets and sets the Obra_acca field in the database.
	''' </summary>
	Public Overridable Property [Obra_acca] As String

		Get
			' Obra_acca is a text key column. Its parameter is declared VarChar with size 5, and
			' both LoadByPrimaryKey and Delete take it as a String.
			Return MyBase.GetString(MyBase.GetField(Me.fields.[Obra_acca], ColumnNames.[Obra_acca]))
		End Get

		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.[Obra_acca], ColumnNames.[Obra_acca]), Value)
		End Set

	End Property
	''' <summary>
	''' Gets and sets the ObraFiscal_acca field in the database.
	''' </summary>
	Public Overridable Property [ObraFiscal_acca] As String

		Get
			' ObraFiscal_acca is not part of the key, but ValidaDadosNotNull rejects an Info whose
			' value is Nothing.
			Return MyBase.GetString(MyBase.GetField(Me.fields.[ObraFiscal_acca], ColumnNames.[ObraFiscal_acca]))
		End Get

		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.[ObraFiscal_acca], ColumnNames.[ObraFiscal_acca]), Value)
		End Set

	End Property
	''' <summary>
	''' Gets and sets the NumProc_acca field in the database.
	''' </summary>
	Public Overridable Property [NumProc_acca] As Int32

		Get
			' NumProc_acca is an Int32 key column that pairs with the SqlDbType.Int parameter.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.[NumProc_acca], ColumnNames.[NumProc_acca]))
		End Get

		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.[NumProc_acca], ColumnNames.[NumProc_acca]), Value)
		End Set

	End Property
	''' <summary>
	''' Gets and sets the NumParcProc_acca field in the database.
	''' </summary>
	Public Overridable Property [NumParcProc_acca] As Int32

		Get
			' NumParcProc_acca is the other Int32 key column. LoadByPrimaryKey and Delete take
			' both Int32 keys as Integer, which in VB is the same type.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.[NumParcProc_acca], ColumnNames.[NumParcProc_acca]))
		End Get

		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.[NumParcProc_acca], ColumnNames.[NumParcProc_acca]), Value)
		End Set

	End Property
	''' <summary>
	''' Gets and sets the CodInsProc_acca field in the database.
	''' </summary>
	Public Overridable Property [CodInsProc_acca] As String

		Get
			' CodInsProc_acca is the first entry in the key order, and its VarChar parameter has
			' size 10.
			Return MyBase.GetString(MyBase.GetField(Me.fields.[CodInsProc_acca], ColumnNames.[CodInsProc_acca]))
		End Get

		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.[CodInsProc_acca], ColumnNames.[CodInsProc_acca]), Value)
		End Set

	End Property
	''' <summary>
	''' Gets and sets the NumAccl_acca field in the database.
	''' </summary>
	Public Overridable Property [NumAccl_acca] As Int64

		Get
			' The only Int64 column. It matches the BigInt parameter, and the key-based methods
			' take it as Int64.
			Return MyBase.GetLong(MyBase.GetField(Me.fields.[NumAccl_acca], ColumnNames.[NumAccl_acca]))
		End Get

		Set(ByVal Value As Int64)
			MyBase.SetLong(MyBase.GetField(Me.fields.[NumAccl_acca], ColumnNames.[NumAccl_acca]), Value)
		End Set

	End Property
	''' <summary>
	''' Gets and sets the ValorItem_acca field in the database.
	''' </summary>
	Public Overridable Property [ValorItem_acca] As Double

		Get
			' A Double column. Its parameter is built through the ADO DataTypeEnum overload rather
			' than a SqlDbType.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.[ValorItem_acca], ColumnNames.[ValorItem_acca]))
		End Get

		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.[ValorItem_acca], ColumnNames.[ValorItem_acca]), Value)
		End Set

	End Property
	''' <summary>
	''' Gets and sets the CapItem_acca field in the database.
	''' </summary>
	Public Overridable Property [CapItem_acca] As String

		Get
			' CapItem_acca is a required text column with parameter size 30. The not-null check
			' rejects Nothing only, so an empty string passes.
			Return MyBase.GetString(MyBase.GetField(Me.fields.[CapItem_acca], ColumnNames.[CapItem_acca]))
		End Get

		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.[CapItem_acca], ColumnNames.[CapItem_acca]), Value)
		End Set

	End Property
	''' <summary>
	''' Gets and sets the DtVencParcProc_acca field in the database.
	''' </summary>
	Public Overridable Property [DtVencParcProc_acca] As DateTime

		Get
			' DateTime is a value type, so this property can never yield Nothing. For that reason
			' ValidaDadosNotNull compares the Info's dates with a fixed value instead of testing
			' Is Nothing.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.[DtVencParcProc_acca], ColumnNames.[DtVencParcProc_acca]))
		End Get

		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.[DtVencParcProc_acca], ColumnNames.[DtVencParcProc_acca]), Value)
		End Set

	End Property
	''' <summary>
	''' Gets and sets the DtPagParcProc_acca field in the database.
	''' </summary>
	Public Overridable Property [DtPagParcProc_acca] As DateTime

		Get
			' Same DateTime pattern as the due-date column. This one is also checked against the
			' CDate value before any write.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.[DtPagParcProc_acca], ColumnNames.[DtPagParcProc_acca]))
		End Get

		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.[DtPagParcProc_acca], ColumnNames.[DtPagParcProc_acca]), Value)
		End Set

	End Property
	''' <summary>
	''' Gets and sets the VlDocFiscProc_acca field in the database.
	''' </summary>
	Public Overridable Property [VlDocFiscProc_acca] As Double

		Get
			' The second Double column. It uses the same adDouble parameter form as
			' ValorItem_acca.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.[VlDocFiscProc_acca], ColumnNames.[VlDocFiscProc_acca]))
		End Get

		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.[VlDocFiscProc_acca], ColumnNames.[VlDocFiscProc_acca]), Value)
		End Set

	End Property
	''' <summary>
	''' Gets and sets the DtDocFiscProc_acca field in the database.
	''' </summary>
	Public Overridable Property [DtDocFiscProc_acca] As DateTime

		Get
			' The third required DateTime column. It is validated the same way as the other two
			' dates.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.[DtDocFiscProc_acca], ColumnNames.[DtDocFiscProc_acca]))
		End Get

		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.[DtDocFiscProc_acca], ColumnNames.[DtDocFiscProc_acca]), Value)
		End Set

	End Property
	''' <summary>
	''' Gets and sets the DocFiscalProc_acca field in the database.
	''' </summary>
	Public Overridable Property [DocFiscalProc_acca] As String

		Get
			' DocFiscalProc_acca is a required text column with parameter size 20.
			Return MyBase.GetString(MyBase.GetField(Me.fields.[DocFiscalProc_acca], ColumnNames.[DocFiscalProc_acca]))
		End Get

		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.[DocFiscalProc_acca], ColumnNames.[DocFiscalProc_acca]), Value)
		End Set

	End Property


	''' <summary>
	''' The s_ string forms map a null column to String.Empty when read and map an empty input to a
	''' null column when written. With VB's = operator, a Nothing string equals "", so assigning
	''' Nothing also nulls the column.
	''' </summary>
	Public Overridable Property s_Empresa_acca() As String

		Get
			' The null test runs before GetShortAsString, so a null column never reaches the
			' conversion.
			If Me.IsColumnNull(ColumnNames.[Empresa_acca]) Then Return String.Empty
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.[Empresa_acca], ColumnNames.[Empresa_acca]))
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.[Empresa_acca])
			Else
				' Converts the text through SetShortAsString and then stores it through the typed
				' Empresa_acca property. For example, setting "" and reading back gives "":
				' SetColumnNull runs, then IsColumnNull is true and String.Empty is returned.
				Me.[Empresa_acca] = MyBase.SetShortAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Obra_acca() As String

		Get
			If Me.IsColumnNull(ColumnNames.[Obra_acca]) Then Return String.Empty
			' GetStringAsString receives the same field slot and column name the typed getter
			' uses.
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.[Obra_acca], ColumnNames.[Obra_acca]))
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.[Obra_acca])
			Else
				' An empty string cannot be stored through this form, because it becomes a null
				' column and reads back as "" again. To store a real empty string, assign the
				' typed Obra_acca property.
				Me.[Obra_acca] = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_ObraFiscal_acca() As String

		Get
			If Me.IsColumnNull(ColumnNames.[ObraFiscal_acca]) Then Return String.Empty
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.[ObraFiscal_acca], ColumnNames.[ObraFiscal_acca]))
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.[ObraFiscal_acca])
			Else
				' As with the other text columns, "" and null are indistinguishable through
				' s_ObraFiscal_acca.
				Me.[ObraFiscal_acca] = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_NumProc_acca() As String

		Get
			If Me.IsColumnNull(ColumnNames.[NumProc_acca]) Then Return String.Empty
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.[NumProc_acca], ColumnNames.[NumProc_acca]))
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.[NumProc_acca])
			Else
				' The text goes through SetIntegerAsString before the typed NumProc_acca setter
				' stores it. The conversion rules are those of the base class.
				Me.[NumProc_acca] = MyBase.SetIntegerAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_NumParcProc_acca() As String

		Get
			If Me.IsColumnNull(ColumnNames.[NumParcProc_acca]) Then Return String.Empty
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.[NumParcProc_acca], ColumnNames.[NumParcProc_acca]))
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.[NumParcProc_acca])
			Else
				' Same integer path as s_NumProc_acca, writing to the key column NumParcProc_acca.
				Me.[NumParcProc_acca] = MyBase.SetIntegerAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_CodInsProc_acca() As String

		Get
			If Me.IsColumnNull(ColumnNames.[CodInsProc_acca]) Then Return String.Empty
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.[CodInsProc_acca], ColumnNames.[CodInsProc_acca]))
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.[CodInsProc_acca])
			Else
				' A key column in text form. Assigning "" makes this key column null on the
				' current row.
				Me.[CodInsProc_acca] = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_NumAccl_acca() As String

		Get
			If Me.IsColumnNull(ColumnNames.[NumAccl_acca]) Then Return String.Empty
			' Int64 text form that reads through GetLongAsString. A null column gives "" before
			' any conversion is tried.
			Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.[NumAccl_acca], ColumnNames.[NumAccl_acca]))
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.[NumAccl_acca])
			Else
				' The text goes through SetLongAsString before the typed Int64 setter stores it.
				Me.[NumAccl_acca] = MyBase.SetLongAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_ValorItem_acca() As String

		Get
			If Me.IsColumnNull(ColumnNames.[ValorItem_acca]) Then Return String.Empty
			' The Double value is turned to text by GetDoubleAsString, so its formatting follows
			' the base class.
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.[ValorItem_acca], ColumnNames.[ValorItem_acca]))
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.[ValorItem_acca])
			Else
				' Parses through SetDoubleAsString and stores through the typed ValorItem_acca
				' property.
				Me.[ValorItem_acca] = MyBase.SetDoubleAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_CapItem_acca() As String

		Get
			If Me.IsColumnNull(ColumnNames.[CapItem_acca]) Then Return String.Empty
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.[CapItem_acca], ColumnNames.[CapItem_acca]))
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.[CapItem_acca])
			Else
				' The "" and null mapping also applies to this required column. Its typed value on
				' the row becomes null, even though ValidaDadosNotNull would reject Nothing in an
				' Info.
				Me.[CapItem_acca] = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_DtVencParcProc_acca() As String

		Get
			If Me.IsColumnNull(ColumnNames.[DtVencParcProc_acca]) Then Return String.Empty
			' GetDateTimeAsString formats the date. A null column returns "" first.
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.[DtVencParcProc_acca], ColumnNames.[DtVencParcProc_acca]))
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.[DtVencParcProc_acca])
			Else
				' The text goes through SetDateTimeAsString, whose parsing rules live in the base
				' class, before the typed setter stores it.
				Me.[DtVencParcProc_acca] = MyBase.SetDateTimeAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_DtPagParcProc_acca() As String

		Get
			If Me.IsColumnNull(ColumnNames.[DtPagParcProc_acca]) Then Return String.Empty
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.[DtPagParcProc_acca], ColumnNames.[DtPagParcProc_acca]))
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.[DtPagParcProc_acca])
			Else
				' Same date text path, writing to DtPagParcProc_acca.
				Me.[DtPagParcProc_acca] = MyBase.SetDateTimeAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_VlDocFiscProc_acca() As String

		Get
			If Me.IsColumnNull(ColumnNames.[VlDocFiscProc_acca]) Then Return String.Empty
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.[VlDocFiscProc_acca], ColumnNames.[VlDocFiscProc_acca]))
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.[VlDocFiscProc_acca])
			Else
				' Same Double text path, writing to VlDocFiscProc_acca.
				Me.[VlDocFiscProc_acca] = MyBase.SetDoubleAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_DtDocFiscProc_acca() As String

		Get
			If Me.IsColumnNull(ColumnNames.[DtDocFiscProc_acca]) Then Return String.Empty
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.[DtDocFiscProc_acca], ColumnNames.[DtDocFiscProc_acca]))
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.[DtDocFiscProc_acca])
			Else
				' Same date text path, writing to DtDocFiscProc_acca.
				Me.[DtDocFiscProc_acca] = MyBase.SetDateTimeAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_DocFiscalProc_acca() As String

		Get
			If Me.IsColumnNull(ColumnNames.[DocFiscalProc_acca]) Then Return String.Empty
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.[DocFiscalProc_acca], ColumnNames.[DocFiscalProc_acca]))
		End Get

		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.[DocFiscalProc_acca])
			Else
				' Same text path as the other string columns. An empty input makes
				' DocFiscalProc_acca null on the current row.
				Me.[DocFiscalProc_acca] = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	''' <summary>
	''' Created on the first read of Where and kept for the life of the entity. Parameters cached in
	''' it stay registered across loads until WhereClauseReset runs.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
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
	''' Same lazy pattern as Where. One AggregateClause per entity holds the cached aggregate
	''' parameters until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' The column list and the placeholder list are filled in the same loop, so the nth column
		' always lines up with the nth '?'.
		Dim cmdInsert As UAUADODB.Command = New UAUADODB.CommandClass
		Dim schemaColumnsList as New System.Text.StringBuilder
		Dim schemaParamsList as New System.Text.StringBuilder

		cmdInsert.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters appends fourteen parameters, so both builders always end in a comma.
		' ToString(0, Length - 1) then drops that trailing comma.
		Me.CreateParameters(cmdInsert)

		For Each p As UAUADODB.Parameter In cmdInsert.Parameters
			' Strips the "@" that every parameter name carries to get back the column name. For
			' example, "@Obra_acca" becomes "[Obra_acca],".
			schemaColumnsList.Append("[" & p.Name.Replace("@", "") & "],")   '<-- CORRIGIDO 04/09/06 Antes não colocava os []
			schemaParamsList.Append("?,")
		Next

		' With the first two parameters the text would read INSERT INTO
		' [AuditoriaContabilContasAPagar] ([Empresa_acca],[Obra_acca]) VALUES (?,?). The '?'
		' placeholders are positional, so values bind in CreateParameters order.
		cmdInsert.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, schemaColumnsList.ToString(0, schemaColumnsList.Length -1), schemaParamsList.ToString(0, schemaParamsList.Length -1))

		Return cmdInsert

	End Function

	''' <summary>
	''' The update gets the same fourteen parameters as the insert. The statement text comes from
	''' the base GetSQLUpdate working on that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmdUpdate As UAUADODB.Command = New UAUADODB.CommandClass
			cmdUpdate.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CREATE PARAMETERS
		Me.CreateParameters(cmdUpdate)

		cmdUpdate.CommandText = MyBase.GetSQLUpdate(cmdUpdate.Parameters)
		Return cmdUpdate

	End Function

	''' <summary>
	''' Only the six key parameters are appended, in the same key order used by LoadByPrimaryKey and
	''' GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim deletewhere as New System.Text.StringBuilder

		Dim cmdDelete As UAUADODB.Command = New UAUADODB.CommandClass
		cmdDelete.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmdDelete.Parameters.Append(Parameters.CodInsProc_acca)
		cmdDelete.Parameters.Append(Parameters.Empresa_acca)
		cmdDelete.Parameters.Append(Parameters.NumAccl_acca)
		cmdDelete.Parameters.Append(Parameters.NumParcProc_acca)
		cmdDelete.Parameters.Append(Parameters.NumProc_acca)
		cmdDelete.Parameters.Append(Parameters.Obra_acca)
	    ' Here the declaration helper receives the command itself, whereas LoadByPrimaryKey passes
	    ' a dictionary. Its text starts CommandText, and the DELETE statement is appended after
	    ' it.
	    cmdDelete.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdDelete)
		' The WHERE condition comes from GetWherePrimaryKey, the same source LoadByPrimaryKey
		' uses, so both statements select rows by the same key.
		cmdDelete.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

		Return cmdDelete
	End Function

	''' <summary>
	''' This order fixes both the column list and the '?' order in GetInsertCommand. It follows the
	''' order the properties are declared in, not the key order used by the delete and load methods.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.[Empresa_acca])
		cmd.Parameters.Append(Parameters.[Obra_acca])
		cmd.Parameters.Append(Parameters.[ObraFiscal_acca])
		cmd.Parameters.Append(Parameters.[NumProc_acca])
		cmd.Parameters.Append(Parameters.[NumParcProc_acca])
		cmd.Parameters.Append(Parameters.[CodInsProc_acca])
		cmd.Parameters.Append(Parameters.[NumAccl_acca])
		cmd.Parameters.Append(Parameters.[ValorItem_acca])
		cmd.Parameters.Append(Parameters.[CapItem_acca])
		cmd.Parameters.Append(Parameters.[DtVencParcProc_acca])
		cmd.Parameters.Append(Parameters.[DtPagParcProc_acca])
		cmd.Parameters.Append(Parameters.[VlDocFiscProc_acca])
		cmd.Parameters.Append(Parameters.[DtDocFiscProc_acca])
		cmd.Parameters.Append(Parameters.[DocFiscalProc_acca])

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Pk(5) declares an upper bound of 5, which gives six slots numbered 0 to 5, one per key
		' column.
		Dim Pk(5) As String
		Pk(0) = ColumnNames.CodInsProc_acca
		Pk(1) = ColumnNames.Empresa_acca
		Pk(2) = ColumnNames.NumAccl_acca
		Pk(3) = ColumnNames.NumParcProc_acca
		Pk(4) = ColumnNames.NumProc_acca
		Pk(5) = ColumnNames.Obra_acca

		Return Pk
	End Function


	''' <summary>
	''' Positions the cursor on the row indexed by Index.
	''' </summary>
		Public Overloads Sub Item(Index as Int32)

		Dim i As Int32

		' Index is clamped to the rows that exist. Index >= RowCount rewinds and calls
		' MoveNext RowCount - 1 times, leaving the cursor on the last row. Index <= 0 leaves
		' the cursor on the first row. Otherwise the cursor lands on the zero-based row Index.
		' With RowCount = 5, Index 2 makes two moves and lands on the third row, while Index 9
		' makes four moves and ends on the last row. Every call rewinds and walks forward, so
		' the cost grows with Index.
		If Index >= Me.RowCount Then

			Me.Rewind()

			' With RowCount 0 or 1 the loop's upper bound is -2 or -1, so no MoveNext runs and
			' only the Rewind takes effect.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

		ElseIf Index <= 0 Then

			Me.Rewind()

		Else

			Me.Rewind()

			For i = 0 To Index - 1
				Me.MoveNext()
			Next

		End If

	End Sub

	Private _joins As JoinsProxy = Nothing


	''' <summary>
	''' SetJoins runs only on the read that creates the proxy. After that, the base Query and this
	''' property refer to the same JoinsProxy instance.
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
	''' The one validation step that AddNew, Insert and Alter call before writing. Throw with no
	''' operand rethrows the caught exception with its original stack trace.
	''' </summary>
	Private Sub ValidaDados(objAuditoriaContabilContasAPagarInfo As AuditoriaContabilContasAPagarInfo)
		Try
			ValidaDadosNotNull(objAuditoriaContabilContasAPagarInfo)
		Catch ex As Exception

			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(CodInsProc_acca As String, [Empresa_acca] As Int16, [NumAccl_acca] As Int64, NumParcProc_acca As Integer, NumProc_acca As Integer, [Obra_acca] As String)
	End Sub


	''' <summary>
	''' Collects the name of every missing required field before throwing, so one exception reports
	''' all of them. The numeric and Double columns, including the numeric keys, are not checked
	''' here.
	''' </summary>
	Private Sub ValidaDadosNotNull(objAuditoriaContabilContasAPagarInfo As AuditoriaContabilContasAPagarInfo)
		Dim ErrNotNull As String = ""
		Try
			' For text fields only Nothing counts as missing. For example, with Obra_acca and
			' CapItem_acca set to Nothing and everything else filled, ErrNotNull becomes
			' "Obra_acca,CapItem_acca," with a trailing comma.
			If objAuditoriaContabilContasAPagarInfo.Obra_acca Is Nothing Then
				ErrNotNull += "Obra_acca,"
			End if
			If objAuditoriaContabilContasAPagarInfo.ObraFiscal_acca Is Nothing Then
				ErrNotNull += "ObraFiscal_acca,"
			End if
			If objAuditoriaContabilContasAPagarInfo.CodInsProc_acca Is Nothing Then
				ErrNotNull += "CodInsProc_acca,"
			End if
			If objAuditoriaContabilContasAPagarInfo.CapItem_acca Is Nothing Then
				ErrNotNull += "CapItem_acca,"
			End if
			' A DateTime cannot be Nothing, so each date is compared with the value CDate produces
			' from this literal. A date equal to that value is reported as missing.
			If objAuditoriaContabilContasAPagarInfo.DtVencParcProc_acca = CDate("#12:00:00 AM#") Then
				ErrNotNull += "DtVencParcProc_acca,"
			End if
			If objAuditoriaContabilContasAPagarInfo.DtPagParcProc_acca = CDate("#12:00:00 AM#") Then
				ErrNotNull += "DtPagParcProc_acca,"
			End if
			If objAuditoriaContabilContasAPagarInfo.DtDocFiscProc_acca = CDate("#12:00:00 AM#") Then
				ErrNotNull += "DtDocFiscProc_acca,"
			End if
			If objAuditoriaContabilContasAPagarInfo.DocFiscalProc_acca Is Nothing Then
				ErrNotNull += "DocFiscalProc_acca,"
			End if
			' The exception is raised only when at least one name was collected. The name list
			' goes in the second argument and an empty string in the first.
			If Not ErrNotNull = "" Then
				Throw new ExceptionValoresInvalidos("",ErrNotNull)
			End If
		Catch ex As Exception

			Throw
		End Try
	End Sub


	''' <summary>
	''' Create a new AuditoriaContabilContasAPagar.<br></br>
	''' </summary>
	''' <remarks>If the record already exists, load it.</remarks>
	''' <param name="objAuditoriaContabilContasAPagarInfo">Info objAuditoriaContabilContasAPagarInfo que contém os valores a serem armazenados.</param>
	Public Overloads Sub AddNew(ByVal objAuditoriaContabilContasAPagarInfo As AuditoriaContabilContasAPagarInfo)
		Try
			' Valida se os dados estão OK
			Me.ValidaDados(objAuditoriaContabilContasAPagarInfo)

			' With no rows loaded there is nothing to search, so a blank row is added directly.
			If Me.RowCount = 0 Then
				MyBase.AddNew()
			Else
                   ' Positions the cursor on the loaded row whose key matches the Info. EOF
                   ' afterwards means no match was found, and a blank row is added.
                   Me.FindByPrimaryKey(objAuditoriaContabilContasAPagarInfo)

				' For example, with three rows loaded and an Info whose key equals the second row,
				' the cursor stops on row 2. Because it is not at EOF, no row is added and row 2
				' is overwritten below.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If

			End If

	' All fourteen columns, the key included, are written to whichever row is current. This relies
	' on the branch above having either found the row or created it.
	Me.[Empresa_acca] = objAuditoriaContabilContasAPagarInfo.[Empresa_acca]
	Me.[Obra_acca] = objAuditoriaContabilContasAPagarInfo.[Obra_acca]
	Me.[ObraFiscal_acca] = objAuditoriaContabilContasAPagarInfo.[ObraFiscal_acca]
	Me.[NumProc_acca] = objAuditoriaContabilContasAPagarInfo.[NumProc_acca]
	Me.[NumParcProc_acca] = objAuditoriaContabilContasAPagarInfo.[NumParcProc_acca]
	Me.[CodInsProc_acca] = objAuditoriaContabilContasAPagarInfo.[CodInsProc_acca]
	Me.[NumAccl_acca] = objAuditoriaContabilContasAPagarInfo.[NumAccl_acca]
	Me.[ValorItem_acca] = objAuditoriaContabilContasAPagarInfo.[ValorItem_acca]
	Me.[CapItem_acca] = objAuditoriaContabilContasAPagarInfo.[CapItem_acca]
	Me.[DtVencParcProc_acca] = objAuditoriaContabilContasAPagarInfo.[DtVencParcProc_acca]
	Me.[DtPagParcProc_acca] = objAuditoriaContabilContasAPagarInfo.[DtPagParcProc_acca]
	Me.[VlDocFiscProc_acca] = objAuditoriaContabilContasAPagarInfo.[VlDocFiscProc_acca]
	Me.[DtDocFiscProc_acca] = objAuditoriaContabilContasAPagarInfo.[DtDocFiscProc_acca]
	Me.[DocFiscalProc_acca] = objAuditoriaContabilContasAPagarInfo.[DocFiscalProc_acca]
		Catch ex As Exception

			Throw
		End Try

	End Sub

	''' <summary>
	''' Inclui uma nova AuditoriaContabilContasAPagar.<br></br>
	''' </summary>
	''' <remarks>Insere um novo registro mesmo que ele já exista.</remarks>
	''' <param name="objAuditoriaContabilContasAPagarInfo">Info objAuditoriaContabilContasAPagarInfo que contém os valores a serem armazenados.</param>
	Public Sub Insert(ByVal objAuditoriaContabilContasAPagarInfo As AuditoriaContabilContasAPagarInfo)
		Try
			' Valida se os dados estão OK
			Me.ValidaDados(objAuditoriaContabilContasAPagarInfo)
			' Validates first and then hands the whole Info to the base Insert. Unlike AddNew, the
			' loaded rows are not searched.
			MyBase.Insert(objAuditoriaContabilContasAPagarInfo)
		Catch ex As Exception

			Throw
		End Try

	End Sub


	''' <summary>
	''' Altera uma AuditoriaContabilContasAPagar já existente.<br></br>
	''' </summary>
	''' <param name="objAuditoriaContabilContasAPagarInfo">Info objAuditoriaContabilContasAPagarInfo que contém os valores a serem armazenados.</param>
	Public Sub Alter(ByVal objAuditoriaContabilContasAPagarInfo As AuditoriaContabilContasAPagarInfo)
		Try
			' Valida se os dados estão OK
			Me.ValidaDados(objAuditoriaContabilContasAPagarInfo)

			' Grava registro no banco
			MyBase.Alter(objAuditoriaContabilContasAPagarInfo)
		Catch ex As Exception

			Throw
		End Try

	End Sub


	''' <summary>
	''' Delete a AuditoriaContabilContasAPagar.<br></br>
	''' </summary>
	''' <param name="CodInsProc_acca">Campo que identifica a AuditoriaContabilContasAPagar desejada.</param>
	''' <param name="Empresa_acca">Campo que identifica a AuditoriaContabilContasAPagar desejada.</param>
	''' <param name="NumAccl_acca">Campo que identifica a AuditoriaContabilContasAPagar desejada.</param>
	''' <param name="NumParcProc_acca">Campo que identifica a AuditoriaContabilContasAPagar desejada.</param>
	''' <param name="NumProc_acca">Campo que identifica a AuditoriaContabilContasAPagar desejada.</param>
	''' <param name="Obra_acca">Campo que identifica a AuditoriaContabilContasAPagar desejada.</param>
	Public Sub Delete( CodInsProc_acca As String,  [Empresa_acca] As Int16,  [NumAccl_acca] As Int64,  NumParcProc_acca As Integer,  NumProc_acca As Integer,  [Obra_acca] As String)
		Try
			' Valida os dados a serem excluidos
			Me.ValidaDELETE(CodInsProc_acca, Empresa_acca, NumAccl_acca, NumParcProc_acca, NumProc_acca, Obra_acca)

			' Only the six key fields are set. The other fields keep their defaults, and this path
			' never runs ValidaDados, so those defaults raise no not-null error.
			Dim objAuditoriaContabilContasAPagarInfo As New AuditoriaContabilContasAPagarInfo

			objAuditoriaContabilContasAPagarInfo.CodInsProc_acca = CodInsProc_acca
			objAuditoriaContabilContasAPagarInfo.Empresa_acca = Empresa_acca
			objAuditoriaContabilContasAPagarInfo.NumAccl_acca = NumAccl_acca
			objAuditoriaContabilContasAPagarInfo.NumParcProc_acca = NumParcProc_acca
			objAuditoriaContabilContasAPagarInfo.NumProc_acca = NumProc_acca
			objAuditoriaContabilContasAPagarInfo.Obra_acca = Obra_acca
			' All the deleting work happens in the Info overload.
			Delete(objAuditoriaContabilContasAPagarInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Delete a AuditoriaContabilContasAPagar.<br></br>
	''' </summary>
	''' <param name="objAuditoriaContabilContasAPagarInfo">Info que indenfica a AuditoriaContabilContasAPagar desejada.</param>
	Public Sub Delete(ByVal objAuditoriaContabilContasAPagarInfo As AuditoriaContabilContasAPagarInfo)
		Dim objAuditoriaContabilContasAPagar As New Talledex.UAU.Repositorio.AuditoriaContabilContasAPagar
		Try
			' Valida os dados a serem excluidos
		Me.ValidaDELETE(objAuditoriaContabilContasAPagarInfo.CodInsProc_acca, objAuditoriaContabilContasAPagarInfo.Empresa_acca, objAuditoriaContabilContasAPagarInfo.NumAccl_acca,objAuditoriaContabilContasAPagarInfo.NumParcProc_acca,objAuditoriaContabilContasAPagarInfo.NumProc_acca,objAuditoriaContabilContasAPagarInfo.Obra_acca )

		' The base Delete runs first with the caller's Info. The loaded recordset is adjusted only
		' afterwards.
		MyBase.Delete(objAuditoriaContabilContasAPagarInfo)

		' With RowCount 0 there is no loaded row to remove, so the position and filter are left
		' alone.
		If Not Me.RowCount = 0 Then

			' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor and
			' the caller's current row should be back in place afterwards.
			Me.ArmazenarPosicaoEFiltro()

			' A separate Info carries only the six key values into FindByPrimaryKey, so no non-key
			' field of the caller's Info takes part in the search.
			Dim objAuditoriaContabilContasAPagarInfoFilter As New AuditoriaContabilContasAPagarInfo

			objAuditoriaContabilContasAPagarInfoFilter.CodInsProc_acca = objAuditoriaContabilContasAPagarInfo.CodInsProc_acca
			objAuditoriaContabilContasAPagarInfoFilter.Empresa_acca = objAuditoriaContabilContasAPagarInfo.Empresa_acca
			objAuditoriaContabilContasAPagarInfoFilter.NumAccl_acca = objAuditoriaContabilContasAPagarInfo.NumAccl_acca
			objAuditoriaContabilContasAPagarInfoFilter.NumParcProc_acca = objAuditoriaContabilContasAPagarInfo.NumParcProc_acca
			objAuditoriaContabilContasAPagarInfoFilter.NumProc_acca = objAuditoriaContabilContasAPagarInfo.NumProc_acca
			objAuditoriaContabilContasAPagarInfoFilter.Obra_acca = objAuditoriaContabilContasAPagarInfo.Obra_acca
			Me.FindByPrimaryKey(objAuditoriaContabilContasAPagarInfoFilter)

			If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
				' Removes only the matching row from the recordset. AcceptChanges is then applied
				' with adAffectCurrent, so only that record's change is committed in the
				' recordset.
				CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If

			' Puts back the position and filter saved before the search, whether or not a matching
			' row was found.
			Me.RestaurarPosicaoFiltro()

		End If

	Catch ex As Exception

		Throw

	End Try

	End Sub

	''' <summary>
	''' Retorna uma Info da AuditoriaContabilContasAPagar.<br></br>
	''' </summary>
	''' <returns>AuditoriaContabilContasAPagarInfo com a AuditoriaContabilContasAPagar posicionada.</returns>
	Public Function GetInfoData() As AuditoriaContabilContasAPagarInfo

		Dim objAuditoriaContabilContasAPagarInfo As AuditoriaContabilContasAPagarInfo = New AuditoriaContabilContasAPagarInfo

		' Fields are copied unless EOF or BOF is true, that is, when there is no current row.
		' In that case the returned Info keeps its default values. The function never returns
		' Nothing, so callers cannot detect "no row" with a Nothing check.
		If Not CType(DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(DefaultView, UAUADODB.RecordsetClass).BOF Then

			' These right-hand names are this entity's own properties, so the values come from
			' whichever row the cursor is on. Position it first, for example with Item.
			objAuditoriaContabilContasAPagarInfo.Empresa_acca = Empresa_acca
			objAuditoriaContabilContasAPagarInfo.Obra_acca = Obra_acca
			objAuditoriaContabilContasAPagarInfo.ObraFiscal_acca = ObraFiscal_acca
			objAuditoriaContabilContasAPagarInfo.NumProc_acca = NumProc_acca
			objAuditoriaContabilContasAPagarInfo.NumParcProc_acca = NumParcProc_acca
			objAuditoriaContabilContasAPagarInfo.CodInsProc_acca = CodInsProc_acca
			objAuditoriaContabilContasAPagarInfo.NumAccl_acca = NumAccl_acca
			objAuditoriaContabilContasAPagarInfo.ValorItem_acca = ValorItem_acca
			objAuditoriaContabilContasAPagarInfo.CapItem_acca = CapItem_acca
			objAuditoriaContabilContasAPagarInfo.DtVencParcProc_acca = DtVencParcProc_acca
			objAuditoriaContabilContasAPagarInfo.DtPagParcProc_acca = DtPagParcProc_acca
			objAuditoriaContabilContasAPagarInfo.VlDocFiscProc_acca = VlDocFiscProc_acca
			objAuditoriaContabilContasAPagarInfo.DtDocFiscProc_acca = DtDocFiscProc_acca
			objAuditoriaContabilContasAPagarInfo.DocFiscalProc_acca = DocFiscalProc_acca
		End If

		Return objAuditoriaContabilContasAPagarInfo

	End Function

#Region "Parameters"
	''' <summary>
	''' Each shared property calls the factory again on every read instead of caching a parameter.
	''' Names are "@" plus the column name, which GetInsertCommand and AddJoinCondition rely on when
	''' they strip the "@".
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property [Empresa_acca] As UAUADODB.Parameter
			Get
				' Fixed-size types pass 0 as the size. The VarChar columns pass their lengths: 5
				' for Obra_acca and ObraFiscal_acca, 10 for CodInsProc_acca, 30 for CapItem_acca
				' and 20 for DocFiscalProc_acca.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_acca", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property [Obra_acca] As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_acca", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property [ObraFiscal_acca] As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraFiscal_acca", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property [NumProc_acca] As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_acca", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property [NumParcProc_acca] As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcProc_acca", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property [CodInsProc_acca] As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodInsProc_acca", SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property [NumAccl_acca] As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAccl_acca", SqlDbType.BigInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property [ValorItem_acca] As UAUADODB.Parameter
			Get
				' The two Double columns use the overload that takes an ADO DataTypeEnum and two
				' extra numeric arguments, rather than a SqlDbType.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorItem_acca", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		Public Shared ReadOnly Property [CapItem_acca] As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapItem_acca", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property [DtVencParcProc_acca] As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtVencParcProc_acca", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property [DtPagParcProc_acca] As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtPagParcProc_acca", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property [VlDocFiscProc_acca] As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@VlDocFiscProc_acca", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		Public Shared ReadOnly Property [DtDocFiscProc_acca] As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtDocFiscProc_acca", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property [DocFiscalProc_acca] As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DocFiscalProc_acca", SqlDbType.VarChar, 20)
			End Get
		End Property

	End Class
#End Region

#Region "Base ColumnNames"
	''' <summary>
	''' Mirrors each ColumnNames constant as an instance read-only property, so callers holding the
	''' object from ColumnNamesCOM can read the names through members.
	''' </summary>
	<ComClass()> _
	Public Class AuditoriaContabilContasAPagarColumnNames

		Public ReadOnly Property [Empresa_acca] As String
			Get
				Return ColumnNames.[Empresa_acca]
			End Get
		End Property
		Public ReadOnly Property [Obra_acca] As String
			Get
				Return ColumnNames.[Obra_acca]
			End Get
		End Property
		Public ReadOnly Property [ObraFiscal_acca] As String
			Get
				Return ColumnNames.[ObraFiscal_acca]
			End Get
		End Property
		Public ReadOnly Property [NumProc_acca] As String
			Get
				Return ColumnNames.[NumProc_acca]
			End Get
		End Property
		Public ReadOnly Property [NumParcProc_acca] As String
			Get
				Return ColumnNames.[NumParcProc_acca]
			End Get
		End Property
		Public ReadOnly Property [CodInsProc_acca] As String
			Get
				Return ColumnNames.[CodInsProc_acca]
			End Get
		End Property
		Public ReadOnly Property [NumAccl_acca] As String
			Get
				Return ColumnNames.[NumAccl_acca]
			End Get
		End Property
		Public ReadOnly Property [ValorItem_acca] As String
			Get
				Return ColumnNames.[ValorItem_acca]
			End Get
		End Property
		Public ReadOnly Property [CapItem_acca] As String
			Get
				Return ColumnNames.[CapItem_acca]
			End Get
		End Property
		Public ReadOnly Property [DtVencParcProc_acca] As String
			Get
				Return ColumnNames.[DtVencParcProc_acca]
			End Get
		End Property
		Public ReadOnly Property [DtPagParcProc_acca] As String
			Get
				Return ColumnNames.[DtPagParcProc_acca]
			End Get
		End Property
		Public ReadOnly Property [VlDocFiscProc_acca] As String
			Get
				Return ColumnNames.[VlDocFiscProc_acca]
			End Get
		End Property
		Public ReadOnly Property [DtDocFiscProc_acca] As String
			Get
				Return ColumnNames.[DtDocFiscProc_acca]
			End Get
		End Property
		Public ReadOnly Property [DocFiscalProc_acca] As String
			Get
				Return ColumnNames.[DocFiscalProc_acca]
			End Get
		End Property

	End Class

	''' <summary>
	''' Each constant equals its own name. These strings are the column names used by the typed
	''' properties, GetPrimaryKeyFields, the where and aggregate parameters and the join dictionary
	''' keys, so changing one changes all of these uses together.
	''' </summary>
	<ComVisible(False)> _
			Public Class ColumnNames
		Public Const [Empresa_acca] As String = "Empresa_acca"
		Public Const [Obra_acca] As String = "Obra_acca"
		Public Const [ObraFiscal_acca] As String = "ObraFiscal_acca"
		Public Const [NumProc_acca] As String = "NumProc_acca"
		Public Const [NumParcProc_acca] As String = "NumParcProc_acca"
		Public Const [CodInsProc_acca] As String = "CodInsProc_acca"
		Public Const [NumAccl_acca] As String = "NumAccl_acca"
		Public Const [ValorItem_acca] As String = "ValorItem_acca"
		Public Const [CapItem_acca] As String = "CapItem_acca"
		Public Const [DtVencParcProc_acca] As String = "DtVencParcProc_acca"
		Public Const [DtPagParcProc_acca] As String = "DtPagParcProc_acca"
		Public Const [VlDocFiscProc_acca] As String = "VlDocFiscProc_acca"
		Public Const [DtDocFiscProc_acca] As String = "DtDocFiscProc_acca"
		Public Const [DocFiscalProc_acca] As String = "DocFiscalProc_acca"
	End Class

	''' <summary>
	''' All slots start as Nothing. They are touched only by being passed to GetField, which
	''' receives the column name alongside.
	''' </summary>
	Private Class MyFields
		Public Property [Empresa_acca] As UAUADODB.Field
		Public Property [Obra_acca] As UAUADODB.Field
		Public Property [ObraFiscal_acca] As UAUADODB.Field
		Public Property [NumProc_acca] As UAUADODB.Field
		Public Property [NumParcProc_acca] As UAUADODB.Field
		Public Property [CodInsProc_acca] As UAUADODB.Field
		Public Property [NumAccl_acca] As UAUADODB.Field
		Public Property [ValorItem_acca] As UAUADODB.Field
		Public Property [CapItem_acca] As UAUADODB.Field
		Public Property [DtVencParcProc_acca] As UAUADODB.Field
		Public Property [DtPagParcProc_acca] As UAUADODB.Field
		Public Property [VlDocFiscProc_acca] As UAUADODB.Field
		Public Property [DtDocFiscProc_acca] As UAUADODB.Field
		Public Property [DocFiscalProc_acca] As UAUADODB.Field

	End Class
#End Region

#Region "Where Clause"
	''' <summary>
	''' Gives each column one cached WhereParameter tied to the entity passed to the constructor.
	''' Its TearOff does the actual creation and registration.
	''' </summary>
	<ComVisible(False)> _
			Public Class WhereClause

#Region "TearOff's class"

		''' <summary>
		''' Every read of a tear-off property creates a new Equal parameter and registers it with
		''' the entity's Query under QuerySource. Reading one property twice therefore registers two
		''' parameters, which is why the WhereClause properties cache the first one.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property [Empresa_acca] As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.[Empresa_acca], Parameters.[Empresa_acca], WhereParameter.Operand.Equal)
					' The registration is keyed by the entity's QuerySource, so the same tear-off
					' on another entity registers under that entity's table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property


			Public ReadOnly Property [Obra_acca] As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.[Obra_acca], Parameters.[Obra_acca], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property


			Public ReadOnly Property [ObraFiscal_acca] As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.[ObraFiscal_acca], Parameters.[ObraFiscal_acca], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property


			Public ReadOnly Property [NumProc_acca] As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.[NumProc_acca], Parameters.[NumProc_acca], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property


			Public ReadOnly Property [NumParcProc_acca] As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.[NumParcProc_acca], Parameters.[NumParcProc_acca], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property


			Public ReadOnly Property [CodInsProc_acca] As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.[CodInsProc_acca], Parameters.[CodInsProc_acca], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property


			Public ReadOnly Property [NumAccl_acca] As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.[NumAccl_acca], Parameters.[NumAccl_acca], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property


			Public ReadOnly Property [ValorItem_acca] As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.[ValorItem_acca], Parameters.[ValorItem_acca], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property


			Public ReadOnly Property [CapItem_acca] As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.[CapItem_acca], Parameters.[CapItem_acca], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property


			Public ReadOnly Property [DtVencParcProc_acca] As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.[DtVencParcProc_acca], Parameters.[DtVencParcProc_acca], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property


			Public ReadOnly Property [DtPagParcProc_acca] As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.[DtPagParcProc_acca], Parameters.[DtPagParcProc_acca], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property


			Public ReadOnly Property [VlDocFiscProc_acca] As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.[VlDocFiscProc_acca], Parameters.[VlDocFiscProc_acca], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property


			Public ReadOnly Property [DtDocFiscProc_acca] As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.[DtDocFiscProc_acca], Parameters.[DtDocFiscProc_acca], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property


			Public ReadOnly Property [DocFiscalProc_acca] As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.[DocFiscalProc_acca], Parameters.[DocFiscalProc_acca], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	'	TearOff's

		Public ReadOnly Property [Empresa_acca] As WhereParameter
			Get
				If Me._Empresa_acca_W Is Nothing Then
					' The first read registers through TearOff and caches the result, and later
					' reads return the cache without registering again. For example, reading
					' Where.Obra_acca three times adds one parameter.
					Me._Empresa_acca_W = TearOff.[Empresa_acca]
				End If
				Return Me._Empresa_acca_W
			End Get
		End Property
		Public ReadOnly Property [Obra_acca] As WhereParameter
			Get
				If Me._Obra_acca_W Is Nothing Then
					Me._Obra_acca_W = TearOff.[Obra_acca]
				End If
				Return Me._Obra_acca_W
			End Get
		End Property
		Public ReadOnly Property [ObraFiscal_acca] As WhereParameter
			Get
				If Me._ObraFiscal_acca_W Is Nothing Then
					Me._ObraFiscal_acca_W = TearOff.[ObraFiscal_acca]
				End If
				Return Me._ObraFiscal_acca_W
			End Get
		End Property
		Public ReadOnly Property [NumProc_acca] As WhereParameter
			Get
				If Me._NumProc_acca_W Is Nothing Then
					Me._NumProc_acca_W = TearOff.[NumProc_acca]
				End If
				Return Me._NumProc_acca_W
			End Get
		End Property
		Public ReadOnly Property [NumParcProc_acca] As WhereParameter
			Get
				If Me._NumParcProc_acca_W Is Nothing Then
					Me._NumParcProc_acca_W = TearOff.[NumParcProc_acca]
				End If
				Return Me._NumParcProc_acca_W
			End Get
		End Property
		Public ReadOnly Property [CodInsProc_acca] As WhereParameter
			Get
				If Me._CodInsProc_acca_W Is Nothing Then
					Me._CodInsProc_acca_W = TearOff.[CodInsProc_acca]
				End If
				Return Me._CodInsProc_acca_W
			End Get
		End Property
		Public ReadOnly Property [NumAccl_acca] As WhereParameter
			Get
				If Me._NumAccl_acca_W Is Nothing Then
					Me._NumAccl_acca_W = TearOff.[NumAccl_acca]
				End If
				Return Me._NumAccl_acca_W
			End Get
		End Property
		Public ReadOnly Property [ValorItem_acca] As WhereParameter
			Get
				If Me._ValorItem_acca_W Is Nothing Then
					Me._ValorItem_acca_W = TearOff.[ValorItem_acca]
				End If
				Return Me._ValorItem_acca_W
			End Get
		End Property
		Public ReadOnly Property [CapItem_acca] As WhereParameter
			Get
				If Me._CapItem_acca_W Is Nothing Then
					Me._CapItem_acca_W = TearOff.[CapItem_acca]
				End If
				Return Me._CapItem_acca_W
			End Get
		End Property
		Public ReadOnly Property [DtVencParcProc_acca] As WhereParameter
			Get
				If Me._DtVencParcProc_acca_W Is Nothing Then
					Me._DtVencParcProc_acca_W = TearOff.[DtVencParcProc_acca]
				End If
				Return Me._DtVencParcProc_acca_W
			End Get
		End Property
		Public ReadOnly Property [DtPagParcProc_acca] As WhereParameter
			Get
				If Me._DtPagParcProc_acca_W Is Nothing Then
					Me._DtPagParcProc_acca_W = TearOff.[DtPagParcProc_acca]
				End If
				Return Me._DtPagParcProc_acca_W
			End Get
		End Property
		Public ReadOnly Property [VlDocFiscProc_acca] As WhereParameter
			Get
				If Me._VlDocFiscProc_acca_W Is Nothing Then
					Me._VlDocFiscProc_acca_W = TearOff.[VlDocFiscProc_acca]
				End If
				Return Me._VlDocFiscProc_acca_W
			End Get
		End Property
		Public ReadOnly Property [DtDocFiscProc_acca] As WhereParameter
			Get
				If Me._DtDocFiscProc_acca_W Is Nothing Then
					Me._DtDocFiscProc_acca_W = TearOff.[DtDocFiscProc_acca]
				End If
				Return Me._DtDocFiscProc_acca_W
			End Get
		End Property
		Public ReadOnly Property [DocFiscalProc_acca] As WhereParameter
			Get
				If Me._DocFiscalProc_acca_W Is Nothing Then
					Me._DocFiscalProc_acca_W = TearOff.[DocFiscalProc_acca]
				End If
				Return Me._DocFiscalProc_acca_W
			End Get
		End Property

		''' <summary>
		''' Sets the fourteen cached parameters back to Nothing and then flushes the entity's where
		''' parameters. Each property's next read therefore creates and registers a new parameter.
		''' </summary>
		Public Sub WhereClauseReset()
			Me._Empresa_acca_W = Nothing
			Me._Obra_acca_W = Nothing
			Me._ObraFiscal_acca_W = Nothing
			Me._NumProc_acca_W = Nothing
			Me._NumParcProc_acca_W = Nothing
			Me._CodInsProc_acca_W = Nothing
			Me._NumAccl_acca_W = Nothing
			Me._ValorItem_acca_W = Nothing
			Me._CapItem_acca_W = Nothing
			Me._DtVencParcProc_acca_W = Nothing
			Me._DtPagParcProc_acca_W = Nothing
			Me._VlDocFiscProc_acca_W = Nothing
			Me._DtDocFiscProc_acca_W = Nothing
			Me._DocFiscalProc_acca_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		End Sub

		Private _Empresa_acca_W as WhereParameter = Nothing
		Private _Obra_acca_W as WhereParameter = Nothing
		Private _ObraFiscal_acca_W as WhereParameter = Nothing
		Private _NumProc_acca_W as WhereParameter = Nothing
		Private _NumParcProc_acca_W as WhereParameter = Nothing
		Private _CodInsProc_acca_W as WhereParameter = Nothing
		Private _NumAccl_acca_W as WhereParameter = Nothing
		Private _ValorItem_acca_W as WhereParameter = Nothing
		Private _CapItem_acca_W as WhereParameter = Nothing
		Private _DtVencParcProc_acca_W as WhereParameter = Nothing
		Private _DtPagParcProc_acca_W as WhereParameter = Nothing
		Private _VlDocFiscProc_acca_W as WhereParameter = Nothing
		Private _DtDocFiscProc_acca_W as WhereParameter = Nothing
		Private _DocFiscalProc_acca_W as WhereParameter = Nothing

		''' <summary>
		''' Keeps the entity whose Query and QuerySource the tear-off uses. The tear-off reaches it
		''' through its _clause reference.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' One TearOffWhereParameter per clause, created on first use and pointing back at this
		''' clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
	End Class
#End Region	' Where Clause

#Region "Aggregate Clause"
	''' <summary>
	''' Same caching pattern as WhereClause. Here the tear-off registers with AddAggregateParameter,
	''' which is not given a QuerySource.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property [Empresa_acca] As AggregateParameter
			Get
				If Me._Empresa_acca_W Is Nothing Then
					' The first read registers an aggregate parameter through TearOff and caches
					' it, and later reads return the cache.
					Me._Empresa_acca_W = TearOff.[Empresa_acca]
				End If
				Return Me._Empresa_acca_W
			End Get
		End Property
		Public ReadOnly Property [Obra_acca] As AggregateParameter
			Get
				If Me._Obra_acca_W Is Nothing Then
					Me._Obra_acca_W = TearOff.[Obra_acca]
				End If
				Return Me._Obra_acca_W
			End Get
		End Property
		Public ReadOnly Property [ObraFiscal_acca] As AggregateParameter
			Get
				If Me._ObraFiscal_acca_W Is Nothing Then
					Me._ObraFiscal_acca_W = TearOff.[ObraFiscal_acca]
				End If
				Return Me._ObraFiscal_acca_W
			End Get
		End Property
		Public ReadOnly Property [NumProc_acca] As AggregateParameter
			Get
				If Me._NumProc_acca_W Is Nothing Then
					Me._NumProc_acca_W = TearOff.[NumProc_acca]
				End If
				Return Me._NumProc_acca_W
			End Get
		End Property
		Public ReadOnly Property [NumParcProc_acca] As AggregateParameter
			Get
				If Me._NumParcProc_acca_W Is Nothing Then
					Me._NumParcProc_acca_W = TearOff.[NumParcProc_acca]
				End If
				Return Me._NumParcProc_acca_W
			End Get
		End Property
		Public ReadOnly Property [CodInsProc_acca] As AggregateParameter
			Get
				If Me._CodInsProc_acca_W Is Nothing Then
					Me._CodInsProc_acca_W = TearOff.[CodInsProc_acca]
				End If
				Return Me._CodInsProc_acca_W
			End Get
		End Property
		Public ReadOnly Property [NumAccl_acca] As AggregateParameter
			Get
				If Me._NumAccl_acca_W Is Nothing Then
					Me._NumAccl_acca_W = TearOff.[NumAccl_acca]
				End If
				Return Me._NumAccl_acca_W
			End Get
		End Property
		Public ReadOnly Property [ValorItem_acca] As AggregateParameter
			Get
				If Me._ValorItem_acca_W Is Nothing Then
					Me._ValorItem_acca_W = TearOff.[ValorItem_acca]
				End If
				Return Me._ValorItem_acca_W
			End Get
		End Property
		Public ReadOnly Property [CapItem_acca] As AggregateParameter
			Get
				If Me._CapItem_acca_W Is Nothing Then
					Me._CapItem_acca_W = TearOff.[CapItem_acca]
				End If
				Return Me._CapItem_acca_W
			End Get
		End Property
		Public ReadOnly Property [DtVencParcProc_acca] As AggregateParameter
			Get
				If Me._DtVencParcProc_acca_W Is Nothing Then
					Me._DtVencParcProc_acca_W = TearOff.[DtVencParcProc_acca]
				End If
				Return Me._DtVencParcProc_acca_W
			End Get
		End Property
		Public ReadOnly Property [DtPagParcProc_acca] As AggregateParameter
			Get
				If Me._DtPagParcProc_acca_W Is Nothing Then
					Me._DtPagParcProc_acca_W = TearOff.[DtPagParcProc_acca]
				End If
				Return Me._DtPagParcProc_acca_W
			End Get
		End Property
		Public ReadOnly Property [VlDocFiscProc_acca] As AggregateParameter
			Get
				If Me._VlDocFiscProc_acca_W Is Nothing Then
					Me._VlDocFiscProc_acca_W = TearOff.[VlDocFiscProc_acca]
				End If
				Return Me._VlDocFiscProc_acca_W
			End Get
		End Property
		Public ReadOnly Property [DtDocFiscProc_acca] As AggregateParameter
			Get
				If Me._DtDocFiscProc_acca_W Is Nothing Then
					Me._DtDocFiscProc_acca_W = TearOff.[DtDocFiscProc_acca]
				End If
				Return Me._DtDocFiscProc_acca_W
			End Get
		End Property
		Public ReadOnly Property [DocFiscalProc_acca] As AggregateParameter
			Get
				If Me._DocFiscalProc_acca_W Is Nothing Then
					Me._DocFiscalProc_acca_W = TearOff.[DocFiscalProc_acca]
				End If
				Return Me._DocFiscalProc_acca_W
			End Get
		End Property

		''' <summary>
		''' Clears all fourteen caches and then flushes the entity's aggregate parameters, so the
		''' next read of any column registers again.
		''' </summary>
		Public Sub AggregateClauseReset()
			Me._Empresa_acca_W = Nothing
			Me._Obra_acca_W = Nothing
			Me._ObraFiscal_acca_W = Nothing
			Me._NumProc_acca_W = Nothing
			Me._NumParcProc_acca_W = Nothing
			Me._CodInsProc_acca_W = Nothing
			Me._NumAccl_acca_W = Nothing
			Me._ValorItem_acca_W = Nothing
			Me._CapItem_acca_W = Nothing
			Me._DtVencParcProc_acca_W = Nothing
			Me._DtPagParcProc_acca_W = Nothing
			Me._VlDocFiscProc_acca_W = Nothing
			Me._DtDocFiscProc_acca_W = Nothing
			Me._DocFiscalProc_acca_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _Empresa_acca_W as AggregateParameter = Nothing
		Private _Obra_acca_W as AggregateParameter = Nothing
		Private _ObraFiscal_acca_W as AggregateParameter = Nothing
		Private _NumProc_acca_W as AggregateParameter = Nothing
		Private _NumParcProc_acca_W as AggregateParameter = Nothing
		Private _CodInsProc_acca_W as AggregateParameter = Nothing
		Private _NumAccl_acca_W as AggregateParameter = Nothing
		Private _ValorItem_acca_W as AggregateParameter = Nothing
		Private _CapItem_acca_W as AggregateParameter = Nothing
		Private _DtVencParcProc_acca_W as AggregateParameter = Nothing
		Private _DtPagParcProc_acca_W as AggregateParameter = Nothing
		Private _VlDocFiscProc_acca_W as AggregateParameter = Nothing
		Private _DtDocFiscProc_acca_W as AggregateParameter = Nothing
		Private _DocFiscalProc_acca_W as AggregateParameter = Nothing

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

		
	Public ReadOnly Property [Empresa_acca] As AggregateParameter
			Get
				' Built from the column name and a newly created parameter, and added to the Query
				' with no table argument.
				Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.[Empresa_acca], Parameters.[Empresa_acca])
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property [Obra_acca] As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.[Obra_acca], Parameters.[Obra_acca])
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property [ObraFiscal_acca] As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.[ObraFiscal_acca], Parameters.[ObraFiscal_acca])
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property [NumProc_acca] As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.[NumProc_acca], Parameters.[NumProc_acca])
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property [NumParcProc_acca] As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.[NumParcProc_acca], Parameters.[NumParcProc_acca])
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property [CodInsProc_acca] As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.[CodInsProc_acca], Parameters.[CodInsProc_acca])
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property [NumAccl_acca] As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.[NumAccl_acca], Parameters.[NumAccl_acca])
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property [ValorItem_acca] As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.[ValorItem_acca], Parameters.[ValorItem_acca])
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property [CapItem_acca] As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.[CapItem_acca], Parameters.[CapItem_acca])
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property [DtVencParcProc_acca] As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.[DtVencParcProc_acca], Parameters.[DtVencParcProc_acca])
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property [DtPagParcProc_acca] As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.[DtPagParcProc_acca], Parameters.[DtPagParcProc_acca])
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property [VlDocFiscProc_acca] As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.[VlDocFiscProc_acca], Parameters.[VlDocFiscProc_acca])
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property [DtDocFiscProc_acca] As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.[DtDocFiscProc_acca], Parameters.[DtDocFiscProc_acca])
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property [DocFiscalProc_acca] As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.[DocFiscalProc_acca], Parameters.[DocFiscalProc_acca])
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
	End Class
#End Region	' Aggregate Clause

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter. The conditions live in that JoinParameter's JoinConditions
	''' dictionary keyed by column name, while the _J fields only cache them for this wrapper
	''' instance.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _Empresa_acca_J As JoinCondition = Nothing
		Private _Obra_acca_J As JoinCondition = Nothing
		Private _ObraFiscal_acca_J As JoinCondition = Nothing
		Private _NumProc_acca_J As JoinCondition = Nothing
		Private _NumParcProc_acca_J As JoinCondition = Nothing
		Private _CodInsProc_acca_J As JoinCondition = Nothing
		Private _NumAccl_acca_J As JoinCondition = Nothing
		Private _ValorItem_acca_J As JoinCondition = Nothing
		Private _CapItem_acca_J As JoinCondition = Nothing
		Private _DtVencParcProc_acca_J As JoinCondition = Nothing
		Private _DtPagParcProc_acca_J As JoinCondition = Nothing
		Private _VlDocFiscProc_acca_J As JoinCondition = Nothing
		Private _DtDocFiscProc_acca_J As JoinCondition = Nothing
		Private _DocFiscalProc_acca_J As JoinCondition = Nothing


		''' <summary>
		''' The join tear-off consults the dictionary before creating anything, so it never adds a
		''' second condition under the same key.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		Public ReadOnly Property [Empresa_acca] As JoinCondition
			Get
				' A lookup by bare column name comes first. Repeated reads, including reads from
				' different JoinClause wrappers over the same JoinParameter, therefore return one
				' condition.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.[Empresa_acca]) Then
			 		Return Me._clause.JoinConditions(ColumnNames.[Empresa_acca])
				Else
					' On a miss, a new Equal condition is created, tagged with the table name
					' "AuditoriaContabilContasAPagar" in its last argument, and added to the
					' dictionary.
					Dim condition As New JoinCondition(ColumnNames.[Empresa_acca], Parameters.[Empresa_acca], "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilContasAPagar")
					Me._clause.AddJoinCondition(condition)
					Return condition
				End If
			End Get
		End Property

		Public ReadOnly Property [Obra_acca] As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.[Obra_acca]) Then
			 		Return Me._clause.JoinConditions(ColumnNames.[Obra_acca])
				Else
					Dim condition As New JoinCondition(ColumnNames.[Obra_acca], Parameters.[Obra_acca], "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilContasAPagar")
					Me._clause.AddJoinCondition(condition)
					Return condition
				End If
			End Get
		End Property

		Public ReadOnly Property [ObraFiscal_acca] As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.[ObraFiscal_acca]) Then
			 		Return Me._clause.JoinConditions(ColumnNames.[ObraFiscal_acca])
				Else
					Dim condition As New JoinCondition(ColumnNames.[ObraFiscal_acca], Parameters.[ObraFiscal_acca], "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilContasAPagar")
					Me._clause.AddJoinCondition(condition)
					Return condition
				End If
			End Get
		End Property

		Public ReadOnly Property [NumProc_acca] As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.[NumProc_acca]) Then
			 		Return Me._clause.JoinConditions(ColumnNames.[NumProc_acca])
				Else
					Dim condition As New JoinCondition(ColumnNames.[NumProc_acca], Parameters.[NumProc_acca], "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilContasAPagar")
					Me._clause.AddJoinCondition(condition)
					Return condition
				End If
			End Get
		End Property

		Public ReadOnly Property [NumParcProc_acca] As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.[NumParcProc_acca]) Then
			 		Return Me._clause.JoinConditions(ColumnNames.[NumParcProc_acca])
				Else
					Dim condition As New JoinCondition(ColumnNames.[NumParcProc_acca], Parameters.[NumParcProc_acca], "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilContasAPagar")
					Me._clause.AddJoinCondition(condition)
					Return condition
				End If
			End Get
		End Property

		Public ReadOnly Property [CodInsProc_acca] As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.[CodInsProc_acca]) Then
			 		Return Me._clause.JoinConditions(ColumnNames.[CodInsProc_acca])
				Else
					Dim condition As New JoinCondition(ColumnNames.[CodInsProc_acca], Parameters.[CodInsProc_acca], "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilContasAPagar")
					Me._clause.AddJoinCondition(condition)
					Return condition
				End If
			End Get
		End Property

		Public ReadOnly Property [NumAccl_acca] As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.[NumAccl_acca]) Then
			 		Return Me._clause.JoinConditions(ColumnNames.[NumAccl_acca])
				Else
					Dim condition As New JoinCondition(ColumnNames.[NumAccl_acca], Parameters.[NumAccl_acca], "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilContasAPagar")
					Me._clause.AddJoinCondition(condition)
					Return condition
				End If
			End Get
		End Property

		Public ReadOnly Property [ValorItem_acca] As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.[ValorItem_acca]) Then
			 		Return Me._clause.JoinConditions(ColumnNames.[ValorItem_acca])
				Else
					Dim condition As New JoinCondition(ColumnNames.[ValorItem_acca], Parameters.[ValorItem_acca], "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilContasAPagar")
					Me._clause.AddJoinCondition(condition)
					Return condition
				End If
			End Get
		End Property

		Public ReadOnly Property [CapItem_acca] As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.[CapItem_acca]) Then
			 		Return Me._clause.JoinConditions(ColumnNames.[CapItem_acca])
				Else
					Dim condition As New JoinCondition(ColumnNames.[CapItem_acca], Parameters.[CapItem_acca], "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilContasAPagar")
					Me._clause.AddJoinCondition(condition)
					Return condition
				End If
			End Get
		End Property

		Public ReadOnly Property [DtVencParcProc_acca] As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.[DtVencParcProc_acca]) Then
			 		Return Me._clause.JoinConditions(ColumnNames.[DtVencParcProc_acca])
				Else
					Dim condition As New JoinCondition(ColumnNames.[DtVencParcProc_acca], Parameters.[DtVencParcProc_acca], "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilContasAPagar")
					Me._clause.AddJoinCondition(condition)
					Return condition
				End If
			End Get
		End Property

		Public ReadOnly Property [DtPagParcProc_acca] As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.[DtPagParcProc_acca]) Then
			 		Return Me._clause.JoinConditions(ColumnNames.[DtPagParcProc_acca])
				Else
					Dim condition As New JoinCondition(ColumnNames.[DtPagParcProc_acca], Parameters.[DtPagParcProc_acca], "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilContasAPagar")
					Me._clause.AddJoinCondition(condition)
					Return condition
				End If
			End Get
		End Property

		Public ReadOnly Property [VlDocFiscProc_acca] As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.[VlDocFiscProc_acca]) Then
			 		Return Me._clause.JoinConditions(ColumnNames.[VlDocFiscProc_acca])
				Else
					Dim condition As New JoinCondition(ColumnNames.[VlDocFiscProc_acca], Parameters.[VlDocFiscProc_acca], "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilContasAPagar")
					Me._clause.AddJoinCondition(condition)
					Return condition
				End If
			End Get
		End Property

		Public ReadOnly Property [DtDocFiscProc_acca] As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.[DtDocFiscProc_acca]) Then
			 		Return Me._clause.JoinConditions(ColumnNames.[DtDocFiscProc_acca])
				Else
					Dim condition As New JoinCondition(ColumnNames.[DtDocFiscProc_acca], Parameters.[DtDocFiscProc_acca], "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilContasAPagar")
					Me._clause.AddJoinCondition(condition)
					Return condition
				End If
			End Get
		End Property

		Public ReadOnly Property [DocFiscalProc_acca] As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.[DocFiscalProc_acca]) Then
			 		Return Me._clause.JoinConditions(ColumnNames.[DocFiscalProc_acca])
				Else
					Dim condition As New JoinCondition(ColumnNames.[DocFiscalProc_acca], Parameters.[DocFiscalProc_acca], "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilContasAPagar")
					Me._clause.AddJoinCondition(condition)
					Return condition
				End If
			End Get
		End Property


			Private _clause as JoinParameter
		End Class

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)

			' Result columns are stored on the underlying JoinParameter, not on this wrapper, so
			' they outlive it.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		Public Sub ClearResultColumn()

			' Clears the result columns held by the JoinParameter that this wrapper shares with
			' any other wrapper for the same alias.
			Me._joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' After clearing, the next tear-off read adds a fresh condition. The per-column caches
		''' of this instance are also set back to Nothing, so column properties get a fresh one.
		''' </summary>
		Protected Sub ClearJoinConditions()

			' The dictionary belongs to the shared JoinParameter, so conditions added through
			' other JoinClause wrappers of the same alias are removed too.
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_acca_J = Nothing
			Me._Obra_acca_J = Nothing
			Me._ObraFiscal_acca_J = Nothing
			Me._NumProc_acca_J = Nothing
			Me._NumParcProc_acca_J = Nothing
			Me._CodInsProc_acca_J = Nothing
			Me._NumAccl_acca_J = Nothing
			Me._ValorItem_acca_J = Nothing
			Me._CapItem_acca_J = Nothing
			Me._DtVencParcProc_acca_J = Nothing
			Me._DtPagParcProc_acca_J = Nothing
			Me._VlDocFiscProc_acca_J = Nothing
			Me._DtDocFiscProc_acca_J = Nothing
			Me._DocFiscalProc_acca_J = Nothing

		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim columnName As String

			' Without a source clause the key is the bare column name. For example,
			' Parameters.Obra_acca gives "Obra_acca".
			If FromJoinClause is Nothing Then
				columnName = ColumnParameter.Name.Replace("@","")
			Else
				' With a source clause whose alias is "f", the same parameter gives
				' "[f].[Obra_acca]". The same column from different aliases therefore gets
				' distinct dictionary entries.
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			' This is the same dictionary the tear-offs use, and the bare-name key matches theirs.
			' An existing condition is returned as is, keeping its original operand and table tag
			' and ignoring the Operand argument.
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				Return  Me._joinparameter.JoinConditions.Item(columnName)
			Else
				' New conditions built here carry Nothing where the tear-offs pass the table name.
				Dim condition As New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
				Return condition
			End If


		End Function

		Public ReadOnly Property [Empresa_acca] As JoinCondition
			Get
				If Me._Empresa_acca_J Is Nothing Then
					' Caches the tear-off result per wrapper. Because JoinsProxy builds a new
					' wrapper on every lookup, a fresh wrapper still finds the same condition
					' through the dictionary check.
					Me._Empresa_acca_J = TearOff.[Empresa_acca]
				End If
				Return Me._Empresa_acca_J
			End Get
		End Property

		Public ReadOnly Property [Obra_acca] As JoinCondition
			Get
				If Me._Obra_acca_J Is Nothing Then
					Me._Obra_acca_J = TearOff.[Obra_acca]
				End If
				Return Me._Obra_acca_J
			End Get
		End Property

		Public ReadOnly Property [ObraFiscal_acca] As JoinCondition
			Get
				If Me._ObraFiscal_acca_J Is Nothing Then
					Me._ObraFiscal_acca_J = TearOff.[ObraFiscal_acca]
				End If
				Return Me._ObraFiscal_acca_J
			End Get
		End Property

		Public ReadOnly Property [NumProc_acca] As JoinCondition
			Get
				If Me._NumProc_acca_J Is Nothing Then
					Me._NumProc_acca_J = TearOff.[NumProc_acca]
				End If
				Return Me._NumProc_acca_J
			End Get
		End Property

		Public ReadOnly Property [NumParcProc_acca] As JoinCondition
			Get
				If Me._NumParcProc_acca_J Is Nothing Then
					Me._NumParcProc_acca_J = TearOff.[NumParcProc_acca]
				End If
				Return Me._NumParcProc_acca_J
			End Get
		End Property

		Public ReadOnly Property [CodInsProc_acca] As JoinCondition
			Get
				If Me._CodInsProc_acca_J Is Nothing Then
					Me._CodInsProc_acca_J = TearOff.[CodInsProc_acca]
				End If
				Return Me._CodInsProc_acca_J
			End Get
		End Property

		Public ReadOnly Property [NumAccl_acca] As JoinCondition
			Get
				If Me._NumAccl_acca_J Is Nothing Then
					Me._NumAccl_acca_J = TearOff.[NumAccl_acca]
				End If
				Return Me._NumAccl_acca_J
			End Get
		End Property

		Public ReadOnly Property [ValorItem_acca] As JoinCondition
			Get
				If Me._ValorItem_acca_J Is Nothing Then
					Me._ValorItem_acca_J = TearOff.[ValorItem_acca]
				End If
				Return Me._ValorItem_acca_J
			End Get
		End Property

		Public ReadOnly Property [CapItem_acca] As JoinCondition
			Get
				If Me._CapItem_acca_J Is Nothing Then
					Me._CapItem_acca_J = TearOff.[CapItem_acca]
				End If
				Return Me._CapItem_acca_J
			End Get
		End Property

		Public ReadOnly Property [DtVencParcProc_acca] As JoinCondition
			Get
				If Me._DtVencParcProc_acca_J Is Nothing Then
					Me._DtVencParcProc_acca_J = TearOff.[DtVencParcProc_acca]
				End If
				Return Me._DtVencParcProc_acca_J
			End Get
		End Property

		Public ReadOnly Property [DtPagParcProc_acca] As JoinCondition
			Get
				If Me._DtPagParcProc_acca_J Is Nothing Then
					Me._DtPagParcProc_acca_J = TearOff.[DtPagParcProc_acca]
				End If
				Return Me._DtPagParcProc_acca_J
			End Get
		End Property

		Public ReadOnly Property [VlDocFiscProc_acca] As JoinCondition
			Get
				If Me._VlDocFiscProc_acca_J Is Nothing Then
					Me._VlDocFiscProc_acca_J = TearOff.[VlDocFiscProc_acca]
				End If
				Return Me._VlDocFiscProc_acca_J
			End Get
		End Property

		Public ReadOnly Property [DtDocFiscProc_acca] As JoinCondition
			Get
				If Me._DtDocFiscProc_acca_J Is Nothing Then
					Me._DtDocFiscProc_acca_J = TearOff.[DtDocFiscProc_acca]
				End If
				Return Me._DtDocFiscProc_acca_J
			End Get
		End Property

		Public ReadOnly Property [DocFiscalProc_acca] As JoinCondition
			Get
				If Me._DocFiscalProc_acca_J Is Nothing Then
					Me._DocFiscalProc_acca_J = TearOff.[DocFiscalProc_acca]
				End If
				Return Me._DocFiscalProc_acca_J
			End Get
		End Property


	End Class

	''' <summary>
	''' Links join aliases to JoinClause wrappers over the base class's stored JoinParameter
	''' objects.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An unknown alias returns Nothing rather than throwing. A known alias gets a new
				' JoinClause on every call, while all state stays in the underlying JoinParameter.
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region	' Join Clause

End Class
