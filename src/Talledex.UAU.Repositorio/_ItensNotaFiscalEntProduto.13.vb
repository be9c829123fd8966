' Lazily creates and caches one WhereParameter per item column, for use when filtering rows of
' this entity. The constructor marks every column cache as empty and keeps the entity. The TearOff
' property creates a single TearOffWhereParameter, bound to this clause, on first use. Each column
' property asks that tear-off for its parameter once, stores it, and returns the stored object on
' every later read. No call order is required: reading any column property triggers whatever
' creation is still pending, and nothing is built until a column is first read.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

		''' <summary>
		''' Building a WhereClause does no work beyond clearing caches and storing the entity;
		''' neither the tear-off nor any WhereParameter is created here.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' Every column cache starts as Nothing, which each getter below reads as "not yet
			' obtained from TearOff". Re-setting a field to Nothing would make the next read fetch
			' a fresh parameter and drop the link to the old one.
			_Empresa_infep_W = Nothing
			_NumNfe_infep_W = Nothing
			_Num_infep_W = Nothing
			_NumProd_infep_W = Nothing
			_DescrProd_infep_W = Nothing
			_Unid_infep_W = Nothing
			_Qtde_infep_W = Nothing
			_ValUnit_infep_W = Nothing
			_PorcDescProd_infep_W = Nothing
			_ValTotProd_infep_W = Nothing
			_PorcIPI_Infep_W = Nothing
			_ValIpi_infep_W = Nothing
			_IpiIncideICMS_infep_W = Nothing
			_PorcICMS_Infep_W = Nothing
			_PorcReduc_Infep_W = Nothing
			_ValBaseIcms_Infep_W = Nothing
			_ValIcmsProd_infep_W = Nothing
			_St_infep_W = Nothing
			_ClassFisc_infep_W = Nothing
			_ValOutras_infep_W = Nothing
			_ValIsenta_infep_W = Nothing
			_NCM_infep_W = Nothing
			_CFOP_infep_W = Nothing
			_CreditaIPI_infep_W = Nothing
			_PorcReducIPI_infep_W = Nothing
			_ValBaseIPI_infep_W = Nothing
			_ValOutrasIPI_infep_W = Nothing
			_ValIsentaIPI_infep_W = Nothing
			_ValFrete_infep_W = Nothing
			_ValSeguro_infep_W = Nothing
			_ValDespAcess_infep_W = Nothing
			_ValDesconto_infep_W = Nothing
			_ValBaseICMSFrete_infep_W = Nothing
			_ValICMSFrete_infep_W = Nothing
			_ValOutrasFrete_infep_W = Nothing
			_ValIsentaFrete_infep_W = Nothing
			_ValBaseICMSSeguro_infep_W = Nothing
			_ValICMSSeguro_infep_W = Nothing
			_ValOutrasSeguro_infep_W = Nothing
			_ValIsentaSeguro_infep_W = Nothing
			_ValBaseICMSDespAcess_infep_W = Nothing
			_ValICMSDespAcess_infep_W = Nothing
			_ValOutrasDespAcess_infep_W = Nothing
			_ValIsentaDespAcess_infep_W = Nothing
			_ValBaseICMSSub_infep_W = Nothing
			_ValICMSSub_infep_W = Nothing
			_PorcICMSSub_infep_W = Nothing
			_Tipo_infep_W = Nothing
			_NumSTPis_infep_W = Nothing
			_NumSTCofins_infep_W = Nothing
			_ValBasePisCredito_infep_W = Nothing
			_PorcPisCredito_infep_W = Nothing
			_ValPisCredito_infep_W = Nothing
			_ValBaseCofinsCredito_infep_W = Nothing
			_PorcCofinsCredito_infep_W = Nothing
			_ValCofinsCredito_infep_W = Nothing
			_NaturezaCredito_infep_W = Nothing
			_STPis_infep_W = Nothing
			_STCofins_infep_W = Nothing
			_NumSTIcms_infep_W = Nothing
			_ValTotBaseICMS_infep_W = Nothing
			_ValTotICMS_infep_W = Nothing
			_ValTotOutras_infep_W = Nothing
			_ValTotIsenta_infep_W = Nothing
			_CodigoEAN_infep_W = Nothing
			_ModalidadeBaseICMS_infep_W = Nothing
			_ModalidadeBaseICMSSub_infep_W = Nothing
			_PorcMargemICMSSub_infep_W = Nothing
			_PorcReducICMSSub_infep_W = Nothing
			_StIPI_infep_W = Nothing
			_MotivoDesoneracaoICMS_infep_W = Nothing
			_CodNatOper_infep_W = Nothing
			_NumSTIpi_infep_W = Nothing
			_NumApi_infep_W = Nothing
			_CEST_infep_W = Nothing
			_NumCSOSN_infep_W = Nothing
			_CSOSN_infep_W = Nothing
			_OrigemProduto_infep_W = Nothing
			_PorcCreditoSimplesNacional_infep_W = Nothing
			_ValCreditoSimplesNacional_infep_W = Nothing
			_ValBaseIPIFrete_infep_W = Nothing
			_ValIPIFrete_infep_W = Nothing
			_ValOutrasIPIFrete_infep_W = Nothing
			_ValIsentaIPIFrete_infep_W = Nothing
			_ValBaseIPISeguro_infep_W = Nothing
			_ValIPISeguro_infep_W = Nothing
			_ValOutrasIPISeguro_infep_W = Nothing
			_ValIsentaIPISeguro_infep_W = Nothing
			_ValBaseIPIDespAcess_infep_W = Nothing
			_ValIPIDespAcess_infep_W = Nothing
			_ValOutrasIPIDespAcess_infep_W = Nothing
			_ValIsentaIPIDespAcess_infep_W = Nothing
			_ValTotBaseIPI_infep_W = Nothing
			_ValTotIPI_infep_W = Nothing
			_ValTotOutrasIPI_infep_W = Nothing
			_ValTotIsentaIPI_infep_W = Nothing
			_NumMscPlc_infep_W = Nothing
			_AnoPlc_infep_W = Nothing
			_ContaPlc_infep_W = Nothing
			_STCBS_infep_W = Nothing
			_NumSTCBS_infep_W = Nothing
			_ClassTribCBS_infep_W = Nothing
			_NumCTCBS_infep_W = Nothing
			_PorcCBS_infep_W = Nothing
			_PorcCBSEfetiva_infep_W = Nothing
			_PorcIBSUF_infep_W = Nothing
			_PorcIBSUFEfetiva_infep_W = Nothing
			_PorcIBSMunicipio_infep_W = Nothing
			_PorcIBSMunicipioEfetiva_infep_W = Nothing
			_ValBaseCBSIBS_infep_W = Nothing
			_ValCBS_infep_W = Nothing
			_ValIBSUF_infep_W = Nothing
			_ValIBSMunicipio_infep_W = Nothing
			_PorcentReducaoCBS_infep_W = Nothing
			_PorcentReducaoIBS_infep_W = Nothing
			' The entity is stored after the caches are cleared; the constructor itself does not
			' read it.
			Me._entity = entity
		End Sub

		''' <summary>
		''' Single shared source for all column parameters in this clause. Every column getter goes
		''' through this property, so the tear-off is built at most once per WhereClause instance in
		''' single-threaded use.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				' _tearOff is not assigned in the constructor, so it holds the reference-type
				' default of Nothing until this first read creates it.
				If _tearOff Is Nothing Then
					' The tear-off receives this WhereClause (Me), not the entity, so whatever it
					' produces is tied to this particular clause instance.
					_tearOff = New TearOffWhereParameter(Me)
				End If
				' Later reads skip creation and return the same tear-off object, which keeps the
				' column getters consistent with one another.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Pattern used by every column property here: check the private cache, fill it from the
		''' same-named TearOff member if empty, then return the cache. For example, on the first
		''' read of Empresa_infep the cache is Nothing, TearOff builds the tear-off and yields its
		''' Empresa_infep, and that object is stored. On the second read the stored object is
		''' returned without touching TearOff.
		''' </summary>
		Public ReadOnly Property Empresa_infep() As WhereParameter 
			Get
				' If TearOff yields Nothing for a column, the field stays Nothing, and the next
				' read asks TearOff again and returns Nothing again.
				If _Empresa_infep_W Is Nothing Then
					' Only this column's cache is filled here; reading one column never populates
					' another column's field.
					_Empresa_infep_W = TearOff.Empresa_infep
				End If
				' Returns the cached reference, so callers reading this property repeatedly work
				' with one and the same WhereParameter object.
				Return _Empresa_infep_W
			End Get
		End Property
		''' <summary>
		''' Declared ReadOnly with no setter, so a caller cannot replace the cached parameter
		''' through this property; within this property, the getter's lazy fill is the only write to
		''' the field.
		''' </summary>
		Public ReadOnly Property NumNfe_infep() As WhereParameter 
			Get
				If _NumNfe_infep_W Is Nothing Then
					_NumNfe_infep_W = TearOff.NumNfe_infep
				End If
				Return _NumNfe_infep_W
			End Get
		End Property
		''' <summary>
		''' Same cache-on-first-read rule. The column's field is touched only by the constructor,
		''' which clears it, and by this getter, which fills it.
		''' </summary>
		Public ReadOnly Property Num_infep() As WhereParameter 
			Get
				If _Num_infep_W Is Nothing Then
					_Num_infep_W = TearOff.Num_infep
				End If
				Return _Num_infep_W
			End Get
		End Property
		Public ReadOnly Property NumProd_infep() As WhereParameter 
			Get
				If _NumProd_infep_W Is Nothing Then
					_NumProd_infep_W = TearOff.NumProd_infep
				End If
				Return _NumProd_infep_W
			End Get
		End Property
		Public ReadOnly Property DescrProd_infep() As WhereParameter 
			Get
				If _DescrProd_infep_W Is Nothing Then
					_DescrProd_infep_W = TearOff.DescrProd_infep
				End If
				Return _DescrProd_infep_W
			End Get
		End Property
		Public ReadOnly Property Unid_infep() As WhereParameter 
			Get
				If _Unid_infep_W Is Nothing Then
					_Unid_infep_W = TearOff.Unid_infep
				End If
				Return _Unid_infep_W
			End Get
		End Property
		''' <summary>
		''' Like every column getter, reading Qtde_infep may be the call that creates the shared
		''' tear-off, if no other column or TearOff itself has been read yet.
		''' </summary>
		Public ReadOnly Property Qtde_infep() As WhereParameter 
			Get
				If _Qtde_infep_W Is Nothing Then
					_Qtde_infep_W = TearOff.Qtde_infep
				End If
				Return _Qtde_infep_W
			End Get
		End Property
		Public ReadOnly Property ValUnit_infep() As WhereParameter 
			Get
				If _ValUnit_infep_W Is Nothing Then
					_ValUnit_infep_W = TearOff.ValUnit_infep
				End If
				Return _ValUnit_infep_W
			End Get
		End Property
		Public ReadOnly Property PorcDescProd_infep() As WhereParameter 
			Get
				If _PorcDescProd_infep_W Is Nothing Then
					_PorcDescProd_infep_W = TearOff.PorcDescProd_infep
				End If
				Return _PorcDescProd_infep_W
			End Get
		End Property
		Public ReadOnly Property ValTotProd_infep() As WhereParameter 
			Get
				If _ValTotProd_infep_W Is Nothing Then
					_ValTotProd_infep_W = TearOff.ValTotProd_infep
				End If
				Return _ValTotProd_infep_W
			End Get
		End Property
		''' <summary>
		''' The property name keeps its mixed casing (PorcIPI_Infep) and matches both its cache
		''' field and the TearOff member it reads. A rename has to change all three names together.
		''' </summary>
		Public ReadOnly Property PorcIPI_Infep() As WhereParameter 
			Get
				If _PorcIPI_Infep_W Is Nothing Then
					_PorcIPI_Infep_W = TearOff.PorcIPI_Infep
				End If
				Return _PorcIPI_Infep_W
			End Get
		End Property
		Public ReadOnly Property ValIpi_infep() As WhereParameter 
			Get
				If _ValIpi_infep_W Is Nothing Then
					_ValIpi_infep_W = TearOff.ValIpi_infep
				End If
				Return _ValIpi_infep_W
			End Get
		End Property
		Public ReadOnly Property IpiIncideICMS_infep() As WhereParameter 
			Get
				If _IpiIncideICMS_infep_W Is Nothing Then
					_IpiIncideICMS_infep_W = TearOff.IpiIncideICMS_infep
				End If
				Return _IpiIncideICMS_infep_W
			End Get
		End Property
		''' <summary>
		''' Same lazy pattern. PorcICMS_Infep also uses the capital-I suffix, so the TearOff member
		''' name must match exactly for this line to compile.
		''' </summary>
		Public ReadOnly Property PorcICMS_Infep() As WhereParameter 
			Get
				If _PorcICMS_Infep_W Is Nothing Then
					_PorcICMS_Infep_W = TearOff.PorcICMS_Infep
				End If
				Return _PorcICMS_Infep_W
			End Get
		End Property
		Public ReadOnly Property PorcReduc_Infep() As WhereParameter 
			Get
				If _PorcReduc_Infep_W Is Nothing Then
					_PorcReduc_Infep_W = TearOff.PorcReduc_Infep
				End If
				Return _PorcReduc_Infep_W
			End Get
		End Property
		Public ReadOnly Property ValBaseIcms_Infep() As WhereParameter 
			Get
				If _ValBaseIcms_Infep_W Is Nothing Then
					_ValBaseIcms_Infep_W = TearOff.ValBaseIcms_Infep
				End If
				Return _ValBaseIcms_Infep_W
			End Get
		End Property
		Public ReadOnly Property ValIcmsProd_infep() As WhereParameter 
			Get
				If _ValIcmsProd_infep_W Is Nothing Then
					_ValIcmsProd_infep_W = TearOff.ValIcmsProd_infep
				End If
				Return _ValIcmsProd_infep_W
			End Get
		End Property
		''' <summary>
		''' St_infep follows the same rule. The returned object is identical across reads until the
		''' field is cleared, which only the constructor does.
		''' </summary>
		Public ReadOnly Property St_infep() As WhereParameter 
			Get
				If _St_infep_W Is Nothing Then
					_St_infep_W = TearOff.St_infep
				End If
				Return _St_infep_W
			End Get
		End Property
		Public ReadOnly Property ClassFisc_infep() As WhereParameter 
			Get
				If _ClassFisc_infep_W Is Nothing Then
					_ClassFisc_infep_W = TearOff.ClassFisc_infep
				End If
				Return _ClassFisc_infep_W
			End Get
		End Property
		Public ReadOnly Property ValOutras_infep() As WhereParameter 
			Get
				If _ValOutras_infep_W Is Nothing Then
					_ValOutras_infep_W = TearOff.ValOutras_infep
				End If
				Return _ValOutras_infep_W
			End Get
		End Property
		Public ReadOnly Property ValIsenta_infep() As WhereParameter 
			Get
				If _ValIsenta_infep_W Is Nothing Then
					_ValIsenta_infep_W = TearOff.ValIsenta_infep
				End If
				Return _ValIsenta_infep_W
			End Get
		End Property
		Public ReadOnly Property NCM_infep() As WhereParameter 
			Get
				If _NCM_infep_W Is Nothing Then
					_NCM_infep_W = TearOff.NCM_infep
				End If
				Return _NCM_infep_W
			End Get
		End Property
		Public ReadOnly Property CFOP_infep() As WhereParameter 
			Get
				If _CFOP_infep_W Is Nothing Then
					_CFOP_infep_W = TearOff.CFOP_infep
				End If
				Return _CFOP_infep_W
			End Get
		End Property
		''' <summary>
		''' CreditaIPI_infep is resolved on demand like the others. Reading it before or after any
		''' other column gives the same result, since each cache is independent.
		''' </summary>
		Public ReadOnly Property CreditaIPI_infep() As WhereParameter 
			Get
				If _CreditaIPI_infep_W Is Nothing Then
					_CreditaIPI_infep_W = TearOff.CreditaIPI_infep
				End If
				Return _CreditaIPI_infep_W
			End Get
		End Property
		Public ReadOnly Property PorcReducIPI_infep() As WhereParameter 
			Get
				If _PorcReducIPI_infep_W Is Nothing Then
					_PorcReducIPI_infep_W = TearOff.PorcReducIPI_infep
				End If
				Return _PorcReducIPI_infep_W
			End Get
		End Property
		Public ReadOnly Property ValBaseIPI_infep() As WhereParameter 
			Get
				If _ValBaseIPI_infep_W Is Nothing Then
					_ValBaseIPI_infep_W = TearOff.ValBaseIPI_infep
				End If
				Return _ValBaseIPI_infep_W
			End Get
		End Property
		Public ReadOnly Property ValOutrasIPI_infep() As WhereParameter 
			Get
				If _ValOutrasIPI_infep_W Is Nothing Then
					_ValOutrasIPI_infep_W = TearOff.ValOutrasIPI_infep
				End If
				Return _ValOutrasIPI_infep_W
			End Get
		End Property
		Public ReadOnly Property ValIsentaIPI_infep() As WhereParameter 
			Get
				If _ValIsentaIPI_infep_W Is Nothing Then
					_ValIsentaIPI_infep_W = TearOff.ValIsentaIPI_infep
				End If
				Return _ValIsentaIPI_infep_W
			End Get
		End Property
		''' <summary>
		''' ValFrete_infep starts the freight, insurance and accessory-expense columns, which use
		''' the same scheme. Caching is per column, so reading ValFrete_infep fills only
		''' _ValFrete_infep_W.
		''' </summary>
		Public ReadOnly Property ValFrete_infep() As WhereParameter 
			Get
				If _ValFrete_infep_W Is Nothing Then
					_ValFrete_infep_W = TearOff.ValFrete_infep
				End If
				Return _ValFrete_infep_W
			End Get
		End Property
		Public ReadOnly Property ValSeguro_infep() As WhereParameter 
			Get
				If _ValSeguro_infep_W Is Nothing Then
					_ValSeguro_infep_W = TearOff.ValSeguro_infep
				End If
				Return _ValSeguro_infep_W
			End Get
		End Property
		Public ReadOnly Property ValDespAcess_infep() As WhereParameter 
			Get
				If _ValDespAcess_infep_W Is Nothing Then
					_ValDespAcess_infep_W = TearOff.ValDespAcess_infep
				End If
				Return _ValDespAcess_infep_W
			End Get
		End Property
		Public ReadOnly Property ValDesconto_infep() As WhereParameter 
			Get
				If _ValDesconto_infep_W Is Nothing Then
					_ValDesconto_infep_W = TearOff.ValDesconto_infep
				End If
				Return _ValDesconto_infep_W
			End Get
		End Property
		''' <summary>
		''' ValBaseICMSFrete_infep and its neighbours that mix frete, seguro and despesa with ICMS
		''' follow the same rule. A column added here needs a matching cache field, a matching
		''' TearOff member and a Nothing assignment in the constructor to behave the same way.
		''' </summary>
		Public ReadOnly Property ValBaseICMSFrete_infep() As WhereParameter 
			Get
				If _ValBaseICMSFrete_infep_W Is Nothing Then
					_ValBaseICMSFrete_infep_W = TearOff.ValBaseICMSFrete_infep
				End If
				Return _ValBaseICMSFrete_infep_W
			End Get
		End Property
		Public ReadOnly Property ValICMSFrete_infep() As WhereParameter 
			Get
				If _ValICMSFrete_infep_W Is Nothing Then
					_ValICMSFrete_infep_W = TearOff.ValICMSFrete_infep
				End If
				Return _ValICMSFrete_infep_W
			End Get
		End Property
		Public ReadOnly Property ValOutrasFrete_infep() As WhereParameter 
			Get
				If _ValOutrasFrete_infep_W Is Nothing Then
					_ValOutrasFrete_infep_W = TearOff.ValOutrasFrete_infep
				End If
				Return _ValOutrasFrete_infep_W
			End Get
		End Property
		Public ReadOnly Property ValIsentaFrete_infep() As WhereParameter 
			Get
				If _ValIsentaFrete_infep_W Is Nothing Then
					_ValIsentaFrete_infep_W = TearOff.ValIsentaFrete_infep
				End If
				Return _ValIsentaFrete_infep_W
			End Get
		End Property
		Public ReadOnly Property ValBaseICMSSeguro_infep() As WhereParameter 
			Get
				If _ValBaseICMSSeguro_infep_W Is Nothing Then
					_ValBaseICMSSeguro_infep_W = TearOff.ValBaseICMSSeguro_infep
				End If
				Return _ValBaseICMSSeguro_infep_W
			End Get
		End Property
		Public ReadOnly Property ValICMSSeguro_infep() As WhereParameter 
			Get
				If _ValICMSSeguro_infep_W Is Nothing Then
					_ValICMSSeguro_infep_W = TearOff.ValICMSSeguro_infep
				End If
				Return _ValICMSSeguro_infep_W
			End Get
		End Property
		Public ReadOnly Property ValOutrasSeguro_infep() As WhereParameter 
			Get
				If _ValOutrasSeguro_infep_W Is Nothing Then
					_ValOutrasSeguro_infep_W = TearOff.ValOutrasSeguro_infep
				End If
				Return _ValOutrasSeguro_infep_W
			End Get
		End Property
		Public ReadOnly Property ValIsentaSeguro_infep() As WhereParameter 
			Get
				If _ValIsentaSeguro_infep_W Is Nothing Then
					_ValIsentaSeguro_infep_W = TearOff.ValIsentaSeguro_infep
				End If
				Return _ValIsentaSeguro_infep_W
			End Get
		End Property
		Public ReadOnly Property ValBaseICMSDespAcess_infep() As WhereParameter 
			Get
				If _ValBaseICMSDespAcess_infep_W Is Nothing Then
					_ValBaseICMSDespAcess_infep_W = TearOff.ValBaseICMSDespAcess_infep
				End If
				Return _ValBaseICMSDespAcess_infep_W
			End Get
		End Property
		Public ReadOnly Property ValICMSDespAcess_infep() As WhereParameter 
			Get
				If _ValICMSDespAcess_infep_W Is Nothing Then
					_ValICMSDespAcess_infep_W = TearOff.ValICMSDespAcess_infep
				End If
				Return _ValICMSDespAcess_infep_W
			End Get
		End Property
		Public ReadOnly Property ValOutrasDespAcess_infep() As WhereParameter 
			Get
				If _ValOutrasDespAcess_infep_W Is Nothing Then
					_ValOutrasDespAcess_infep_W = TearOff.ValOutrasDespAcess_infep
				End If
				Return _ValOutrasDespAcess_infep_W
			End Get
		End Property
		Public ReadOnly Property ValIsentaDespAcess_infep() As WhereParameter 
			Get
				If _ValIsentaDespAcess_infep_W Is Nothing Then
					_ValIsentaDespAcess_infep_W = TearOff.ValIsentaDespAcess_infep
				End If
				Return _ValIsentaDespAcess_infep_W
			End Get
		End Property
		''' <summary>
		''' ValBaseICMSSub_infep caches like the rest. No getter validates or transforms the TearOff
		''' result; whatever that member returns is stored and handed back unchanged.
		''' </summary>
		Public ReadOnly Property ValBaseICMSSub_infep() As WhereParameter 
			Get
				If _ValBaseICMSSub_infep_W Is Nothing Then
					_ValBaseICMSSub_infep_W = TearOff.ValBaseICMSSub_infep
				End If
				Return _ValBaseICMSSub_infep_W
			End Get
		End Property
		Public ReadOnly Property ValICMSSub_infep() As WhereParameter 
			Get
				If _ValICMSSub_infep_W Is Nothing Then
					_ValICMSSub_infep_W = TearOff.ValICMSSub_infep
				End If
				Return _ValICMSSub_infep_W
			End Get
		End Property
		Public ReadOnly Property PorcICMSSub_infep() As WhereParameter 
			Get
				If _PorcICMSSub_infep_W Is Nothing Then
					_PorcICMSSub_infep_W = TearOff.PorcICMSSub_infep
				End If
				Return _PorcICMSSub_infep_W
			End Get
		End Property
		Public ReadOnly Property Tipo_infep() As WhereParameter 
			Get
				If _Tipo_infep_W Is Nothing Then
					_Tipo_infep_W = TearOff.Tipo_infep
				End If
				Return _Tipo_infep_W
			End Get
		End Property
		''' <summary>
		''' NumSTPis_infep begins the PIS and COFINS columns. Each keeps its own cache, so reading
		''' NumSTPis_infep does not resolve NumSTCofins_infep or any other column.
		''' </summary>
		Public ReadOnly Property NumSTPis_infep() As WhereParameter 
			Get
				If _NumSTPis_infep_W Is Nothing Then
					_NumSTPis_infep_W = TearOff.NumSTPis_infep
				End If
				Return _NumSTPis_infep_W
			End Get
		End Property
		Public ReadOnly Property NumSTCofins_infep() As WhereParameter 
			Get
				If _NumSTCofins_infep_W Is Nothing Then
					_NumSTCofins_infep_W = TearOff.NumSTCofins_infep
				End If
				Return _NumSTCofins_infep_W
			End Get
		End Property
		Public ReadOnly Property ValBasePisCredito_infep() As WhereParameter 
			Get
				If _ValBasePisCredito_infep_W Is Nothing Then
					_ValBasePisCredito_infep_W = TearOff.ValBasePisCredito_infep
				End If
				Return _ValBasePisCredito_infep_W
			End Get
		End Property
		Public ReadOnly Property PorcPisCredito_infep() As WhereParameter 
			Get
				If _PorcPisCredito_infep_W Is Nothing Then
					_PorcPisCredito_infep_W = TearOff.PorcPisCredito_infep
				End If
				Return _PorcPisCredito_infep_W
			End Get
		End Property
		Public ReadOnly Property ValPisCredito_infep() As WhereParameter 
			Get
				If _ValPisCredito_infep_W Is Nothing Then
					_ValPisCredito_infep_W = TearOff.ValPisCredito_infep
				End If
				Return _ValPisCredito_infep_W
			End Get
		End Property
		Public ReadOnly Property ValBaseCofinsCredito_infep() As WhereParameter 
			Get
				If _ValBaseCofinsCredito_infep_W Is Nothing Then
					_ValBaseCofinsCredito_infep_W = TearOff.ValBaseCofinsCredito_infep
				End If
				Return _ValBaseCofinsCredito_infep_W
			End Get
		End Property
		Public ReadOnly Property PorcCofinsCredito_infep() As WhereParameter 
			Get
				If _PorcCofinsCredito_infep_W Is Nothing Then
					_PorcCofinsCredito_infep_W = TearOff.PorcCofinsCredito_infep
				End If
				Return _PorcCofinsCredito_infep_W
			End Get
		End Property
		Public ReadOnly Property ValCofinsCredito_infep() As WhereParameter 
			Get
				If _ValCofinsCredito_infep_W Is Nothing Then
					_ValCofinsCredito_infep_W = TearOff.ValCofinsCredito_infep
				End If
				Return _ValCofinsCredito_infep_W
			End Get
		End Property
		''' <summary>
		''' NaturezaCredito_infep uses the same check-fill-return sequence; the Is Nothing test is
		''' the only condition deciding whether TearOff is consulted.
		''' </summary>
		Public ReadOnly Property NaturezaCredito_infep() As WhereParameter 
			Get
				If _NaturezaCredito_infep_W Is Nothing Then
					_NaturezaCredito_infep_W = TearOff.NaturezaCredito_infep
				End If
				Return _NaturezaCredito_infep_W
			End Get
		End Property
		Public ReadOnly Property STPis_infep() As WhereParameter 
			Get
				If _STPis_infep_W Is Nothing Then
					_STPis_infep_W = TearOff.STPis_infep
				End If
				Return _STPis_infep_W
			End Get
		End Property
		Public ReadOnly Property STCofins_infep() As WhereParameter 
			Get
				If _STCofins_infep_W Is Nothing Then
					_STCofins_infep_W = TearOff.STCofins_infep
				End If
				Return _STCofins_infep_W
			End Get
		End Property
		Public ReadOnly Property NumSTIcms_infep() As WhereParameter 
			Get
				If _NumSTIcms_infep_W Is Nothing Then
					_NumSTIcms_infep_W = TearOff.NumSTIcms_infep
				End If
				Return _NumSTIcms_infep_W
			End Get
		End Property
		''' <summary>
		''' The ValTot columns are plain cached lookups as well; this class computes no totals, it
		''' only hands out the parameter for each column.
		''' </summary>
		Public ReadOnly Property ValTotBaseICMS_infep() As WhereParameter 
			Get
				If _ValTotBaseICMS_infep_W Is Nothing Then
					_ValTotBaseICMS_infep_W = TearOff.ValTotBaseICMS_infep
				End If
				Return _ValTotBaseICMS_infep_W
			End Get
		End Property
		Public ReadOnly Property ValTotICMS_infep() As WhereParameter 
			Get
				If _ValTotICMS_infep_W Is Nothing Then
					_ValTotICMS_infep_W = TearOff.ValTotICMS_infep
				End If
				Return _ValTotICMS_infep_W
			End Get
		End Property
		Public ReadOnly Property ValTotOutras_infep() As WhereParameter 
			Get
				If _ValTotOutras_infep_W Is Nothing Then
					_ValTotOutras_infep_W = TearOff.ValTotOutras_infep
				End If
				Return _ValTotOutras_infep_W
			End Get
		End Property
		Public ReadOnly Property ValTotIsenta_infep() As WhereParameter 
			Get
				If _ValTotIsenta_infep_W Is Nothing Then
					_ValTotIsenta_infep_W = TearOff.ValTotIsenta_infep
				End If
				Return _ValTotIsenta_infep_W
			End Get
		End Property
		Public ReadOnly Property CodigoEAN_infep() As WhereParameter 
			Get
				If _CodigoEAN_infep_W Is Nothing Then
					_CodigoEAN_infep_W = TearOff.CodigoEAN_infep
				End If
				Return _CodigoEAN_infep_W
			End Get
		End Property
		''' <summary>
		''' ModalidadeBaseICMS_infep and ModalidadeBaseICMSSub_infep are separate columns with
		''' separate caches, despite their similar names.
		''' </summary>
		Public ReadOnly Property ModalidadeBaseICMS_infep() As WhereParameter 
			Get
				If _ModalidadeBaseICMS_infep_W Is Nothing Then
					_ModalidadeBaseICMS_infep_W = TearOff.ModalidadeBaseICMS_infep
				End If
				Return _ModalidadeBaseICMS_infep_W
			End Get
		End Property
		Public ReadOnly Property ModalidadeBaseICMSSub_infep() As WhereParameter 
			Get
				If _ModalidadeBaseICMSSub_infep_W Is Nothing Then
					_ModalidadeBaseICMSSub_infep_W = TearOff.ModalidadeBaseICMSSub_infep
				End If
				Return _ModalidadeBaseICMSSub_infep_W
			End Get
		End Property
		Public ReadOnly Property PorcMargemICMSSub_infep() As WhereParameter 
			Get
				If _PorcMargemICMSSub_infep_W Is Nothing Then
					_PorcMargemICMSSub_infep_W = TearOff.PorcMargemICMSSub_infep
				End If
				Return _PorcMargemICMSSub_infep_W
			End Get
		End Property
		Public ReadOnly Property PorcReducICMSSub_infep() As WhereParameter 
			Get
				If _PorcReducICMSSub_infep_W Is Nothing Then
					_PorcReducICMSSub_infep_W = TearOff.PorcReducICMSSub_infep
				End If
				Return _PorcReducICMSSub_infep_W
			End Get
		End Property
		Public ReadOnly Property StIPI_infep() As WhereParameter 
			Get
				If _StIPI_infep_W Is Nothing Then
					_StIPI_infep_W = TearOff.StIPI_infep
				End If
				Return _StIPI_infep_W
			End Get
		End Property
		''' <summary>
		''' MotivoDesoneracaoICMS_infep follows the same lazy rule; the first read after
		''' construction is the one that calls TearOff.
		''' </summary>
		Public ReadOnly Property MotivoDesoneracaoICMS_infep() As WhereParameter 
			Get
				If _MotivoDesoneracaoICMS_infep_W Is Nothing Then
					_MotivoDesoneracaoICMS_infep_W = TearOff.MotivoDesoneracaoICMS_infep
				End If
				Return _MotivoDesoneracaoICMS_infep_W
			End Get
		End Property
		Public ReadOnly Property CodNatOper_infep() As WhereParameter 
			Get
				If _CodNatOper_infep_W Is Nothing Then
					_CodNatOper_infep_W = TearOff.CodNatOper_infep
				End If
				Return _CodNatOper_infep_W
			End Get
		End Property
		Public ReadOnly Property NumSTIpi_infep() As WhereParameter 
			Get
				If _NumSTIpi_infep_W Is Nothing Then
					_NumSTIpi_infep_W = TearOff.NumSTIpi_infep
				End If
				Return _NumSTIpi_infep_W
			End Get
		End Property
		Public ReadOnly Property NumApi_infep() As WhereParameter 
			Get
				If _NumApi_infep_W Is Nothing Then
					_NumApi_infep_W = TearOff.NumApi_infep
				End If
				Return _NumApi_infep_W
			End Get
		End Property
		Public ReadOnly Property CEST_infep() As WhereParameter 
			Get
				If _CEST_infep_W Is Nothing Then
					_CEST_infep_W = TearOff.CEST_infep
				End If
				Return _CEST_infep_W
			End Get
		End Property
		''' <summary>
		''' NumCSOSN_infep and CSOSN_infep are distinct properties reading distinct TearOff members,
		''' and each is cached on its own.
		''' </summary>
		Public ReadOnly Property NumCSOSN_infep() As WhereParameter 
			Get
				If _NumCSOSN_infep_W Is Nothing Then
					_NumCSOSN_infep_W = TearOff.NumCSOSN_infep
				End If
				Return _NumCSOSN_infep_W
			End Get
		End Property
		Public ReadOnly Property CSOSN_infep() As WhereParameter 
			Get
				If _CSOSN_infep_W Is Nothing Then
					_CSOSN_infep_W = TearOff.CSOSN_infep
				End If
				Return _CSOSN_infep_W
			End Get
		End Property
		Public ReadOnly Property OrigemProduto_infep() As WhereParameter 
			Get
				If _OrigemProduto_infep_W Is Nothing Then
					_OrigemProduto_infep_W = TearOff.OrigemProduto_infep
				End If
				Return _OrigemProduto_infep_W
			End Get
		End Property
		Public ReadOnly Property PorcCreditoSimplesNacional_infep() As WhereParameter 
			Get
				If _PorcCreditoSimplesNacional_infep_W Is Nothing Then
					_PorcCreditoSimplesNacional_infep_W = TearOff.PorcCreditoSimplesNacional_infep
				End If
				Return _PorcCreditoSimplesNacional_infep_W
			End Get
		End Property
		Public ReadOnly Property ValCreditoSimplesNacional_infep() As WhereParameter 
			Get
				If _ValCreditoSimplesNacional_infep_W Is Nothing Then
					_ValCreditoSimplesNacional_infep_W = TearOff.ValCreditoSimplesNacional_infep
				End If
				Return _ValCreditoSimplesNacional_infep_W
			End Get
		End Property
		''' <summary>
		''' ValBaseIPIFrete_infep begins the IPI freight columns. Like every getter above, it
		''' returns the stored parameter on repeat reads instead of asking TearOff again.
		''' </summary>
		Public ReadOnly Property ValBaseIPIFrete_infep() As WhereParameter 
			Get
				If _ValBaseIPIFrete_infep_W Is Nothing Then
					_ValBaseIPIFrete_infep_W = TearOff.ValBaseIPIFrete_infep
				End If
				Return _ValBaseIPIFrete_infep_W
			End Get
		End Property
		Public ReadOnly Property ValIPIFrete_infep() As WhereParameter 
			Get
				If _ValIPIFrete_infep_W Is Nothing Then
					_ValIPIFrete_infep_W = TearOff.ValIPIFrete_infep
				End If
				Return _ValIPIFrete_infep_W
			End Get
		End Property
		Public ReadOnly Property ValOutrasIPIFrete_infep() As WhereParameter 
			Get
				If _ValOutrasIPIFrete_infep_W Is Nothing Then
					_ValOutrasIPIFrete_infep_W = TearOff.ValOutrasIPIFrete_infep
				End If
				Return _ValOutrasIPIFrete_infep_W
			End Get
		End Property
		''' <summary>
		''' ValIsentaIPIFrete_infep is the last column property in this WhereClause, yet the
		''' constructor also clears caches for further columns (through the CBS and IBS fields).
		''' Those fields stay Nothing unless something else assigns them.
		''' </summary>
		Public ReadOnly Property ValIsentaIPIFrete_infep() As WhereParameter 
			Get
				If _ValIsentaIPIFrete_infep_W Is Nothing Then
					_ValIsentaIPIFrete_infep_W = TearOff.ValIsentaIPIFrete_infep
				End If
				Return _ValIsentaIPIFrete_infep_W
			End Get
		End Property

	End Class

#End Region	

End Class
