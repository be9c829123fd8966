' Declares per-column members of the abstract SqlClientEntity subclass _ItensNotaFiscalEntProduto
' in two nested classes. The private MyFields exposes each tax column as a read/write property
' over a UAUADODB.Field. The public WhereClause keeps one WhereParameter per column, plus a
' BusinessEntity reference and a TearOffWhereParameter. The two nested classes share no state in
' this code; they are linked only by naming, since each _W parameter repeats the stem of its
' column. Nothing here calls anything, so no call order is needed at this level: the properties
' only store and hand back what they are given.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
	Inherits SqlClientEntity

#Region " Class Members "

	Partial Private Class MyFields

		''' <summary>
		''' Every property in this class follows the same plain get/set pattern. Any validation or
		''' null handling has to happen in the code that binds or reads the Field.
		''' </summary>
		Public Property STCofins_infep() As UAUADODB.Field
			Get
				' Getters never create or fetch a Field on demand. A read before any assignment
				' returns whatever the backing field already holds, and the caller must be ready
				' for that.
				Return _STCofins_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_STCofins_infep = value
			End Set
		End Property

		''' <summary>
		''' NumSTIcms_infep is its own Field, separate from the St_infep column that WhereClause
		''' filters. Writing this property changes only this Field and never touches the other
		''' column.
		''' </summary>
		Public Property NumSTIcms_infep() As UAUADODB.Field
			Get
				Return _NumSTIcms_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumSTIcms_infep = value
			End Set
		End Property

		''' <summary>
		''' The four ValTot ICMS properties (base, ICMS, outras, isenta) are independent Fields. No
		''' property here adds anything up, so a total agrees with its parts only if the code that
		''' fills the Fields keeps it so.
		''' </summary>
		Public Property ValTotBaseICMS_infep() As UAUADODB.Field
			Get
				Return _ValTotBaseICMS_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValTotBaseICMS_infep = value
			End Set
		End Property

		Public Property ValTotICMS_infep() As UAUADODB.Field
			Get
				Return _ValTotICMS_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValTotICMS_infep = value
			End Set
		End Property

		Public Property ValTotOutras_infep() As UAUADODB.Field
			Get
				Return _ValTotOutras_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValTotOutras_infep = value
			End Set
		End Property

		Public Property ValTotIsenta_infep() As UAUADODB.Field
			Get
				Return _ValTotIsenta_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValTotIsenta_infep = value
			End Set
		End Property

		Public Property CodigoEAN_infep() As UAUADODB.Field
			Get
				Return _CodigoEAN_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodigoEAN_infep = value
			End Set
		End Property

		''' <summary>
		''' ModalidadeBaseICMS and ModalidadeBaseICMSSub are distinct Fields. The Sub one goes with
		''' PorcMargemICMSSub and PorcReducICMSSub just below, which share the same Sub suffix.
		''' </summary>
		Public Property ModalidadeBaseICMS_infep() As UAUADODB.Field
			Get
				Return _ModalidadeBaseICMS_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ModalidadeBaseICMS_infep = value
			End Set
		End Property

		Public Property ModalidadeBaseICMSSub_infep() As UAUADODB.Field
			Get
				Return _ModalidadeBaseICMSSub_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ModalidadeBaseICMSSub_infep = value
			End Set
		End Property

		Public Property PorcMargemICMSSub_infep() As UAUADODB.Field
			Get
				Return _PorcMargemICMSSub_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcMargemICMSSub_infep = value
			End Set
		End Property

		Public Property PorcReducICMSSub_infep() As UAUADODB.Field
			Get
				Return _PorcReducICMSSub_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcReducICMSSub_infep = value
			End Set
		End Property

		''' <summary>
		''' StIPI_infep and NumSTIpi_infep come as a pair, like the other St/NumST pairs in this
		''' class. Each pair is two separate Fields, and setting one leaves the other unchanged.
		''' </summary>
		Public Property StIPI_infep() As UAUADODB.Field
			Get
				Return _StIPI_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_StIPI_infep = value
			End Set
		End Property

		Public Property MotivoDesoneracaoICMS_infep() As UAUADODB.Field
			Get
				Return _MotivoDesoneracaoICMS_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_MotivoDesoneracaoICMS_infep = value
			End Set
		End Property

		Public Property CodNatOper_infep() As UAUADODB.Field
			Get
				Return _CodNatOper_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodNatOper_infep = value
			End Set
		End Property

		Public Property NumSTIpi_infep() As UAUADODB.Field
			Get
				Return _NumSTIpi_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumSTIpi_infep = value
			End Set
		End Property

		Public Property NumApi_infep() As UAUADODB.Field
			Get
				Return _NumApi_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumApi_infep = value
			End Set
		End Property

		Public Property CEST_infep() As UAUADODB.Field
			Get
				Return _CEST_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CEST_infep = value
			End Set
		End Property

		''' <summary>
		''' NumCSOSN_infep and CSOSN_infep form another numbered/coded pair. They are stored apart,
		''' so code that reads one of them cannot assume the other matches.
		''' </summary>
		Public Property NumCSOSN_infep() As UAUADODB.Field
			Get
				Return _NumCSOSN_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumCSOSN_infep = value
			End Set
		End Property

		Public Property CSOSN_infep() As UAUADODB.Field
			Get
				Return _CSOSN_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CSOSN_infep = value
			End Set
		End Property

		Public Property OrigemProduto_infep() As UAUADODB.Field
			Get
				Return _OrigemProduto_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_OrigemProduto_infep = value
			End Set
		End Property

		''' <summary>
		''' PorcCreditoSimplesNacional and ValCreditoSimplesNacional are separate Fields. The value
		''' is not derived from the percentage in this class; for example, setting a 2 percent Field
		''' leaves the value Field as it was.
		''' </summary>
		Public Property PorcCreditoSimplesNacional_infep() As UAUADODB.Field
			Get
				Return _PorcCreditoSimplesNacional_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcCreditoSimplesNacional_infep = value
			End Set
		End Property

		Public Property ValCreditoSimplesNacional_infep() As UAUADODB.Field
			Get
				Return _ValCreditoSimplesNacional_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValCreditoSimplesNacional_infep = value
			End Set
		End Property

		''' <summary>
		''' The frete, seguro and despesas-acessórias blocks that follow share one shape. Each has
		''' four Fields in the order base, IPI, outras, isenta, and WhereClause lists the matching
		''' _W parameters in that same order.
		''' </summary>
		Public Property ValBaseIPIFrete_infep() As UAUADODB.Field
			Get
				Return _ValBaseIPIFrete_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValBaseIPIFrete_infep = value
			End Set
		End Property

		Public Property ValIPIFrete_infep() As UAUADODB.Field
			Get
				Return _ValIPIFrete_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValIPIFrete_infep = value
			End Set
		End Property

		Public Property ValOutrasIPIFrete_infep() As UAUADODB.Field
			Get
				Return _ValOutrasIPIFrete_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValOutrasIPIFrete_infep = value
			End Set
		End Property

		Public Property ValIsentaIPIFrete_infep() As UAUADODB.Field
			Get
				Return _ValIsentaIPIFrete_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValIsentaIPIFrete_infep = value
			End Set
		End Property

		''' <summary>
		''' The seguro block repeats the frete layout exactly. Only the middle word of each name
		''' changes, from Frete to Seguro.
		''' </summary>
		Public Property ValBaseIPISeguro_infep() As UAUADODB.Field
			Get
				Return _ValBaseIPISeguro_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValBaseIPISeguro_infep = value
			End Set
		End Property

		Public Property ValIPISeguro_infep() As UAUADODB.Field
			Get
				Return _ValIPISeguro_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValIPISeguro_infep = value
			End Set
		End Property

		Public Property ValOutrasIPISeguro_infep() As UAUADODB.Field
			Get
				Return _ValOutrasIPISeguro_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValOutrasIPISeguro_infep = value
			End Set
		End Property

		Public Property ValIsentaIPISeguro_infep() As UAUADODB.Field
			Get
				Return _ValIsentaIPISeguro_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValIsentaIPISeguro_infep = value
			End Set
		End Property

		''' <summary>
		''' The DespAcess block closes the three per-charge IPI groups. Its four names end in
		''' DespAcess where the others end in Frete or Seguro.
		''' </summary>
		Public Property ValBaseIPIDespAcess_infep() As UAUADODB.Field
			Get
				Return _ValBaseIPIDespAcess_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValBaseIPIDespAcess_infep = value
			End Set
		End Property

		Public Property ValIPIDespAcess_infep() As UAUADODB.Field
			Get
				Return _ValIPIDespAcess_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValIPIDespAcess_infep = value
			End Set
		End Property

		Public Property ValOutrasIPIDespAcess_infep() As UAUADODB.Field
			Get
				Return _ValOutrasIPIDespAcess_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValOutrasIPIDespAcess_infep = value
			End Set
		End Property

		Public Property ValIsentaIPIDespAcess_infep() As UAUADODB.Field
			Get
				Return _ValIsentaIPIDespAcess_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValIsentaIPIDespAcess_infep = value
			End Set
		End Property

		''' <summary>
		''' The ValTot IPI properties hold their own Fields and are not computed from the frete,
		''' seguro and DespAcess blocks above. A total stays consistent with those blocks only when
		''' whoever writes them keeps it so.
		''' </summary>
		Public Property ValTotBaseIPI_infep() As UAUADODB.Field
			Get
				Return _ValTotBaseIPI_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValTotBaseIPI_infep = value
			End Set
		End Property

		Public Property ValTotIPI_infep() As UAUADODB.Field
			Get
				Return _ValTotIPI_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValTotIPI_infep = value
			End Set
		End Property

		Public Property ValTotOutrasIPI_infep() As UAUADODB.Field
			Get
				Return _ValTotOutrasIPI_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValTotOutrasIPI_infep = value
			End Set
		End Property

		Public Property ValTotIsentaIPI_infep() As UAUADODB.Field
			Get
				Return _ValTotIsentaIPI_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValTotIsentaIPI_infep = value
			End Set
		End Property

		''' <summary>
		''' NumMscPlc, AnoPlc and ContaPlc are three independent Fields. Nothing here joins them
		''' into one value, so any lookup that needs all three must read each one.
		''' </summary>
		Public Property NumMscPlc_infep() As UAUADODB.Field
			Get
				Return _NumMscPlc_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumMscPlc_infep = value
			End Set
		End Property

		Public Property AnoPlc_infep() As UAUADODB.Field
			Get
				Return _AnoPlc_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_AnoPlc_infep = value
			End Set
		End Property

		Public Property ContaPlc_infep() As UAUADODB.Field
			Get
				Return _ContaPlc_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ContaPlc_infep = value
			End Set
		End Property

		''' <summary>
		''' STCBS and NumSTCBS form a coded/numbered pair, and ClassTribCBS and NumCTCBS form
		''' another. As with the other pairs, the members of each pair are stored and set
		''' independently.
		''' </summary>
		Public Property STCBS_infep() As UAUADODB.Field
			Get
				Return _STCBS_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_STCBS_infep = value
			End Set
		End Property

		Public Property NumSTCBS_infep() As UAUADODB.Field
			Get
				Return _NumSTCBS_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumSTCBS_infep = value
			End Set
		End Property

		Public Property ClassTribCBS_infep() As UAUADODB.Field
			Get
				Return _ClassTribCBS_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ClassTribCBS_infep = value
			End Set
		End Property

		Public Property NumCTCBS_infep() As UAUADODB.Field
			Get
				Return _NumCTCBS_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumCTCBS_infep = value
			End Set
		End Property

		''' <summary>
		''' Each rate property has an Efetiva partner: CBS, IBSUF and IBSMunicipio. The effective
		''' rate is not computed from the nominal rate or from the PorcentReducao properties below;
		''' all of them are plain stored Fields.
		''' </summary>
		Public Property PorcCBS_infep() As UAUADODB.Field
			Get
				Return _PorcCBS_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcCBS_infep = value
			End Set
		End Property

		Public Property PorcCBSEfetiva_infep() As UAUADODB.Field
			Get
				Return _PorcCBSEfetiva_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcCBSEfetiva_infep = value
			End Set
		End Property

		Public Property PorcIBSUF_infep() As UAUADODB.Field
			Get
				Return _PorcIBSUF_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcIBSUF_infep = value
			End Set
		End Property

		Public Property PorcIBSUFEfetiva_infep() As UAUADODB.Field
			Get
				Return _PorcIBSUFEfetiva_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcIBSUFEfetiva_infep = value
			End Set
		End Property

		Public Property PorcIBSMunicipio_infep() As UAUADODB.Field
			Get
				Return _PorcIBSMunicipio_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcIBSMunicipio_infep = value
			End Set
		End Property

		Public Property PorcIBSMunicipioEfetiva_infep() As UAUADODB.Field
			Get
				Return _PorcIBSMunicipioEfetiva_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcIBSMunicipioEfetiva_infep = value
			End Set
		End Property

		''' <summary>
		''' ValBaseCBSIBS is a single Field serving as the base for CBS and both IBS values. There
		''' is no separate base per tax, unlike the ICMS and IPI groups.
		''' </summary>
		Public Property ValBaseCBSIBS_infep() As UAUADODB.Field
			Get
				Return _ValBaseCBSIBS_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValBaseCBSIBS_infep = value
			End Set
		End Property

		Public Property ValCBS_infep() As UAUADODB.Field
			Get
				Return _ValCBS_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValCBS_infep = value
			End Set
		End Property

		Public Property ValIBSUF_infep() As UAUADODB.Field
			Get
				Return _ValIBSUF_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValIBSUF_infep = value
			End Set
		End Property

		Public Property ValIBSMunicipio_infep() As UAUADODB.Field
			Get
				Return _ValIBSMunicipio_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValIBSMunicipio_infep = value
			End Set
		End Property

		''' <summary>
		''' The CBS and IBS reductions are kept apart. A reduction on one tax is not applied to the
		''' other by anything in this class.
		''' </summary>
		Public Property PorcentReducaoCBS_infep() As UAUADODB.Field
			Get
				Return _PorcentReducaoCBS_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcentReducaoCBS_infep = value
			End Set
		End Property

		Public Property PorcentReducaoIBS_infep() As UAUADODB.Field
			Get
				Return _PorcentReducaoIBS_infep
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcentReducaoIBS_infep = value
			End Set
		End Property
	End Class

#End Region

#Region " Where Clause "

	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause

		''' <summary>
		''' Filter parameters for building queries on this line. There is one WhereParameter per
		''' column, named after the column with a "_W" suffix, including the key and product columns
		''' and every tax column declared in MyFields. ComVisible(False) keeps this class out of COM
		''' exposure even where the assembly itself is COM-visible.
		''' </summary>
		Private _Empresa_infep_W As WhereParameter
		''' <summary>
		''' NumNfe, Num and NumProd come first, before the product description and the amounts.
		''' Their relative order is the only grouping the declarations show.
		''' </summary>
		Private _NumNfe_infep_W As WhereParameter
		Private _Num_infep_W As WhereParameter
		Private _NumProd_infep_W As WhereParameter
		Private _DescrProd_infep_W As WhereParameter
		Private _Unid_infep_W As WhereParameter
		Private _Qtde_infep_W As WhereParameter
		Private _ValUnit_infep_W As WhereParameter
		Private _PorcDescProd_infep_W As WhereParameter
		Private _ValTotProd_infep_W As WhereParameter
		''' <summary>
		''' Some parameter names use "_Infep" instead of "_infep", and the spelling is kept exactly
		''' as it stands. Any code that matches parameters to columns by name sees these as the
		''' names.
		''' </summary>
		Private _PorcIPI_Infep_W As WhereParameter
		''' <summary>
		''' ValIpi_infep keeps lowercase "pi" while PorcIPI_Infep uses "IPI". VB identifiers ignore
		''' case, so these spellings only matter to code that compares names as strings.
		''' </summary>
		Private _ValIpi_infep_W As WhereParameter
		Private _IpiIncideICMS_infep_W As WhereParameter
		''' <summary>
		''' Because VB is case-insensitive, _PorcICMS_Infep_W and a would-be _PorcICMS_infep_W count
		''' as the same identifier and could not both exist in this class. The capital "I" therefore
		''' only changes the name as text.
		''' </summary>
		Private _PorcICMS_Infep_W As WhereParameter
		Private _PorcReduc_Infep_W As WhereParameter
		Private _ValBaseIcms_Infep_W As WhereParameter
		Private _ValIcmsProd_infep_W As WhereParameter
		''' <summary>
		''' St_infep is filtered on its own, without a numbered partner in this list. It is distinct
		''' from _NumSTIcms_infep_W further down.
		''' </summary>
		Private _St_infep_W As WhereParameter
		Private _ClassFisc_infep_W As WhereParameter
		Private _ValOutras_infep_W As WhereParameter
		Private _ValIsenta_infep_W As WhereParameter
		Private _NCM_infep_W As WhereParameter
		Private _CFOP_infep_W As WhereParameter
		Private _CreditaIPI_infep_W As WhereParameter
		Private _PorcReducIPI_infep_W As WhereParameter
		Private _ValBaseIPI_infep_W As WhereParameter
		Private _ValOutrasIPI_infep_W As WhereParameter
		Private _ValIsentaIPI_infep_W As WhereParameter
		Private _ValFrete_infep_W As WhereParameter
		Private _ValSeguro_infep_W As WhereParameter
		Private _ValDespAcess_infep_W As WhereParameter
		Private _ValDesconto_infep_W As WhereParameter
		''' <summary>
		''' The ICMS frete, seguro and DespAcess parameters come in blocks of four (base, ICMS,
		''' outras, isenta). This matches the shape of the IPI blocks declared later.
		''' </summary>
		Private _ValBaseICMSFrete_infep_W As WhereParameter
		Private _ValICMSFrete_infep_W As WhereParameter
		Private _ValOutrasFrete_infep_W As WhereParameter
		Private _ValIsentaFrete_infep_W As WhereParameter
		Private _ValBaseICMSSeguro_infep_W As WhereParameter
		Private _ValICMSSeguro_infep_W As WhereParameter
		Private _ValOutrasSeguro_infep_W As WhereParameter
		Private _ValIsentaSeguro_infep_W As WhereParameter
		Private _ValBaseICMSDespAcess_infep_W As WhereParameter
		Private _ValICMSDespAcess_infep_W As WhereParameter
		Private _ValOutrasDespAcess_infep_W As WhereParameter
		Private _ValIsentaDespAcess_infep_W As WhereParameter
		''' <summary>
		''' The ICMSSub trio lists base, value and percentage. Filtering on one of them places no
		''' condition on the other two.
		''' </summary>
		Private _ValBaseICMSSub_infep_W As WhereParameter
		Private _ValICMSSub_infep_W As WhereParameter
		Private _PorcICMSSub_infep_W As WhereParameter
		''' <summary>
		''' Tipo_infep is the last column before the PIS/Cofins group. It carries no other tax
		''' prefix.
		''' </summary>
		Private _Tipo_infep_W As WhereParameter
		''' <summary>
		''' The PIS and Cofins situation is filtered by both the numbered and the coded columns
		''' further below. Each is its own parameter, so a filter on one does not constrain the
		''' other.
		''' </summary>
		Private _NumSTPis_infep_W As WhereParameter
		Private _NumSTCofins_infep_W As WhereParameter
		''' <summary>
		''' PIS and Cofins credit each have three parameters, for base, percentage and value. Each
		''' one is an independent filter, so a condition on a percentage does not restrict the
		''' matching value column.
		''' </summary>
		Private _ValBasePisCredito_infep_W As WhereParameter
		Private _PorcPisCredito_infep_W As WhereParameter
		Private _ValPisCredito_infep_W As WhereParameter
		Private _ValBaseCofinsCredito_infep_W As WhereParameter
		Private _PorcCofinsCredito_infep_W As WhereParameter
		Private _ValCofinsCredito_infep_W As WhereParameter
		Private _NaturezaCredito_infep_W As WhereParameter
		Private _STPis_infep_W As WhereParameter
		''' <summary>
		''' From _STCofins_infep_W through _PorcentReducaoIBS_infep_W, the parameters follow the
		''' MyFields properties one for one and in the same order. Adding a column to one list and
		''' not the other would break that side-by-side correspondence.
		''' </summary>
		Private _STCofins_infep_W As WhereParameter
		Private _NumSTIcms_infep_W As WhereParameter
		Private _ValTotBaseICMS_infep_W As WhereParameter
		Private _ValTotICMS_infep_W As WhereParameter
		Private _ValTotOutras_infep_W As WhereParameter
		Private _ValTotIsenta_infep_W As WhereParameter
		Private _CodigoEAN_infep_W As WhereParameter
		Private _ModalidadeBaseICMS_infep_W As WhereParameter
		Private _ModalidadeBaseICMSSub_infep_W As WhereParameter
		Private _PorcMargemICMSSub_infep_W As WhereParameter
		Private _PorcReducICMSSub_infep_W As WhereParameter
		Private _StIPI_infep_W As WhereParameter
		Private _MotivoDesoneracaoICMS_infep_W As WhereParameter
		Private _CodNatOper_infep_W As WhereParameter
		Private _NumSTIpi_infep_W As WhereParameter
		Private _NumApi_infep_W As WhereParameter
		Private _CEST_infep_W As WhereParameter
		Private _NumCSOSN_infep_W As WhereParameter
		Private _CSOSN_infep_W As WhereParameter
		Private _OrigemProduto_infep_W As WhereParameter
		Private _PorcCreditoSimplesNacional_infep_W As WhereParameter
		Private _ValCreditoSimplesNacional_infep_W As WhereParameter
		''' <summary>
		''' These IPI frete, seguro and DespAcess parameters mirror the MyFields blocks with the
		''' same names. Each block keeps the base, IPI, outras, isenta order.
		''' </summary>
		Private _ValBaseIPIFrete_infep_W As WhereParameter
		Private _ValIPIFrete_infep_W As WhereParameter
		Private _ValOutrasIPIFrete_infep_W As WhereParameter
		Private _ValIsentaIPIFrete_infep_W As WhereParameter
		Private _ValBaseIPISeguro_infep_W As WhereParameter
		Private _ValIPISeguro_infep_W As WhereParameter
		Private _ValOutrasIPISeguro_infep_W As WhereParameter
		Private _ValIsentaIPISeguro_infep_W As WhereParameter
		Private _ValBaseIPIDespAcess_infep_W As WhereParameter
		Private _ValIPIDespAcess_infep_W As WhereParameter
		Private _ValOutrasIPIDespAcess_infep_W As WhereParameter
		Private _ValIsentaIPIDespAcess_infep_W As WhereParameter
		Private _ValTotBaseIPI_infep_W As WhereParameter
		Private _ValTotIPI_infep_W As WhereParameter
		Private _ValTotOutrasIPI_infep_W As WhereParameter
		Private _ValTotIsentaIPI_infep_W As WhereParameter
		''' <summary>
		''' The Plc trio is filtered as three separate parameters. A query that matches on all three
		''' has to set each of them.
		''' </summary>
		Private _NumMscPlc_infep_W As WhereParameter
		Private _AnoPlc_infep_W As WhereParameter
		Private _ContaPlc_infep_W As WhereParameter
		Private _STCBS_infep_W As WhereParameter
		Private _NumSTCBS_infep_W As WhereParameter
		Private _ClassTribCBS_infep_W As WhereParameter
		Private _NumCTCBS_infep_W As WhereParameter
		''' <summary>
		''' Nominal and Efetiva rates have separate parameters. For example, filtering on PorcCBS
		''' leaves PorcCBSEfetiva unconstrained.
		''' </summary>
		Private _PorcCBS_infep_W As WhereParameter
		Private _PorcCBSEfetiva_infep_W As WhereParameter
		Private _PorcIBSUF_infep_W As WhereParameter
		Private _PorcIBSUFEfetiva_infep_W As WhereParameter
		Private _PorcIBSMunicipio_infep_W As WhereParameter
		Private _PorcIBSMunicipioEfetiva_infep_W As WhereParameter
		Private _ValBaseCBSIBS_infep_W As WhereParameter
		Private _ValCBS_infep_W As WhereParameter
		Private _ValIBSUF_infep_W As WhereParameter
		Private _ValIBSMunicipio_infep_W As WhereParameter
		Private _PorcentReducaoCBS_infep_W As WhereParameter
		''' <summary>
		''' _PorcentReducaoIBS_infep_W is the last per-column parameter; the entity and tear-off
		''' holders come after it.
		''' </summary>
		Private _PorcentReducaoIBS_infep_W As WhereParameter

		''' <summary>
		''' The entity whose query this clause filters, typed as the general BusinessEntity.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Separate TearOffWhereParameter holder, kept apart from the per-column parameters above.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

	End Class
#End Region

End Class
