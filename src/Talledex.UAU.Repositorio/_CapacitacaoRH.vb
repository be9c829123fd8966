' Maps the CapacitacaoRH table onto an abstract entity built on SqlClientEntity. The constructor
' stores the table name in QuerySource, and both loaders build their SQL text from it, so it must
' be set before any load. Each loader hands its SQL and a parameter dictionary (or Nothing) to the
' inherited LoadFromSql. Every column is a typed property that locates its value through GetField,
' using a member of the shared MyFields instance and the literal column name, and then reads or
' writes it through the Get/Set helper for its type. A column-name helper object is created on
' first request and reused after that.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Imports UAUADODB
Imports UAUADODB.CommandTypeEnum

''<summary>
''A strongly-typed class for the  CapacitacaoRH table.
''</summary>
Partial Public MustInherit Class _CapacitacaoRH
	Inherits SqlClientEntity
	
	''' <summary>
	''' Sets QuerySource, which LoadAll and LoadByPrimaryKey both splice straight into their SQL
	''' text. A derived class that skips this constructor would run queries against an empty table
	''' name.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "CapacitacaoRH"
	End Sub

	''' <summary>
	''' Only calls the base AddNew and adds no behaviour of its own. It gives derived classes a
	''' place to override further.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Builds a SELECT with no filter over the table named in QuerySource and passes Nothing as the
	''' parameter dictionary, because the text has no placeholders. The table name is not bracketed
	''' here, but LoadByPrimaryKey brackets it. The Boolean result is whatever LoadFromSql returns.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim p As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, p, adCmdText)

	End Function
	
	
	''' <summary>
	''' Builds one parameter entry for the key, turns the dictionary into a declaration prefix,
	''' appends the SELECT, and then appends the base class's primary-key condition. For Num_CapRH =
	''' 7, parms holds one entry under the Parameters.Num_CapRH key with value 7. The final text is
	''' the declarations, then "SELECT * FROM [CapacitacaoRH] WHERE ", then the text returned by
	''' GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_CapRH As Integer) As Boolean

		Dim parms As ListDictionary = New ListDictionary
		Dim wp As String = ""

		' The key used here must be the same one the declaration builder and the WHERE text refer
		' to, or the condition names a parameter that was never declared.
		parms.Add(_CapacitacaoRH.Parameters.Num_CapRH, Num_CapRH)
	
		' The declaration text comes first, so everything that follows can refer to the parameter
		' it declares.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' At this point wp is still the empty string, so this line leaves sql ending in "WHERE ".
		' The primary-key condition is attached only when sql and wp are joined in the LoadFromSql
		' call below.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wp
		' wp is reassigned here after being used above, so its value reaches the query only
		' through the concatenation on the return line. Moving that concatenation or dropping wp
		' there would send a WHERE with no condition.
		wp = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql + wp, parms, adCmdText)

	End Function	
	
	''' <summary>
	''' Creates the CapacitacaoRHColumnNames object the first time it is called and stores it in fs.
	''' Later calls return that same instance rather than a new one.
	''' </summary>
	Public Function ColumnNamesCOM() As CapacitacaoRHColumnNames
		If fs Is Nothing Then
			fs = New CapacitacaoRHColumnNames
		End If
		Return fs
	End Function
	
	
''' <summary>
''' Every column property follows this pattern. GetField receives both the MyFields member and the
''' column name as a string, and the result goes to the Get/Set helper that matches the property's
''' type. Renaming or retyping a column means changing the member reference, the string literal and
''' the helper pair together.
''' </summary>
Public Overridable Property [Num_CapRH] As Integer
	Get
		' Reading goes through GetInteger, so the Integer conversion and any handling of a missing
		' value are decided by the base class, not here.
		Return MyBase.GetInteger(MyBase.GetField(Me.fields.[Num_CapRH], "Num_CapRH"))
	End Get
	Set
		MyBase.SetInteger(MyBase.GetField(Me.fields.[Num_CapRH], "Num_CapRH"), Value)
	End Set
End Property
Public Overridable Property [CodPes_CapRH] As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(Me.fields.[CodPes_CapRH], "CodPes_CapRH"))
	End Get
	Set
		MyBase.SetInteger(MyBase.GetField(Me.fields.[CodPes_CapRH], "CodPes_CapRH"), Value)
	End Set
End Property
''' <summary>
''' Date columns use the GetDateTime/SetDateTime pair. Whatever the base returns for a database null
''' is what callers of this property see.
''' </summary>
Public Overridable Property [DtAdimissao_CapRH] As Date
	Get
		Return MyBase.GetDateTime(MyBase.GetField(Me.fields.[DtAdimissao_CapRH], "DtAdimissao_CapRH"))
	End Get
	Set
		MyBase.SetDateTime(MyBase.GetField(Me.fields.[DtAdimissao_CapRH], "DtAdimissao_CapRH"), Value)
	End Set
End Property
Public Overridable Property [DtDemissao_CapRH] As Date
	Get
		Return MyBase.GetDateTime(MyBase.GetField(Me.fields.[DtDemissao_CapRH], "DtDemissao_CapRH"))
	End Get
	Set
		MyBase.SetDateTime(MyBase.GetField(Me.fields.[DtDemissao_CapRH], "DtDemissao_CapRH"), Value)
	End Set
End Property
''' <summary>
''' String columns go through GetString/SetString, and nothing here checks length or format before
''' the value is stored.
''' </summary>
Public Overridable Property [MotivoDemi_CapRH] As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.[MotivoDemi_CapRH], "MotivoDemi_CapRH"))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.[MotivoDemi_CapRH], "MotivoDemi_CapRH"), Value)
	End Set
End Property
Public Overridable Property [Curr_CapRH] As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.[Curr_CapRH], "Curr_CapRH"))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.[Curr_CapRH], "Curr_CapRH"), Value)
	End Set
End Property
''' <summary>
''' Byte-typed columns go through GetByte/SetByte, so a value set from Integer code must already fit
''' the Byte range of 0 to 255, or the conversion to Byte fails before SetByte is reached.
''' </summary>
Public Overridable Property [Anexos_CapRH] As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.[Anexos_CapRH], "Anexos_CapRH"))
	End Get
	Set
		MyBase.SetByte(MyBase.GetField(Me.fields.[Anexos_CapRH], "Anexos_CapRH"), Value)
	End Set
End Property
''' <summary>
''' Double columns use GetDouble/SetDouble, and no rounding or range check is applied here.
''' </summary>
Public Overridable Property [PorcAdiant_CapRH] As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(Me.fields.[PorcAdiant_CapRH], "PorcAdiant_CapRH"))
	End Get
	Set
		MyBase.SetDouble(MyBase.GetField(Me.fields.[PorcAdiant_CapRH], "PorcAdiant_CapRH"), Value)
	End Set
