' Gives the _ProvDescFunc entity two lookup tables for its columns: the private nested MyFields
' class, which holds one UAUADODB.Field reference per column behind a plain property, and the
' public nested ColumnNames class, whose string constants spell each column name. Only code inside
' _ProvDescFunc can reach MyFields, while any caller can reach ColumnNames as
' _ProvDescFunc.ColumnNames. MyFields compiles properties only from CodProvDesc_PDFunc through
' BaseAdtoQuinz_PDFunc; the fields listed after those sit in an #If False block and are not
' compiled. ColumnNames names every column in the same order, through IncImp_PDFunc. Nothing in
' this code creates or assigns the Field objects, so their values depend on whoever sets the
' properties.
Imports System
Imports System.Data
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports Talledex.UAU.DAL
Imports UAUADODB
Partial Public MustInherit Class _ProvDescFunc
	Inherits SqlClientEntity

#Region " MyFields "

	Partial Private Class MyFields

		'CodProvDesc_PDFunc
		Private _CodProvDesc_PDFunc As UAUADODB.Field
		''' <summary>
		''' Holds the ADO Field bound to this column. The backing field has no initializer here, so
		''' reads can see the type's default value until something assigns it.
		''' </summary>
		Public Property CodProvDesc_PDFunc As UAUADODB.Field
			Get
				' The getter hands back the stored reference itself, so anything done to the
				' returned Field acts on the same object the setter received.
				Return _CodProvDesc_PDFunc
			End Get
			Set
				' Stores the given Field as is, with no check, so Nothing is accepted and later
				' reads through this property must allow for it.
				_CodProvDesc_PDFunc = Value
			End Set
		End Property

		'NumCapRH_PDFunc
		Private _NumCapRH_PDFunc As UAUADODB.Field
		''' <summary>
		''' Every property from here on repeats the pattern above: a private Field with a matching
		''' Public property, no validation in either accessor and no lazy creation, so an unassigned
		''' column reads as Nothing.
		''' </summary>
		Public Property NumCapRH_PDFunc As UAUADODB.Field
			Get
				Return _NumCapRH_PDFunc
			End Get
			Set
				' Assigning replaces the old reference without closing or detaching the previous
				' Field; this holder simply stops pointing at it.
				_NumCapRH_PDFunc = Value
			End Set
		End Property

		'Descricao_PDFunc
		Private _Descricao_PDFunc As UAUADODB.Field
		''' <summary>
		''' Public here only opens the property to the enclosing class, because MyFields itself is
		''' Private; code outside _ProvDescFunc cannot name these properties.
		''' </summary>
		Public Property Descricao_PDFunc As UAUADODB.Field
			Get
				Return _Descricao_PDFunc
			End Get
			Set
				_Descricao_PDFunc = Value
			End Set
		End Property

		'Tipo_PDFunc
		Private _Tipo_PDFunc As UAUADODB.Field
		Public Property Tipo_PDFunc As UAUADODB.Field
			Get
				Return _Tipo_PDFunc
			End Get
			Set
				_Tipo_PDFunc = Value
			End Set
		End Property

		'TipoCalculo_PDFunc
		Private _TipoCalculo_PDFunc As UAUADODB.Field
		Public Property TipoCalculo_PDFunc As UAUADODB.Field
			Get
				Return _TipoCalculo_PDFunc
			End Get
			Set
				_TipoCalculo_PDFunc = Value
			End Set
		End Property

		'QtdeValor_PDFunc
		Private _QtdeValor_PDFunc As UAUADODB.Field
		Public Property QtdeValor_PDFunc As UAUADODB.Field
			Get
				Return _QtdeValor_PDFunc
			End Get
			Set
				_QtdeValor_PDFunc = Value
			End Set
		End Property

		'Porcentual_PDFunc
		Private _Porcentual_PDFunc As UAUADODB.Field
		Public Property Porcentual_PDFunc As UAUADODB.Field
			Get
				Return _Porcentual_PDFunc
			End Get
			Set
				_Porcentual_PDFunc = Value
			End Set
		End Property

		'BaseCalculo_PDFunc
		Private _BaseCalculo_PDFunc As UAUADODB.Field
		Public Property BaseCalculo_PDFunc As UAUADODB.Field
			Get
				Return _BaseCalculo_PDFunc
			End Get
			Set
				_BaseCalculo_PDFunc = Value
			End Set
		End Property

		'HoraExtraDSR_PDFunc
		Private _HoraExtraDSR_PDFunc As UAUADODB.Field
		Public Property HoraExtraDSR_PDFunc As UAUADODB.Field
			Get
				Return _HoraExtraDSR_PDFunc
			End Get
			Set
				_HoraExtraDSR_PDFunc = Value
			End Set
		End Property

		'PorcDSR_PDFunc
		Private _PorcDSR_PDFunc As UAUADODB.Field
		Public Property PorcDSR_PDFunc As UAUADODB.Field
			Get
				Return _PorcDSR_PDFunc
			End Get
			Set
				_PorcDSR_PDFunc = Value
			End Set
		End Property

		'RAIS_PDFunc
		Private _RAIS_PDFunc As UAUADODB.Field
		Public Property RAIS_PDFunc As UAUADODB.Field
			Get
				Return _RAIS_PDFunc
			End Get
			Set
				_RAIS_PDFunc = Value
			End Set
		End Property

		'CategDirf_PDFunc
		Private _CategDirf_PDFunc As UAUADODB.Field
		Public Property CategDirf_PDFunc As UAUADODB.Field
			Get
				Return _CategDirf_PDFunc
			End Get
			Set
				_CategDirf_PDFunc = Value
			End Set
		End Property

		'Rescisao_PDFunc
		Private _Rescisao_PDFunc As UAUADODB.Field
		Public Property Rescisao_PDFunc As UAUADODB.Field
			Get
				Return _Rescisao_PDFunc
			End Get
			Set
				_Rescisao_PDFunc = Value
			End Set
		End Property

		'Irrf_PDFunc
		Private _Irrf_PDFunc As UAUADODB.Field
		Public Property Irrf_PDFunc As UAUADODB.Field
			Get
				Return _Irrf_PDFunc
			End Get
			Set
				_Irrf_PDFunc = Value
			End Set
		End Property

		'Inss_PDFunc
		Private _Inss_PDFunc As UAUADODB.Field
		Public Property Inss_PDFunc As UAUADODB.Field
			Get
				Return _Inss_PDFunc
			End Get
			Set
				_Inss_PDFunc = Value
			End Set
		End Property

		'Fgts_PDFunc
		Private _Fgts_PDFunc As UAUADODB.Field
		Public Property Fgts_PDFunc As UAUADODB.Field
			Get
				Return _Fgts_PDFunc
			End Get
			Set
				_Fgts_PDFunc = Value
			End Set
		End Property

		'DecTerceiro_PDFunc
		Private _DecTerceiro_PDFunc As UAUADODB.Field
		Public Property DecTerceiro_PDFunc As UAUADODB.Field
			Get
				Return _DecTerceiro_PDFunc
			End Get
			Set
				_DecTerceiro_PDFunc = Value
			End Set
		End Property

		'Ferias_PDFunc
		Private _Ferias_PDFunc As UAUADODB.Field
		Public Property Ferias_PDFunc As UAUADODB.Field
			Get
				Return _Ferias_PDFunc
			End Get
			Set
				_Ferias_PDFunc = Value
			End Set
		End Property

		'PensaoAl_PDFunc
		Private _PensaoAl_PDFunc As UAUADODB.Field
		Public Property PensaoAl_PDFunc As UAUADODB.Field
			Get
				Return _PensaoAl_PDFunc
			End Get
			Set
				_PensaoAl_PDFunc = Value
			End Set
		End Property

		'ContSindical_PDFunc
		Private _ContSindical_PDFunc As UAUADODB.Field
		Public Property ContSindical_PDFunc As UAUADODB.Field
			Get
				Return _ContSindical_PDFunc
			End Get
			Set
				_ContSindical_PDFunc = Value
			End Set
		End Property

		'BaseAdtoQuinz_PDFunc
		Private _BaseAdtoQuinz_PDFunc As UAUADODB.Field
		Public Property BaseAdtoQuinz_PDFunc As UAUADODB.Field
			Get
				Return _BaseAdtoQuinz_PDFunc
			End Get
			Set
				' This is the last property compiled into MyFields. Changing the #If False below
				' to #If True would add its fields as private members with no properties, and
				' would clash with any same-named members already declared for this class.
				_BaseAdtoQuinz_PDFunc = Value
			End Set
		End Property

#If False Then ' declared with their properties in _ProvDescFunc.8.vb
		'AtInat_PDFunc
		Private _AtInat_PDFunc As UAUADODB.Field

		'VerbaIrrf_PDFunc
		Private _VerbaIrrf_PDFunc As UAUADODB.Field

		'VerbaDec_PDFunc
		Private _VerbaDec_PDFunc As UAUADODB.Field

		'VerbaInss_PDFunc
		Private _VerbaInss_PDFunc As UAUADODB.Field

		'Fixo_PDFunc
		Private _Fixo_PDFunc As UAUADODB.Field

		'ValorLimite_PDFunc
		Private _ValorLimite_PDFunc As UAUADODB.Field

		'ValorExterno_PDFunc
		Private _ValorExterno_PDFunc As UAUADODB.Field

		'Instituto_PDFunc
		Private _Instituto_PDFunc As UAUADODB.Field

		'UsrCad_PDFunc
		Private _UsrCad_PDFunc As UAUADODB.Field

		'DataCad_PDFunc
		Private _DataCad_PDFunc As UAUADODB.Field

		'CodEntidade_PDFunc
		Private _CodEntidade_PDFunc As UAUADODB.Field

		'Cap_PDFunc
		Private _Cap_PDFunc As UAUADODB.Field

		'UsrAlt_PDFunc
		Private _UsrAlt_PDFunc As UAUADODB.Field

		'DataAlt_PDFunc
		Private _DataAlt_PDFunc As UAUADODB.Field

		'Retencao_PDFunc
		Private _Retencao_PDFunc As UAUADODB.Field

		'CodTv_PDFunc
		Private _CodTv_PDFunc As UAUADODB.Field

		'CodPesFav_PDFunc
		Private _CodPesFav_PDFunc As UAUADODB.Field

		'ChequeNominal_PDFunc
		Private _ChequeNominal_PDFunc As UAUADODB.Field

		'DiasTrab_PDFunc
		Private _DiasTrab_PDFunc As UAUADODB.Field

		'CodEventoRes_PDFunc
		Private _CodEventoRes_PDFunc As UAUADODB.Field

		'Anexos_PDFunc
		Private _Anexos_PDFunc As UAUADODB.Field

		'Salario_PDFunc
		Private _Salario_PDFunc As UAUADODB.Field

		'NumProcINSS_PDFunc
		Private _NumProcINSS_PDFunc As UAUADODB.Field

		'NumProcIRRF_PDFunc
		Private _NumProcIRRF_PDFunc As UAUADODB.Field

		'NumProcFGTS_PDFunc
		Private _NumProcFGTS_PDFunc As UAUADODB.Field

		'VerbaIrrfPlr_PDFunc
		Private _VerbaIrrfPlr_PDFunc As UAUADODB.Field

		'DiasHoras_PDFunc
		Private _DiasHoras_PDFunc As UAUADODB.Field

		'CodIncINSS_PDFunc
		Private _CodIncINSS_PDFunc As UAUADODB.Field

		'CodIncIRRF_PDFunc
		Private _CodIncIRRF_PDFunc As UAUADODB.Field

		'CodIncFGTS_PDFunc
		Private _CodIncFGTS_PDFunc As UAUADODB.Field

		'ExtensaoDecisao_PDFunc
		Private _ExtensaoDecisao_PDFunc As UAUADODB.Field

		'InicioValidade_PDFunc
		Private _InicioValidade_PDFunc As UAUADODB.Field

		'TerminoValidade_PDFunc
		Private _TerminoValidade_PDFunc As UAUADODB.Field

		'DiasTrabDescFolha_PDFunc
		Private _DiasTrabDescFolha_PDFunc As UAUADODB.Field

		'DiasTrabDescAdiant_PDFunc
		Private _DiasTrabDescAdiant_PDFunc As UAUADODB.Field

		'DiasTrabDescRescisao_PDFunc
		Private _DiasTrabDescRescisao_PDFunc As UAUADODB.Field

		'CapEstorno_PDFunc
		Private _CapEstorno_PDFunc As UAUADODB.Field

		'Observacao_PDFunc
		Private _Observacao_PDFunc As UAUADODB.Field

		'CodEmp_PDFunc
		Private _CodEmp_PDFunc As UAUADODB.Field

		'CodEventoPonto_PDFunc
		Private _CodEventoPonto_PDFunc As UAUADODB.Field

		'Natureza_PDFunc
		Private _Natureza_PDFunc As UAUADODB.Field

		'Alocacao_PDFunc
		Private _Alocacao_PDFunc As UAUADODB.Field

		'AlocacaoDiasTrabDesc_PDFunc
		Private _AlocacaoDiasTrabDesc_PDFunc As UAUADODB.Field

		'IncImp_PDFunc
		Private _IncImp_PDFunc As UAUADODB.Field

#End If
	End Class

#End Region

#Region " Class Names "

	Partial Public Class ProvDescFuncColumnNames
	End Class

	''' <summary>
	''' ComVisible(False) keeps this class out of the COM type library and registration even when
	''' the assembly is exposed to COM. .NET callers are unaffected.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		''' <summary>
		''' Each constant's text must match the database column name exactly, because callers use
		''' the string, not the identifier, to address the column. Renaming an identifier is
		''' harmless, but editing a string points every caller at a different column.
		''' </summary>
		Public Const CodProvDesc_PDFunc As String = "CodProvDesc_PDFunc"
		''' <summary>
		''' Public Const values are compiled into the assemblies that use them. A changed string
		''' reaches those callers only after they are rebuilt.
		''' </summary>
		Public Const NumCapRH_PDFunc As String = "NumCapRH_PDFunc"
		''' <summary>
		''' The constants follow the same order as the fields in MyFields. Keep both lists in step
		''' when adding a column, so a column missing from either list is easy to spot.
		''' </summary>
		Public Const Descricao_PDFunc As String = "Descricao_PDFunc"
		''' <summary>
		''' Const members are implicitly shared, so no instance of the MustInherit outer class is
		''' needed; _ProvDescFunc.ColumnNames.Tipo_PDFunc can be read directly from anywhere.
		''' </summary>
		Public Const Tipo_PDFunc As String = "Tipo_PDFunc"
		Public Const TipoCalculo_PDFunc As String = "TipoCalculo_PDFunc"
		Public Const QtdeValor_PDFunc As String = "QtdeValor_PDFunc"
		''' <summary>
		''' Being Const, these strings can appear where VB requires a constant expression, such as
		''' Case labels or attribute arguments, which a ReadOnly field could not.
		''' </summary>
		Public Const Porcentual_PDFunc As String = "Porcentual_PDFunc"
		Public Const BaseCalculo_PDFunc As String = "BaseCalculo_PDFunc"
		Public Const HoraExtraDSR_PDFunc As String = "HoraExtraDSR_PDFunc"
		Public Const PorcDSR_PDFunc As String = "PorcDSR_PDFunc"
		Public Const RAIS_PDFunc As String = "RAIS_PDFunc"
		Public Const CategDirf_PDFunc As String = "CategDirf_PDFunc"
		Public Const Rescisao_PDFunc As String = "Rescisao_PDFunc"
		Public Const Irrf_PDFunc As String = "Irrf_PDFunc"
		Public Const Inss_PDFunc As String = "Inss_PDFunc"
		Public Const Fgts_PDFunc As String = "Fgts_PDFunc"
		Public Const DecTerceiro_PDFunc As String = "DecTerceiro_PDFunc"
		Public Const Ferias_PDFunc As String = "Ferias_PDFunc"
		Public Const PensaoAl_PDFunc As String = "PensaoAl_PDFunc"
		Public Const ContSindical_PDFunc As String = "ContSindical_PDFunc"
		Public Const BaseAdtoQuinz_PDFunc As String = "BaseAdtoQuinz_PDFunc"
		''' <summary>
		''' From AtInat_PDFunc on, the constants have no matching MyFields property in this class as
		''' compiled, so a name in this list does not guarantee that a Field holder exists for it.
		''' </summary>
		Public Const AtInat_PDFunc As String = "AtInat_PDFunc"
		Public Const VerbaIrrf_PDFunc As String = "VerbaIrrf_PDFunc"
		Public Const VerbaDec_PDFunc As String = "VerbaDec_PDFunc"
		Public Const VerbaInss_PDFunc As String = "VerbaInss_PDFunc"
		Public Const Fixo_PDFunc As String = "Fixo_PDFunc"
		Public Const ValorLimite_PDFunc As String = "ValorLimite_PDFunc"
		Public Const ValorExterno_PDFunc As String = "ValorExterno_PDFunc"
		Public Const Instituto_PDFunc As String = "Instituto_PDFunc"
		''' <summary>
		''' Strings like these are what base methods such as IsColumnNull and SetColumnNull take, as
		''' the rescission entity's AddNew and GetInfoData show with their own ColumnNames; the
		''' compiler does not catch a wrong string passed there, which is why callers should go
		''' through these constants.
		''' </summary>
		Public Const UsrCad_PDFunc As String = "UsrCad_PDFunc"
		Public Const DataCad_PDFunc As String = "DataCad_PDFunc"
		Public Const CodEntidade_PDFunc As String = "CodEntidade_PDFunc"
		Public Const Cap_PDFunc As String = "Cap_PDFunc"
		Public Const UsrAlt_PDFunc As String = "UsrAlt_PDFunc"
		Public Const DataAlt_PDFunc As String = "DataAlt_PDFunc"
		Public Const Retencao_PDFunc As String = "Retencao_PDFunc"
		Public Const CodTv_PDFunc As String = "CodTv_PDFunc"
		Public Const CodPesFav_PDFunc As String = "CodPesFav_PDFunc"
		Public Const ChequeNominal_PDFunc As String = "ChequeNominal_PDFunc"
		Public Const DiasTrab_PDFunc As String = "DiasTrab_PDFunc"
		Public Const CodEventoRes_PDFunc As String = "CodEventoRes_PDFunc"
		Public Const Anexos_PDFunc As String = "Anexos_PDFunc"
		Public Const Salario_PDFunc As String = "Salario_PDFunc"
		Public Const NumProcINSS_PDFunc As String = "NumProcINSS_PDFunc"
		Public Const NumProcIRRF_PDFunc As String = "NumProcIRRF_PDFunc"
		Public Const NumProcFGTS_PDFunc As String = "NumProcFGTS_PDFunc"
		Public Const VerbaIrrfPlr_PDFunc As String = "VerbaIrrfPlr_PDFunc"
		Public Const DiasHoras_PDFunc As String = "DiasHoras_PDFunc"
		''' <summary>
		''' Each value is identical to its identifier, including casing, e.g. CodIncINSS_PDFunc
		''' keeps the capital INSS; match case exactly when adding entries, since nothing here
		''' normalizes it.
		''' </summary>
		Public Const CodIncINSS_PDFunc As String = "CodIncINSS_PDFunc"
		Public Const CodIncIRRF_PDFunc As String = "CodIncIRRF_PDFunc"
		Public Const CodIncFGTS_PDFunc As String = "CodIncFGTS_PDFunc"
		Public Const ExtensaoDecisao_PDFunc As String = "ExtensaoDecisao_PDFunc"
		Public Const InicioValidade_PDFunc As String = "InicioValidade_PDFunc"
		Public Const TerminoValidade_PDFunc As String = "TerminoValidade_PDFunc"
		Public Const DiasTrabDescFolha_PDFunc As String = "DiasTrabDescFolha_PDFunc"
		Public Const DiasTrabDescAdiant_PDFunc As String = "DiasTrabDescAdiant_PDFunc"
		Public Const DiasTrabDescRescisao_PDFunc As String = "DiasTrabDescRescisao_PDFunc"
		Public Const CapEstorno_PDFunc As String = "CapEstorno_PDFunc"
		Public Const Observacao_PDFunc As String = "Observacao_PDFunc"
		Public Const CodEmp_PDFunc As String = "CodEmp_PDFunc"
		Public Const CodEventoPonto_PDFunc As String = "CodEventoPonto_PDFunc"
		Public Const Natureza_PDFunc As String = "Natureza_PDFunc"
		Public Const Alocacao_PDFunc As String = "Alocacao_PDFunc"
		Public Const AlocacaoDiasTrabDesc_PDFunc As String = "AlocacaoDiasTrabDesc_PDFunc"
		''' <summary>
		''' IncImp_PDFunc closes both lists, as it is also the last name in the disabled MyFields
		''' block, so a column added after it belongs at the end of both.
		''' </summary>
		Public Const IncImp_PDFunc As String = "IncImp_PDFunc"

	End Class
#End Region

End Class
