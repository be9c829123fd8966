' Supplies the column names of one table as read-only strings, through a nested class inside an
' abstract partial entity that derives from Talledex.UAU.DAL.SqlClientEntity. Every property of
' the nested class holds no state and returns a fixed literal identical to its own name, so reads
' can happen in any order and any number of times with the same result. The property name and the
' returned text are separate pieces of source, so renaming one does not change the other, and a
' caller that matches columns through these properties sees only the returned text. With ComClass
' on the nested class, the same properties serve COM clients and .NET callers alike.
Partial Public MustInherit Class _ItensNotaFiscalEntProduto
	Inherits Talledex.UAU.DAL.SqlClientEntity
    
#Region "ItensNotaFiscalEntProdutoColumnNames Inner Class"
	<ComClass()> _
	Partial Public Class ItensNotaFiscalEntProdutoColumnNames
    
#Region "Public Properties"		
		''' <summary>
		''' Each property returns its own name as the literal column name. Callers take names from
		''' here instead of typing the text, so a change here reaches them all. The members are
		''' instance properties because the class is exposed to COM through ComClass, and COM
		''' clients reach only instance members.
		''' </summary>
		Public ReadOnly Property Empresa_infep() As String
			Get
				' The literal comes back bare, with no table prefix, brackets or quoting, so any
				' caller that composes SQL text adds that qualification itself.
				Return "Empresa_infep"
			End Get
		End Property

		''' <summary>
		''' The _infep ending is part of the stored text of every name in this class, so a caller
		''' matching names must neither strip nor add it.
		''' </summary>
		Public ReadOnly Property NumNfe_infep() As String
			Get
				' NumNfe_infep, Num_infep and NumProd_infep share the Num stem but are three
				' distinct columns. Since all are plain strings, picking the wrong property still
				' compiles, and only the returned text tells them apart.
				Return "NumNfe_infep"
			End Get
		End Property

		Public ReadOnly Property Num_infep() As String
			Get
				Return "Num_infep"
			End Get
		End Property

		Public ReadOnly Property NumProd_infep() As String
			Get
				Return "NumProd_infep"
			End Get
		End Property

		Public ReadOnly Property DescrProd_infep() As String
			Get
				' DescrProd_infep and Unid_infep are followed by Qtde_infep and ValUnit_infep,
				' each its own column returned under its own literal.
				Return "DescrProd_infep"
			End Get
		End Property

		Public ReadOnly Property Unid_infep() As String
			Get
				Return "Unid_infep"
			End Get
		End Property

		Public ReadOnly Property Qtde_infep() As String
			Get
				Return "Qtde_infep"
			End Get
		End Property

		Public ReadOnly Property ValUnit_infep() As String
			Get
				Return "ValUnit_infep"
			End Get
		End Property

		Public ReadOnly Property PorcDescProd_infep() As String
			Get
				Return "PorcDescProd_infep"
			End Get
		End Property

		Public ReadOnly Property ValTotProd_infep() As String
			Get
				' ValTotProd_infep is a stored column of its own, and nothing here derives it from
				' the quantity, unit value or discount columns.
				Return "ValTotProd_infep"
			End Get
		End Property

		''' <summary>
		''' The "_Infep" casing is kept exactly as it stands. The string is the column name every
		''' caller receives, and the same holds for the other "_Infep" entries below.
		''' </summary>
		Public ReadOnly Property PorcIPI_Infep() As String
			Get
				Return "PorcIPI_Infep"
			End Get
		End Property

		Public ReadOnly Property ValIpi_infep() As String
			Get
				' This literal spells Ipi in mixed case, while PorcIPI_Infep and ValBaseIPI_infep
				' spell IPI in capitals. Code that builds names by joining parts would not
				' reproduce all of these spellings and should read the property instead.
				Return "ValIpi_infep"
			End Get
		End Property

		Public ReadOnly Property IpiIncideICMS_infep() As String
			Get
				Return "IpiIncideICMS_infep"
			End Get
		End Property

		Public ReadOnly Property PorcICMS_Infep() As String
			Get
				' PorcICMS_Infep and PorcReduc_Infep carry the capital-I ending, while their
				' neighbour ValIcmsProd_infep uses the lower-case one.
				Return "PorcICMS_Infep"
			End Get
		End Property

		Public ReadOnly Property PorcReduc_Infep() As String
			Get
				Return "PorcReduc_Infep"
			End Get
		End Property

		Public ReadOnly Property ValBaseIcms_Infep() As String
			Get
				' ValBaseIcms_Infep and ValBaseICMSSub_infep differ both in the casing of Icms and
				' in the casing of the ending. They are separate columns despite the similar
				' stems.
				Return "ValBaseIcms_Infep"
			End Get
		End Property

		Public ReadOnly Property ValIcmsProd_infep() As String
			Get
				Return "ValIcmsProd_infep"
			End Get
		End Property

		Public ReadOnly Property St_infep() As String
			Get
				' St_infep, StIPI_infep and STPis_infep each use a different casing of the St
				' prefix, and each literal keeps its own.
				Return "St_infep"
			End Get
		End Property

		Public ReadOnly Property ClassFisc_infep() As String
			Get
				Return "ClassFisc_infep"
			End Get
		End Property

		Public ReadOnly Property ValOutras_infep() As String
			Get
				Return "ValOutras_infep"
			End Get
		End Property

		Public ReadOnly Property ValIsenta_infep() As String
			Get
				Return "ValIsenta_infep"
			End Get
		End Property

		Public ReadOnly Property NCM_infep() As String
			Get
				Return "NCM_infep"
			End Get
		End Property

		Public ReadOnly Property CFOP_infep() As String
			Get
				Return "CFOP_infep"
			End Get
		End Property

		Public ReadOnly Property CreditaIPI_infep() As String
			Get
				' CreditaIPI_infep is followed by PorcReducIPI_infep, ValBaseIPI_infep,
				' ValOutrasIPI_infep and ValIsentaIPI_infep. Together these place IPI after the
				' stem, unlike ValIpi_infep and PorcIPI_Infep.
				Return "CreditaIPI_infep"
			End Get
		End Property

		Public ReadOnly Property PorcReducIPI_infep() As String
			Get
				Return "PorcReducIPI_infep"
			End Get
		End Property

		Public ReadOnly Property ValBaseIPI_infep() As String
			Get
				Return "ValBaseIPI_infep"
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPI_infep() As String
			Get
				Return "ValOutrasIPI_infep"
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPI_infep() As String
			Get
				Return "ValIsentaIPI_infep"
			End Get
		End Property

		Public ReadOnly Property ValFrete_infep() As String
			Get
				Return "ValFrete_infep"
			End Get
		End Property

		Public ReadOnly Property ValSeguro_infep() As String
			Get
				Return "ValSeguro_infep"
			End Get
		End Property

		Public ReadOnly Property ValDespAcess_infep() As String
			Get
				Return "ValDespAcess_infep"
			End Get
		End Property

		Public ReadOnly Property ValDesconto_infep() As String
			Get
				' ValFrete_infep, ValSeguro_infep, ValDespAcess_infep and ValDesconto_infep hold
				' the amounts themselves. The split columns for the first three follow them, and
				' ValDesconto_infep has no split columns.
				Return "ValDesconto_infep"
			End Get
		End Property

		''' <summary>
		''' ICMS on freight is split four ways: base, tax, other and exempt. Insurance and accessory
		''' expenses repeat the same four columns in the same order, and the IPI blocks further down
		''' follow the same pattern.
		''' </summary>
		Public ReadOnly Property ValBaseICMSFrete_infep() As String
			Get
				Return "ValBaseICMSFrete_infep"
			End Get
		End Property

		Public ReadOnly Property ValICMSFrete_infep() As String
			Get
				Return "ValICMSFrete_infep"
			End Get
		End Property

		Public ReadOnly Property ValOutrasFrete_infep() As String
			Get
				Return "ValOutrasFrete_infep"
			End Get
		End Property

		Public ReadOnly Property ValIsentaFrete_infep() As String
			Get
				Return "ValIsentaFrete_infep"
			End Get
		End Property

		Public ReadOnly Property ValBaseICMSSeguro_infep() As String
			Get
				' The Seguro block repeats the Frete block with Seguro in place of Frete, keeping
				' the base, tax, other, exempt order and the same ICMS position inside each name.
				Return "ValBaseICMSSeguro_infep"
			End Get
		End Property

		Public ReadOnly Property ValICMSSeguro_infep() As String
			Get
				Return "ValICMSSeguro_infep"
			End Get
		End Property

		Public ReadOnly Property ValOutrasSeguro_infep() As String
			Get
				Return "ValOutrasSeguro_infep"
			End Get
		End Property

		Public ReadOnly Property ValIsentaSeguro_infep() As String
			Get
				Return "ValIsentaSeguro_infep"
			End Get
		End Property

		Public ReadOnly Property ValBaseICMSDespAcess_infep() As String
			Get
				' The DespAcess block uses the same four-part layout again. Here the expense name
				' comes after ICMS, as it does in the Frete and Seguro blocks.
				Return "ValBaseICMSDespAcess_infep"
			End Get
		End Property

		Public ReadOnly Property ValICMSDespAcess_infep() As String
			Get
				Return "ValICMSDespAcess_infep"
			End Get
		End Property

		Public ReadOnly Property ValOutrasDespAcess_infep() As String
			Get
				Return "ValOutrasDespAcess_infep"
			End Get
		End Property

		Public ReadOnly Property ValIsentaDespAcess_infep() As String
			Get
				Return "ValIsentaDespAcess_infep"
			End Get
		End Property

		''' <summary>
		''' The ICMS substitution columns are base, value and rate. Their modality, margin and
		''' reduction columns appear further down.
		''' </summary>
		Public ReadOnly Property ValBaseICMSSub_infep() As String
			Get
				Return "ValBaseICMSSub_infep"
			End Get
		End Property

		Public ReadOnly Property ValICMSSub_infep() As String
			Get
				Return "ValICMSSub_infep"
			End Get
		End Property

		Public ReadOnly Property PorcICMSSub_infep() As String
			Get
				Return "PorcICMSSub_infep"
			End Get
		End Property

		Public ReadOnly Property Tipo_infep() As String
			Get
				' Tipo_infep is a single column with no related entries elsewhere in this class.
				Return "Tipo_infep"
			End Get
		End Property

		Public ReadOnly Property NumSTPis_infep() As String
			Get
				' NumSTPis_infep and STPis_infep both exist as separate columns, a pairing also
				' seen in NumSTCofins_infep and STCofins_infep, NumCSOSN_infep and CSOSN_infep,
				' and NumSTCBS_infep and STCBS_infep.
				Return "NumSTPis_infep"
			End Get
		End Property

		Public ReadOnly Property NumSTCofins_infep() As String
			Get
				Return "NumSTCofins_infep"
			End Get
		End Property

		''' <summary>
		''' PIS credit and COFINS credit each use a base, rate and value trio in the same order.
		''' </summary>
		Public ReadOnly Property ValBasePisCredito_infep() As String
			Get
				Return "ValBasePisCredito_infep"
			End Get
		End Property

		Public ReadOnly Property PorcPisCredito_infep() As String
			Get
				Return "PorcPisCredito_infep"
			End Get
		End Property

		Public ReadOnly Property ValPisCredito_infep() As String
			Get
				Return "ValPisCredito_infep"
			End Get
		End Property

		Public ReadOnly Property ValBaseCofinsCredito_infep() As String
			Get
				Return "ValBaseCofinsCredito_infep"
			End Get
		End Property

		Public ReadOnly Property PorcCofinsCredito_infep() As String
			Get
				Return "PorcCofinsCredito_infep"
			End Get
		End Property

		Public ReadOnly Property ValCofinsCredito_infep() As String
			Get
				Return "ValCofinsCredito_infep"
			End Get
		End Property

		Public ReadOnly Property NaturezaCredito_infep() As String
			Get
				' NaturezaCredito_infep sits after the PIS and COFINS credit trios but carries
				' neither tax name in its literal.
				Return "NaturezaCredito_infep"
			End Get
		End Property

		Public ReadOnly Property STPis_infep() As String
			Get
				Return "STPis_infep"
			End Get
		End Property

		Public ReadOnly Property STCofins_infep() As String
			Get
				Return "STCofins_infep"
			End Get
		End Property

		Public ReadOnly Property NumSTIcms_infep() As String
			Get
				' NumSTIcms_infep has no STIcms counterpart among these names. The nearest plain
				' column is St_infep, whose literal lacks the Icms part.
				Return "NumSTIcms_infep"
			End Get
		End Property

		''' <summary>
		''' Totals for ICMS use the same base, tax, other and exempt split as the per-part columns.
		''' </summary>
		Public ReadOnly Property ValTotBaseICMS_infep() As String
			Get
				Return "ValTotBaseICMS_infep"
			End Get
		End Property

		Public ReadOnly Property ValTotICMS_infep() As String
			Get
				Return "ValTotICMS_infep"
			End Get
		End Property

		Public ReadOnly Property ValTotOutras_infep() As String
			Get
				' The ICMS totals for other and exempt omit the tax name, as ValTotOutras_infep
				' and ValTotIsenta_infep. The IPI totals further down add it, as
				' ValTotOutrasIPI_infep and ValTotIsentaIPI_infep, so the two sets cannot be
				' derived from one pattern.
				Return "ValTotOutras_infep"
			End Get
		End Property

		Public ReadOnly Property ValTotIsenta_infep() As String
			Get
				Return "ValTotIsenta_infep"
			End Get
		End Property

		Public ReadOnly Property CodigoEAN_infep() As String
			Get
				Return "CodigoEAN_infep"
			End Get
		End Property

		Public ReadOnly Property ModalidadeBaseICMS_infep() As String
			Get
				' ModalidadeBaseICMS_infep and ModalidadeBaseICMSSub_infep are two columns whose
				' literals differ only by the Sub ending before _infep.
				Return "ModalidadeBaseICMS_infep"
			End Get
		End Property

		Public ReadOnly Property ModalidadeBaseICMSSub_infep() As String
			Get
				Return "ModalidadeBaseICMSSub_infep"
			End Get
		End Property

		Public ReadOnly Property PorcMargemICMSSub_infep() As String
			Get
				Return "PorcMargemICMSSub_infep"
			End Get
		End Property

		Public ReadOnly Property PorcReducICMSSub_infep() As String
			Get
				' PorcReducICMSSub_infep uses the PorcReduc prefix, while the CBS and IBS
				' reduction columns at the end use PorcentReducao. A search for one spelling
				' misses the other.
				Return "PorcReducICMSSub_infep"
			End Get
		End Property

		Public ReadOnly Property StIPI_infep() As String
			Get
				Return "StIPI_infep"
			End Get
		End Property

		Public ReadOnly Property MotivoDesoneracaoICMS_infep() As String
			Get
				' MotivoDesoneracaoICMS_infep and CodNatOper_infep are single columns with no
				' paired variants here.
				Return "MotivoDesoneracaoICMS_infep"
			End Get
		End Property

		Public ReadOnly Property CodNatOper_infep() As String
			Get
				Return "CodNatOper_infep"
			End Get
		End Property

		''' <summary>
		''' From here to the end, the names match the Parameters properties one for one and in the
		''' same order, with "@" dropped. Adding or renaming a column in this range needs the same
		''' change there.
		''' </summary>
		Public ReadOnly Property NumSTIpi_infep() As String
			Get
				' NumSTIpi_infep writes STIpi, while the plain counterpart StIPI_infep writes
				' StIPI, so the two differ in casing beyond the Num prefix.
				Return "NumSTIpi_infep"
			End Get
		End Property

		Public ReadOnly Property NumApi_infep() As String
			Get
				Return "NumApi_infep"
			End Get
		End Property

		Public ReadOnly Property CEST_infep() As String
			Get
				Return "CEST_infep"
			End Get
		End Property

		Public ReadOnly Property NumCSOSN_infep() As String
			Get
				Return "NumCSOSN_infep"
			End Get
		End Property

		Public ReadOnly Property CSOSN_infep() As String
			Get
				' CSOSN_infep follows NumCSOSN_infep in the same Num/plain pairing as the ST
				' columns.
				Return "CSOSN_infep"
			End Get
		End Property

		Public ReadOnly Property OrigemProduto_infep() As String
			Get
				Return "OrigemProduto_infep"
			End Get
		End Property

		Public ReadOnly Property PorcCreditoSimplesNacional_infep() As String
			Get
				' PorcCreditoSimplesNacional_infep and ValCreditoSimplesNacional_infep form a rate
				' and value pair with no base column beside them.
				Return "PorcCreditoSimplesNacional_infep"
			End Get
		End Property

		Public ReadOnly Property ValCreditoSimplesNacional_infep() As String
			Get
				Return "ValCreditoSimplesNacional_infep"
			End Get
		End Property

		Public ReadOnly Property ValBaseIPIFrete_infep() As String
			Get
				' The IPI Frete block mirrors the ICMS Frete block with IPI in place of ICMS, in
				' the same base, tax, other, exempt order. The Seguro and DespAcess IPI blocks
				' after it keep that order too.
				Return "ValBaseIPIFrete_infep"
			End Get
		End Property

		Public ReadOnly Property ValIPIFrete_infep() As String
			Get
				Return "ValIPIFrete_infep"
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPIFrete_infep() As String
			Get
				Return "ValOutrasIPIFrete_infep"
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPIFrete_infep() As String
			Get
				Return "ValIsentaIPIFrete_infep"
			End Get
		End Property

		Public ReadOnly Property ValBaseIPISeguro_infep() As String
			Get
				Return "ValBaseIPISeguro_infep"
			End Get
		End Property

		Public ReadOnly Property ValIPISeguro_infep() As String
			Get
				Return "ValIPISeguro_infep"
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPISeguro_infep() As String
			Get
				Return "ValOutrasIPISeguro_infep"
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPISeguro_infep() As String
			Get
				Return "ValIsentaIPISeguro_infep"
			End Get
		End Property

		Public ReadOnly Property ValBaseIPIDespAcess_infep() As String
			Get
				Return "ValBaseIPIDespAcess_infep"
			End Get
		End Property

		Public ReadOnly Property ValIPIDespAcess_infep() As String
			Get
				Return "ValIPIDespAcess_infep"
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPIDespAcess_infep() As String
			Get
				Return "ValOutrasIPIDespAcess_infep"
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPIDespAcess_infep() As String
			Get
				Return "ValIsentaIPIDespAcess_infep"
			End Get
		End Property

		Public ReadOnly Property ValTotBaseIPI_infep() As String
			Get
				' ValTotBaseIPI_infep and ValTotIPI_infep mirror ValTotBaseICMS_infep and
				' ValTotICMS_infep with only the tax name swapped.
				Return "ValTotBaseIPI_infep"
			End Get
		End Property

		Public ReadOnly Property ValTotIPI_infep() As String
			Get
				Return "ValTotIPI_infep"
			End Get
		End Property

		Public ReadOnly Property ValTotOutrasIPI_infep() As String
			Get
				Return "ValTotOutrasIPI_infep"
			End Get
		End Property

		Public ReadOnly Property ValTotIsentaIPI_infep() As String
			Get
				Return "ValTotIsentaIPI_infep"
			End Get
		End Property

		''' <summary>
		''' NumMscPlc_infep, AnoPlc_infep and ContaPlc_infep are bound together as SmallInt,
		''' SmallInt and VarChar(25) in Parameters.
		''' </summary>
		Public ReadOnly Property NumMscPlc_infep() As String
			Get
				' These three literals stay in the same _infep form as the rest, so a caller
				' matching them treats them like any other column name.
				Return "NumMscPlc_infep"
			End Get
		End Property

		Public ReadOnly Property AnoPlc_infep() As String
			Get
				Return "AnoPlc_infep"
			End Get
		End Property

		Public ReadOnly Property ContaPlc_infep() As String
			Get
				Return "ContaPlc_infep"
			End Get
		End Property

		Public ReadOnly Property STCBS_infep() As String
			Get
				' STCBS_infep and NumSTCBS_infep write ST in capitals, unlike StIPI_infep.
				Return "STCBS_infep"
			End Get
		End Property

		Public ReadOnly Property NumSTCBS_infep() As String
			Get
				Return "NumSTCBS_infep"
			End Get
		End Property

		Public ReadOnly Property ClassTribCBS_infep() As String
			Get
				' ClassTribCBS_infep and NumCTCBS_infep are separate columns; nothing in this
				' class links the two values.
				Return "ClassTribCBS_infep"
			End Get
		End Property

		Public ReadOnly Property NumCTCBS_infep() As String
			Get
				Return "NumCTCBS_infep"
			End Get
		End Property

		''' <summary>
		''' Each CBS and IBS rate has a nominal column and an Efetiva column, and both are stored.
		''' </summary>
		Public ReadOnly Property PorcCBS_infep() As String
			Get
				Return "PorcCBS_infep"
			End Get
		End Property

		Public ReadOnly Property PorcCBSEfetiva_infep() As String
			Get
				' Each Efetiva variant appends Efetiva to the nominal name just before _infep, as
				' PorcCBS_infep becomes PorcCBSEfetiva_infep.
				Return "PorcCBSEfetiva_infep"
			End Get
		End Property

		Public ReadOnly Property PorcIBSUF_infep() As String
			Get
				' The IBS rate is split into a UF part and a Municipio part, each with its own
				' nominal and Efetiva column, giving four IBS rate columns against two for CBS.
				Return "PorcIBSUF_infep"
			End Get
		End Property

		Public ReadOnly Property PorcIBSUFEfetiva_infep() As String
			Get
				Return "PorcIBSUFEfetiva_infep"
			End Get
		End Property

		Public ReadOnly Property PorcIBSMunicipio_infep() As String
			Get
				Return "PorcIBSMunicipio_infep"
			End Get
		End Property

		Public ReadOnly Property PorcIBSMunicipioEfetiva_infep() As String
			Get
				Return "PorcIBSMunicipioEfetiva_infep"
			End Get
		End Property

		''' <summary>
		''' A single base column serves CBS and both IBS parts, so all three amounts below share it.
		''' </summary>
		Public ReadOnly Property ValBaseCBSIBS_infep() As String
			Get
				Return "ValBaseCBSIBS_infep"
			End Get
		End Property

		Public ReadOnly Property ValCBS_infep() As String
			Get
				' ValCBS_infep, ValIBSUF_infep and ValIBSMunicipio_infep each hold their own
				' stored amount, and nothing here computes them from the shared base or the rates.
				Return "ValCBS_infep"
			End Get
		End Property

		Public ReadOnly Property ValIBSUF_infep() As String
			Get
				Return "ValIBSUF_infep"
			End Get
		End Property

		Public ReadOnly Property ValIBSMunicipio_infep() As String
			Get
				Return "ValIBSMunicipio_infep"
			End Get
		End Property

		Public ReadOnly Property PorcentReducaoCBS_infep() As String
			Get
				' PorcentReducaoCBS_infep and PorcentReducaoIBS_infep give one reduction column
				' per tax. IBS has a single reduction column even though its rate is split into UF
				' and Municipio parts.
				Return "PorcentReducaoCBS_infep"
			End Get
		End Property

		Public ReadOnly Property PorcentReducaoIBS_infep() As String
			Get
				' This is the last name in the class. A new column added after it needs a property
				' whose returned literal matches the column name exactly.
				Return "PorcentReducaoIBS_infep"
			End Get
		End Property

#End Region

	End Class
#End Region

End Class