End Property
Public Overridable Property [Adiant_CapRH] As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.[Adiant_CapRH], "Adiant_CapRH"))
	End Get
	Set
		MyBase.SetByte(MyBase.GetField(Me.fields.[Adiant_CapRH], "Adiant_CapRH"), Value)
	End Set
End Property
''' <summary>
''' Short columns use GetShort/SetShort, so assigned values must fit the Short range of -32768 to
''' 32767.
''' </summary>
Public Overridable Property [Empresa_CapRH] As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.[Empresa_CapRH], "Empresa_CapRH"))
	End Get
	Set
		MyBase.SetShort(MyBase.GetField(Me.fields.[Empresa_CapRH], "Empresa_CapRH"), Value)
	End Set
End Property
Public Overridable Property [Obra_CapRH] As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.[Obra_CapRH], "Obra_CapRH"))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.[Obra_CapRH], "Obra_CapRH"), Value)
	End Set
End Property
Public Overridable Property [CodSitR_CapRH] As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.[CodSitR_CapRH], "CodSitR_CapRH"))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.[CodSitR_CapRH], "CodSitR_CapRH"), Value)
	End Set
End Property
Public Overridable Property [CodCTrab_CapRH] As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.[CodCTrab_CapRH], "CodCTrab_CapRH"))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.[CodCTrab_CapRH], "CodCTrab_CapRH"), Value)
	End Set
