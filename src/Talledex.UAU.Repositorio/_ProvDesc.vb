' Maps one row of the ProvDesc table to a typed entity built on SqlClientEntity; the class is
' MustInherit, so it is used through a subclass. The constructor fixes QuerySource to the table
' name. Both loaders build SQL text from that name and pass it, with a parameter list, to the base
' LoadFromSql. After a load, each property reads or writes one column of the current row. It does
' so by pairing a member of the private fields object with the literal column name in a GetField
' call, wrapped in a typed Get or Set helper. ColumnNamesCOM creates one ProvDescColumnNames
' instance on first use and caches it.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Specialized

Partial Public MustInherit Class _ProvDesc
	Inherits SqlClientEntity

	''' <summary>
	''' Supplies the per-column first argument that every property passes to GetField alongside the
	''' column name; one instance is created with each entity.
	''' </summary>
	Private fields As New MyFields()

	Private _whereClause As WhereClause = Nothing

	Private _aggregateClause As AggregateClause = Nothing

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Stays Nothing until ColumnNamesCOM first runs; after that the same instance is returned on
	''' every call.
	''' </summary>
	Private amv As ProvDescColumnNames

	Public Sub New()
		' QuerySource must hold the table name before any load, because LoadAll and
		' LoadByPrimaryKey both read it to name the table in their SELECT text.
		Me.QuerySource = "ProvDesc"
	End Sub

	Public Overrides Sub AddNew()
		' Delegates straight to the base AddNew with no extra steps, so any setup of the new row
		' comes from SqlClientEntity.
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing

		' Passes a Nothing parameter list because this statement has no placeholders. With
		' QuerySource set to ProvDesc, the text sent is SELECT * FROM ProvDesc, without the square
		' brackets LoadByPrimaryKey puts around the table name. The Boolean result is whatever
		' LoadFromSql returns.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row whose key equals CodProvDesc_PD; the Int16 parameter limits keys to -32768
	''' through 32767, matching the type of the CodProvDesc_PD property.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodProvDesc_PD As Int16) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim where As System.String = ""

		' The value is registered under the name held in _ProvDesc.Parameters.CodProvDesc_PD. The
		' same list both builds the declaration prefix and is passed as the values to LoadFromSql,
		' so the declared parameters and the supplied values stay in step.
		parameters.Add(_ProvDesc.Parameters.CodProvDesc_PD, CodProvDesc_PD)

		Dim sql As String
		' CriaDeclaracaoParametros turns the parameter list into leading SQL text, which comes
		' before the SELECT because the whole string is sent as one adCmdText command.
		sql = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' At this point where is still the empty string, so the text ends with WHERE followed by
		' nothing. For key 5 it reads: the declaration text, then SELECT * FROM [ProvDesc] WHERE
		' with no condition yet.
		sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where

		where = MyBase.GetWherePrimaryKey()

		' The key condition returned by GetWherePrimaryKey is appended here, completing the WHERE
		' clause begun above; without this append the command would end in a bare WHERE.
		Return MyBase.LoadFromSql(sql + where, parameters, CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As ProvDescColumnNames
		' Creates the column-name object on the first call only; later calls reuse it, so all
		' callers of one entity share a single instance.
		If amv Is Nothing Then
			amv = New ProvDescColumnNames()
		End If
		Return amv
	End Function

	''' <summary>
	''' Key column, read and written as a 16-bit integer through GetShort and SetShort; its type
	''' matches the Int16 parameter of LoadByPrimaryKey.
	''' </summary>
	Public Overridable Property CodProvDesc_PD() As Int16
		Get
			' Each getter nests GetField inside a typed read. The fields member and the literal
			' name are passed as a pair, so renaming a column means changing both, in the getter
			' and in the setter.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.CodProvDesc_PD, "CodProvDesc_PD"))
		End Get
		Set
			' Setters mirror the getters: the same GetField pair, then a typed Set call with
			' Value. Changing a property's type means switching both its Get and Set helpers to
			' the matching kind.
			MyBase.SetShort(MyBase.GetField(Me.fields.CodProvDesc_PD, "CodProvDesc_PD"), Value)
		End Set
	End Property

	Public Overridable Property Descricao_PD() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_PD, "Descricao_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Descricao_PD, "Descricao_PD"), Value)
		End Set
	End Property

	Public Overridable Property Tipo_PD() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo_PD, "Tipo_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Tipo_PD, "Tipo_PD"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte columns such as this one go through GetByte and SetByte, so on the .NET side their
	''' values are limited to 0 through 255.
	''' </summary>
	Public Overridable Property TipoCalculo_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoCalculo_PD, "TipoCalculo_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoCalculo_PD, "TipoCalculo_PD"), Value)
		End Set
	End Property

	Public Overridable Property QtdeValor_PD() As System.String
		Get
			' Exposed as String through GetString and SetString, unlike the Double columns such as
			' Porcentual_PD that follow.
			Return MyBase.GetString(MyBase.GetField(Me.fields.QtdeValor_PD, "QtdeValor_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.QtdeValor_PD, "QtdeValor_PD"), Value)
		End Set
	End Property

	Public Overridable Property Porcentual_PD() As System.Double
		Get
			' Double columns use GetDouble and SetDouble; the same pattern serves PorcDSR_PD,
			' ValorLimite_PD and ValorExterno_PD.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Porcentual_PD, "Porcentual_PD"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.Porcentual_PD, "Porcentual_PD"), Value)
		End Set
	End Property

	Public Overridable Property BaseCalculo_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.BaseCalculo_PD, "BaseCalculo_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.BaseCalculo_PD, "BaseCalculo_PD"), Value)
		End Set
	End Property

	Public Overridable Property HoraExtraDSR_PD() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.HoraExtraDSR_PD, "HoraExtraDSR_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.HoraExtraDSR_PD, "HoraExtraDSR_PD"), Value)
		End Set
	End Property

	Public Overridable Property PorcDSR_PD() As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcDSR_PD, "PorcDSR_PD"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.PorcDSR_PD, "PorcDSR_PD"), Value)
		End Set
	End Property

	Public Overridable Property RAIS_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.RAIS_PD, "RAIS_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.RAIS_PD, "RAIS_PD"), Value)
		End Set
	End Property

	Public Overridable Property CategDirf_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CategDirf_PD, "CategDirf_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.CategDirf_PD, "CategDirf_PD"), Value)
		End Set
	End Property

	Public Overridable Property Rescisao_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Rescisao_PD, "Rescisao_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Rescisao_PD, "Rescisao_PD"), Value)
		End Set
	End Property

	Public Overridable Property Irrf_PD() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Irrf_PD, "Irrf_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Irrf_PD, "Irrf_PD"), Value)
		End Set
	End Property

	Public Overridable Property Inss_PD() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Inss_PD, "Inss_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Inss_PD, "Inss_PD"), Value)
		End Set
	End Property

	Public Overridable Property Fgts_PD() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Fgts_PD, "Fgts_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Fgts_PD, "Fgts_PD"), Value)
		End Set
	End Property

	Public Overridable Property DecTerceiro_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.DecTerceiro_PD, "DecTerceiro_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.DecTerceiro_PD, "DecTerceiro_PD"), Value)
		End Set
	End Property

	Public Overridable Property Ferias_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Ferias_PD, "Ferias_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Ferias_PD, "Ferias_PD"), Value)
		End Set
	End Property

	Public Overridable Property PensaoAl_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.PensaoAl_PD, "PensaoAl_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.PensaoAl_PD, "PensaoAl_PD"), Value)
		End Set
	End Property

	Public Overridable Property ContSindical_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.ContSindical_PD, "ContSindical_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.ContSindical_PD, "ContSindical_PD"), Value)
		End Set
	End Property

	Public Overridable Property BaseAdtoQuinz_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.BaseAdtoQuinz_PD, "BaseAdtoQuinz_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.BaseAdtoQuinz_PD, "BaseAdtoQuinz_PD"), Value)
		End Set
	End Property

	Public Overridable Property AtInat_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_PD, "AtInat_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_PD, "AtInat_PD"), Value)
		End Set
	End Property

	Public Overridable Property VerbaIrrf_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.VerbaIrrf_PD, "VerbaIrrf_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.VerbaIrrf_PD, "VerbaIrrf_PD"), Value)
		End Set
	End Property

	Public Overridable Property VerbaDec_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.VerbaDec_PD, "VerbaDec_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.VerbaDec_PD, "VerbaDec_PD"), Value)
		End Set
	End Property

	Public Overridable Property VerbaInss_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.VerbaInss_PD, "VerbaInss_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.VerbaInss_PD, "VerbaInss_PD"), Value)
		End Set
	End Property

	Public Overridable Property Fixo_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Fixo_PD, "Fixo_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Fixo_PD, "Fixo_PD"), Value)
		End Set
	End Property

	Public Overridable Property ValorLimite_PD() As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorLimite_PD, "ValorLimite_PD"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorLimite_PD, "ValorLimite_PD"), Value)
		End Set
	End Property

	Public Overridable Property ValorExterno_PD() As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorExterno_PD, "ValorExterno_PD"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorExterno_PD, "ValorExterno_PD"), Value)
		End Set
	End Property

	Public Overridable Property Instituto_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Instituto_PD, "Instituto_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Instituto_PD, "Instituto_PD"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_PD() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_PD, "UsrCad_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_PD, "UsrCad_PD"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_PD() As System.DateTime
		Get
			' DataCad_PD and DataAlt_PD use the DateTime helpers, while UsrCad_PD and UsrAlt_PD
			' beside them are plain strings.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_PD, "DataCad_PD"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_PD, "DataCad_PD"), Value)
		End Set
	End Property

	Public Overridable Property CodEntidade_PD() As System.Int32
		Get
			' Int32 columns use GetInteger and SetInteger: this one, CodPesFav_PD and the three
			' NumProc properties.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodEntidade_PD, "CodEntidade_PD"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodEntidade_PD, "CodEntidade_PD"), Value)
		End Set
	End Property

	Public Overridable Property Cap_PD() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Cap_PD, "Cap_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Cap_PD, "Cap_PD"), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_PD() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_PD, "UsrAlt_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_PD, "UsrAlt_PD"), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_PD() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_PD, "DataAlt_PD"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_PD, "DataAlt_PD"), Value)
		End Set
	End Property

	Public Overridable Property Retencao_PD() As System.Boolean
		Get
			' One of only two Boolean columns, the other being DiasTrab_PD; both are read and
			' written through GetBoolean and SetBoolean.
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Retencao_PD, "Retencao_PD"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.Retencao_PD, "Retencao_PD"), Value)
		End Set
	End Property

	Public Overridable Property CodTv_PD() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodTv_PD, "CodTv_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodTv_PD, "CodTv_PD"), Value)
		End Set
	End Property

	Public Overridable Property CodPesFav_PD() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesFav_PD, "CodPesFav_PD"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesFav_PD, "CodPesFav_PD"), Value)
		End Set
	End Property

	Public Overridable Property ChequeNominal_PD() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ChequeNominal_PD, "ChequeNominal_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.ChequeNominal_PD, "ChequeNominal_PD"), Value)
		End Set
	End Property

	Public Overridable Property DiasTrab_PD() As System.Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.DiasTrab_PD, "DiasTrab_PD"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.DiasTrab_PD, "DiasTrab_PD"), Value)
		End Set
	End Property

	Public Overridable Property CodEventoRes_PD() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodEventoRes_PD, "CodEventoRes_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodEventoRes_PD, "CodEventoRes_PD"), Value)
		End Set
	End Property

	Public Overridable Property CodEventoPonto_PD() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodEventoPonto_PD, "CodEventoPonto_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodEventoPonto_PD, "CodEventoPonto_PD"), Value)
		End Set
	End Property

	Public Overridable Property Anexos_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_PD, "Anexos_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_PD, "Anexos_PD"), Value)
		End Set
	End Property

	Public Overridable Property Salario_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Salario_PD, "Salario_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Salario_PD, "Salario_PD"), Value)
		End Set
	End Property

	Public Overridable Property Natureza_PD() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Natureza_PD, "Natureza_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Natureza_PD, "Natureza_PD"), Value)
		End Set
	End Property

	Public Overridable Property NumProcINSS_PD() As System.Int32
		Get
			' The three NumProc columns share the Int32 pattern and differ only in the fields
			' member and column name they pass.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProcINSS_PD, "NumProcINSS_PD"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumProcINSS_PD, "NumProcINSS_PD"), Value)
		End Set
	End Property

	Public Overridable Property NumProcIRRF_PD() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProcIRRF_PD, "NumProcIRRF_PD"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumProcIRRF_PD, "NumProcIRRF_PD"), Value)
		End Set
	End Property

	Public Overridable Property NumProcFGTS_PD() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProcFGTS_PD, "NumProcFGTS_PD"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumProcFGTS_PD, "NumProcFGTS_PD"), Value)
		End Set
	End Property

	Public Overridable Property VerbaIrrfPlr_PD() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.VerbaIrrfPlr_PD, "VerbaIrrfPlr_PD"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.VerbaIrrfPlr_PD, "VerbaIrrfPlr_PD"), Value)
		End Set
	End Property

	Public Overridable Property DiasHoras_PD() As System.String
		Get
			' Last mapped column. Every property is Overridable, so a subclass can replace an
			' accessor; an override that skips the base call no longer reads or writes the row
			' value.
			Return MyBase.GetString(MyBase.GetField(Me.fields.DiasHoras_PD, "DiasHoras_PD"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.DiasHoras_PD, "DiasHoras_PD"), Value)
		End Set
	End Property

End Class
