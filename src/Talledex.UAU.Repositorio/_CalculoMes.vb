' Maps rows of the CalculoMes table onto typed properties, on top of the SqlClientEntity base
' class. The constructor sets QuerySource to the table name, and both loaders build their SELECT
' text from it. LoadAll reads every row with no parameters. LoadByPrimaryKey binds DataFolha_CalM
' and NumCapRH_CalM as parameters and adds the base class's primary-key condition after WHERE.
' Every property passes the same two arguments to GetField: its entry in the shared MyFields
' instance and its column name as text. It then hands the result to the typed Get or Set helper
' that matches the property's type.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _CalculoMes
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields instance per entity object, shared by all the properties below. Each property
	''' passes its own member of it to GetField together with a column-name string, so the member
	''' and the string must name the same column.
	''' </summary>
	Private fields As New MyFields
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Holds the CalculoMesColumnNames instance handed out by ColumnNamesCOM. It stays Nothing
	''' until that method is first called.
	''' </summary>
	Private _columnNamesCOM As CalculoMesColumnNames

	''' <summary>
	''' Both LoadAll and LoadByPrimaryKey build their SELECT from QuerySource, so this assignment
	''' decides which table they read. A derived class that changes QuerySource after construction
	''' redirects both loaders.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "CalculoMes"
	End Sub

	''' <summary>
	''' Adds no behaviour of its own. The call goes straight to the base class's AddNew.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' Left as Nothing, so LoadFromSql receives no parameter collection and the statement runs
		' as plain text.
		Dim parametros As ListDictionary = Nothing
		' The table name is concatenated without square brackets here, unlike in LoadByPrimaryKey.
		' The Boolean result is whatever LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Builds one statement of three parts in order: the text returned by CriaDeclaracaoParametros
	''' for the two key parameters, then "SELECT * FROM [CalculoMes] WHERE ", then the condition
	''' from GetWherePrimaryKey. For example, with NumCapRH_CalM = 12, the dictionary holds two
	''' entries, and the final text is the declaration prefix followed by the bracketed SELECT and
	''' the key condition.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal DataFolha_CalM As DateTime, ByVal NumCapRH_CalM As Integer) As Boolean
		' The same dictionary goes first to CriaDeclaracaoParametros to build the prefix, and then
		' to LoadFromSql with the finished text. Both calls therefore see identical keys and
		' values.
		Dim parametros As New ListDictionary
		Dim where As String = ""
		' The keys come from the Parameters members rather than from literal strings, so the names
		' used here are whatever those members hold.
		parametros.Add(Parameters.DataFolha_CalM, DataFolha_CalM)
		parametros.Add(Parameters.NumCapRH_CalM, NumCapRH_CalM)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' At this point the where variable is still the empty string. This line therefore ends the
		' text with the WHERE keyword only, and the condition itself is added later.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = MyBase.GetWherePrimaryKey()
		' The key condition is taken from the base class and appended after the WHERE keyword, so
		' the result of GetWherePrimaryKey is the only filter on the query.
		Return MyBase.LoadFromSql(sql & where, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Creates the column-names object on the first call and returns that same cached instance on
	''' every later call on this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As CalculoMesColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New CalculoMesColumnNames
		End If
		Return _columnNamesCOM
	End Function

	''' <summary>
	''' The first half of the composite key bound by LoadByPrimaryKey. Like every property in the
	''' class, its getter and setter call GetField with the same arguments and differ only in the
	''' typed helper they use.
	''' </summary>
	Public Overridable Property NumCapRH_CalM() As Integer
		Get
			' GetField receives the MyFields member and the column name. GetInteger then converts
			' what it returns into the Integer this property exposes.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_CalM, "NumCapRH_CalM"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_CalM, "NumCapRH_CalM"), Value)
		End Set
	End Property

	''' <summary>
	''' The second half of the composite key. LoadByPrimaryKey adds it to the parameter dictionary
	''' first, ahead of NumCapRH_CalM.
	''' </summary>
	Public Overridable Property DataFolha_CalM() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha_CalM, "DataFolha_CalM"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataFolha_CalM, "DataFolha_CalM"), Value)
		End Set
	End Property

	Public Overridable Property NumFunc_CalM() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumFunc_CalM, "NumFunc_CalM"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumFunc_CalM, "NumFunc_CalM"), Value)
		End Set
	End Property

	''' <summary>
	''' Double-typed columns use the GetDouble and SetDouble pair. If a column's property type
	''' changes, both the getter and the setter must switch helpers together, or reads and writes
	''' will go through different conversions.
	''' </summary>
	Public Overridable Property QtdeHora_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeHora_CalM, "QtdeHora_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeHora_CalM, "QtdeHora_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorProvento_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorProvento_CalM, "ValorProvento_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorProvento_CalM, "ValorProvento_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorDesconto_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorDesconto_CalM, "ValorDesconto_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorDesconto_CalM, "ValorDesconto_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorLiquido_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorLiquido_CalM, "ValorLiquido_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorLiquido_CalM, "ValorLiquido_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorFgts_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorFgts_CalM, "ValorFgts_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorFgts_CalM, "ValorFgts_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorTribFgts_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribFgts_CalM, "ValorTribFgts_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTribFgts_CalM, "ValorTribFgts_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorTribInss_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribInss_CalM, "ValorTribInss_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTribInss_CalM, "ValorTribInss_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorTribIrrf_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribIrrf_CalM, "ValorTribIrrf_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTribIrrf_CalM, "ValorTribIrrf_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorTribIrrfF_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribIrrfF_CalM, "ValorTribIrrfF_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTribIrrfF_CalM, "ValorTribIrrfF_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorTribInssF_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribInssF_CalM, "ValorTribInssF_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTribInssF_CalM, "ValorTribInssF_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorTribInssD_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribInssD_CalM, "ValorTribInssD_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTribInssD_CalM, "ValorTribInssD_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorTribIrrfD_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribIrrfD_CalM, "ValorTribIrrfD_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTribIrrfD_CalM, "ValorTribIrrfD_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorTribFgtsD_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribFgtsD_CalM, "ValorTribFgtsD_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTribFgtsD_CalM, "ValorTribFgtsD_CalM"), Value)
		End Set
	End Property

	''' <summary>
	''' String columns use GetString and SetString. The value is passed through to the base helper
	''' exactly as given.
	''' </summary>
	Public Overridable Property CodSitF_CalM() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodSitF_CalM, "CodSitF_CalM"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodSitF_CalM, "CodSitF_CalM"), Value)
		End Set
	End Property

	''' <summary>
	''' Declared as Byte, so the setter only accepts values from 0 to 255. A larger number fails at
	''' the Visual Basic conversion before SetByte is reached.
	''' </summary>
	Public Overridable Property NumCotaSalFam_CalM() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.NumCotaSalFam_CalM, "NumCotaSalFam_CalM"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.NumCotaSalFam_CalM, "NumCotaSalFam_CalM"), Value)
		End Set
	End Property

	Public Overridable Property NumFalta_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.NumFalta_CalM, "NumFalta_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.NumFalta_CalM, "NumFalta_CalM"), Value)
		End Set
	End Property

	Public Overridable Property PorcAliqIrrf_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqIrrf_CalM, "PorcAliqIrrf_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcAliqIrrf_CalM, "PorcAliqIrrf_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorDepIrrf_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorDepIrrf_CalM, "ValorDepIrrf_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorDepIrrf_CalM, "ValorDepIrrf_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorDespMedIrrf_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorDespMedIrrf_CalM, "ValorDespMedIrrf_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorDespMedIrrf_CalM, "ValorDespMedIrrf_CalM"), Value)
		End Set
	End Property

	Public Overridable Property QtdeHExtra_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeHExtra_CalM, "QtdeHExtra_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeHExtra_CalM, "QtdeHExtra_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorRemuneracao_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorRemuneracao_CalM, "ValorRemuneracao_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorRemuneracao_CalM, "ValorRemuneracao_CalM"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_CalM() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_CalM, "UsrCad_CalM"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_CalM, "UsrCad_CalM"), Value)
		End Set
	End Property

	''' <summary>
	''' Shares the DateTime helper pair with DataFolha_CalM, but this column is not part of the key
	''' that LoadByPrimaryKey binds.
	''' </summary>
	Public Overridable Property DataCad_CalM() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_CalM, "DataCad_CalM"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_CalM, "DataCad_CalM"), Value)
		End Set
	End Property

	''' <summary>
	''' Short-typed, so assigned values must fit in the 16-bit signed range before SetShort is
	''' called.
	''' </summary>
	Public Overridable Property Empresa_CalM() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_CalM, "Empresa_CalM"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_CalM, "Empresa_CalM"), Value)
		End Set
	End Property

	Public Overridable Property Obra_CalM() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_CalM, "Obra_CalM"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_CalM, "Obra_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorBruto_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorBruto_CalM, "ValorBruto_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorBruto_CalM, "ValorBruto_CalM"), Value)
		End Set
	End Property

	Public Overridable Property CEIObra_CalM() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CEIObra_CalM, "CEIObra_CalM"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CEIObra_CalM, "CEIObra_CalM"), Value)
		End Set
	End Property

	''' <summary>
	''' Another Short column. It uses the same GetShort and SetShort pair as Empresa_CalM and
	''' EmpresaProc_CalM.
	''' </summary>
	Public Overridable Property QtdeRemuneracao_CalM() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.QtdeRemuneracao_CalM, "QtdeRemuneracao_CalM"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.QtdeRemuneracao_CalM, "QtdeRemuneracao_CalM"), Value)
		End Set
	End Property

	Public Overridable Property PorcAliqInss_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqInss_CalM, "PorcAliqInss_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcAliqInss_CalM, "PorcAliqInss_CalM"), Value)
		End Set
	End Property

	Public Overridable Property NumProc_CalM() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_CalM, "NumProc_CalM"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_CalM, "NumProc_CalM"), Value)
		End Set
	End Property

	''' <summary>
	''' The only Boolean property in the class. It uses GetBoolean and SetBoolean, so any conversion
	''' of the stored value to True or False happens inside those base helpers.
	''' </summary>
	Public Overridable Property LancManual_CalM() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.LancManual_CalM, "LancManual_CalM"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.LancManual_CalM, "LancManual_CalM"), Value)
		End Set
	End Property

	Public Overridable Property EmpresaProc_CalM() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc_CalM, "EmpresaProc_CalM"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaProc_CalM, "EmpresaProc_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ObraProc_CalM() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraProc_CalM, "ObraProc_CalM"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraProc_CalM, "ObraProc_CalM"), Value)
		End Set
	End Property

	''' <summary>
	''' A DateTime column that is set and read independently of DataPrevistaPgto_CalM. Nothing in
	''' this class links the two values.
	''' </summary>
	Public Overridable Property DataPgto_CalM() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto_CalM, "DataPgto_CalM"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_CalM, "DataPgto_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorProvRemuneracao_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorProvRemuneracao_CalM, "ValorProvRemuneracao_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorProvRemuneracao_CalM, "ValorProvRemuneracao_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorDescRemuneracao_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorDescRemuneracao_CalM, "ValorDescRemuneracao_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorDescRemuneracao_CalM, "ValorDescRemuneracao_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValorFgtsD_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorFgtsD_CalM, "ValorFgtsD_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorFgtsD_CalM, "ValorFgtsD_CalM"), Value)
		End Set
	End Property

	''' <summary>
	''' Exposed as a String, even though many columns in this class with similar-looking names are
	''' numeric. The type here decides which helper pair is used.
	''' </summary>
	Public Overridable Property CAP_CalM() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CAP_CalM, "CAP_CalM"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CAP_CalM, "CAP_CalM"), Value)
		End Set
	End Property

	Public Overridable Property DataPrevistaPgto_CalM() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPrevistaPgto_CalM, "DataPrevistaPgto_CalM"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataPrevistaPgto_CalM, "DataPrevistaPgto_CalM"), Value)
		End Set
	End Property

	Public Overridable Property ValSalBase_CalM() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValSalBase_CalM, "ValSalBase_CalM"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValSalBase_CalM, "ValSalBase_CalM"), Value)
		End Set
	End Property

	Public Overridable Property CodCargo_CalM() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCargo_CalM, "CodCargo_CalM"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodCargo_CalM, "CodCargo_CalM"), Value)
		End Set
	End Property

	Public Overridable Property CodDep_CalM() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodDep_CalM, "CodDep_CalM"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodDep_CalM, "CodDep_CalM"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte-typed like NumCotaSalFam_CalM, with the same 0 to 255 limit on assigned values. It is
	''' the last property mapped through the shared MyFields instance.
	''' </summary>
	Public Overridable Property Reintegrado_CalM() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Reintegrado_CalM, "Reintegrado_CalM"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Reintegrado_CalM, "Reintegrado_CalM"), Value)
		End Set
	End Property

End Class
