' Declares part of the abstract partial entity _HistoricoProvDescFunc, which inherits
' SqlClientEntity, and gives it a private nested holder with one UAUADODB.Field reference per
' named slot. The holder has no behaviour of its own. Each property stores the reference it is
' given and returns that same reference. The code that fills the slots decides what they hold and
' when they are set. Slots share no state, and this part needs no order of calls.
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _HistoricoProvDescFunc
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Attributes"

	''' <summary>
	''' Because MyFields is Private and nested, only code inside _HistoricoProvDescFunc can create
	''' or reach an instance. That includes code in the class's other partial parts. Nothing here
	''' creates an instance, so the enclosing class decides how many holders exist and how long each
	''' lives.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Each backing field belongs to exactly one property below and is touched nowhere else in
		''' the shown code. All of them start as Nothing until a setter runs. Reading a slot that
		''' was never assigned therefore returns Nothing, and no error is raised.
		''' </summary>
		Private _Num_PDFunc As UAUADODB.Field
		Private _CodProvDesc_PDFunc As UAUADODB.Field
		Private _NumCapRH_PDFunc As UAUADODB.Field
		Private _CodEmp_PDFunc As UAUADODB.Field
		Private _Descricao_PDFunc As UAUADODB.Field
		Private _Tipo_PDFunc As UAUADODB.Field
		Private _TipoCalculo_PDFunc As UAUADODB.Field
		Private _QtdeValor_PDFunc As UAUADODB.Field
		Private _Porcentual_PDFunc As UAUADODB.Field
		Private _BaseCalculo_PDFunc As UAUADODB.Field
		Private _HoraExtraDSR_PDFunc As UAUADODB.Field
		Private _PorcDSR_PDFunc As UAUADODB.Field
		Private _RAIS_PDFunc As UAUADODB.Field
		Private _CategDirf_PDFunc As UAUADODB.Field
		Private _Rescisao_PDFunc As UAUADODB.Field
		Private _Irrf_PDFunc As UAUADODB.Field
		Private _Inss_PDFunc As UAUADODB.Field
		Private _Fgts_PDFunc As UAUADODB.Field
		Private _DecTerceiro_PDFunc As UAUADODB.Field
		Private _Ferias_PDFunc As UAUADODB.Field
		Private _PensaoAl_PDFunc As UAUADODB.Field
		Private _ContSindical_PDFunc As UAUADODB.Field
		Private _BaseAdtoQuinz_PDFunc As UAUADODB.Field
		Private _AtInat_PDFunc As UAUADODB.Field
		Private _VerbaIrrf_PDFunc As UAUADODB.Field
		Private _VerbaDec_PDFunc As UAUADODB.Field
		Private _VerbaInss_PDFunc As UAUADODB.Field
		Private _Fixo_PDFunc As UAUADODB.Field
		Private _ValorLimite_PDFunc As UAUADODB.Field
		Private _ValorExterno_PDFunc As UAUADODB.Field
		Private _Instituto_PDFunc As UAUADODB.Field
		Private _UsrCad_PDFunc As UAUADODB.Field
		Private _DataCad_PDFunc As UAUADODB.Field
		Private _CodEntidade_PDFunc As UAUADODB.Field
		Private _Cap_PDFunc As UAUADODB.Field
		Private _UsrAlt_PDFunc As UAUADODB.Field
		Private _DataAlt_PDFunc As UAUADODB.Field
		Private _Retencao_PDFunc As UAUADODB.Field
		Private _CodTv_PDFunc As UAUADODB.Field
		Private _CodPesFav_PDFunc As UAUADODB.Field
		Private _ChequeNominal_PDFunc As UAUADODB.Field
		Private _DiasTrab_PDFunc As UAUADODB.Field
		Private _CodEventoRes_PDFunc As UAUADODB.Field
		Private _CodEventoPonto_PDFunc As UAUADODB.Field
		Private _Anexos_PDFunc As UAUADODB.Field
		Private _Salario_PDFunc As UAUADODB.Field
		Private _Natureza_PDFunc As UAUADODB.Field
		Private _NumProcINSS_PDFunc As UAUADODB.Field
		Private _NumProcIRRF_PDFunc As UAUADODB.Field
		Private _NumProcFGTS_PDFunc As UAUADODB.Field
		Private _VerbaIrrfPlr_PDFunc As UAUADODB.Field
		Private _DiasHoras_PDFunc As UAUADODB.Field
		Private _CodIncINSS_PDFunc As UAUADODB.Field
		Private _CodIncIRRF_PDFunc As UAUADODB.Field
		Private _CodIncFGTS_PDFunc As UAUADODB.Field
		Private _ExtensaoDecisao_PDFunc As UAUADODB.Field
		Private _InicioValidade_PDFunc As UAUADODB.Field
		Private _TerminoValidade_PDFunc As UAUADODB.Field
		Private _DiasTrabDescFolha_PDFunc As UAUADODB.Field
		Private _DiasTrabDescAdiant_PDFunc As UAUADODB.Field
		Private _DiasTrabDescRescisao_PDFunc As UAUADODB.Field
		Private _CapEstorno_PDFunc As UAUADODB.Field
		Private _Observacao_PDFunc As UAUADODB.Field
		Private _DataInicio_PDFunc As UAUADODB.Field
		Private _DataTermino_PDFunc As UAUADODB.Field
		Private _Acao_PDFunc As UAUADODB.Field
		Private _CodEvento_PDFunc As UAUADODB.Field
		Private _Alocacao_PDFunc As UAUADODB.Field
		Private _AlocacaoDiasTrabDesc_PDFunc As UAUADODB.Field
		Private _TipoHistorico_PDFunc As UAUADODB.Field
		Private _IncImp_PDFunc As UAUADODB.Field

		''' <summary>
		''' Every property in this class follows the same pattern: the setter stores the incoming
		''' reference unchanged, and the getter hands back that stored reference. There is no
		''' validation, conversion or null check. Assigning Nothing clears the slot. Assigning the
		''' same field object to two slots makes both return that one object, so changes made
		''' through one property's result show up through the other.
		''' </summary>
		Public Property Num_PDFunc As UAUADODB.Field
			Get
				Return _Num_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Num_PDFunc = value
			End Set
		End Property

		''' <summary>
		''' Setting this slot does not update or check the Num_PDFunc slot or any other slot. Each
		''' property is independent, so callers that need several slots to agree must keep them
		''' consistent themselves.
		''' </summary>
		Public Property CodProvDesc_PDFunc As UAUADODB.Field
			Get
				Return _CodProvDesc_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_CodProvDesc_PDFunc = value
			End Set
		End Property

		Public Property NumCapRH_PDFunc As UAUADODB.Field
			Get
				Return _NumCapRH_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_NumCapRH_PDFunc = value
			End Set
		End Property

		Public Property CodEmp_PDFunc As UAUADODB.Field
			Get
				Return _CodEmp_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_CodEmp_PDFunc = value
			End Set
		End Property

		Public Property Descricao_PDFunc As UAUADODB.Field
			Get
				Return _Descricao_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Descricao_PDFunc = value
			End Set
		End Property

		Public Property Tipo_PDFunc As UAUADODB.Field
			Get
				Return _Tipo_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Tipo_PDFunc = value
			End Set
		End Property

		Public Property TipoCalculo_PDFunc As UAUADODB.Field
			Get
				Return _TipoCalculo_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_TipoCalculo_PDFunc = value
			End Set
		End Property

		''' <summary>
		''' QtdeValor_PDFunc, Porcentual_PDFunc and BaseCalculo_PDFunc are stored side by side, but
		''' nothing here combines or compares them. Any calculation that uses them happens in code
		''' that reads these properties.
		''' </summary>
		Public Property QtdeValor_PDFunc As UAUADODB.Field
			Get
				Return _QtdeValor_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_QtdeValor_PDFunc = value
			End Set
		End Property

		Public Property Porcentual_PDFunc As UAUADODB.Field
			Get
				Return _Porcentual_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Porcentual_PDFunc = value
			End Set
		End Property

		Public Property BaseCalculo_PDFunc As UAUADODB.Field
			Get
				Return _BaseCalculo_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_BaseCalculo_PDFunc = value
			End Set
		End Property

		Public Property HoraExtraDSR_PDFunc As UAUADODB.Field
			Get
				Return _HoraExtraDSR_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_HoraExtraDSR_PDFunc = value
			End Set
		End Property

		Public Property PorcDSR_PDFunc As UAUADODB.Field
			Get
				Return _PorcDSR_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_PorcDSR_PDFunc = value
			End Set
		End Property

		Public Property RAIS_PDFunc As UAUADODB.Field
			Get
				Return _RAIS_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_RAIS_PDFunc = value
			End Set
		End Property

		Public Property CategDirf_PDFunc As UAUADODB.Field
			Get
				Return _CategDirf_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_CategDirf_PDFunc = value
			End Set
		End Property

		Public Property Rescisao_PDFunc As UAUADODB.Field
			Get
				Return _Rescisao_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Rescisao_PDFunc = value
			End Set
		End Property

		Public Property Irrf_PDFunc As UAUADODB.Field
			Get
				Return _Irrf_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Irrf_PDFunc = value
			End Set
		End Property

		Public Property Inss_PDFunc As UAUADODB.Field
			Get
				Return _Inss_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Inss_PDFunc = value
			End Set
		End Property

		Public Property Fgts_PDFunc As UAUADODB.Field
			Get
				Return _Fgts_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Fgts_PDFunc = value
			End Set
		End Property

		Public Property DecTerceiro_PDFunc As UAUADODB.Field
			Get
				Return _DecTerceiro_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_DecTerceiro_PDFunc = value
			End Set
		End Property

		Public Property Ferias_PDFunc As UAUADODB.Field
			Get
				Return _Ferias_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Ferias_PDFunc = value
			End Set
		End Property

		Public Property PensaoAl_PDFunc As UAUADODB.Field
			Get
				Return _PensaoAl_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_PensaoAl_PDFunc = value
			End Set
		End Property

		Public Property ContSindical_PDFunc As UAUADODB.Field
			Get
				Return _ContSindical_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_ContSindical_PDFunc = value
			End Set
		End Property

		Public Property BaseAdtoQuinz_PDFunc As UAUADODB.Field
			Get
				Return _BaseAdtoQuinz_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_BaseAdtoQuinz_PDFunc = value
			End Set
		End Property

		Public Property AtInat_PDFunc As UAUADODB.Field
			Get
				Return _AtInat_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_AtInat_PDFunc = value
			End Set
		End Property

		Public Property VerbaIrrf_PDFunc As UAUADODB.Field
			Get
				Return _VerbaIrrf_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_VerbaIrrf_PDFunc = value
			End Set
		End Property

		Public Property VerbaDec_PDFunc As UAUADODB.Field
			Get
				Return _VerbaDec_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_VerbaDec_PDFunc = value
			End Set
		End Property

		Public Property VerbaInss_PDFunc As UAUADODB.Field
			Get
				Return _VerbaInss_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_VerbaInss_PDFunc = value
			End Set
		End Property

		Public Property Fixo_PDFunc As UAUADODB.Field
			Get
				Return _Fixo_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Fixo_PDFunc = value
			End Set
		End Property

		Public Property ValorLimite_PDFunc As UAUADODB.Field
			Get
				Return _ValorLimite_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_ValorLimite_PDFunc = value
			End Set
		End Property

		Public Property ValorExterno_PDFunc As UAUADODB.Field
			Get
				Return _ValorExterno_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_ValorExterno_PDFunc = value
			End Set
		End Property

		Public Property Instituto_PDFunc As UAUADODB.Field
			Get
				Return _Instituto_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Instituto_PDFunc = value
			End Set
		End Property

		''' <summary>
		''' UsrCad_PDFunc/DataCad_PDFunc and UsrAlt_PDFunc/DataAlt_PDFunc are plain slots. Assigning
		''' one member of a pair does not fill or stamp the other.
		''' </summary>
		Public Property UsrCad_PDFunc As UAUADODB.Field
			Get
				Return _UsrCad_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_UsrCad_PDFunc = value
			End Set
		End Property

		Public Property DataCad_PDFunc As UAUADODB.Field
			Get
				Return _DataCad_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_DataCad_PDFunc = value
			End Set
		End Property

		Public Property CodEntidade_PDFunc As UAUADODB.Field
			Get
				Return _CodEntidade_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_CodEntidade_PDFunc = value
			End Set
		End Property

		Public Property Cap_PDFunc As UAUADODB.Field
			Get
				Return _Cap_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Cap_PDFunc = value
			End Set
		End Property

		Public Property UsrAlt_PDFunc As UAUADODB.Field
			Get
				Return _UsrAlt_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_UsrAlt_PDFunc = value
			End Set
		End Property

		Public Property DataAlt_PDFunc As UAUADODB.Field
			Get
				Return _DataAlt_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_DataAlt_PDFunc = value
			End Set
		End Property

		Public Property Retencao_PDFunc As UAUADODB.Field
			Get
				Return _Retencao_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Retencao_PDFunc = value
			End Set
		End Property

		Public Property CodTv_PDFunc As UAUADODB.Field
			Get
				Return _CodTv_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_CodTv_PDFunc = value
			End Set
		End Property

		Public Property CodPesFav_PDFunc As UAUADODB.Field
			Get
				Return _CodPesFav_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_CodPesFav_PDFunc = value
			End Set
		End Property

		Public Property ChequeNominal_PDFunc As UAUADODB.Field
			Get
				Return _ChequeNominal_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_ChequeNominal_PDFunc = value
			End Set
		End Property

		Public Property DiasTrab_PDFunc As UAUADODB.Field
			Get
				Return _DiasTrab_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_DiasTrab_PDFunc = value
			End Set
		End Property

		Public Property CodEventoRes_PDFunc As UAUADODB.Field
			Get
				Return _CodEventoRes_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_CodEventoRes_PDFunc = value
			End Set
		End Property

		Public Property CodEventoPonto_PDFunc As UAUADODB.Field
			Get
				Return _CodEventoPonto_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_CodEventoPonto_PDFunc = value
			End Set
		End Property

		Public Property Anexos_PDFunc As UAUADODB.Field
			Get
				Return _Anexos_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Anexos_PDFunc = value
			End Set
		End Property

		Public Property Salario_PDFunc As UAUADODB.Field
			Get
				Return _Salario_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Salario_PDFunc = value
			End Set
		End Property

		Public Property Natureza_PDFunc As UAUADODB.Field
			Get
				Return _Natureza_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Natureza_PDFunc = value
			End Set
		End Property

		''' <summary>
		''' The three NumProc slots and the three CodInc slots further down are separate references
		''' with identical accessors. Setting the INSS slot leaves the IRRF and FGTS slots as they
		''' were.
		''' </summary>
		Public Property NumProcINSS_PDFunc As UAUADODB.Field
			Get
				Return _NumProcINSS_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_NumProcINSS_PDFunc = value
			End Set
		End Property

		Public Property NumProcIRRF_PDFunc As UAUADODB.Field
			Get
				Return _NumProcIRRF_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_NumProcIRRF_PDFunc = value
			End Set
		End Property

		Public Property NumProcFGTS_PDFunc As UAUADODB.Field
			Get
				Return _NumProcFGTS_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_NumProcFGTS_PDFunc = value
			End Set
		End Property

		Public Property VerbaIrrfPlr_PDFunc As UAUADODB.Field
			Get
				Return _VerbaIrrfPlr_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_VerbaIrrfPlr_PDFunc = value
			End Set
		End Property

		Public Property DiasHoras_PDFunc As UAUADODB.Field
			Get
				Return _DiasHoras_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_DiasHoras_PDFunc = value
			End Set
		End Property

		Public Property CodIncINSS_PDFunc As UAUADODB.Field
			Get
				Return _CodIncINSS_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_CodIncINSS_PDFunc = value
			End Set
		End Property

		Public Property CodIncIRRF_PDFunc As UAUADODB.Field
			Get
				Return _CodIncIRRF_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_CodIncIRRF_PDFunc = value
			End Set
		End Property

		Public Property CodIncFGTS_PDFunc As UAUADODB.Field
			Get
				Return _CodIncFGTS_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_CodIncFGTS_PDFunc = value
			End Set
		End Property

		Public Property ExtensaoDecisao_PDFunc As UAUADODB.Field
			Get
				Return _ExtensaoDecisao_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_ExtensaoDecisao_PDFunc = value
			End Set
		End Property

		''' <summary>
		''' InicioValidade_PDFunc and TerminoValidade_PDFunc are not compared with each other here.
		''' The holder accepts any pair of references, including one set and one left as Nothing.
		''' </summary>
		Public Property InicioValidade_PDFunc As UAUADODB.Field
			Get
				Return _InicioValidade_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_InicioValidade_PDFunc = value
			End Set
		End Property

		Public Property TerminoValidade_PDFunc As UAUADODB.Field
			Get
				Return _TerminoValidade_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_TerminoValidade_PDFunc = value
			End Set
		End Property

		Public Property DiasTrabDescFolha_PDFunc As UAUADODB.Field
			Get
				Return _DiasTrabDescFolha_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_DiasTrabDescFolha_PDFunc = value
			End Set
		End Property

		Public Property DiasTrabDescAdiant_PDFunc As UAUADODB.Field
			Get
				Return _DiasTrabDescAdiant_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_DiasTrabDescAdiant_PDFunc = value
			End Set
		End Property

		Public Property DiasTrabDescRescisao_PDFunc As UAUADODB.Field
			Get
				Return _DiasTrabDescRescisao_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_DiasTrabDescRescisao_PDFunc = value
			End Set
		End Property

		Public Property CapEstorno_PDFunc As UAUADODB.Field
			Get
				Return _CapEstorno_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_CapEstorno_PDFunc = value
			End Set
		End Property

		Public Property Observacao_PDFunc As UAUADODB.Field
			Get
				Return _Observacao_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Observacao_PDFunc = value
			End Set
		End Property

		''' <summary>
		''' DataInicio_PDFunc and DataTermino_PDFunc behave like the validity pair above: each is
		''' stored on its own, and no ordering between them is enforced in this class.
		''' </summary>
		Public Property DataInicio_PDFunc As UAUADODB.Field
			Get
				Return _DataInicio_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_DataInicio_PDFunc = value
			End Set
		End Property

		Public Property DataTermino_PDFunc As UAUADODB.Field
			Get
				Return _DataTermino_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_DataTermino_PDFunc = value
			End Set
		End Property

		Public Property Acao_PDFunc As UAUADODB.Field
			Get
				Return _Acao_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Acao_PDFunc = value
			End Set
		End Property

		Public Property CodEvento_PDFunc As UAUADODB.Field
			Get
				Return _CodEvento_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_CodEvento_PDFunc = value
			End Set
		End Property

		Public Property Alocacao_PDFunc As UAUADODB.Field
			Get
				Return _Alocacao_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_Alocacao_PDFunc = value
			End Set
		End Property

		Public Property AlocacaoDiasTrabDesc_PDFunc As UAUADODB.Field
			Get
				Return _AlocacaoDiasTrabDesc_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_AlocacaoDiasTrabDesc_PDFunc = value
			End Set
		End Property

		Public Property TipoHistorico_PDFunc As UAUADODB.Field
			Get
				Return _TipoHistorico_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_TipoHistorico_PDFunc = value
			End Set
		End Property

		''' <summary>
		''' IncImp_PDFunc is the last slot. A new slot would need its own private backing field and
		''' a matching property written in the same get/set pattern. Code that fills the holder
		''' would also have to assign it, or it stays Nothing.
		''' </summary>
		Public Property IncImp_PDFunc As UAUADODB.Field
			Get
				Return _IncImp_PDFunc
			End Get
			Set(value As UAUADODB.Field)
				_IncImp_PDFunc = value
			End Set
		End Property

	End Class

#End Region

End Class
