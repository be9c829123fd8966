' Maps rows of the PropostaVenda table onto an entity built on SqlClientEntity, reading and
' writing each column through typed accessors of the base class. The constructor fixes
' QuerySource, which both loaders splice into SQL text. That text goes to LoadFromSql with a
' ListDictionary of parameters and adCmdText. LoadAll requests every row with no parameters, while
' LoadByPrimaryKey binds NumProp_pven and appends the condition that GetWherePrimaryKey returns.
' Each property pairs a member of one shared MyFields instance with its column name and passes
' both through GetField to the Get/Set method for its .NET type. The class is MustInherit, so it
' is used only through a subclass.
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PropostaVenda
	Inherits SqlClientEntity

		''' <summary>
		''' Runs before any loader can be called, so QuerySource is "PropostaVenda" unless a
		''' subclass later changes it; both load methods build their SQL from this value, so
		''' changing it retargets both queries.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "PropostaVenda"
		End Sub

		''' <summary>
		''' Adds nothing beyond SqlClientEntity.AddNew, so a new row gets whatever setup the base
		''' class or a further override gives it.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub		
		
		''' <summary>
		''' Builds "SELECT * FROM PropostaVenda" with no WHERE clause, so every row of the table is
		''' requested; the Boolean result is whatever LoadFromSql returns.
		''' </summary>
		Public Function LoadAll() As Boolean
			' No ListDictionary is created, because the query text contains no parameters to bind.
			Dim paramList As ListDictionary = Nothing
			' Unlike LoadByPrimaryKey, the table name is not wrapped in brackets here and no text
			' from CriaDeclaracaoParametros is prefixed.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
		End Function

		''' <summary>
		''' Trace for NumProp_pven = 42: the command is the text CriaDeclaracaoParametros returns
		''' for one entry mapping the NumProp_pven parameter to 42, then "SELECT * FROM
		''' [PropostaVenda] WHERE ", then the condition from GetWherePrimaryKey. The same paramList
		''' goes to LoadFromSql with adCmdText, and the result is LoadFromSql's Boolean.
		''' Overridable, so a subclass can replace the lookup.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(NumProp_pven As Int32) As Boolean

			Dim paramList As ListDictionary = New ListDictionary()
			' Still empty when it is first concatenated below, so it adds nothing there; it gets
			' its real value from GetWherePrimaryKey only afterwards.
			Dim where As String = ""
			
			' A single entry is added, so both the prefix text and LoadFromSql see exactly one
			' parameter, keyed by the Parameters member of this class and holding the caller's
			' value.
			paramList.Add(_PropostaVenda.Parameters.NumProp_pven, NumProp_pven)
		
			' The returned text begins the command, so whatever it contains precedes the SELECT
			' within the same adCmdText command.
			Dim sqlCommand As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
			' At this point the command ends in "WHERE " followed by an empty string; without the
			' append in the return statement the statement would have no condition after WHERE.
			sqlCommand += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where		
			
			where = MyBase.GetWherePrimaryKey()

			' Appending where here puts the primary-key condition right after "WHERE ".
			' GetWherePrimaryKey therefore has to be read before this call, and the list passed is
			' the same one that produced the prefix text.
			Return MyBase.LoadFromSql(sqlCommand + where, paramList, UAUADODB.CommandTypeEnum.adCmdText)

		End Function
			
		''' <summary>
		''' Keeps one PropostaVendaColumnNames per entity instance: the first call creates it and
		''' stores it in amd, and every later call returns that same object.
		''' </summary>
		Public Function ColumnNamesCOM() As PropostaVendaColumnNames
			' amd starts as Nothing, so this check is what creates the object on first use.
			If amd Is Nothing Then
				amd = New PropostaVendaColumnNames()
			End If

			Return amd
		End Function

		''' <summary>
		''' Cache for ColumnNamesCOM; only that method assigns it.
		''' </summary>
		Private amd As PropostaVendaColumnNames
	
		''' <summary>
		''' Created once with the entity. Every property passes one of its members to GetField, so
		''' all accessors share this single instance.
		''' </summary>
		Private fields As New MyFields()
		Private _whereClause As WhereClause = Nothing
		Private _aggregateClause As AggregateClause = Nothing
		Private _joins As JoinsProxy = Nothing 
		
		''' <summary>
		''' Key column, bound by LoadByPrimaryKey under the Parameters member of the same name.
		''' Every property follows this pattern: GetField receives the member from fields plus the
		''' column name, and its result goes to the Get/Set pair for the property type, here
		''' GetInteger and SetInteger for Int32.
		''' </summary>
		Public Overridable Property NumProp_pven As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProp_pven, "NumProp_pven"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumProp_pven, "NumProp_pven"), Value)
			End Set
		End Property
		''' <summary>
		''' Int16 columns go through GetShort and SetShort, so only values from -32768 to 32767 can
		''' be assigned through this property.
		''' </summary>
		Public Overridable Property Empresa_pven As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_pven, "Empresa_pven"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_pven, "Empresa_pven"), Value)
			End Set
		End Property
		''' <summary>
		''' String columns use GetString and SetString; what a missing value reads as is decided by
		''' the base class, not here.
		''' </summary>
		Public Overridable Property Obra_pven As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_pven, "Obra_pven"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Obra_pven, "Obra_pven"), Value)
			End Set
		End Property
		Public Overridable Property NumPptCliente_pven As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPptCliente_pven, "NumPptCliente_pven"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumPptCliente_pven, "NumPptCliente_pven"), Value)
			End Set
		End Property
		Public Overridable Property CodPesVendedor_pven As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesVendedor_pven, "CodPesVendedor_pven"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesVendedor_pven, "CodPesVendedor_pven"), Value)
			End Set
		End Property
		''' <summary>
		''' Double columns such as this one use GetDouble and SetDouble.
		''' </summary>
		Public Overridable Property ValorTot_pven As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorTot_pven, "ValorTot_pven"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValorTot_pven, "ValorTot_pven"), Value)
			End Set
		End Property
		Public Overridable Property Juros_pven As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.Juros_pven, "Juros_pven"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.Juros_pven, "Juros_pven"), Value)
			End Set
		End Property
		Public Overridable Property Multa_pven As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.Multa_pven, "Multa_pven"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.Multa_pven, "Multa_pven"), Value)
			End Set
		End Property
		Public Overridable Property Desconto_pven As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.Desconto_pven, "Desconto_pven"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.Desconto_pven, "Desconto_pven"), Value)
			End Set
		End Property
		Public Overridable Property Acrescimo_pven As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.Acrescimo_pven, "Acrescimo_pven"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.Acrescimo_pven, "Acrescimo_pven"), Value)
			End Set
		End Property
		Public Overridable Property Periodo_pven As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Periodo_pven, "Periodo_pven"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(Me.fields.Periodo_pven, "Periodo_pven"), Value)
			End Set
		End Property
		''' <summary>
		''' Read and written on its own, separately from DataCad_pven; nothing in this class ties
		''' any user column to its matching date column.
		''' </summary>
		Public Overridable Property UsrCad_pven As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_pven, "UsrCad_pven"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_pven, "UsrCad_pven"), Value)
			End Set
		End Property
		''' <summary>
		''' DateTime columns use GetDateTime and SetDateTime.
		''' </summary>
		Public Overridable Property DataCad_pven As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_pven, "DataCad_pven"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_pven, "DataCad_pven"), Value)
			End Set
		End Property
		Public Overridable Property UsrAprov_pven As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAprov_pven, "UsrAprov_pven"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.UsrAprov_pven, "UsrAprov_pven"), Value)
			End Set
		End Property
		Public Overridable Property DataAprov_pven As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAprov_pven, "DataAprov_pven"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAprov_pven, "DataAprov_pven"), Value)
			End Set
		End Property
		Public Overridable Property UsrCancel_pven As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCancel_pven, "UsrCancel_pven"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.UsrCancel_pven, "UsrCancel_pven"), Value)
			End Set
		End Property
		Public Overridable Property DataCancel_pven As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCancel_pven, "DataCancel_pven"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCancel_pven, "DataCancel_pven"), Value)
			End Set
		End Property
		Public Overridable Property UsrConf_pven As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrConf_pven, "UsrConf_pven"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.UsrConf_pven, "UsrConf_pven"), Value)
			End Set
		End Property
		Public Overridable Property DataConf_pven As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataConf_pven, "DataConf_pven"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataConf_pven, "DataConf_pven"), Value)
			End Set
		End Property
		''' <summary>
		''' Byte columns use GetByte and SetByte, so only 0 to 255 can be stored through them; this
		''' class defines no meaning for the individual codes.
		''' </summary>
		Public Overridable Property StatusAprov_pven As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.StatusAprov_pven, "StatusAprov_pven"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.StatusAprov_pven, "StatusAprov_pven"), Value)
			End Set
		End Property
		Public Overridable Property Status_pven As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_pven, "Status_pven"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.Status_pven, "Status_pven"), Value)
			End Set
		End Property
		Public Overridable Property PlanoIndexador_pven As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.PlanoIndexador_pven, "PlanoIndexador_pven"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.PlanoIndexador_pven, "PlanoIndexador_pven"), Value)
			End Set
		End Property
		Public Overridable Property JurContrato_pven As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.JurContrato_pven, "JurContrato_pven"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.JurContrato_pven, "JurContrato_pven"), Value)
			End Set
		End Property
		Public Overridable Property Adiantamento_pven As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.Adiantamento_pven, "Adiantamento_pven"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.Adiantamento_pven, "Adiantamento_pven"), Value)
			End Set
		End Property
		Public Overridable Property ReajusteAnual_pven As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.ReajusteAnual_pven, "ReajusteAnual_pven"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.ReajusteAnual_pven, "ReajusteAnual_pven"), Value)
			End Set
		End Property
		Public Overridable Property GerarResiduo_pven As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.GerarResiduo_pven, "GerarResiduo_pven"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.GerarResiduo_pven, "GerarResiduo_pven"), Value)
			End Set
		End Property
		''' <summary>
		''' Like every property here it is Overridable, so a subclass can add checks around the base
		''' accessors without changing this mapping.
		''' </summary>
		Public Overridable Property CarenciaAtraso_pven As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.CarenciaAtraso_pven, "CarenciaAtraso_pven"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(Me.fields.CarenciaAtraso_pven, "CarenciaAtraso_pven"), Value)
			End Set
		End Property
		Public Overridable Property RetroagirIdx_pven As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.RetroagirIdx_pven, "RetroagirIdx_pven"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(Me.fields.RetroagirIdx_pven, "RetroagirIdx_pven"), Value)
			End Set
		End Property
		Public Overridable Property DataBaseResiduo_pven As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataBaseResiduo_pven, "DataBaseResiduo_pven"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataBaseResiduo_pven, "DataBaseResiduo_pven"), Value)
			End Set
		End Property
		Public Overridable Property CorrecaoAtr_pven As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.CorrecaoAtr_pven, "CorrecaoAtr_pven"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.CorrecaoAtr_pven, "CorrecaoAtr_pven"), Value)
			End Set
		End Property
		Public Overridable Property CorrecaoProRata_pven As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.CorrecaoProRata_pven, "CorrecaoProRata_pven"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.CorrecaoProRata_pven, "CorrecaoProRata_pven"), Value)
			End Set
		End Property
		Public Overridable Property CobrarTaxaBol_pven As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.CobrarTaxaBol_pven, "CobrarTaxaBol_pven"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.CobrarTaxaBol_pven, "CobrarTaxaBol_pven"), Value)
			End Set
		End Property
		Public Overridable Property ValProvisaoCurto_pven As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValProvisaoCurto_pven, "ValProvisaoCurto_pven"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValProvisaoCurto_pven, "ValProvisaoCurto_pven"), Value)
			End Set
		End Property
		Public Overridable Property ValProvisaoLongo_pven As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValProvisaoLongo_pven, "ValProvisaoLongo_pven"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValProvisaoLongo_pven, "ValProvisaoLongo_pven"), Value)
			End Set
		End Property
		Public Overridable Property CarenciaAtrasoCorrecao_pven As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.CarenciaAtrasoCorrecao_pven, "CarenciaAtrasoCorrecao_pven"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(Me.fields.CarenciaAtrasoCorrecao_pven, "CarenciaAtrasoCorrecao_pven"), Value)
			End Set
		End Property
		Public Overridable Property AntecipaCorrecao_pven As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.AntecipaCorrecao_pven, "AntecipaCorrecao_pven"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.AntecipaCorrecao_pven, "AntecipaCorrecao_pven"), Value)
			End Set
		End Property
		Public Overridable Property CobrarJurosRecPosChave_pven As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.CobrarJurosRecPosChave_pven, "CobrarJurosRecPosChave_pven"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.CobrarJurosRecPosChave_pven, "CobrarJurosRecPosChave_pven"), Value)
			End Set
		End Property
		Public Overridable Property TipoVenda_pven As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoVenda_pven, "TipoVenda_pven"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.TipoVenda_pven, "TipoVenda_pven"), Value)
			End Set
		End Property
		Public Overridable Property CodDvg_pven As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.CodDvg_pven, "CodDvg_pven"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(Me.fields.CodDvg_pven, "CodDvg_pven"), Value)
			End Set
		End Property
		Public Overridable Property NumFin_pven As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.NumFin_pven, "NumFin_pven"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(Me.fields.NumFin_pven, "NumFin_pven"), Value)
			End Set
		End Property
		Public Overridable Property CodHrq_pven As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodHrq_pven, "CodHrq_pven"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(Me.fields.CodHrq_pven, "CodHrq_pven"), Value)
			End Set
		End Property
		Public Overridable Property NumComissao_pven As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.NumComissao_pven, "NumComissao_pven"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(Me.fields.NumComissao_pven, "NumComissao_pven"), Value)
			End Set
		End Property
		Public Overridable Property Obs_pven As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Obs_pven, "Obs_pven"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Obs_pven, "Obs_pven"), Value)
			End Set
		End Property
		''' <summary>
		''' Typed Boolean and routed through GetBoolean and SetBoolean, unlike the flag-like columns
		''' above, which are typed Byte.
		''' </summary>
		Public Overridable Property MultaFracionada_pven As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(Me.fields.MultaFracionada_pven, "MultaFracionada_pven"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(Me.fields.MultaFracionada_pven, "MultaFracionada_pven"), Value)
			End Set
		End Property
		Public Overridable Property AntecipaJurosLinear_pven As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AntecipaJurosLinear_pven, "AntecipaJurosLinear_pven"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(Me.fields.AntecipaJurosLinear_pven, "AntecipaJurosLinear_pven"), Value)
			End Set
		End Property
		Public Overridable Property PeriodoMesReajuste_pven As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.PeriodoMesReajuste_pven, "PeriodoMesReajuste_pven"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(Me.fields.PeriodoMesReajuste_pven, "PeriodoMesReajuste_pven"), Value)
			End Set
		End Property
		''' <summary>
		''' The last mapped column. A new column property written like this one also needs a
		''' matching MyFields member, because the accessor refers to Me.fields by that name.
		''' </summary>
		Public Overridable Property DataProposta_pven As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataProposta_pven, "DataProposta_pven"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataProposta_pven, "DataProposta_pven"), Value)
			End Set
		End Property

End Class	