End Property
Public Overridable Property [CodSitF_CapRH] As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.[CodSitF_CapRH], "CodSitF_CapRH"))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.[CodSitF_CapRH], "CodSitF_CapRH"), Value)
	End Set
End Property
''' <summary>
''' From here on the column names end in "_CapRh" rather than "_CapRH". The MyFields member and the
''' string literal both use this exact spelling, and they must stay identical to each other.
''' </summary>
Public Overridable Property [CodPesSind_CapRh] As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(Me.fields.[CodPesSind_CapRh], "CodPesSind_CapRh"))
	End Get
	Set
		MyBase.SetInteger(MyBase.GetField(Me.fields.[CodPesSind_CapRh], "CodPesSind_CapRh"), Value)
	End Set
End Property
Public Overridable Property [CodRes_CapRh] As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.[CodRes_CapRh], "CodRes_CapRh"))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.[CodRes_CapRh], "CodRes_CapRh"), Value)
	End Set
End Property
Public Overridable Property [CodVinc_CapRh] As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.[CodVinc_CapRh], "CodVinc_CapRh"))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.[CodVinc_CapRh], "CodVinc_CapRh"), Value)
	End Set
End Property
Public Overridable Property [CodMov_CapRh] As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.[CodMov_CapRh], "CodMov_CapRh"))
	End Get
	Set
		MyBase.SetByte(MyBase.GetField(Me.fields.[CodMov_CapRh], "CodMov_CapRh"), Value)
	End Set
End Property
Public Overridable Property [CodCargo_CapRh] As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.[CodCargo_CapRh], "CodCargo_CapRh"))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.[CodCargo_CapRh], "CodCargo_CapRh"), Value)
	End Set
End Property
Public Overridable Property [NumFunc_CapRh] As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(Me.fields.[NumFunc_CapRh], "NumFunc_CapRh"))
	End Get
	Set
		MyBase.SetInteger(MyBase.GetField(Me.fields.[NumFunc_CapRh], "NumFunc_CapRh"), Value)
	End Set
End Property
Public Overridable Property [MatFunc_CapRh] As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.[MatFunc_CapRh], "MatFunc_CapRh"))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.[MatFunc_CapRh], "MatFunc_CapRh"), Value)
	End Set
End Property
Public Overridable Property [PisPasep_CapRh] As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.[PisPasep_CapRh], "PisPasep_CapRh"))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.[PisPasep_CapRh], "PisPasep_CapRh"), Value)
	End Set
End Property
Public Overridable Property [SerieCT_CapRh] As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.[SerieCT_CapRh], "SerieCT_CapRh"))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.[SerieCT_CapRh], "SerieCT_CapRh"), Value)
	End Set
End Property
Public Overridable Property [NacaoCT_CapRh] As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.[NacaoCT_CapRh], "NacaoCT_CapRh"))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.[NacaoCT_CapRh], "NacaoCT_CapRh"), Value)
	End Set
End Property
Public Overridable Property [UfCt_CapRh] As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.[UfCt_CapRh], "UfCt_CapRh"))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(Me.fields.[UfCt_CapRh], "UfCt_CapRh"), Value)
	End Set
End Property
Public Overridable Property [ContSindical_CapRh] As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.[ContSindical_CapRh], "ContSindical_CapRh"))
	End Get
	Set
		MyBase.SetByte(MyBase.GetField(Me.fields.[ContSindical_CapRh], "ContSindical_CapRh"), Value)
	End Set
