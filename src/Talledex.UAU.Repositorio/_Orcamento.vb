' Maps the Orcamento table onto the SqlClientEntity base. Typed and string-form accessors read and
' write the base's current row, while the load methods and the insert, update and delete commands
' build SQL text from one ADO parameter per column. Info-based AddNew, Insert, Alter and Delete
' validate the Info object before handing it to the base. The nested Parameters, ColumnNames and
' OrcamentoColumnNames types give per-column parameter factories and names. WhereClause,
' AggregateClause and JoinClause, through their tear-offs, register per-column conditions on the
' entity's Query and cache each one so it is registered once until reset. The row cursor (Rewind,
' MoveNext, DefaultView EOF and BOF) is shared by the accessors, Item, AddNew, Delete and
' GetInfoData, so the current row decides which record each of them reads or writes.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB

''' <summary>
''' Representa o DataSet do UAU para a tabela Orcamento do banco de dados.
''' </summary>
Public MustInherit Class _Orcamento
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields holder per entity instance. Every typed accessor passes the slot for its column
	''' to the base GetField together with the matching ColumnNames constant, so the two arguments
	''' of each accessor must keep naming the same column.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' Sets QuerySource to the table name. LoadAll, LoadByPrimaryKey, GetInsertCommand,
	''' GetDeleteCommand and every where tear-off read QuerySource when they build text or register
	''' parameters, so this assignment decides the table for all of them.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "Orcamento"
	End Sub

	''' <summary>
	''' Only forwards to the base. The Info-based AddNew overload calls MyBase.AddNew directly,
	''' which runs the base implementation and skips this override and any override in a class
	''' derived from this one.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table with a plain text command. There is no filter, so no parameter
	''' list is built and Nothing is passed in its place. The table name is concatenated without
	''' brackets here.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parametros As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row identified by the three-part key. The dictionary gets the parameters in the
	''' order Empresa_orc, Obra_orc, Cod_orc, and the argument values are stored against them. The
	''' same dictionary is passed both to CriaDeclaracaoParametros, which turns it into text placed
	''' before the SELECT, and to LoadFromSql. The boolean result comes straight from LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Cod_orc As Int32, ByVal Empresa_orc As Int16, ByVal Obra_orc As String) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePK As String = ""

		' Each Parameters property builds a new Parameter object on every read, so these three
		' dictionary keys are objects owned only by this call.
		parametros.Add(_Orcamento.Parameters.Empresa_orc, Empresa_orc)
		parametros.Add(_Orcamento.Parameters.Obra_orc, Obra_orc)
		parametros.Add(_Orcamento.Parameters.Cod_orc, Cod_orc)

		Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' At this point wherePK is still the empty string, so the text ends in "WHERE " with
		' nothing after it. The key predicate is joined on only in the LoadFromSql call, after
		' GetWherePrimaryKey has filled wherePK.
		sqlAccess = sqlAccess & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK

		' The predicate text comes from the base, which can rely on the key columns returned by
		' GetPrimaryKeyFields.
		wherePK = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlAccess & wherePK, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' A Static local in an instance method keeps one value per object, so each entity creates its
	''' OrcamentoColumnNames on the first call and returns that same object afterwards. It exposes
	''' the column names as properties of a COM class, while ColumnNames, which holds them as
	''' constants, is marked ComVisible(False).
	''' </summary>
	Public Function ColumnNamesCOM() As OrcamentoColumnNames

		Static colnames As OrcamentoColumnNames

		If colnames Is Nothing Then
			colnames = New OrcamentoColumnNames()
		End If

		Return colnames
	End Function

	''' <summary>
	''' Key part listed first in the parameter lists of LoadByPrimaryKey, GetDeleteCommand and
	''' CreateParameters. Int16 here, SmallInt on its parameter. GetShort and SetShort act on the
	''' current row, so the cursor position decides which record is read or changed.
	''' </summary>
	Public Overridable Property Empresa_orc As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_orc, ColumnNames.Empresa_orc))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_orc, ColumnNames.Empresa_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Key part held as text and sent as VarChar 5. It is the only column ValidaDadosNotNull
	''' checks, so an Info whose Obra_orc is Nothing is rejected before AddNew, Insert or Alter copy
	''' anything.
	''' </summary>
	Public Overridable Property Obra_orc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_orc, ColumnNames.Obra_orc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_orc, ColumnNames.Obra_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Integer key part sent as Int. GetPrimaryKeyFields lists it first, while the parameter lists
	''' put it third, after Empresa_orc and Obra_orc.
	''' </summary>
	Public Overridable Property Cod_orc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cod_orc, ColumnNames.Cod_orc))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Cod_orc, ColumnNames.Cod_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Text column sent as VarChar 100. When an Info object is copied in or out, it is optional:
	''' AddNew nulls it when the Info column is null, and GetInfoData leaves the Info property
	''' unassigned when this row's column is null.
	''' </summary>
	Public Overridable Property Desc_orc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Desc_orc, ColumnNames.Desc_orc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Desc_orc, ColumnNames.Desc_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Date column, DateTime on both the property and its parameter. AddNew and GetInfoData apply
	''' the same null test as for Desc_orc.
	''' </summary>
	Public Overridable Property Data_orc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Data_orc, ColumnNames.Data_orc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Data_orc, ColumnNames.Data_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Text column sent as VarChar 8. It is copied with the null test in both directions.
	''' </summary>
	Public Overridable Property Quem_orc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Quem_orc, ColumnNames.Quem_orc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Quem_orc, ColumnNames.Quem_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Double column. Unlike the SqlDbType-based columns, its parameter is built from
	''' UAUADODB.DataTypeEnum.adDouble with the two extra arguments 22 and 10.
	''' </summary>
	Public Overridable Property CustoTot_orc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.CustoTot_orc, ColumnNames.CustoTot_orc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.CustoTot_orc, ColumnNames.CustoTot_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte property paired with a TinyInt parameter, so only 0 through 255 fit. Assigning a larger
	''' integer raises OverflowException in the conversion to Byte, before SetByte is reached.
	''' </summary>
	Public Overridable Property KR_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.KR_orc, ColumnNames.KR_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.KR_orc, ColumnNames.KR_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column read through GetByte. Like most columns, it passes through the null test in
	''' AddNew and GetInfoData.
	''' </summary>
	Public Overridable Property BDI_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.BDI_orc, ColumnNames.BDI_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.BDI_orc, ColumnNames.BDI_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column on a TinyInt parameter, copied with the null test.
	''' </summary>
	Public Overridable Property DMT_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.DMT_orc, ColumnNames.DMT_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.DMT_orc, ColumnNames.DMT_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column on a TinyInt parameter. Its string form is s_Qtde_orc, which maps an empty
	''' string to a null column.
	''' </summary>
	Public Overridable Property Qtde_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Qtde_orc, ColumnNames.Qtde_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Qtde_orc, ColumnNames.Qtde_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column on a TinyInt parameter, copied with the null test.
	''' </summary>
	Public Overridable Property ProdEq_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ProdEq_orc, ColumnNames.ProdEq_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ProdEq_orc, ColumnNames.ProdEq_orc), Value)
		End Set
	End Property

	''' <summary>
	''' One of four non-key columns that AddNew and GetInfoData copy without an is-null test; the
	''' others are VisualKR_orc, Calculado_orc and ControleFisico_orc. For this column, whatever
	''' GetByte yields for the row is what GetInfoData hands on, and AddNew never calls
	''' SetColumnNull.
	''' </summary>
	Public Overridable Property CalcAut_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CalcAut_orc, ColumnNames.CalcAut_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CalcAut_orc, ColumnNames.CalcAut_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column on a TinyInt parameter, copied with the null test.
	''' </summary>
	Public Overridable Property QtdeTot_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.QtdeTot_orc, ColumnNames.QtdeTot_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.QtdeTot_orc, ColumnNames.QtdeTot_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Also copied without an is-null test, in the same group as CalcAut_orc. AddNew assigns the
	''' Info value directly and GetInfoData reads it directly.
	''' </summary>
	Public Overridable Property VisualKR_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.VisualKR_orc, ColumnNames.VisualKR_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.VisualKR_orc, ColumnNames.VisualKR_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column on a TinyInt parameter, copied with the null test.
	''' </summary>
	Public Overridable Property SubTotal_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.SubTotal_orc, ColumnNames.SubTotal_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.SubTotal_orc, ColumnNames.SubTotal_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column on a TinyInt parameter, copied with the null test.
	''' </summary>
	Public Overridable Property CoefProd_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CoefProd_orc, ColumnNames.CoefProd_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CoefProd_orc, ColumnNames.CoefProd_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Double column. Its parameter uses adDouble with 22 and 10, the same arguments as
	''' CustoTot_orc.
	''' </summary>
	Public Overridable Property SalarioBase_orc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.SalarioBase_orc, ColumnNames.SalarioBase_orc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.SalarioBase_orc, ColumnNames.SalarioBase_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column on a TinyInt parameter, copied with the null test.
	''' </summary>
	Public Overridable Property CoefImprod_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CoefImprod_orc, ColumnNames.CoefImprod_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CoefImprod_orc, ColumnNames.CoefImprod_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column on a TinyInt parameter, copied with the null test.
	''' </summary>
	Public Overridable Property PrecoImprod_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.PrecoImprod_orc, ColumnNames.PrecoImprod_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.PrecoImprod_orc, ColumnNames.PrecoImprod_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column on a TinyInt parameter, copied with the null test.
	''' </summary>
	Public Overridable Property PrecoUnitProd_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.PrecoUnitProd_orc, ColumnNames.PrecoUnitProd_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.PrecoUnitProd_orc, ColumnNames.PrecoUnitProd_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column on a TinyInt parameter, copied with the null test.
	''' </summary>
	Public Overridable Property Indexado_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Indexado_orc, ColumnNames.Indexado_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Indexado_orc, ColumnNames.Indexado_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Text column sent as VarChar 10, copied with the null test.
	''' </summary>
	Public Overridable Property Indice_orc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Indice_orc, ColumnNames.Indice_orc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Indice_orc, ColumnNames.Indice_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Date column, DateTime on the property and its parameter, copied with the null test.
	''' </summary>
	Public Overridable Property DataIndice_orc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataIndice_orc, ColumnNames.DataIndice_orc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataIndice_orc, ColumnNames.DataIndice_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Copied without an is-null test in AddNew and GetInfoData, in the same group as CalcAut_orc
	''' and VisualKR_orc.
	''' </summary>
	Public Overridable Property Calculado_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Calculado_orc, ColumnNames.Calculado_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Calculado_orc, ColumnNames.Calculado_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Int32 column sent as Int. Its name uses a capital O, and that exact spelling is repeated in
	''' ColumnNames, MyFields, the parameter name and every tear-off, since columns are looked up by
	''' these strings.
	''' </summary>
	Public Overridable Property CodPes_Orc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_Orc, ColumnNames.CodPes_Orc))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.CodPes_Orc, ColumnNames.CodPes_Orc), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean column sent as Bit. Unlike ControleFisico_orc, it goes through the null test in
	''' AddNew and GetInfoData.
	''' </summary>
	Public Overridable Property CalcBDIGeral_orc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.CalcBDIGeral_orc, ColumnNames.CalcBDIGeral_orc))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.CalcBDIGeral_orc, ColumnNames.CalcBDIGeral_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Text column sent as VarChar 1000, the widest text parameter of the table. It is copied with
	''' the null test.
	''' </summary>
	Public Overridable Property Objeto_Orc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Objeto_Orc, ColumnNames.Objeto_Orc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Objeto_Orc, ColumnNames.Objeto_Orc), Value)
		End Set
	End Property

	''' <summary>
	''' Double column. Its adDouble parameter takes 18 and 6 rather than the 22 and 10 used by
	''' CustoTot_orc and SalarioBase_orc.
	''' </summary>
	Public Overridable Property TipoFormatacao_orc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.TipoFormatacao_orc, ColumnNames.TipoFormatacao_orc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.TipoFormatacao_orc, ColumnNames.TipoFormatacao_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column on a TinyInt parameter, copied with the null test.
	''' </summary>
	Public Overridable Property PeriodoCronograma_orc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.PeriodoCronograma_orc, ColumnNames.PeriodoCronograma_orc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.PeriodoCronograma_orc, ColumnNames.PeriodoCronograma_orc), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean column sent as Bit, and the last of the four columns that AddNew and GetInfoData
	''' copy without an is-null test.
	''' </summary>
	Public Overridable Property ControleFisico_orc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ControleFisico_orc, ColumnNames.ControleFisico_orc))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ControleFisico_orc, ColumnNames.ControleFisico_orc), Value)
		End Set
	End Property


	''' <summary>
	''' String view of Empresa_orc. A null column reads as String.Empty, and assigning String.Empty
	''' nulls the column. VB's = operator treats Nothing as an empty string, so assigning Nothing
	''' nulls it as well. Any other text goes through SetShortAsString and is stored by the typed
	''' Empresa_orc setter, which writes the current row.
	''' </summary>
	Public Overridable Property s_Empresa_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_orc, ColumnNames.Empresa_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_orc)
			Else
				Me.Empresa_orc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Because of the empty-string rule, this view cannot store an empty Obra_orc: "" becomes a
	''' null column, and a null column reads back as "". A caller using this property therefore
	''' cannot tell an empty key part from a null one.
	''' </summary>
	Public Overridable Property s_Obra_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_orc, ColumnNames.Obra_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obra_orc)
			Else
				Me.Obra_orc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of the integer key part. Non-empty text goes through SetIntegerAsString, then
	''' the Cod_orc setter.
	''' </summary>
	Public Overridable Property s_Cod_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.Cod_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_orc, ColumnNames.Cod_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Cod_orc)
			Else
				Me.Cod_orc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of Desc_orc. As with every text column here, assigning "" stores null rather
	''' than an empty string.
	''' </summary>
	Public Overridable Property s_Desc_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.Desc_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_orc, ColumnNames.Desc_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Desc_orc)
			Else
				Me.Desc_orc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date in string form. GetDateTimeAsString formats the read value and SetDateTimeAsString
	''' converts the text that is written, so the accepted and produced formats are decided by the
	''' base class.
	''' </summary>
	Public Overridable Property s_Data_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.Data_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_orc, ColumnNames.Data_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Data_orc)
			Else
				Me.Data_orc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of Quem_orc. Empty input or Nothing nulls the column.
	''' </summary>
	Public Overridable Property s_Quem_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.Quem_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Quem_orc, ColumnNames.Quem_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Quem_orc)
			Else
				Me.Quem_orc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of CustoTot_orc. The text is converted by SetDoubleAsString before the Double
	''' setter stores it.
	''' </summary>
	Public Overridable Property s_CustoTot_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.CustoTot_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.CustoTot_orc, ColumnNames.CustoTot_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CustoTot_orc)
			Else
				Me.CustoTot_orc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of KR_orc. Text goes through SetByteAsString, and the result is stored through
	''' the Byte-typed KR_orc property.
	''' </summary>
	Public Overridable Property s_KR_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.KR_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.KR_orc, ColumnNames.KR_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.KR_orc)
			Else
				Me.KR_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of BDI_orc, with the same empty-means-null rule and Byte conversion as s_KR_orc.
	''' </summary>
	Public Overridable Property s_BDI_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.BDI_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.BDI_orc, ColumnNames.BDI_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.BDI_orc)
			Else
				Me.BDI_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of DMT_orc, through SetByteAsString and the Byte setter.
	''' </summary>
	Public Overridable Property s_DMT_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.DMT_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.DMT_orc, ColumnNames.DMT_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DMT_orc)
			Else
				Me.DMT_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of Qtde_orc, through SetByteAsString and the Byte setter.
	''' </summary>
	Public Overridable Property s_Qtde_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.Qtde_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Qtde_orc, ColumnNames.Qtde_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Qtde_orc)
			Else
				Me.Qtde_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of ProdEq_orc, through SetByteAsString and the Byte setter.
	''' </summary>
	Public Overridable Property s_ProdEq_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.ProdEq_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.ProdEq_orc, ColumnNames.ProdEq_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ProdEq_orc)
			Else
				Me.ProdEq_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of CalcAut_orc. Here an empty string does set the column null, even though
	''' AddNew copies this column without a null test.
	''' </summary>
	Public Overridable Property s_CalcAut_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.CalcAut_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CalcAut_orc, ColumnNames.CalcAut_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CalcAut_orc)
			Else
				Me.CalcAut_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of QtdeTot_orc, through SetByteAsString and the Byte setter.
	''' </summary>
	Public Overridable Property s_QtdeTot_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.QtdeTot_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.QtdeTot_orc, ColumnNames.QtdeTot_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.QtdeTot_orc)
			Else
				Me.QtdeTot_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of VisualKR_orc. As with s_CalcAut_orc, "" nulls the column here although AddNew
	''' never does.
	''' </summary>
	Public Overridable Property s_VisualKR_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.VisualKR_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.VisualKR_orc, ColumnNames.VisualKR_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.VisualKR_orc)
			Else
				Me.VisualKR_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of SubTotal_orc, through SetByteAsString and the Byte setter.
	''' </summary>
	Public Overridable Property s_SubTotal_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.SubTotal_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.SubTotal_orc, ColumnNames.SubTotal_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.SubTotal_orc)
			Else
				Me.SubTotal_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of CoefProd_orc, through SetByteAsString and the Byte setter.
	''' </summary>
	Public Overridable Property s_CoefProd_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.CoefProd_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CoefProd_orc, ColumnNames.CoefProd_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CoefProd_orc)
			Else
				Me.CoefProd_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of SalarioBase_orc, converted by SetDoubleAsString.
	''' </summary>
	Public Overridable Property s_SalarioBase_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.SalarioBase_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.SalarioBase_orc, ColumnNames.SalarioBase_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.SalarioBase_orc)
			Else
				Me.SalarioBase_orc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of CoefImprod_orc, through SetByteAsString and the Byte setter.
	''' </summary>
	Public Overridable Property s_CoefImprod_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.CoefImprod_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CoefImprod_orc, ColumnNames.CoefImprod_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CoefImprod_orc)
			Else
				Me.CoefImprod_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of PrecoImprod_orc, through SetByteAsString and the Byte setter.
	''' </summary>
	Public Overridable Property s_PrecoImprod_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.PrecoImprod_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.PrecoImprod_orc, ColumnNames.PrecoImprod_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.PrecoImprod_orc)
			Else
				Me.PrecoImprod_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of PrecoUnitProd_orc, through SetByteAsString and the Byte setter.
	''' </summary>
	Public Overridable Property s_PrecoUnitProd_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.PrecoUnitProd_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.PrecoUnitProd_orc, ColumnNames.PrecoUnitProd_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.PrecoUnitProd_orc)
			Else
				Me.PrecoUnitProd_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of Indexado_orc, through SetByteAsString and the Byte setter.
	''' </summary>
	Public Overridable Property s_Indexado_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.Indexado_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Indexado_orc, ColumnNames.Indexado_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Indexado_orc)
			Else
				Me.Indexado_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of Indice_orc. "" is stored as null.
	''' </summary>
	Public Overridable Property s_Indice_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.Indice_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Indice_orc, ColumnNames.Indice_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Indice_orc)
			Else
				Me.Indice_orc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of DataIndice_orc, with the same base-class date formatting as s_Data_orc.
	''' </summary>
	Public Overridable Property s_DataIndice_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.DataIndice_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataIndice_orc, ColumnNames.DataIndice_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataIndice_orc)
			Else
				Me.DataIndice_orc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of Calculado_orc, one of the columns AddNew copies without a null test.
	''' </summary>
	Public Overridable Property s_Calculado_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.Calculado_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Calculado_orc, ColumnNames.Calculado_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Calculado_orc)
			Else
				Me.Calculado_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of CodPes_Orc, converted by SetIntegerAsString.
	''' </summary>
	Public Overridable Property s_CodPes_Orc As String
		Get
			If Me.IsColumnNull(ColumnNames.CodPes_Orc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_Orc, ColumnNames.CodPes_Orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodPes_Orc)
			Else
				Me.CodPes_Orc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of CalcBDIGeral_orc. GetBooleanAsString and SetBooleanAsString decide which text
	''' stands for true and false.
	''' </summary>
	Public Overridable Property s_CalcBDIGeral_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.CalcBDIGeral_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CalcBDIGeral_orc, ColumnNames.CalcBDIGeral_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CalcBDIGeral_orc)
			Else
				Me.CalcBDIGeral_orc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of Objeto_Orc. "" is stored as null.
	''' </summary>
	Public Overridable Property s_Objeto_Orc As String
		Get
			If Me.IsColumnNull(ColumnNames.Objeto_Orc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Objeto_Orc, ColumnNames.Objeto_Orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Objeto_Orc)
			Else
				Me.Objeto_Orc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of TipoFormatacao_orc, converted by SetDoubleAsString.
	''' </summary>
	Public Overridable Property s_TipoFormatacao_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoFormatacao_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.TipoFormatacao_orc, ColumnNames.TipoFormatacao_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoFormatacao_orc)
			Else
				Me.TipoFormatacao_orc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of PeriodoCronograma_orc, through SetByteAsString and the Byte setter.
	''' </summary>
	Public Overridable Property s_PeriodoCronograma_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.PeriodoCronograma_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.PeriodoCronograma_orc, ColumnNames.PeriodoCronograma_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.PeriodoCronograma_orc)
			Else
				Me.PeriodoCronograma_orc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of ControleFisico_orc, with the same boolean text conversion as
	''' s_CalcBDIGeral_orc.
	''' </summary>
	Public Overridable Property s_ControleFisico_orc As String
		Get
			If Me.IsColumnNull(ColumnNames.ControleFisico_orc) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ControleFisico_orc, ColumnNames.ControleFisico_orc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ControleFisico_orc)
			Else
				Me.ControleFisico_orc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property


	#Region "Where Clause"
	''' <summary>
	''' Created on first read and kept for the entity's lifetime. The per-column WhereParameters it
	''' caches therefore stay registered on the Query across loads until WhereClauseReset clears
	''' them.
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
	''' Backing field for Where; it stays Nothing until Where is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	#End Region

	#Region "Aggregate Clause"
	''' <summary>
	''' Created on first read and kept, like Where. The cached aggregate parameters stay on the
	''' Query until AggregateClauseReset flushes them.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
	#End Region

	''' <summary>
	''' Builds the INSERT text from the same 31 parameters that CreateParameters appends. Each
	''' parameter name without its "@" becomes a bracketed column, and each parameter adds one "?"
	''' marker. The markers are positional, so the Nth column pairs with the Nth parameter, and the
	''' order in CreateParameters is the order values bind in.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim sc As Command = New Command
		Dim paramNames, paramValues As StringBuilder

		paramNames = New StringBuilder
		paramValues = New StringBuilder

		sc.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(sc)

		' For "@Empresa_orc" then "@Obra_orc", the builders hold "[Empresa_orc],[Obra_orc]," and
		' "?,?," after two passes.
		For Each p As Parameter In sc.Parameters
			paramNames.Append("[")
			paramNames.Append(p.Name.Replace("@", ""))
			paramNames.Append("],")

			paramValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from both lists. The lists are never
		' empty, because CreateParameters always appends 31 entries, so Length - 1 stays positive.
		sc.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, paramNames.ToString(0, paramNames.Length - 1), paramValues.ToString(0, paramValues.Length - 1))

		Return sc

	End Function

	''' <summary>
	''' Uses the same 31 parameters as the insert. The SET and WHERE text comes from the base
	''' GetSQLUpdate, which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim sc As Command = New Command
		sc.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(sc)

		sc.CommandText = Me.GetSQLUpdate(sc.Parameters)

		Return sc

	End Function

	''' <summary>
	''' Only the three key parameters are appended, in the order Empresa_orc, Obra_orc, Cod_orc. The
	''' command text starts as the declaration text built from them, and the DELETE is then joined
	''' on.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim whereSql As StringBuilder = New StringBuilder
		Dim sc As Command = New Command

		sc.CommandType = CommandTypeEnum.adCmdText

		sc.Parameters.Append(_Orcamento.Parameters.Empresa_orc)
		sc.Parameters.Append(_Orcamento.Parameters.Obra_orc)
		sc.Parameters.Append(_Orcamento.Parameters.Cod_orc)
		' Plain assignment first, then &= on the next line. Reversing the two would overwrite the
		' DELETE with the declaration text.
		sc.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(sc)

		sc.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return sc

	End Function

	''' <summary>
	''' Appends one freshly built parameter per column, 31 in all. The key parts come first in
	''' Empresa_orc, Obra_orc, Cod_orc order, followed by the other columns in table order.
	''' GetInsertCommand takes its column list and marker order from this sequence, so reordering
	''' these lines reorders the INSERT columns with them.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_Orcamento.Parameters.Empresa_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.Obra_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.Cod_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.Desc_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.Data_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.Quem_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.CustoTot_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.KR_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.BDI_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.DMT_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.Qtde_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.ProdEq_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.CalcAut_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.QtdeTot_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.VisualKR_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.SubTotal_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.CoefProd_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.SalarioBase_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.CoefImprod_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.PrecoImprod_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.PrecoUnitProd_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.Indexado_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.Indice_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.DataIndice_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.Calculado_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.CodPes_Orc)
		cmd.Parameters.Append(_Orcamento.Parameters.CalcBDIGeral_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.Objeto_Orc)
		cmd.Parameters.Append(_Orcamento.Parameters.TipoFormatacao_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.PeriodoCronograma_orc)
		cmd.Parameters.Append(_Orcamento.Parameters.ControleFisico_orc)

	End Sub

	''' <summary>
	''' The three-part key in the order Cod_orc, Empresa_orc, Obra_orc. This differs from the
	''' Empresa_orc, Obra_orc, Cod_orc order used for parameters, so code using this array gets
	''' Cod_orc first.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Cod_orc, ColumnNames.Empresa_orc, ColumnNames.Obra_orc}
	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row position by rewinding and stepping forward. With
	''' RowCount 5 and Index 3, the last branch rewinds and calls MoveNext three times, for i = 0, 1
	''' and 2, which lands on the fourth row.
	''' </summary>
	Public Overloads Sub Item(ByVal Index As Integer)

		Dim i As Integer
		' An Index at or beyond RowCount walks RowCount - 1 steps, which leaves the cursor on
		' the last row. With RowCount 0, every Index of 0 or more takes this branch and only
		' rewinds.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Return
		End If

		' A zero or negative Index leaves the cursor on the first row.
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If

		Me.Rewind()
		Dim m As Integer = Index - 1
		' The loop runs from 0 to Index - 1, which is Index iterations, so the position reached
		' equals Index.
		For i = 0 To m
			Me.MoveNext()
		Next

	End Sub

	''' <summary>
	''' Backing field for Joins; it stays Nothing until the first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Creates the proxy on first read and hands it to Query.SetJoins at that moment only, so the
	''' Query and this property share one JoinsProxy for the entity's lifetime.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	#Region "ObtemInfo"

	''' <summary>
	''' Entry point for Info validation used by AddNew, Insert and Alter. The bare Throw rethrows
	''' the caught exception unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objOrcamentoInfo As OrcamentoInfo)
		Try
			Me.ValidaDadosNotNull(objOrcamentoInfo)
		Catch objException As System.Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Cod_orc As Int32, ByVal Empresa_orc As Int16, ByVal Obra_orc As String)

	End Sub

	''' <summary>
	''' Collects the names of missing required fields into one comma-terminated string and throws
	''' once. Only Obra_orc is tested, and only for Nothing, so an empty Obra_orc passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objOrcamentoInfo As OrcamentoInfo)

		Dim vcNovaMensagem As String = ""

		Try
			' With Obra_orc Nothing, the message becomes "Obra_orc,", and the next line throws
			' ExceptionValoresInvalidos with an empty first argument and that list.
			If objOrcamentoInfo.Obra_orc Is Nothing Then vcNovaMensagem &= "Obra_orc,"
			If vcNovaMensagem <> "" Then Throw New ExceptionValoresInvalidos("", vcNovaMensagem)
		Catch objException As System.Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Fills a row from an Info object, either a new row or, when the data set already holds rows,
	''' the existing row with the same key. Validation runs first, so a failing Info adds no row.
	''' Every column is then copied onto whatever row is current at that point.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objOrcamentoInfo As OrcamentoInfo)
		' Metodo criado para o novo componente UAU OBRA
		' objOrcamentoInfo= objeto da classe Info preenchido

		Try
			Me.ValidaDados(objOrcamentoInfo)
			' Only a data set with rows can hold the key, so the lookup is skipped when RowCount
			' is 0 and a row is always added.
			If Me.RowCount <> 0 Then
				' verifica se ja existe, pois pode vir em um lote incremental, e se já existir 
				' não cria nova instância
				Me.FindByPrimaryKey(objOrcamentoInfo)

				' EOF after FindByPrimaryKey means no row matched, so a new one is added. When a
				' row did match, the cursor stays on it and the assignments below overwrite it.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If

			Else
				MyBase.AddNew()
			End If

			' The key parts are copied without a null test. Obra_orc has already been checked for
			' Nothing by ValidaDados.
			Me.Empresa_orc = objOrcamentoInfo.Empresa_orc
			Me.Obra_orc = objOrcamentoInfo.Obra_orc
			Me.Cod_orc = objOrcamentoInfo.Cod_orc

			' This pattern repeats for each optional column: a null in the Info becomes
			' SetColumnNull on this row, otherwise the value is copied through the typed setter.
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.Desc_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.Desc_orc)
			Else
				Me.Desc_orc = objOrcamentoInfo.Desc_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.Data_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.Data_orc)
			Else
				Me.Data_orc = objOrcamentoInfo.Data_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.Quem_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.Quem_orc)
			Else
				Me.Quem_orc = objOrcamentoInfo.Quem_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.CustoTot_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.CustoTot_orc)
			Else
				Me.CustoTot_orc = objOrcamentoInfo.CustoTot_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.KR_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.KR_orc)
			Else
				Me.KR_orc = objOrcamentoInfo.KR_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.BDI_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.BDI_orc)
			Else
				Me.BDI_orc = objOrcamentoInfo.BDI_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.DMT_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.DMT_orc)
			Else
				Me.DMT_orc = objOrcamentoInfo.DMT_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.Qtde_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.Qtde_orc)
			Else
				Me.Qtde_orc = objOrcamentoInfo.Qtde_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.ProdEq_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.ProdEq_orc)
			Else
				Me.ProdEq_orc = objOrcamentoInfo.ProdEq_orc
			End If
			' Copied without a null test, so a null in the Info never reaches SetColumnNull for
			' this column.
			Me.CalcAut_orc = objOrcamentoInfo.CalcAut_orc
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.QtdeTot_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.QtdeTot_orc)
			Else
				Me.QtdeTot_orc = objOrcamentoInfo.QtdeTot_orc
			End If
			' Copied without a null test, like CalcAut_orc.
			Me.VisualKR_orc = objOrcamentoInfo.VisualKR_orc
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.SubTotal_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.SubTotal_orc)
			Else
				Me.SubTotal_orc = objOrcamentoInfo.SubTotal_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.CoefProd_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.CoefProd_orc)
			Else
				Me.CoefProd_orc = objOrcamentoInfo.CoefProd_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.SalarioBase_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.SalarioBase_orc)
			Else
				Me.SalarioBase_orc = objOrcamentoInfo.SalarioBase_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.CoefImprod_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.CoefImprod_orc)
			Else
				Me.CoefImprod_orc = objOrcamentoInfo.CoefImprod_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.PrecoImprod_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.PrecoImprod_orc)
			Else
				Me.PrecoImprod_orc = objOrcamentoInfo.PrecoImprod_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.PrecoUnitProd_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.PrecoUnitProd_orc)
			Else
				Me.PrecoUnitProd_orc = objOrcamentoInfo.PrecoUnitProd_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.Indexado_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.Indexado_orc)
			Else
				Me.Indexado_orc = objOrcamentoInfo.Indexado_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.Indice_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.Indice_orc)
			Else
				Me.Indice_orc = objOrcamentoInfo.Indice_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.DataIndice_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.DataIndice_orc)
			Else
				Me.DataIndice_orc = objOrcamentoInfo.DataIndice_orc
			End If
			' Copied without a null test, like CalcAut_orc.
			Me.Calculado_orc = objOrcamentoInfo.Calculado_orc
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.CodPes_Orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.CodPes_Orc)
			Else
				Me.CodPes_Orc = objOrcamentoInfo.CodPes_Orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.CalcBDIGeral_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.CalcBDIGeral_orc)
			Else
				Me.CalcBDIGeral_orc = objOrcamentoInfo.CalcBDIGeral_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.Objeto_Orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.Objeto_Orc)
			Else
				Me.Objeto_Orc = objOrcamentoInfo.Objeto_Orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.TipoFormatacao_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.TipoFormatacao_orc)
			Else
				Me.TipoFormatacao_orc = objOrcamentoInfo.TipoFormatacao_orc
			End If
			If objOrcamentoInfo.IsColumnNull(objOrcamentoInfo.ColumnNames.PeriodoCronograma_orc) Then
				Me.SetColumnNull(objOrcamentoInfo.ColumnNames.PeriodoCronograma_orc)
			Else
				Me.PeriodoCronograma_orc = objOrcamentoInfo.PeriodoCronograma_orc
			End If
			' Copied without a null test. It is the last assignment, so an exception from any
			' earlier setter leaves the row partly filled before the Catch rethrows.
			Me.ControleFisico_orc = objOrcamentoInfo.ControleFisico_orc
		Catch objException As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Insere novo registro on Orcamento
	''' </summary>
	Public Overloads Sub Insert(ByVal objOrcamentoInfo As OrcamentoInfo)
		' objOrcamentoInfo= objeto da classe Info preenchido
		' Metodo criado para o novo componente UAU OBRA
		Try
			' Validation runs before the base insert, so an Info with Obra_orc Nothing throws
			' ExceptionValoresInvalidos and nothing is inserted.
			Me.ValidaDados(objOrcamentoInfo)
			' Insert
			MyBase.Insert(objOrcamentoInfo)
		Catch objException As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Altera o registro em Orcamento
	''' </summary>
	Public Overloads Sub Alter(ByVal objOrcamentoInfo As OrcamentoInfo)
		' Verifica os campos Obrigatorios, Invalidos e tipo
		' objOrcamentoInfo= objeto da classe Info preenchido
		' Metodo criado para o novo componente UAU OBRA
		Try
			' Validation runs before the base Alter, under the same rule as Insert.
			Me.ValidaDados(objOrcamentoInfo)
			MyBase.Alter(objOrcamentoInfo)
		Catch objException As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Exclui o registro em Orcamento
	''' </summary>
	Public Overloads Sub Delete(ByVal Cod_orc As Int32, ByVal Empresa_orc As Int16, _
	ByVal Obra_orc As String)
		' Wraps the three key values in a new Info object and defers to the Info-based Delete
		' overload, so both overloads share one path for the delete and the local row update.
		Try
			'	Valida os campos da chave primaria 
			Me.ValidaDELETE(Cod_orc, Empresa_orc, Obra_orc)
			' Only the three key properties are set, and the rest of the Info stays at its initial
			' state. The key alone is enough for the Info overload.
			Dim objOrcamentoInfo As New OrcamentoInfo()
			objOrcamentoInfo.Empresa_orc = Empresa_orc
			objOrcamentoInfo.Obra_orc = Obra_orc
			objOrcamentoInfo.Cod_orc = Cod_orc
			Me.Delete(objOrcamentoInfo)
		Catch objException As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Exclui o registro em Orcamento
	''' </summary>
	Public Overloads Sub Delete(ByVal objOrcamentoInfo As OrcamentoInfo)
		' Deletes through the base first. When the local data set holds rows, it also removes the
		' matching row there.
		Dim objOrcamento As New Orcamento()
		Try
			' Valida os campos da chave primaria 
			Me.ValidaDELETE(objOrcamentoInfo.Cod_orc, objOrcamentoInfo.Empresa_orc, objOrcamentoInfo.Obra_orc)
			' Metodo criado para o novo componente UAU OBRA
			MyBase.Delete(objOrcamentoInfo)
			' The local cleanup is skipped when the data set is empty, since there is nothing to
			' find.
			If Me.RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor, and
				' restored afterwards. The caller therefore keeps its place unless the removed row
				' was the current one.
				Me.ArmazenarPosicaoEFiltro()
				' Entra aqui apenas no caso de deleção de um lote incremental, que significa
				' trabalhar com DataSets que podem possuir mais de um registro.
				' Após a deleção, re-localiza o objeto no DataSet para atualizar as posições.
				Dim vobjOrcamentoInfo As New OrcamentoInfo()
				vobjOrcamentoInfo.Empresa_orc = objOrcamentoInfo.Empresa_orc
				vobjOrcamentoInfo.Obra_orc = objOrcamentoInfo.Obra_orc
				vobjOrcamentoInfo.Cod_orc = objOrcamentoInfo.Cod_orc
				' The lookup gets a fresh Info carrying only the key parts.
				Me.FindByPrimaryKey(vobjOrcamentoInfo)
				If Not Me.DefaultView.EOF Then
					' Deletes only the current row, the one FindByPrimaryKey found. AcceptChanges
					' on the current row then confirms that removal in the local data.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs even when no row matched, because the save step above always ran first.
				Me.RestaurarPosicaoFiltro()
			End If
		Catch objException As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new OrcamentoInfo. The guard is false when EOF or BOF is
	''' true, that is, when there is no current row. In that case the info is returned with
	''' none of its fields assigned.
	''' </summary>
	Public Function GetInfoData() As OrcamentoInfo

		Dim infoData As New OrcamentoInfo()
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' The key parts are copied without a null test, as are CalcAut_orc, VisualKR_orc,
			' Calculado_orc and ControleFisico_orc further down. These are the same columns AddNew
			' copies unconditionally.
			infoData.Empresa_orc = Me.Empresa_orc
			infoData.Obra_orc = Me.Obra_orc
			infoData.Cod_orc = Me.Cod_orc
			If Not Me.IsColumnNull(ColumnNames.Desc_orc) Then
				infoData.Desc_orc = Me.Desc_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.Data_orc) Then
				infoData.Data_orc = Me.Data_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.Quem_orc) Then
				infoData.Quem_orc = Me.Quem_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.CustoTot_orc) Then
				infoData.CustoTot_orc = Me.CustoTot_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.KR_orc) Then
				infoData.KR_orc = Me.KR_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.BDI_orc) Then
				infoData.BDI_orc = Me.BDI_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.DMT_orc) Then
				infoData.DMT_orc = Me.DMT_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.Qtde_orc) Then
				infoData.Qtde_orc = Me.Qtde_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.ProdEq_orc) Then
				infoData.ProdEq_orc = Me.ProdEq_orc
			End If
			' Read directly from the row, with no IsColumnNull test.
			infoData.CalcAut_orc = Me.CalcAut_orc
			If Not Me.IsColumnNull(ColumnNames.QtdeTot_orc) Then
				infoData.QtdeTot_orc = Me.QtdeTot_orc
			End If
			infoData.VisualKR_orc = Me.VisualKR_orc
			If Not Me.IsColumnNull(ColumnNames.SubTotal_orc) Then
				infoData.SubTotal_orc = Me.SubTotal_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.CoefProd_orc) Then
				infoData.CoefProd_orc = Me.CoefProd_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.SalarioBase_orc) Then
				infoData.SalarioBase_orc = Me.SalarioBase_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.CoefImprod_orc) Then
				infoData.CoefImprod_orc = Me.CoefImprod_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.PrecoImprod_orc) Then
				infoData.PrecoImprod_orc = Me.PrecoImprod_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.PrecoUnitProd_orc) Then
				infoData.PrecoUnitProd_orc = Me.PrecoUnitProd_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.Indexado_orc) Then
				infoData.Indexado_orc = Me.Indexado_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.Indice_orc) Then
				infoData.Indice_orc = Me.Indice_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.DataIndice_orc) Then
				infoData.DataIndice_orc = Me.DataIndice_orc
			End If
			infoData.Calculado_orc = Me.Calculado_orc
			If Not Me.IsColumnNull(ColumnNames.CodPes_Orc) Then
				infoData.CodPes_Orc = Me.CodPes_Orc
			End If
			If Not Me.IsColumnNull(ColumnNames.CalcBDIGeral_orc) Then
				infoData.CalcBDIGeral_orc = Me.CalcBDIGeral_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.Objeto_Orc) Then
				infoData.Objeto_Orc = Me.Objeto_Orc
			End If
			If Not Me.IsColumnNull(ColumnNames.TipoFormatacao_orc) Then
				infoData.TipoFormatacao_orc = Me.TipoFormatacao_orc
			End If
			If Not Me.IsColumnNull(ColumnNames.PeriodoCronograma_orc) Then
				infoData.PeriodoCronograma_orc = Me.PeriodoCronograma_orc
			End If
			infoData.ControleFisico_orc = Me.ControleFisico_orc
		End If

		Return infoData
	End Function
	#End Region

	''' <summary>
	''' Factory for ADO parameters, one per column. Every property builds a new Parameter on each
	''' read, so each command or dictionary gets its own objects. Names carry an "@" prefix, which
	''' GetInsertCommand and AddJoinCondition strip to get column names. Fixed-size types pass 0 as
	''' the size argument.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_orc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_orc As UAUADODB.Parameter
			Get
				' VarChar with size 5, matching the text key part.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_orc", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Cod_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_orc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Desc_orc As UAUADODB.Parameter
			Get
				' VarChar with size 100.
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_orc", System.Data.SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property Data_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_orc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Quem_orc As UAUADODB.Parameter
			Get
				' VarChar with size 8.
				Return UAUADODBUtil.CriaADODBAParameter("@Quem_orc", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property CustoTot_orc As UAUADODB.Parameter
			Get
				' Built with the four-argument overload of CriaADODBAParameter, taking an ADO
				' DataTypeEnum rather than a SqlDbType.
				Return UAUADODBUtil.CriaADODBAParameter("@CustoTot_orc", UAUADODB.DataTypeEnum.adDouble, 22, 10)
			End Get
		End Property

		Public Shared ReadOnly Property KR_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@KR_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property BDI_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@BDI_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DMT_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DMT_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ProdEq_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProdEq_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CalcAut_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CalcAut_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeTot_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeTot_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property VisualKR_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@VisualKR_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property SubTotal_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SubTotal_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CoefProd_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CoefProd_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property SalarioBase_orc As UAUADODB.Parameter
			Get
				' Same four-argument form and arguments as CustoTot_orc.
				Return UAUADODBUtil.CriaADODBAParameter("@SalarioBase_orc", UAUADODB.DataTypeEnum.adDouble, 22, 10)
			End Get
		End Property

		Public Shared ReadOnly Property CoefImprod_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CoefImprod_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PrecoImprod_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoImprod_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PrecoUnitProd_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoUnitProd_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Indexado_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Indexado_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Indice_orc As UAUADODB.Parameter
			Get
				' VarChar with size 10.
				Return UAUADODBUtil.CriaADODBAParameter("@Indice_orc", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property DataIndice_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataIndice_orc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Calculado_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Calculado_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPes_Orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_Orc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CalcBDIGeral_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CalcBDIGeral_orc", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Objeto_Orc As UAUADODB.Parameter
			Get
				' VarChar with size 1000.
				Return UAUADODBUtil.CriaADODBAParameter("@Objeto_Orc", System.Data.SqlDbType.VarChar, 1000)
			End Get
		End Property

		Public Shared ReadOnly Property TipoFormatacao_orc As UAUADODB.Parameter
			Get
				' Four-argument form with 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoFormatacao_orc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PeriodoCronograma_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PeriodoCronograma_orc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ControleFisico_orc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ControleFisico_orc", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' COM-exposed mirror of ColumnNames. Each read-only property returns the same text as the
	''' constant of the same name, and ColumnNamesCOM hands out one instance per entity.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class OrcamentoColumnNames

		Public ReadOnly Property Empresa_orc() As String
			Get
				Return "Empresa_orc"
			End Get
		End Property

		Public ReadOnly Property Obra_orc() As String
			Get
				Return "Obra_orc"
			End Get
		End Property

		Public ReadOnly Property Cod_orc() As String
			Get
				Return "Cod_orc"
			End Get
		End Property

		Public ReadOnly Property Desc_orc() As String
			Get
				Return "Desc_orc"
			End Get
		End Property

		Public ReadOnly Property Data_orc() As String
			Get
				Return "Data_orc"
			End Get
		End Property

		Public ReadOnly Property Quem_orc() As String
			Get
				Return "Quem_orc"
			End Get
		End Property

		Public ReadOnly Property CustoTot_orc() As String
			Get
				Return "CustoTot_orc"
			End Get
		End Property

		Public ReadOnly Property KR_orc() As String
			Get
				Return "KR_orc"
			End Get
		End Property

		Public ReadOnly Property BDI_orc() As String
			Get
				Return "BDI_orc"
			End Get
		End Property

		Public ReadOnly Property DMT_orc() As String
			Get
				Return "DMT_orc"
			End Get
		End Property

		Public ReadOnly Property Qtde_orc() As String
			Get
				Return "Qtde_orc"
			End Get
		End Property

		Public ReadOnly Property ProdEq_orc() As String
			Get
				Return "ProdEq_orc"
			End Get
		End Property

		Public ReadOnly Property CalcAut_orc() As String
			Get
				Return "CalcAut_orc"
			End Get
		End Property

		Public ReadOnly Property QtdeTot_orc() As String
			Get
				Return "QtdeTot_orc"
			End Get
		End Property

		Public ReadOnly Property VisualKR_orc() As String
			Get
				Return "VisualKR_orc"
			End Get
		End Property

		Public ReadOnly Property SubTotal_orc() As String
			Get
				Return "SubTotal_orc"
			End Get
		End Property

		Public ReadOnly Property CoefProd_orc() As String
			Get
				Return "CoefProd_orc"
			End Get
		End Property

		Public ReadOnly Property SalarioBase_orc() As String
			Get
				Return "SalarioBase_orc"
			End Get
		End Property

		Public ReadOnly Property CoefImprod_orc() As String
			Get
				Return "CoefImprod_orc"
			End Get
		End Property

		Public ReadOnly Property PrecoImprod_orc() As String
			Get
				Return "PrecoImprod_orc"
			End Get
		End Property

		Public ReadOnly Property PrecoUnitProd_orc() As String
			Get
				Return "PrecoUnitProd_orc"
			End Get
		End Property

		Public ReadOnly Property Indexado_orc() As String
			Get
				Return "Indexado_orc"
			End Get
		End Property

		Public ReadOnly Property Indice_orc() As String
			Get
				Return "Indice_orc"
			End Get
		End Property

		Public ReadOnly Property DataIndice_orc() As String
			Get
				Return "DataIndice_orc"
			End Get
		End Property

		Public ReadOnly Property Calculado_orc() As String
			Get
				Return "Calculado_orc"
			End Get
		End Property

		Public ReadOnly Property CodPes_Orc() As String
			Get
				Return "CodPes_Orc"
			End Get
		End Property

		Public ReadOnly Property CalcBDIGeral_orc() As String
			Get
				Return "CalcBDIGeral_orc"
			End Get
		End Property

		Public ReadOnly Property Objeto_Orc() As String
			Get
				Return "Objeto_Orc"
			End Get
		End Property

		Public ReadOnly Property TipoFormatacao_orc() As String
			Get
				Return "TipoFormatacao_orc"
			End Get
		End Property

		Public ReadOnly Property PeriodoCronograma_orc() As String
			Get
				Return "PeriodoCronograma_orc"
			End Get
		End Property

		Public ReadOnly Property ControleFisico_orc() As String
			Get
				Return "ControleFisico_orc"
			End Get
		End Property

	End Class


	''' <summary>
	''' Column names as constants. The accessors, IsColumnNull checks, GetPrimaryKeyFields, the
	''' aggregate tear-offs and the join dictionary keys all use these strings, so each value has to
	''' stay equal to the table's column name.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Empresa_orc As String = "Empresa_orc"
		Public Const Obra_orc As String = "Obra_orc"
		Public Const Cod_orc As String = "Cod_orc"
		Public Const Desc_orc As String = "Desc_orc"
		Public Const Data_orc As String = "Data_orc"
		Public Const Quem_orc As String = "Quem_orc"
		Public Const CustoTot_orc As String = "CustoTot_orc"
		Public Const KR_orc As String = "KR_orc"
		Public Const BDI_orc As String = "BDI_orc"
		Public Const DMT_orc As String = "DMT_orc"
		Public Const Qtde_orc As String = "Qtde_orc"
		Public Const ProdEq_orc As String = "ProdEq_orc"
		Public Const CalcAut_orc As String = "CalcAut_orc"
		Public Const QtdeTot_orc As String = "QtdeTot_orc"
		Public Const VisualKR_orc As String = "VisualKR_orc"
		Public Const SubTotal_orc As String = "SubTotal_orc"
		Public Const CoefProd_orc As String = "CoefProd_orc"
		Public Const SalarioBase_orc As String = "SalarioBase_orc"
		Public Const CoefImprod_orc As String = "CoefImprod_orc"
		Public Const PrecoImprod_orc As String = "PrecoImprod_orc"
		Public Const PrecoUnitProd_orc As String = "PrecoUnitProd_orc"
		Public Const Indexado_orc As String = "Indexado_orc"
		Public Const Indice_orc As String = "Indice_orc"
		Public Const DataIndice_orc As String = "DataIndice_orc"
		Public Const Calculado_orc As String = "Calculado_orc"
		Public Const CodPes_Orc As String = "CodPes_Orc"
		Public Const CalcBDIGeral_orc As String = "CalcBDIGeral_orc"
		Public Const Objeto_Orc As String = "Objeto_Orc"
		Public Const TipoFormatacao_orc As String = "TipoFormatacao_orc"
		Public Const PeriodoCronograma_orc As String = "PeriodoCronograma_orc"
		Public Const ControleFisico_orc As String = "ControleFisico_orc"
	End Class

	''' <summary>
	''' One Field slot per column, passed to GetField by the typed accessors. Nothing in this class
	''' assigns the slots, so their contents are whatever GetField and the base leave in them.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_orc As Field
		Public Property Obra_orc As Field
		Public Property Cod_orc As Field
		Public Property Desc_orc As Field
		Public Property Data_orc As Field
		Public Property Quem_orc As Field
		Public Property CustoTot_orc As Field
		Public Property KR_orc As Field
		Public Property BDI_orc As Field
		Public Property DMT_orc As Field
		Public Property Qtde_orc As Field
		Public Property ProdEq_orc As Field
		Public Property CalcAut_orc As Field
		Public Property QtdeTot_orc As Field
		Public Property VisualKR_orc As Field
		Public Property SubTotal_orc As Field
		Public Property CoefProd_orc As Field
		Public Property SalarioBase_orc As Field
		Public Property CoefImprod_orc As Field
		Public Property PrecoImprod_orc As Field
		Public Property PrecoUnitProd_orc As Field
		Public Property Indexado_orc As Field
		Public Property Indice_orc As Field
		Public Property DataIndice_orc As Field
		Public Property Calculado_orc As Field
		Public Property CodPes_Orc As Field
		Public Property CalcBDIGeral_orc As Field
		Public Property Objeto_Orc As Field
		Public Property TipoFormatacao_orc As Field
		Public Property PeriodoCronograma_orc As Field
		Public Property ControleFisico_orc As Field
	End Class

	#Region "WhereClause"
	''' <summary>
	''' Per-entity where builder. Reading a column property for the first time creates a
	''' WhereParameter through the tear-off, which registers it on the entity's Query. Later reads
	''' return the cached object. WhereClauseReset clears both the cache and the Query's where list
	''' together.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		#Region "TearOff's"
		''' <summary>
		''' Uncached factory. Every read of one of its properties creates and registers a new
		''' WhereParameter, so reading the same tear-off property twice adds two conditions for that
		''' column.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_orc() As WhereParameter
				Get
					' The field name is passed as a literal equal to ColumnNames.Empresa_orc, with
					' a fresh parameter from Parameters and the Equal operand. The condition is
					' registered under the entity's QuerySource.
					Dim whereParam As WhereParameter = New WhereParameter("Empresa_orc", Parameters.Empresa_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Obra_orc() As WhereParameter
				Get
					' Same pattern for Obra_orc. The parameter is VarChar 5, like the one used for
					' the key in LoadByPrimaryKey.
					Dim whereParam As WhereParameter = New WhereParameter("Obra_orc", Parameters.Obra_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Cod_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("Cod_orc", Parameters.Cod_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Desc_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("Desc_orc", Parameters.Desc_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Data_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("Data_orc", Parameters.Data_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Quem_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("Quem_orc", Parameters.Quem_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CustoTot_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("CustoTot_orc", Parameters.CustoTot_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property KR_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("KR_orc", Parameters.KR_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property BDI_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("BDI_orc", Parameters.BDI_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DMT_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("DMT_orc", Parameters.DMT_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Qtde_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("Qtde_orc", Parameters.Qtde_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ProdEq_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("ProdEq_orc", Parameters.ProdEq_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CalcAut_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("CalcAut_orc", Parameters.CalcAut_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property QtdeTot_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("QtdeTot_orc", Parameters.QtdeTot_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property VisualKR_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("VisualKR_orc", Parameters.VisualKR_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property SubTotal_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("SubTotal_orc", Parameters.SubTotal_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CoefProd_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("CoefProd_orc", Parameters.CoefProd_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property SalarioBase_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("SalarioBase_orc", Parameters.SalarioBase_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CoefImprod_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("CoefImprod_orc", Parameters.CoefImprod_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property PrecoImprod_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("PrecoImprod_orc", Parameters.PrecoImprod_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property PrecoUnitProd_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("PrecoUnitProd_orc", Parameters.PrecoUnitProd_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Indexado_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("Indexado_orc", Parameters.Indexado_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Indice_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("Indice_orc", Parameters.Indice_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataIndice_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("DataIndice_orc", Parameters.DataIndice_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Calculado_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("Calculado_orc", Parameters.Calculado_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CodPes_Orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("CodPes_Orc", Parameters.CodPes_Orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CalcBDIGeral_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("CalcBDIGeral_orc", Parameters.CalcBDIGeral_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Objeto_Orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("Objeto_Orc", Parameters.Objeto_Orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property TipoFormatacao_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("TipoFormatacao_orc", Parameters.TipoFormatacao_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property PeriodoCronograma_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("PeriodoCronograma_orc", Parameters.PeriodoCronograma_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ControleFisico_orc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter("ControleFisico_orc", Parameters.ControleFisico_orc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause As WhereClause
		End Class
		#End Region

		''' <summary>
		''' The tear-off is created once per WhereClause. It holds no state of its own beyond the
		''' back reference, so sharing it is harmless.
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
		''' Drops every cached WhereParameter and then flushes the Query's where list. Clearing only
		''' one side would leave the caches pointing at conditions the Query no longer has, or the
		''' Query holding conditions the caches no longer track.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_orc_W = Nothing
			_Obra_orc_W = Nothing
			_Cod_orc_W = Nothing
			_Desc_orc_W = Nothing
			_Data_orc_W = Nothing
			_Quem_orc_W = Nothing
			_CustoTot_orc_W = Nothing
			_KR_orc_W = Nothing
			_BDI_orc_W = Nothing
			_DMT_orc_W = Nothing
			_Qtde_orc_W = Nothing
			_ProdEq_orc_W = Nothing
			_CalcAut_orc_W = Nothing
			_QtdeTot_orc_W = Nothing
			_VisualKR_orc_W = Nothing
			_SubTotal_orc_W = Nothing
			_CoefProd_orc_W = Nothing
			_SalarioBase_orc_W = Nothing
			_CoefImprod_orc_W = Nothing
			_PrecoImprod_orc_W = Nothing
			_PrecoUnitProd_orc_W = Nothing
			_Indexado_orc_W = Nothing
			_Indice_orc_W = Nothing
			_DataIndice_orc_W = Nothing
			_Calculado_orc_W = Nothing
			_CodPes_Orc_W = Nothing
			_CalcBDIGeral_orc_W = Nothing
			_Objeto_Orc_W = Nothing
			_TipoFormatacao_orc_W = Nothing
			_PeriodoCronograma_orc_W = Nothing
			_ControleFisico_orc_W = Nothing

			' Flushes all where parameters on the Query, including any added directly through
			' TearOff and never cached here.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity is kept so the tear-off can reach its Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffWhereParameter


		''' <summary>
		''' Caches the first WhereParameter for the column, so repeated reads through Where add only
		''' one condition per column until the next reset.
		''' </summary>
		Public ReadOnly Property Empresa_orc() As WhereParameter
			Get
				If _Empresa_orc_W Is Nothing Then
					_Empresa_orc_W = TearOff.Empresa_orc
				End If
				Return _Empresa_orc_W
			End Get
		End Property

		Public ReadOnly Property Obra_orc() As WhereParameter
			Get
				If _Obra_orc_W Is Nothing Then
					_Obra_orc_W = TearOff.Obra_orc
				End If
				Return _Obra_orc_W
			End Get
		End Property

		Public ReadOnly Property Cod_orc() As WhereParameter
			Get
				If _Cod_orc_W Is Nothing Then
					_Cod_orc_W = TearOff.Cod_orc
				End If
				Return _Cod_orc_W
			End Get
		End Property

		Public ReadOnly Property Desc_orc() As WhereParameter
			Get
				If _Desc_orc_W Is Nothing Then
					_Desc_orc_W = TearOff.Desc_orc
				End If
				Return _Desc_orc_W
			End Get
		End Property

		Public ReadOnly Property Data_orc() As WhereParameter
			Get
				If _Data_orc_W Is Nothing Then
					_Data_orc_W = TearOff.Data_orc
				End If
				Return _Data_orc_W
			End Get
		End Property

		Public ReadOnly Property Quem_orc() As WhereParameter
			Get
				If _Quem_orc_W Is Nothing Then
					_Quem_orc_W = TearOff.Quem_orc
				End If
				Return _Quem_orc_W
			End Get
		End Property

		Public ReadOnly Property CustoTot_orc() As WhereParameter
			Get
				If _CustoTot_orc_W Is Nothing Then
					_CustoTot_orc_W = TearOff.CustoTot_orc
				End If
				Return _CustoTot_orc_W
			End Get
		End Property

		Public ReadOnly Property KR_orc() As WhereParameter
			Get
				If _KR_orc_W Is Nothing Then
					_KR_orc_W = TearOff.KR_orc
				End If
				Return _KR_orc_W
			End Get
		End Property

		Public ReadOnly Property BDI_orc() As WhereParameter
			Get
				If _BDI_orc_W Is Nothing Then
					_BDI_orc_W = TearOff.BDI_orc
				End If
				Return _BDI_orc_W
			End Get
		End Property

		Public ReadOnly Property DMT_orc() As WhereParameter
			Get
				If _DMT_orc_W Is Nothing Then
					_DMT_orc_W = TearOff.DMT_orc
				End If
				Return _DMT_orc_W
			End Get
		End Property

		Public ReadOnly Property Qtde_orc() As WhereParameter
			Get
				If _Qtde_orc_W Is Nothing Then
					_Qtde_orc_W = TearOff.Qtde_orc
				End If
				Return _Qtde_orc_W
			End Get
		End Property

		Public ReadOnly Property ProdEq_orc() As WhereParameter
			Get
				If _ProdEq_orc_W Is Nothing Then
					_ProdEq_orc_W = TearOff.ProdEq_orc
				End If
				Return _ProdEq_orc_W
			End Get
		End Property

		Public ReadOnly Property CalcAut_orc() As WhereParameter
			Get
				If _CalcAut_orc_W Is Nothing Then
					_CalcAut_orc_W = TearOff.CalcAut_orc
				End If
				Return _CalcAut_orc_W
			End Get
		End Property

		Public ReadOnly Property QtdeTot_orc() As WhereParameter
			Get
				If _QtdeTot_orc_W Is Nothing Then
					_QtdeTot_orc_W = TearOff.QtdeTot_orc
				End If
				Return _QtdeTot_orc_W
			End Get
		End Property

		Public ReadOnly Property VisualKR_orc() As WhereParameter
			Get
				If _VisualKR_orc_W Is Nothing Then
					_VisualKR_orc_W = TearOff.VisualKR_orc
				End If
				Return _VisualKR_orc_W
			End Get
		End Property

		Public ReadOnly Property SubTotal_orc() As WhereParameter
			Get
				If _SubTotal_orc_W Is Nothing Then
					_SubTotal_orc_W = TearOff.SubTotal_orc
				End If
				Return _SubTotal_orc_W
			End Get
		End Property

		Public ReadOnly Property CoefProd_orc() As WhereParameter
			Get
				If _CoefProd_orc_W Is Nothing Then
					_CoefProd_orc_W = TearOff.CoefProd_orc
				End If
				Return _CoefProd_orc_W
			End Get
		End Property

		Public ReadOnly Property SalarioBase_orc() As WhereParameter
			Get
				If _SalarioBase_orc_W Is Nothing Then
					_SalarioBase_orc_W = TearOff.SalarioBase_orc
				End If
				Return _SalarioBase_orc_W
			End Get
		End Property

		Public ReadOnly Property CoefImprod_orc() As WhereParameter
			Get
				If _CoefImprod_orc_W Is Nothing Then
					_CoefImprod_orc_W = TearOff.CoefImprod_orc
				End If
				Return _CoefImprod_orc_W
			End Get
		End Property

		Public ReadOnly Property PrecoImprod_orc() As WhereParameter
			Get
				If _PrecoImprod_orc_W Is Nothing Then
					_PrecoImprod_orc_W = TearOff.PrecoImprod_orc
				End If
				Return _PrecoImprod_orc_W
			End Get
		End Property

		Public ReadOnly Property PrecoUnitProd_orc() As WhereParameter
			Get
				If _PrecoUnitProd_orc_W Is Nothing Then
					_PrecoUnitProd_orc_W = TearOff.PrecoUnitProd_orc
				End If
				Return _PrecoUnitProd_orc_W
			End Get
		End Property

		Public ReadOnly Property Indexado_orc() As WhereParameter
			Get
				If _Indexado_orc_W Is Nothing Then
					_Indexado_orc_W = TearOff.Indexado_orc
				End If
				Return _Indexado_orc_W
			End Get
		End Property

		Public ReadOnly Property Indice_orc() As WhereParameter
			Get
				If _Indice_orc_W Is Nothing Then
					_Indice_orc_W = TearOff.Indice_orc
				End If
				Return _Indice_orc_W
			End Get
		End Property

		Public ReadOnly Property DataIndice_orc() As WhereParameter
			Get
				If _DataIndice_orc_W Is Nothing Then
					_DataIndice_orc_W = TearOff.DataIndice_orc
				End If
				Return _DataIndice_orc_W
			End Get
		End Property

		Public ReadOnly Property Calculado_orc() As WhereParameter
			Get
				If _Calculado_orc_W Is Nothing Then
					_Calculado_orc_W = TearOff.Calculado_orc
				End If
				Return _Calculado_orc_W
			End Get
		End Property

		Public ReadOnly Property CodPes_Orc() As WhereParameter
			Get
				If _CodPes_Orc_W Is Nothing Then
					_CodPes_Orc_W = TearOff.CodPes_Orc
				End If
				Return _CodPes_Orc_W
			End Get
		End Property

		Public ReadOnly Property CalcBDIGeral_orc() As WhereParameter
			Get
				If _CalcBDIGeral_orc_W Is Nothing Then
					_CalcBDIGeral_orc_W = TearOff.CalcBDIGeral_orc
				End If
				Return _CalcBDIGeral_orc_W
			End Get
		End Property

		Public ReadOnly Property Objeto_Orc() As WhereParameter
			Get
				If _Objeto_Orc_W Is Nothing Then
					_Objeto_Orc_W = TearOff.Objeto_Orc
				End If
				Return _Objeto_Orc_W
			End Get
		End Property

		Public ReadOnly Property TipoFormatacao_orc() As WhereParameter
			Get
				If _TipoFormatacao_orc_W Is Nothing Then
					_TipoFormatacao_orc_W = TearOff.TipoFormatacao_orc
				End If
				Return _TipoFormatacao_orc_W
			End Get
		End Property

		Public ReadOnly Property PeriodoCronograma_orc() As WhereParameter
			Get
				If _PeriodoCronograma_orc_W Is Nothing Then
					_PeriodoCronograma_orc_W = TearOff.PeriodoCronograma_orc
				End If
				Return _PeriodoCronograma_orc_W
			End Get
		End Property

		Public ReadOnly Property ControleFisico_orc() As WhereParameter
			Get
				If _ControleFisico_orc_W Is Nothing Then
					_ControleFisico_orc_W = TearOff.ControleFisico_orc
				End If
				Return _ControleFisico_orc_W
			End Get
		End Property

		Private _Empresa_orc_W As WhereParameter = Nothing
		Private _Obra_orc_W As WhereParameter = Nothing
		Private _Cod_orc_W As WhereParameter = Nothing
		Private _Desc_orc_W As WhereParameter = Nothing
		Private _Data_orc_W As WhereParameter = Nothing
		Private _Quem_orc_W As WhereParameter = Nothing
		Private _CustoTot_orc_W As WhereParameter = Nothing
		Private _KR_orc_W As WhereParameter = Nothing
		Private _BDI_orc_W As WhereParameter = Nothing
		Private _DMT_orc_W As WhereParameter = Nothing
		Private _Qtde_orc_W As WhereParameter = Nothing
		Private _ProdEq_orc_W As WhereParameter = Nothing
		Private _CalcAut_orc_W As WhereParameter = Nothing
		Private _QtdeTot_orc_W As WhereParameter = Nothing
		Private _VisualKR_orc_W As WhereParameter = Nothing
		Private _SubTotal_orc_W As WhereParameter = Nothing
		Private _CoefProd_orc_W As WhereParameter = Nothing
		Private _SalarioBase_orc_W As WhereParameter = Nothing
		Private _CoefImprod_orc_W As WhereParameter = Nothing
		Private _PrecoImprod_orc_W As WhereParameter = Nothing
		Private _PrecoUnitProd_orc_W As WhereParameter = Nothing
		Private _Indexado_orc_W As WhereParameter = Nothing
		Private _Indice_orc_W As WhereParameter = Nothing
		Private _DataIndice_orc_W As WhereParameter = Nothing
		Private _Calculado_orc_W As WhereParameter = Nothing
		Private _CodPes_Orc_W As WhereParameter = Nothing
		Private _CalcBDIGeral_orc_W As WhereParameter = Nothing
		Private _Objeto_Orc_W As WhereParameter = Nothing
		Private _TipoFormatacao_orc_W As WhereParameter = Nothing
		Private _PeriodoCronograma_orc_W As WhereParameter = Nothing
		Private _ControleFisico_orc_W As WhereParameter = Nothing
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Per-entity aggregate builder, with the same cache-then-register design as WhereClause. Its
	''' tear-off adds each AggregateParameter to the Query's aggregate list, and
	''' AggregateClauseReset flushes that list.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Uncached factory. Each property read builds a new AggregateParameter and adds it to the
		''' Query, so direct repeated reads add duplicates.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_orc() As AggregateParameter
				Get
					' Uses the ColumnNames constant for the column, while the where tear-offs pass
					' a string literal with the same text.
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_orc, Parameters.Empresa_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Obra_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_orc, Parameters.Obra_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Cod_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Cod_orc, Parameters.Cod_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Desc_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Desc_orc, Parameters.Desc_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Data_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Data_orc, Parameters.Data_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Quem_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Quem_orc, Parameters.Quem_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property CustoTot_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CustoTot_orc, Parameters.CustoTot_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property KR_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.KR_orc, Parameters.KR_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property BDI_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.BDI_orc, Parameters.BDI_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DMT_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DMT_orc, Parameters.DMT_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Qtde_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_orc, Parameters.Qtde_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property ProdEq_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ProdEq_orc, Parameters.ProdEq_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property CalcAut_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CalcAut_orc, Parameters.CalcAut_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property QtdeTot_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.QtdeTot_orc, Parameters.QtdeTot_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property VisualKR_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.VisualKR_orc, Parameters.VisualKR_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property SubTotal_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.SubTotal_orc, Parameters.SubTotal_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property CoefProd_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CoefProd_orc, Parameters.CoefProd_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property SalarioBase_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.SalarioBase_orc, Parameters.SalarioBase_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property CoefImprod_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CoefImprod_orc, Parameters.CoefImprod_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property PrecoImprod_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.PrecoImprod_orc, Parameters.PrecoImprod_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property PrecoUnitProd_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.PrecoUnitProd_orc, Parameters.PrecoUnitProd_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Indexado_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Indexado_orc, Parameters.Indexado_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Indice_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Indice_orc, Parameters.Indice_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DataIndice_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataIndice_orc, Parameters.DataIndice_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Calculado_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Calculado_orc, Parameters.Calculado_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property CodPes_Orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_Orc, Parameters.CodPes_Orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property CalcBDIGeral_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CalcBDIGeral_orc, Parameters.CalcBDIGeral_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Objeto_Orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Objeto_Orc, Parameters.Objeto_Orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property TipoFormatacao_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoFormatacao_orc, Parameters.TipoFormatacao_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property PeriodoCronograma_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.PeriodoCronograma_orc, Parameters.PeriodoCronograma_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property ControleFisico_orc() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ControleFisico_orc, Parameters.ControleFisico_orc)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
		#End Region

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Clears the cached aggregate parameters and flushes the Query's aggregate list, keeping
		''' the two in step.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_orc_W = Nothing
			_Obra_orc_W = Nothing
			_Cod_orc_W = Nothing
			_Desc_orc_W = Nothing
			_Data_orc_W = Nothing
			_Quem_orc_W = Nothing
			_CustoTot_orc_W = Nothing
			_KR_orc_W = Nothing
			_BDI_orc_W = Nothing
			_DMT_orc_W = Nothing
			_Qtde_orc_W = Nothing
			_ProdEq_orc_W = Nothing
			_CalcAut_orc_W = Nothing
			_QtdeTot_orc_W = Nothing
			_VisualKR_orc_W = Nothing
			_SubTotal_orc_W = Nothing
			_CoefProd_orc_W = Nothing
			_SalarioBase_orc_W = Nothing
			_CoefImprod_orc_W = Nothing
			_PrecoImprod_orc_W = Nothing
			_PrecoUnitProd_orc_W = Nothing
			_Indexado_orc_W = Nothing
			_Indice_orc_W = Nothing
			_DataIndice_orc_W = Nothing
			_Calculado_orc_W = Nothing
			_CodPes_Orc_W = Nothing
			_CalcBDIGeral_orc_W = Nothing
			_Objeto_Orc_W = Nothing
			_TipoFormatacao_orc_W = Nothing
			_PeriodoCronograma_orc_W = Nothing
			_ControleFisico_orc_W = Nothing

			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub


		''' <summary>
		''' Caches the first AggregateParameter for the column, so reads through Aggregate add it
		''' only once until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_orc() As AggregateParameter
			Get
				If _Empresa_orc_W Is Nothing Then
					_Empresa_orc_W = TearOff.Empresa_orc
				End If
				Return _Empresa_orc_W
			End Get
		End Property

		Public ReadOnly Property Obra_orc() As AggregateParameter
			Get
				If _Obra_orc_W Is Nothing Then
					_Obra_orc_W = TearOff.Obra_orc
				End If
				Return _Obra_orc_W
			End Get
		End Property

		Public ReadOnly Property Cod_orc() As AggregateParameter
			Get
				If _Cod_orc_W Is Nothing Then
					_Cod_orc_W = TearOff.Cod_orc
				End If
				Return _Cod_orc_W
			End Get
		End Property

		Public ReadOnly Property Desc_orc() As AggregateParameter
			Get
				If _Desc_orc_W Is Nothing Then
					_Desc_orc_W = TearOff.Desc_orc
				End If
				Return _Desc_orc_W
			End Get
		End Property

		Public ReadOnly Property Data_orc() As AggregateParameter
			Get
				If _Data_orc_W Is Nothing Then
					_Data_orc_W = TearOff.Data_orc
				End If
				Return _Data_orc_W
			End Get
		End Property

		Public ReadOnly Property Quem_orc() As AggregateParameter
			Get
				If _Quem_orc_W Is Nothing Then
					_Quem_orc_W = TearOff.Quem_orc
				End If
				Return _Quem_orc_W
			End Get
		End Property

		Public ReadOnly Property CustoTot_orc() As AggregateParameter
			Get
				If _CustoTot_orc_W Is Nothing Then
					_CustoTot_orc_W = TearOff.CustoTot_orc
				End If
				Return _CustoTot_orc_W
			End Get
		End Property

		Public ReadOnly Property KR_orc() As AggregateParameter
			Get
				If _KR_orc_W Is Nothing Then
					_KR_orc_W = TearOff.KR_orc
				End If
				Return _KR_orc_W
			End Get
		End Property

		Public ReadOnly Property BDI_orc() As AggregateParameter
			Get
				If _BDI_orc_W Is Nothing Then
					_BDI_orc_W = TearOff.BDI_orc
				End If
				Return _BDI_orc_W
			End Get
		End Property

		Public ReadOnly Property DMT_orc() As AggregateParameter
			Get
				If _DMT_orc_W Is Nothing Then
					_DMT_orc_W = TearOff.DMT_orc
				End If
				Return _DMT_orc_W
			End Get
		End Property

		Public ReadOnly Property Qtde_orc() As AggregateParameter
			Get
				If _Qtde_orc_W Is Nothing Then
					_Qtde_orc_W = TearOff.Qtde_orc
				End If
				Return _Qtde_orc_W
			End Get
		End Property

		Public ReadOnly Property ProdEq_orc() As AggregateParameter
			Get
				If _ProdEq_orc_W Is Nothing Then
					_ProdEq_orc_W = TearOff.ProdEq_orc
				End If
				Return _ProdEq_orc_W
			End Get
		End Property

		Public ReadOnly Property CalcAut_orc() As AggregateParameter
			Get
				If _CalcAut_orc_W Is Nothing Then
					_CalcAut_orc_W = TearOff.CalcAut_orc
				End If
				Return _CalcAut_orc_W
			End Get
		End Property

		Public ReadOnly Property QtdeTot_orc() As AggregateParameter
			Get
				If _QtdeTot_orc_W Is Nothing Then
					_QtdeTot_orc_W = TearOff.QtdeTot_orc
				End If
				Return _QtdeTot_orc_W
			End Get
		End Property

		Public ReadOnly Property VisualKR_orc() As AggregateParameter
			Get
				If _VisualKR_orc_W Is Nothing Then
					_VisualKR_orc_W = TearOff.VisualKR_orc
				End If
				Return _VisualKR_orc_W
			End Get
		End Property

		Public ReadOnly Property SubTotal_orc() As AggregateParameter
			Get
				If _SubTotal_orc_W Is Nothing Then
					_SubTotal_orc_W = TearOff.SubTotal_orc
				End If
				Return _SubTotal_orc_W
			End Get
		End Property

		Public ReadOnly Property CoefProd_orc() As AggregateParameter
			Get
				If _CoefProd_orc_W Is Nothing Then
					_CoefProd_orc_W = TearOff.CoefProd_orc
				End If
				Return _CoefProd_orc_W
			End Get
		End Property

		Public ReadOnly Property SalarioBase_orc() As AggregateParameter
			Get
				If _SalarioBase_orc_W Is Nothing Then
					_SalarioBase_orc_W = TearOff.SalarioBase_orc
				End If
				Return _SalarioBase_orc_W
			End Get
		End Property

		Public ReadOnly Property CoefImprod_orc() As AggregateParameter
			Get
				If _CoefImprod_orc_W Is Nothing Then
					_CoefImprod_orc_W = TearOff.CoefImprod_orc
				End If
				Return _CoefImprod_orc_W
			End Get
		End Property

		Public ReadOnly Property PrecoImprod_orc() As AggregateParameter
			Get
				If _PrecoImprod_orc_W Is Nothing Then
					_PrecoImprod_orc_W = TearOff.PrecoImprod_orc
				End If
				Return _PrecoImprod_orc_W
			End Get
		End Property

		Public ReadOnly Property PrecoUnitProd_orc() As AggregateParameter
			Get
				If _PrecoUnitProd_orc_W Is Nothing Then
					_PrecoUnitProd_orc_W = TearOff.PrecoUnitProd_orc
				End If
				Return _PrecoUnitProd_orc_W
			End Get
		End Property

		Public ReadOnly Property Indexado_orc() As AggregateParameter
			Get
				If _Indexado_orc_W Is Nothing Then
					_Indexado_orc_W = TearOff.Indexado_orc
				End If
				Return _Indexado_orc_W
			End Get
		End Property

		Public ReadOnly Property Indice_orc() As AggregateParameter
			Get
				If _Indice_orc_W Is Nothing Then
					_Indice_orc_W = TearOff.Indice_orc
				End If
				Return _Indice_orc_W
			End Get
		End Property

		Public ReadOnly Property DataIndice_orc() As AggregateParameter
			Get
				If _DataIndice_orc_W Is Nothing Then
					_DataIndice_orc_W = TearOff.DataIndice_orc
				End If
				Return _DataIndice_orc_W
			End Get
		End Property

		Public ReadOnly Property Calculado_orc() As AggregateParameter
			Get
				If _Calculado_orc_W Is Nothing Then
					_Calculado_orc_W = TearOff.Calculado_orc
				End If
				Return _Calculado_orc_W
			End Get
		End Property

		Public ReadOnly Property CodPes_Orc() As AggregateParameter
			Get
				If _CodPes_Orc_W Is Nothing Then
					_CodPes_Orc_W = TearOff.CodPes_Orc
				End If
				Return _CodPes_Orc_W
			End Get
		End Property

		Public ReadOnly Property CalcBDIGeral_orc() As AggregateParameter
			Get
				If _CalcBDIGeral_orc_W Is Nothing Then
					_CalcBDIGeral_orc_W = TearOff.CalcBDIGeral_orc
				End If
				Return _CalcBDIGeral_orc_W
			End Get
		End Property

		Public ReadOnly Property Objeto_Orc() As AggregateParameter
			Get
				If _Objeto_Orc_W Is Nothing Then
					_Objeto_Orc_W = TearOff.Objeto_Orc
				End If
				Return _Objeto_Orc_W
			End Get
		End Property

		Public ReadOnly Property TipoFormatacao_orc() As AggregateParameter
			Get
				If _TipoFormatacao_orc_W Is Nothing Then
					_TipoFormatacao_orc_W = TearOff.TipoFormatacao_orc
				End If
				Return _TipoFormatacao_orc_W
			End Get
		End Property

		Public ReadOnly Property PeriodoCronograma_orc() As AggregateParameter
			Get
				If _PeriodoCronograma_orc_W Is Nothing Then
					_PeriodoCronograma_orc_W = TearOff.PeriodoCronograma_orc
				End If
				Return _PeriodoCronograma_orc_W
			End Get
		End Property

		Public ReadOnly Property ControleFisico_orc() As AggregateParameter
			Get
				If _ControleFisico_orc_W Is Nothing Then
					_ControleFisico_orc_W = TearOff.ControleFisico_orc
				End If
				Return _ControleFisico_orc_W
			End Get
		End Property

		Private _Empresa_orc_W As AggregateParameter = Nothing
		Private _Obra_orc_W As AggregateParameter = Nothing
		Private _Cod_orc_W As AggregateParameter = Nothing
		Private _Desc_orc_W As AggregateParameter = Nothing
		Private _Data_orc_W As AggregateParameter = Nothing
		Private _Quem_orc_W As AggregateParameter = Nothing
		Private _CustoTot_orc_W As AggregateParameter = Nothing
		Private _KR_orc_W As AggregateParameter = Nothing
		Private _BDI_orc_W As AggregateParameter = Nothing
		Private _DMT_orc_W As AggregateParameter = Nothing
		Private _Qtde_orc_W As AggregateParameter = Nothing
		Private _ProdEq_orc_W As AggregateParameter = Nothing
		Private _CalcAut_orc_W As AggregateParameter = Nothing
		Private _QtdeTot_orc_W As AggregateParameter = Nothing
		Private _VisualKR_orc_W As AggregateParameter = Nothing
		Private _SubTotal_orc_W As AggregateParameter = Nothing
		Private _CoefProd_orc_W As AggregateParameter = Nothing
		Private _SalarioBase_orc_W As AggregateParameter = Nothing
		Private _CoefImprod_orc_W As AggregateParameter = Nothing
		Private _PrecoImprod_orc_W As AggregateParameter = Nothing
		Private _PrecoUnitProd_orc_W As AggregateParameter = Nothing
		Private _Indexado_orc_W As AggregateParameter = Nothing
		Private _Indice_orc_W As AggregateParameter = Nothing
		Private _DataIndice_orc_W As AggregateParameter = Nothing
		Private _Calculado_orc_W As AggregateParameter = Nothing
		Private _CodPes_Orc_W As AggregateParameter = Nothing
		Private _CalcBDIGeral_orc_W As AggregateParameter = Nothing
		Private _Objeto_Orc_W As AggregateParameter = Nothing
		Private _TipoFormatacao_orc_W As AggregateParameter = Nothing
		Private _PeriodoCronograma_orc_W As AggregateParameter = Nothing
		Private _ControleFisico_orc_W As AggregateParameter = Nothing
		Private _entity As BusinessEntity
	End Class
	#End Region


	#Region "JoinClause"
	''' <summary>
	''' Typed view over one JoinParameter from the entity's join list. Column properties yield
	''' JoinCondition objects on the joined Orcamento table. AddJoinCondition links columns of
	''' another joined alias or of the base table.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		#Region "JoinParameterTearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, this one checks the JoinParameter's
		''' JoinConditions dictionary first. Repeated reads of a column therefore return the same
		''' condition, even across different JoinClause wrappers.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					' The dictionary key is the plain column name, so only one condition per
					' column of this table can exist in a JoinParameter.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Empresa_orc)
					Else
						' New conditions use the Equal operand and name "Orcamento" as their
						' table. The empty string, False and Nothing arguments are passed to the
						' JoinCondition constructor as they stand.
						joinCond = New JoinCondition(ColumnNames.Empresa_orc, Parameters.Empresa_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Obra_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Obra_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.Obra_orc, Parameters.Obra_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Cod_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Cod_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Cod_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.Cod_orc, Parameters.Cod_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Desc_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Desc_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Desc_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.Desc_orc, Parameters.Desc_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Data_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Data_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Data_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.Data_orc, Parameters.Data_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Quem_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Quem_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Quem_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.Quem_orc, Parameters.Quem_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property CustoTot_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CustoTot_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.CustoTot_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.CustoTot_orc, Parameters.CustoTot_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property KR_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.KR_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.KR_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.KR_orc, Parameters.KR_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property BDI_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.BDI_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.BDI_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.BDI_orc, Parameters.BDI_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property DMT_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DMT_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.DMT_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.DMT_orc, Parameters.DMT_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Qtde_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Qtde_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.Qtde_orc, Parameters.Qtde_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property ProdEq_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ProdEq_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.ProdEq_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.ProdEq_orc, Parameters.ProdEq_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property CalcAut_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CalcAut_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.CalcAut_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.CalcAut_orc, Parameters.CalcAut_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property QtdeTot_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.QtdeTot_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.QtdeTot_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.QtdeTot_orc, Parameters.QtdeTot_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property VisualKR_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.VisualKR_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.VisualKR_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.VisualKR_orc, Parameters.VisualKR_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property SubTotal_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.SubTotal_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.SubTotal_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.SubTotal_orc, Parameters.SubTotal_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property CoefProd_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CoefProd_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.CoefProd_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.CoefProd_orc, Parameters.CoefProd_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property SalarioBase_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.SalarioBase_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.SalarioBase_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.SalarioBase_orc, Parameters.SalarioBase_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property CoefImprod_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CoefImprod_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.CoefImprod_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.CoefImprod_orc, Parameters.CoefImprod_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property PrecoImprod_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.PrecoImprod_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.PrecoImprod_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.PrecoImprod_orc, Parameters.PrecoImprod_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property PrecoUnitProd_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.PrecoUnitProd_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.PrecoUnitProd_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.PrecoUnitProd_orc, Parameters.PrecoUnitProd_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Indexado_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Indexado_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Indexado_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.Indexado_orc, Parameters.Indexado_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Indice_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Indice_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Indice_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.Indice_orc, Parameters.Indice_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property DataIndice_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataIndice_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.DataIndice_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.DataIndice_orc, Parameters.DataIndice_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Calculado_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Calculado_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Calculado_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.Calculado_orc, Parameters.Calculado_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property CodPes_Orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_Orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.CodPes_Orc)
					Else
						joinCond = New JoinCondition(ColumnNames.CodPes_Orc, Parameters.CodPes_Orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property CalcBDIGeral_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CalcBDIGeral_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.CalcBDIGeral_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.CalcBDIGeral_orc, Parameters.CalcBDIGeral_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Objeto_Orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Objeto_Orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.Objeto_Orc)
					Else
						joinCond = New JoinCondition(ColumnNames.Objeto_Orc, Parameters.Objeto_Orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property TipoFormatacao_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.TipoFormatacao_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.TipoFormatacao_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.TipoFormatacao_orc, Parameters.TipoFormatacao_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property PeriodoCronograma_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.PeriodoCronograma_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.PeriodoCronograma_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.PeriodoCronograma_orc, Parameters.PeriodoCronograma_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property

			Public ReadOnly Property ControleFisico_orc() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ControleFisico_orc) Then
						joinCond = _clause.JoinConditions(ColumnNames.ControleFisico_orc)
					Else
						joinCond = New JoinCondition(ColumnNames.ControleFisico_orc, Parameters.ControleFisico_orc, "", WhereParameter.Operand.Equal, False, Nothing, "Orcamento")
						_clause.AddJoinCondition(joinCond)
					End If

					Return joinCond
				End Get
			End Property


			Private _clause As JoinParameter
		End Class
		#End Region

		''' <summary>
		''' Wraps an existing JoinParameter without copying it, so every change made here lands in
		''' the entity's join list.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is built once per JoinClause, over the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter


		''' <summary>
		''' Forwards to the JoinParameter, which collects columns of the joined table to return with
		''' the result.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's dictionary and this wrapper's caches together, so no cached
		''' property hands back a condition that the dictionary no longer holds. It is Protected, so
		''' only code in classes derived from JoinClause can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_orc_J = Nothing
			Me._Obra_orc_J = Nothing
			Me._Cod_orc_J = Nothing
			Me._Desc_orc_J = Nothing
			Me._Data_orc_J = Nothing
			Me._Quem_orc_J = Nothing
			Me._CustoTot_orc_J = Nothing
			Me._KR_orc_J = Nothing
			Me._BDI_orc_J = Nothing
			Me._DMT_orc_J = Nothing
			Me._Qtde_orc_J = Nothing
			Me._ProdEq_orc_J = Nothing
			Me._CalcAut_orc_J = Nothing
			Me._QtdeTot_orc_J = Nothing
			Me._VisualKR_orc_J = Nothing
			Me._SubTotal_orc_J = Nothing
			Me._CoefProd_orc_J = Nothing
			Me._SalarioBase_orc_J = Nothing
			Me._CoefImprod_orc_J = Nothing
			Me._PrecoImprod_orc_J = Nothing
			Me._PrecoUnitProd_orc_J = Nothing
			Me._Indexado_orc_J = Nothing
			Me._Indice_orc_J = Nothing
			Me._DataIndice_orc_J = Nothing
			Me._Calculado_orc_J = Nothing
			Me._CodPes_Orc_J = Nothing
			Me._CalcBDIGeral_orc_J = Nothing
			Me._Objeto_Orc_J = Nothing
			Me._TipoFormatacao_orc_J = Nothing
			Me._PeriodoCronograma_orc_J = Nothing
			Me._ControleFisico_orc_J = Nothing
		End Sub

		''' <summary>
		''' Returns the join condition for a column, creating and adding it on first use. An
		''' existing condition is returned as it is, so the Operand argument takes effect only when
		''' the condition is created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
		Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim whereJoin As JoinCondition
			Dim clause As String

			' Without a source clause the key is the bare column name. For Parameters.Cod_orc that
			' key is "Cod_orc", the same key the Cod_orc tear-off uses, so both calls return one
			' shared condition.
			If FromJoinClause Is Nothing Then
				clause = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause, the key is qualified by that clause's alias. For alias
				' "O2" and Parameters.Cod_orc, the key is "[O2].[Cod_orc]".
				clause = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(clause) Then
				whereJoin = Me._joinparameter.JoinConditions(clause)
			Else
				' Created with Nothing as the table argument, where the tear-off conditions pass
				' "Orcamento".
				whereJoin = New JoinCondition(clause, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(whereJoin)
			End If

			Return whereJoin
		End Function

		''' <summary>
		''' Caches the tear-off result for this wrapper. Since JoinsProxy builds a new JoinClause on
		''' every lookup, the cache lasts only as long as the caller keeps this wrapper, and the
		''' tear-off's dictionary check is what keeps the condition unique.
		''' </summary>
		Public ReadOnly Property Empresa_orc() As JoinCondition
			Get
				If _Empresa_orc_J Is Nothing Then
					_Empresa_orc_J = TearOff.Empresa_orc
				End If
				Return _Empresa_orc_J
			End Get
		End Property

		Public ReadOnly Property Obra_orc() As JoinCondition
			Get
				If _Obra_orc_J Is Nothing Then
					_Obra_orc_J = TearOff.Obra_orc
				End If
				Return _Obra_orc_J
			End Get
		End Property

		Public ReadOnly Property Cod_orc() As JoinCondition
			Get
				If _Cod_orc_J Is Nothing Then
					_Cod_orc_J = TearOff.Cod_orc
				End If
				Return _Cod_orc_J
			End Get
		End Property

		Public ReadOnly Property Desc_orc() As JoinCondition
			Get
				If _Desc_orc_J Is Nothing Then
					_Desc_orc_J = TearOff.Desc_orc
				End If
				Return _Desc_orc_J
			End Get
		End Property

		Public ReadOnly Property Data_orc() As JoinCondition
			Get
				If _Data_orc_J Is Nothing Then
					_Data_orc_J = TearOff.Data_orc
				End If
				Return _Data_orc_J
			End Get
		End Property

		Public ReadOnly Property Quem_orc() As JoinCondition
			Get
				If _Quem_orc_J Is Nothing Then
					_Quem_orc_J = TearOff.Quem_orc
				End If
				Return _Quem_orc_J
			End Get
		End Property

		Public ReadOnly Property CustoTot_orc() As JoinCondition
			Get
				If _CustoTot_orc_J Is Nothing Then
					_CustoTot_orc_J = TearOff.CustoTot_orc
				End If
				Return _CustoTot_orc_J
			End Get
		End Property

		Public ReadOnly Property KR_orc() As JoinCondition
			Get
				If _KR_orc_J Is Nothing Then
					_KR_orc_J = TearOff.KR_orc
				End If
				Return _KR_orc_J
			End Get
		End Property

		Public ReadOnly Property BDI_orc() As JoinCondition
			Get
				If _BDI_orc_J Is Nothing Then
					_BDI_orc_J = TearOff.BDI_orc
				End If
				Return _BDI_orc_J
			End Get
		End Property

		Public ReadOnly Property DMT_orc() As JoinCondition
			Get
				If _DMT_orc_J Is Nothing Then
					_DMT_orc_J = TearOff.DMT_orc
				End If
				Return _DMT_orc_J
			End Get
		End Property

		Public ReadOnly Property Qtde_orc() As JoinCondition
			Get
				If _Qtde_orc_J Is Nothing Then
					_Qtde_orc_J = TearOff.Qtde_orc
				End If
				Return _Qtde_orc_J
			End Get
		End Property

		Public ReadOnly Property ProdEq_orc() As JoinCondition
			Get
				If _ProdEq_orc_J Is Nothing Then
					_ProdEq_orc_J = TearOff.ProdEq_orc
				End If
				Return _ProdEq_orc_J
			End Get
		End Property

		Public ReadOnly Property CalcAut_orc() As JoinCondition
			Get
				If _CalcAut_orc_J Is Nothing Then
					_CalcAut_orc_J = TearOff.CalcAut_orc
				End If
				Return _CalcAut_orc_J
			End Get
		End Property

		Public ReadOnly Property QtdeTot_orc() As JoinCondition
			Get
				If _QtdeTot_orc_J Is Nothing Then
					_QtdeTot_orc_J = TearOff.QtdeTot_orc
				End If
				Return _QtdeTot_orc_J
			End Get
		End Property

		Public ReadOnly Property VisualKR_orc() As JoinCondition
			Get
				If _VisualKR_orc_J Is Nothing Then
					_VisualKR_orc_J = TearOff.VisualKR_orc
				End If
				Return _VisualKR_orc_J
			End Get
		End Property

		Public ReadOnly Property SubTotal_orc() As JoinCondition
			Get
				If _SubTotal_orc_J Is Nothing Then
					_SubTotal_orc_J = TearOff.SubTotal_orc
				End If
				Return _SubTotal_orc_J
			End Get
		End Property

		Public ReadOnly Property CoefProd_orc() As JoinCondition
			Get
				If _CoefProd_orc_J Is Nothing Then
					_CoefProd_orc_J = TearOff.CoefProd_orc
				End If
				Return _CoefProd_orc_J
			End Get
		End Property

		Public ReadOnly Property SalarioBase_orc() As JoinCondition
			Get
				If _SalarioBase_orc_J Is Nothing Then
					_SalarioBase_orc_J = TearOff.SalarioBase_orc
				End If
				Return _SalarioBase_orc_J
			End Get
		End Property

		Public ReadOnly Property CoefImprod_orc() As JoinCondition
			Get
				If _CoefImprod_orc_J Is Nothing Then
					_CoefImprod_orc_J = TearOff.CoefImprod_orc
				End If
				Return _CoefImprod_orc_J
			End Get
		End Property

		Public ReadOnly Property PrecoImprod_orc() As JoinCondition
			Get
				If _PrecoImprod_orc_J Is Nothing Then
					_PrecoImprod_orc_J = TearOff.PrecoImprod_orc
				End If
				Return _PrecoImprod_orc_J
			End Get
		End Property

		Public ReadOnly Property PrecoUnitProd_orc() As JoinCondition
			Get
				If _PrecoUnitProd_orc_J Is Nothing Then
					_PrecoUnitProd_orc_J = TearOff.PrecoUnitProd_orc
				End If
				Return _PrecoUnitProd_orc_J
			End Get
		End Property

		Public ReadOnly Property Indexado_orc() As JoinCondition
			Get
				If _Indexado_orc_J Is Nothing Then
					_Indexado_orc_J = TearOff.Indexado_orc
				End If
				Return _Indexado_orc_J
			End Get
		End Property

		Public ReadOnly Property Indice_orc() As JoinCondition
			Get
				If _Indice_orc_J Is Nothing Then
					_Indice_orc_J = TearOff.Indice_orc
				End If
				Return _Indice_orc_J
			End Get
		End Property

		Public ReadOnly Property DataIndice_orc() As JoinCondition
			Get
				If _DataIndice_orc_J Is Nothing Then
					_DataIndice_orc_J = TearOff.DataIndice_orc
				End If
				Return _DataIndice_orc_J
			End Get
		End Property

		Public ReadOnly Property Calculado_orc() As JoinCondition
			Get
				If _Calculado_orc_J Is Nothing Then
					_Calculado_orc_J = TearOff.Calculado_orc
				End If
				Return _Calculado_orc_J
			End Get
		End Property

		Public ReadOnly Property CodPes_Orc() As JoinCondition
			Get
				If _CodPes_Orc_J Is Nothing Then
					_CodPes_Orc_J = TearOff.CodPes_Orc
				End If
				Return _CodPes_Orc_J
			End Get
		End Property

		Public ReadOnly Property CalcBDIGeral_orc() As JoinCondition
			Get
				If _CalcBDIGeral_orc_J Is Nothing Then
					_CalcBDIGeral_orc_J = TearOff.CalcBDIGeral_orc
				End If
				Return _CalcBDIGeral_orc_J
			End Get
		End Property

		Public ReadOnly Property Objeto_Orc() As JoinCondition
			Get
				If _Objeto_Orc_J Is Nothing Then
					_Objeto_Orc_J = TearOff.Objeto_Orc
				End If
				Return _Objeto_Orc_J
			End Get
		End Property

		Public ReadOnly Property TipoFormatacao_orc() As JoinCondition
			Get
				If _TipoFormatacao_orc_J Is Nothing Then
					_TipoFormatacao_orc_J = TearOff.TipoFormatacao_orc
				End If
				Return _TipoFormatacao_orc_J
			End Get
		End Property

		Public ReadOnly Property PeriodoCronograma_orc() As JoinCondition
			Get
				If _PeriodoCronograma_orc_J Is Nothing Then
					_PeriodoCronograma_orc_J = TearOff.PeriodoCronograma_orc
				End If
				Return _PeriodoCronograma_orc_J
			End Get
		End Property

		Public ReadOnly Property ControleFisico_orc() As JoinCondition
			Get
				If _ControleFisico_orc_J Is Nothing Then
					_ControleFisico_orc_J = TearOff.ControleFisico_orc
				End If
				Return _ControleFisico_orc_J
			End Get
		End Property


		Private _Empresa_orc_J As JoinCondition = Nothing
		Private _Obra_orc_J As JoinCondition = Nothing
		Private _Cod_orc_J As JoinCondition = Nothing
		Private _Desc_orc_J As JoinCondition = Nothing
		Private _Data_orc_J As JoinCondition = Nothing
		Private _Quem_orc_J As JoinCondition = Nothing
		Private _CustoTot_orc_J As JoinCondition = Nothing
		Private _KR_orc_J As JoinCondition = Nothing
		Private _BDI_orc_J As JoinCondition = Nothing
		Private _DMT_orc_J As JoinCondition = Nothing
		Private _Qtde_orc_J As JoinCondition = Nothing
		Private _ProdEq_orc_J As JoinCondition = Nothing
		Private _CalcAut_orc_J As JoinCondition = Nothing
		Private _QtdeTot_orc_J As JoinCondition = Nothing
		Private _VisualKR_orc_J As JoinCondition = Nothing
		Private _SubTotal_orc_J As JoinCondition = Nothing
		Private _CoefProd_orc_J As JoinCondition = Nothing
		Private _SalarioBase_orc_J As JoinCondition = Nothing
		Private _CoefImprod_orc_J As JoinCondition = Nothing
		Private _PrecoImprod_orc_J As JoinCondition = Nothing
		Private _PrecoUnitProd_orc_J As JoinCondition = Nothing
		Private _Indexado_orc_J As JoinCondition = Nothing
		Private _Indice_orc_J As JoinCondition = Nothing
		Private _DataIndice_orc_J As JoinCondition = Nothing
		Private _Calculado_orc_J As JoinCondition = Nothing
		Private _CodPes_Orc_J As JoinCondition = Nothing
		Private _CalcBDIGeral_orc_J As JoinCondition = Nothing
		Private _Objeto_Orc_J As JoinCondition = Nothing
		Private _TipoFormatacao_orc_J As JoinCondition = Nothing
		Private _PeriodoCronograma_orc_J As JoinCondition = Nothing
		Private _ControleFisico_orc_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
	End Class

	''' <summary>
	''' Entity-specific join list that hands out typed JoinClause wrappers by alias. The Joins
	''' property creates it once and registers it with the Query.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Shadows the base indexer. A known alias yields a new JoinClause over the stored
		''' JoinParameter, and an unknown alias yields Nothing rather than an exception.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
	#End Region

End Class
