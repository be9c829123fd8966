' Maps rows of the Calculo table onto a SqlClientEntity subclass. The constructor sets
' QuerySource, and both loaders read it to build their SELECT text before passing that text to the
' base LoadFromSql. LoadAll reads the whole table. LoadByPrimaryKey filters on the composite key
' made of DataFolha_Cal and NumCapRH_Cal. After a load, each typed property reads or writes the
' current row's column through the base GetField and the matching typed getter or setter, using a
' slot in the shared MyFields instance plus the column name. The class is MustInherit, so callers
' use it through a derived type.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Specialized
#End Region


''' <summary>
''' Encapsulates the 'Calculo' table
''' </summary>
Partial Public MustInherit Class _Calculo
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one slot per column. Every property below passes its slot, together with the literal
	''' column name, to MyBase.GetField, so a new column needs both a slot here and a property
	''' further down.
	''' </summary>
	Private fields As MyFields = New MyFields
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' QuerySource has to be set here, before any load, because LoadAll and LoadByPrimaryKey both
	''' read it to name the table. A subclass that reassigns it redirects both loaders.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "Calculo"
	End Sub

	''' <summary>
	''' Delegates straight to the base AddNew and sets no column values, so a new row starts with
	''' whatever the base class gives each column.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub
	
	''' <summary>
	''' Returns the Boolean from LoadFromSql for a SELECT with no filter over QuerySource, so the
	''' result covers every row of the table.
	''' </summary>
	Public Function LoadAll() As Boolean

		' No parameter dictionary is built because this statement has no placeholders.
		Dim parms As ListDictionary = Nothing
		
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads one row by the composite key. The two arguments travel only as parameter values in
	''' parms, never as text spliced into the SQL. The Boolean result comes straight from
	''' LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal DataFolha_Cal As DateTime, ByVal NumCapRH_Cal As Integer) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim sqlWhereClause As String = ""
		' For example, a call with a payroll date and 12 puts two entries in parms: the date under
		' Parameters.DataFolha_Cal and 12 under Parameters.NumCapRH_Cal.
		parms.Add(Parameters.DataFolha_Cal, DataFolha_Cal)
		parms.Add(Parameters.NumCapRH_Cal, NumCapRH_Cal)
		

		' The text returned for parms goes before the SELECT. The final command is therefore this
		' prefix, then the SELECT, then the key predicate.
		Dim sqlCmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' sqlWhereClause is still empty at this point, so this text ends at the WHERE keyword. The
		' predicate is attached only in the return statement. Here the table name is bracketed.
		sqlCmd = sqlCmd + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhereClause
		' The key predicate comes from the base class and must follow the WHERE keyword. The
		' return statement places it there by concatenating it after sqlCmd.
		sqlWhereClause = MyBase.GetWherePrimaryKey()
		
		' adCmdText sends the concatenated string as literal SQL, and parms is passed alongside it
		' with the key values.
		Return MyBase.LoadFromSql(sqlCmd + sqlWhereClause, parms, CommandTypeEnum.adCmdText)

	End Function

	#Region "ColumnNames COM"
	''' <summary>
	''' Cached column-name helper. It stays Nothing until ColumnNamesCOM is first called.
	''' </summary>
	Private fa As CalculoColumnNames
	''' <summary>
	''' Creates the CalculoColumnNames instance on the first call and returns that same instance on
	''' every later call on this object.
	''' </summary>
	Public Function ColumnNamesCOM() As CalculoColumnNames

		If fa Is Nothing Then
			fa = New CalculoColumnNames()
		End If

		Return fa
	End Function
	#End Region		

	#Region "Columns Struct"
	''' <summary>
	''' One half of the key used by LoadByPrimaryKey. Setting it changes the key value in the loaded
	''' row in memory; it does not load a different row.
	''' </summary>
	Public Overridable Property NumCapRH_Cal() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_Cal, "NumCapRH_Cal"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_Cal, "NumCapRH_Cal"), value)
		End Set
	End Property

	''' <summary>
	''' The other key half. Values are exposed as Date through GetDateTime and SetDateTime, so both
	''' the date and the time parts are carried.
	''' </summary>
	Public Overridable Property DataFolha_Cal() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha_Cal, "DataFolha_Cal"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataFolha_Cal, "DataFolha_Cal"), value)
		End Set
	End Property

	Public Overridable Property NumFunc_Cal() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumFunc_Cal, "NumFunc_Cal"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumFunc_Cal, "NumFunc_Cal"), value)
		End Set
	End Property

	Public Overridable Property QtdeHora_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeHora_Cal, "QtdeHora_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.QtdeHora_Cal, "QtdeHora_Cal"), value)
		End Set
	End Property

	''' <summary>
	''' Monetary columns in this class are exposed as Double, which is binary floating point, so
	''' sums of these values can pick up rounding in the last digits.
	''' </summary>
	Public Overridable Property ValProvento_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValProvento_Cal, "ValProvento_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValProvento_Cal, "ValProvento_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValDesconto_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValDesconto_Cal, "ValDesconto_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValDesconto_Cal, "ValDesconto_Cal"), value)
		End Set
	End Property

	''' <summary>
	''' Stored as its own column. Nothing in this class derives it from ValProvento_Cal and
	''' ValDesconto_Cal, so changing either of those leaves this value untouched.
	''' </summary>
	Public Overridable Property ValLiquido_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValLiquido_Cal, "ValLiquido_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValLiquido_Cal, "ValLiquido_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValFgts_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValFgts_Cal, "ValFgts_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValFgts_Cal, "ValFgts_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValTribFgts_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTribFgts_Cal, "ValTribFgts_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValTribFgts_Cal, "ValTribFgts_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValTribInss_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTribInss_Cal, "ValTribInss_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValTribInss_Cal, "ValTribInss_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValTribIrrf_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTribIrrf_Cal, "ValTribIrrf_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValTribIrrf_Cal, "ValTribIrrf_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValTribIrrfF_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTribIrrfF_Cal, "ValTribIrrfF_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValTribIrrfF_Cal, "ValTribIrrfF_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValTribInssF_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTribInssF_Cal, "ValTribInssF_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValTribInssF_Cal, "ValTribInssF_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValTribInssD_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTribInssD_Cal, "ValTribInssD_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValTribInssD_Cal, "ValTribInssD_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValTribIrrfD_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTribIrrfD_Cal, "ValTribIrrfD_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValTribIrrfD_Cal, "ValTribIrrfD_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValTribFgtsD_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTribFgtsD_Cal, "ValTribFgtsD_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValTribFgtsD_Cal, "ValTribFgtsD_Cal"), value)
		End Set
	End Property

	''' <summary>
	''' String columns go through GetString and SetString. Any length or padding rules belong to the
	''' column in the table, not to this property.
	''' </summary>
	Public Overridable Property CodSitF_Cal() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodSitF_Cal, "CodSitF_Cal"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodSitF_Cal, "CodSitF_Cal"), value)
		End Set
	End Property

	''' <summary>
	''' Exposed as Byte, so only values from 0 to 255 can be assigned. A wider number fails the
	''' conversion before SetByte is reached.
	''' </summary>
	Public Overridable Property NumCotaSalFam_Cal() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.NumCotaSalFam_Cal, "NumCotaSalFam_Cal"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.NumCotaSalFam_Cal, "NumCotaSalFam_Cal"), value)
		End Set
	End Property

	Public Overridable Property NumFalta_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.NumFalta_Cal, "NumFalta_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.NumFalta_Cal, "NumFalta_Cal"), value)
		End Set
	End Property

	Public Overridable Property PorcAliqIrrf_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqIrrf_Cal, "PorcAliqIrrf_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PorcAliqIrrf_Cal, "PorcAliqIrrf_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValDepIrrf_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValDepIrrf_Cal, "ValDepIrrf_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValDepIrrf_Cal, "ValDepIrrf_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValDespMedIrrf_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValDespMedIrrf_Cal, "ValDespMedIrrf_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValDespMedIrrf_Cal, "ValDespMedIrrf_Cal"), value)
		End Set
	End Property

	Public Overridable Property QtdeHExtra_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeHExtra_Cal, "QtdeHExtra_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.QtdeHExtra_Cal, "QtdeHExtra_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValRemuneracao_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValRemuneracao_Cal, "ValRemuneracao_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValRemuneracao_Cal, "ValRemuneracao_Cal"), value)
		End Set
	End Property

	Public Overridable Property UsrCad_Cal() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Cal, "UsrCad_Cal"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrCad_Cal, "UsrCad_Cal"), value)
		End Set
	End Property

	Public Overridable Property DataCad_Cal() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Cal, "DataCad_Cal"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Cal, "DataCad_Cal"), value)
		End Set
	End Property

	''' <summary>
	''' Exposed as Short, limiting values to the range -32768 to 32767.
	''' </summary>
	Public Overridable Property Empresa_Cal() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Cal, "Empresa_Cal"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Cal, "Empresa_Cal"), value)
		End Set
	End Property

	Public Overridable Property Obra_Cal() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_Cal, "Obra_Cal"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Obra_Cal, "Obra_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValBruto_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValBruto_Cal, "ValBruto_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValBruto_Cal, "ValBruto_Cal"), value)
		End Set
	End Property

	Public Overridable Property CEIObra_Cal() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CEIObra_Cal, "CEIObra_Cal"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CEIObra_Cal, "CEIObra_Cal"), value)
		End Set
	End Property

	''' <summary>
	''' Also a Short, unlike the Double amount columns around it.
	''' </summary>
	Public Overridable Property QtdeRemuneracao_Cal() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.QtdeRemuneracao_Cal, "QtdeRemuneracao_Cal"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.QtdeRemuneracao_Cal, "QtdeRemuneracao_Cal"), value)
		End Set
	End Property

	Public Overridable Property PorcAliqInss_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqInss_Cal, "PorcAliqInss_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.PorcAliqInss_Cal, "PorcAliqInss_Cal"), value)
		End Set
	End Property

	Public Overridable Property NumProc_Cal() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_Cal, "NumProc_Cal"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_Cal, "NumProc_Cal"), value)
		End Set
	End Property

	''' <summary>
	''' The only column read through GetBoolean, so callers see True or False rather than a number.
	''' </summary>
	Public Overridable Property LancManual_Cal() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.LancManual_Cal, "LancManual_Cal"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.LancManual_Cal, "LancManual_Cal"), value)
		End Set
	End Property

	''' <summary>
	''' Short like Empresa_Cal, and paired with ObraProc_Cal just as Empresa_Cal is paired with
	''' Obra_Cal.
	''' </summary>
	Public Overridable Property EmpresaProc_Cal() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc_Cal, "EmpresaProc_Cal"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.EmpresaProc_Cal, "EmpresaProc_Cal"), value)
		End Set
	End Property

	Public Overridable Property ObraProc_Cal() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraProc_Cal, "ObraProc_Cal"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ObraProc_Cal, "ObraProc_Cal"), value)
		End Set
	End Property

	Public Overridable Property DataPgto_Cal() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto_Cal, "DataPgto_Cal"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_Cal, "DataPgto_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValProvRemuneracao_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValProvRemuneracao_Cal, "ValProvRemuneracao_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValProvRemuneracao_Cal, "ValProvRemuneracao_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValDescRemuneracao_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValDescRemuneracao_Cal, "ValDescRemuneracao_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValDescRemuneracao_Cal, "ValDescRemuneracao_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValFgtsD_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValFgtsD_Cal, "ValFgtsD_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValFgtsD_Cal, "ValFgtsD_Cal"), value)
		End Set
	End Property

	Public Overridable Property CAP_Cal() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CAP_Cal, "CAP_Cal"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CAP_Cal, "CAP_Cal"), value)
		End Set
	End Property

	''' <summary>
	''' Date column exposed like DataPgto_Cal. Nothing in this class links the two values.
	''' </summary>
	Public Overridable Property DataPrevistaPgto_Cal() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPrevistaPgto_Cal, "DataPrevistaPgto_Cal"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataPrevistaPgto_Cal, "DataPrevistaPgto_Cal"), value)
		End Set
	End Property

	Public Overridable Property ValSalBase_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValSalBase_Cal, "ValSalBase_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValSalBase_Cal, "ValSalBase_Cal"), value)
		End Set
	End Property

	Public Overridable Property CodCargo_Cal() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCargo_Cal, "CodCargo_Cal"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodCargo_Cal, "CodCargo_Cal"), value)
		End Set
	End Property

	Public Overridable Property CodDep_Cal() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodDep_Cal, "CodDep_Cal"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodDep_Cal, "CodDep_Cal"), value)
		End Set
	End Property

	''' <summary>
	''' Exposed as Byte through GetByte, not as Boolean like LancManual_Cal, so any value from 0 to
	''' 255 round-trips unchanged.
	''' </summary>
	Public Overridable Property Reintegrado_Cal() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Reintegrado_Cal, "Reintegrado_Cal"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Reintegrado_Cal, "Reintegrado_Cal"), value)
		End Set
	End Property

	''' <summary>
	''' Last mapped column. Like the others, it reads and writes through GetField with its MyFields
	''' slot and name, so renaming the column means changing both string literals here.
	''' </summary>
	Public Overridable Property BaseBrutaIRRF_Cal() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.BaseBrutaIRRF_Cal, "BaseBrutaIRRF_Cal"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.BaseBrutaIRRF_Cal, "BaseBrutaIRRF_Cal"), value)
		End Set
	End Property
	#End Region	

End Class