End Property
Public Overridable Property [ContSindicalMes_CapRh] As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.[ContSindicalMes_CapRh], "ContSindicalMes_CapRh"))
	End Get
	Set
		MyBase.SetByte(MyBase.GetField(Me.fields.[ContSindicalMes_CapRh], "ContSindicalMes_CapRh"), Value)
	End Set
End Property
Public Overridable Property [ContInss_CapRh] As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.[ContInss_CapRh], "ContInss_CapRh"))
	End Get
	Set
		MyBase.SetByte(MyBase.GetField(Me.fields.[ContInss_CapRh], "ContInss_CapRh"), Value)
	End Set
End Property
Public Overridable Property [OptFGTS_CapRh] As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.[OptFGTS_CapRh], "OptFGTS_CapRh"))
	End Get
	Set
		MyBase.SetByte(MyBase.GetField(Me.fields.[OptFGTS_CapRh], "OptFGTS_CapRh"), Value)
	End Set
End Property
Public Overridable Property [DataOpcFgts_CapRh] As Date
	Get
		Return MyBase.GetDateTime(MyBase.GetField(Me.fields.[DataOpcFgts_CapRh], "DataOpcFgts_CapRh"))
	End Get
	Set
		MyBase.SetDateTime(MyBase.GetField(Me.fields.[DataOpcFgts_CapRh], "DataOpcFgts_CapRh"), Value)
	End Set
End Property
Public Overridable Property [DataRetFgts_CapRh] As Date
	Get
		Return MyBase.GetDateTime(MyBase.GetField(Me.fields.[DataRetFgts_CapRh], "DataRetFgts_CapRh"))
	End Get
	Set
		MyBase.SetDateTime(MyBase.GetField(Me.fields.[DataRetFgts_CapRh], "DataRetFgts_CapRh"), Value)
	End Set
End Property
Public Overridable Property [TipoSal_CapRh] As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.[TipoSal_CapRh], "TipoSal_CapRh"))
	End Get
	Set
		MyBase.SetByte(MyBase.GetField(Me.fields.[TipoSal_CapRh], "TipoSal_CapRh"), Value)
	End Set
End Property
''' <summary>
''' Short hold values up to 32767, so any value assigned must fit that range before it is converted.
''' </summary>
Public Overridable Property [HoraTrab_CapRh] As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.[HoraTrab_CapRh], "HoraTrab_CapRh"))
	End Get
	Set
		MyBase.SetShort(MyBase.GetField(Me.fields.[HoraTrab_CapRh], "HoraTrab_CapRh"), Value)
	End Set
End Property
Public Overridable Property [DataRescisao_CapRh] As Date
	Get
		Return MyBase.GetDateTime(MyBase.GetField(Me.fields.[DataRescisao_CapRh], "DataRescisao_CapRh"))
	End Get
	Set
		MyBase.SetDateTime(MyBase.GetField(Me.fields.[DataRescisao_CapRh], "DataRescisao_CapRh"), Value)
	End Set
End Property
Public Overridable Property [AdicAdiant_CapRh] As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(Me.fields.[AdicAdiant_CapRh], "AdicAdiant_CapRh"))
	End Get
	Set
		MyBase.SetDouble(MyBase.GetField(Me.fields.[AdicAdiant_CapRh], "AdicAdiant_CapRh"), Value)
	End Set
End Property
Public Overridable Property [FeriasVenc_CapRh] As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.[FeriasVenc_CapRh], "FeriasVenc_CapRh"))
	End Get
	Set
		MyBase.SetByte(MyBase.GetField(Me.fields.[FeriasVenc_CapRh], "FeriasVenc_CapRh"), Value)
	End Set
End Property
Public Overridable Property [DepIrrf_CapRh] As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.[DepIrrf_CapRh], "DepIrrf_CapRh"))
	End Get
	Set
		MyBase.SetShort(MyBase.GetField(Me.fields.[DepIrrf_CapRh], "DepIrrf_CapRh"), Value)
	End Set
End Property
Public Overridable Property [DepSalFam_CapRh] As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.[DepSalFam_CapRh], "DepSalFam_CapRh"))
	End Get
	Set
		MyBase.SetShort(MyBase.GetField(Me.fields.[DepSalFam_CapRh], "DepSalFam_CapRh"), Value)
	End Set
End Property
Public Overridable Property [HoraTrabSem_CapRh] As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.[HoraTrabSem_CapRh], "HoraTrabSem_CapRh"))
	End Get
	Set
		MyBase.SetShort(MyBase.GetField(Me.fields.[HoraTrabSem_CapRh], "HoraTrabSem_CapRh"), Value)
	End Set
End Property
''' <summary>
''' This name ends in "_Caprh", which differs from its neighbours. Both the member and the literal
''' keep that spelling, so a search for "_CapRh" will not find this one.
''' </summary>
Public Overridable Property [BaseInss_Caprh] As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(Me.fields.[BaseInss_Caprh], "BaseInss_Caprh"))
	End Get
	Set
		MyBase.SetDouble(MyBase.GetField(Me.fields.[BaseInss_Caprh], "BaseInss_Caprh"), Value)
	End Set
End Property
Public Overridable Property [RecInss_CapRh] As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(Me.fields.[RecInss_CapRh], "RecInss_CapRh"))
	End Get
	Set
		MyBase.SetDouble(MyBase.GetField(Me.fields.[RecInss_CapRh], "RecInss_CapRh"), Value)
	End Set
End Property
Public Overridable Property [BaseIrrf_CapRh] As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(Me.fields.[BaseIrrf_CapRh], "BaseIrrf_CapRh"))
	End Get
	Set
		MyBase.SetDouble(MyBase.GetField(Me.fields.[BaseIrrf_CapRh], "BaseIrrf_CapRh"), Value)
	End Set
End Property
Public Overridable Property [RecIrrf_CapRh] As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(Me.fields.[RecIrrf_CapRh], "RecIrrf_CapRh"))
	End Get
	Set
		MyBase.SetDouble(MyBase.GetField(Me.fields.[RecIrrf_CapRh], "RecIrrf_CapRh"), Value)
	End Set
End Property
''' <summary>
''' Another Byte column. Like the others of this type, it is limited to 0 to 255 when set from wider
''' numeric code.
''' </summary>
Public Overridable Property [VerbaFixa_CapRh] As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.[VerbaFixa_CapRh], "VerbaFixa_CapRh"))
	End Get
	Set
		MyBase.SetByte(MyBase.GetField(Me.fields.[VerbaFixa_CapRh], "VerbaFixa_CapRh"), Value)
	End Set
End Property
Public Overridable Property [Dependente_CapRh] As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.[Dependente_CapRh], "Dependente_CapRh"))
	End Get
	Set
		MyBase.SetByte(MyBase.GetField(Me.fields.[Dependente_CapRh], "Dependente_CapRh"), Value)
	End Set
End Property
''' <summary>
''' Last column property. A new column added to the table would need a matching MyFields member and
''' a property written in this same pattern.
''' </summary>
Public Overridable Property [ArredAnt_CapRh] As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(Me.fields.[ArredAnt_CapRh], "ArredAnt_CapRh"))
	End Get
	Set
		MyBase.SetDouble(MyBase.GetField(Me.fields.[ArredAnt_CapRh], "ArredAnt_CapRh"), Value)
	End Set
End Property
	
	''' <summary>
	''' Created once per entity, when the object is constructed. Every property passes one of its
	''' members to GetField, so this instance must exist before any property is read or written.
	''' </summary>
	Private fields As New MyFields
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM first runs, and after that holds the single instance it
	''' hands out.
	''' </summary>
	Private fs As CapacitacaoRHColumnNames

End Class
