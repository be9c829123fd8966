' Supplies the per-column filter handles of the nested WhereClause class for
' _ItensNotaFiscalProduto, which is MustInherit and so is reached only through classes that derive
' from it. Every read-only property here follows one lazy pattern. On its first read it fetches
' the WhereParameter of the same name from TearOff, stores it in a backing field spelled with a
' leading underscore and a trailing _W, and returns that stored object from then on.
' WhereParameter is tested with Is Nothing, so it is a reference type, and anything a caller sets
' on the returned object is seen by every later read of that property on the same WhereClause. No
' property reads another, so they can be read in any order and any number of times.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalProduto
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

		''' <summary>
		''' The getter never writes to TearOff; it only copies the reference it gets into the
		''' backing field. A WhereClause therefore holds a WhereParameter only for the columns that
		''' have been read, and Nothing for the rest.
		''' </summary>
		Public ReadOnly Property ValOutrasIPI_infp() As WhereParameter
			Get
				' The Nothing test is the only guard. The fetch runs on the first read, and it
				' runs again on a later read if TearOff.ValOutrasIPI_infp returned Nothing the
				' time before.
				If _ValOutrasIPI_infp_W Is Nothing Then
					' The TearOff member carries exactly the property's name. A pasted block that
					' keeps another name here would cache that other column's parameter under this
					' property.
					_ValOutrasIPI_infp_W = TearOff.ValOutrasIPI_infp
				End If
				' Returns the cached object, so every read after the first yields the same
				' instance, including any condition a caller attached to it in between.
				Return _ValOutrasIPI_infp_W
			End Get
		End Property

		''' <summary>
		''' The field name, the property name and the TearOff member name must all change together
		''' when this block is copied for a new column; the compiler catches only a field that has
		''' no declaration.
		''' </summary>
		Public ReadOnly Property ValIsentaIPI_infp() As WhereParameter
			Get
				' A Nothing field is taken to mean the parameter has not been fetched yet. Setting
				' this field back to Nothing makes the next read fetch a new object from TearOff.
				If _ValIsentaIPI_infp_W Is Nothing Then
					_ValIsentaIPI_infp_W = TearOff.ValIsentaIPI_infp
				End If
				Return _ValIsentaIPI_infp_W
			End Get
		End Property

		''' <summary>
		''' Worked trace. On the first read, _ValFrete_infp_W is Nothing, so TearOff.ValFrete_infp
		''' is read, stored and returned. On the second read the field is set, the If body is
		''' skipped, and the very same object comes back without touching TearOff.
		''' </summary>
		Public ReadOnly Property ValFrete_infp() As WhereParameter
			Get
				' This check is not synchronized, so the single-fetch behaviour described above
				' holds for reads made from one thread at a time.
				If _ValFrete_infp_W Is Nothing Then
					_ValFrete_infp_W = TearOff.ValFrete_infp
				End If
				' Callers can keep this reference or read the property again; both point to the
				' same WhereParameter while the field stays set.
				Return _ValFrete_infp_W
			End Get
		End Property

		''' <summary>
		''' The Seguro group repeats the shape of the Frete group above it, and the DespAcess group
		''' below does the same. Keeping their order parallel makes a missing member easy to spot.
		''' </summary>
		Public ReadOnly Property ValSeguro_infp() As WhereParameter
			Get
				If _ValSeguro_infp_W Is Nothing Then
					' As with every block here, this assignment runs at most once per WhereClause
					' instance, unless TearOff.ValSeguro_infp returns Nothing.
					_ValSeguro_infp_W = TearOff.ValSeguro_infp
				End If
				Return _ValSeguro_infp_W
			End Get
		End Property

		''' <summary>
		''' Reading this property only fetches and caches the handle; it adds no condition by
		''' itself. Any filtering comes from what the caller does with the returned WhereParameter.
		''' </summary>
		Public ReadOnly Property ValDespAcess_infp() As WhereParameter
			Get
				If _ValDespAcess_infp_W Is Nothing Then
					_ValDespAcess_infp_W = TearOff.ValDespAcess_infp
				End If
				Return _ValDespAcess_infp_W
			End Get
		End Property

		''' <summary>
		''' ValDesconto_infp follows the same fetch-once rule. Its position in the file has no
		''' effect on behaviour, because no property depends on another.
		''' </summary>
		Public ReadOnly Property ValDesconto_infp() As WhereParameter
			Get
				If _ValDesconto_infp_W Is Nothing Then
					_ValDesconto_infp_W = TearOff.ValDesconto_infp
				End If
				Return _ValDesconto_infp_W
			End Get
		End Property

		''' <summary>
		''' From here on, several column groups share one naming pattern (Base, value, Outras,
		''' Isenta) across the Frete, Seguro and DespAcess suffixes. The accessor code is identical
		''' for each one; only the three names differ.
		''' </summary>
		Public ReadOnly Property ValBaseICMSFrete_infp() As WhereParameter
			Get
				If _ValBaseICMSFrete_infp_W Is Nothing Then
					' Stores whatever TearOff.ValBaseICMSFrete_infp yields, Nothing included. In
					' the Nothing case, the check above still sees an empty field on the next
					' read.
					_ValBaseICMSFrete_infp_W = TearOff.ValBaseICMSFrete_infp
				End If
				Return _ValBaseICMSFrete_infp_W
			End Get
		End Property

		Public ReadOnly Property ValICMSFrete_infp() As WhereParameter
			Get
				If _ValICMSFrete_infp_W Is Nothing Then
					_ValICMSFrete_infp_W = TearOff.ValICMSFrete_infp
				End If
				Return _ValICMSFrete_infp_W
			End Get
		End Property

		''' <summary>
		''' ValOutrasFrete_infp and ValIsentaFrete_infp sit next to each other, but each caches into
		''' its own field. Reading one never creates or changes the other.
		''' </summary>
		Public ReadOnly Property ValOutrasFrete_infp() As WhereParameter
			Get
				If _ValOutrasFrete_infp_W Is Nothing Then
					_ValOutrasFrete_infp_W = TearOff.ValOutrasFrete_infp
				End If
				Return _ValOutrasFrete_infp_W
			End Get
		End Property

		Public ReadOnly Property ValIsentaFrete_infp() As WhereParameter
			Get
				If _ValIsentaFrete_infp_W Is Nothing Then
					_ValIsentaFrete_infp_W = TearOff.ValIsentaFrete_infp
				End If
				Return _ValIsentaFrete_infp_W
			End Get
		End Property

		''' <summary>
		''' Each property is independent. Reading ValBaseICMSSeguro_infp leaves ValICMSSeguro_infp's
		''' field at Nothing until that property is read in turn.
		''' </summary>
		Public ReadOnly Property ValBaseICMSSeguro_infp() As WhereParameter
			Get
				If _ValBaseICMSSeguro_infp_W Is Nothing Then
					_ValBaseICMSSeguro_infp_W = TearOff.ValBaseICMSSeguro_infp
				End If
				Return _ValBaseICMSSeguro_infp_W
			End Get
		End Property

		Public ReadOnly Property ValICMSSeguro_infp() As WhereParameter
			Get
				If _ValICMSSeguro_infp_W Is Nothing Then
					_ValICMSSeguro_infp_W = TearOff.ValICMSSeguro_infp
				End If
				Return _ValICMSSeguro_infp_W
			End Get
		End Property

		Public ReadOnly Property ValOutrasSeguro_infp() As WhereParameter
			Get
				If _ValOutrasSeguro_infp_W Is Nothing Then
					_ValOutrasSeguro_infp_W = TearOff.ValOutrasSeguro_infp
				End If
				Return _ValOutrasSeguro_infp_W
			End Get
		End Property

		Public ReadOnly Property ValIsentaSeguro_infp() As WhereParameter
			Get
				If _ValIsentaSeguro_infp_W Is Nothing Then
					_ValIsentaSeguro_infp_W = TearOff.ValIsentaSeguro_infp
				End If
				Return _ValIsentaSeguro_infp_W
			End Get
		End Property

		''' <summary>
		''' This block is the same lazy accessor, applied to the DespAcess base column.
		''' </summary>
		Public ReadOnly Property ValBaseICMSDespAcess_infp() As WhereParameter
			Get
				If _ValBaseICMSDespAcess_infp_W Is Nothing Then
					_ValBaseICMSDespAcess_infp_W = TearOff.ValBaseICMSDespAcess_infp
				End If
				Return _ValBaseICMSDespAcess_infp_W
			End Get
		End Property

		Public ReadOnly Property ValICMSDespAcess_infp() As WhereParameter
			Get
				If _ValICMSDespAcess_infp_W Is Nothing Then
					_ValICMSDespAcess_infp_W = TearOff.ValICMSDespAcess_infp
				End If
				Return _ValICMSDespAcess_infp_W
			End Get
		End Property

		Public ReadOnly Property ValOutrasDespAcess_infp() As WhereParameter
			Get
				If _ValOutrasDespAcess_infp_W Is Nothing Then
					_ValOutrasDespAcess_infp_W = TearOff.ValOutrasDespAcess_infp
				End If
				Return _ValOutrasDespAcess_infp_W
			End Get
		End Property

		''' <summary>
		''' ValIsentaDespAcess_infp completes the DespAcess group. Its backing field is filled only
		''' here and read only here.
		''' </summary>
		Public ReadOnly Property ValIsentaDespAcess_infp() As WhereParameter
			Get
				If _ValIsentaDespAcess_infp_W Is Nothing Then
					_ValIsentaDespAcess_infp_W = TearOff.ValIsentaDespAcess_infp
				End If
				Return _ValIsentaDespAcess_infp_W
			End Get
		End Property

		''' <summary>
		''' The Sub-suffixed members (ValBaseICMSSub_infp, ValICMSSub_infp, PorcICMSSub_infp) are
		''' separate accessors, each with its own cache. They do not share state with the non-Sub
		''' columns of similar name.
		''' </summary>
		Public ReadOnly Property ValBaseICMSSub_infp() As WhereParameter
			Get
				If _ValBaseICMSSub_infp_W Is Nothing Then
					_ValBaseICMSSub_infp_W = TearOff.ValBaseICMSSub_infp
				End If
				Return _ValBaseICMSSub_infp_W
			End Get
		End Property

		Public ReadOnly Property ValICMSSub_infp() As WhereParameter
			Get
				If _ValICMSSub_infp_W Is Nothing Then
					_ValICMSSub_infp_W = TearOff.ValICMSSub_infp
				End If
				Return _ValICMSSub_infp_W
			End Get
		End Property

		''' <summary>
		''' PorcICMSSub_infp returns the same type as the Val members. Any difference between
		''' percentage and value columns lies in the WhereParameter that TearOff supplies, not in
		''' this accessor.
		''' </summary>
		Public ReadOnly Property PorcICMSSub_infp() As WhereParameter
			Get
				If _PorcICMSSub_infp_W Is Nothing Then
					_PorcICMSSub_infp_W = TearOff.PorcICMSSub_infp
				End If
				Return _PorcICMSSub_infp_W
			End Get
		End Property

		''' <summary>
		''' Tipo_infp follows the identical pattern, so its filter is fixed the first time it is
		''' read on a given WhereClause instance.
		''' </summary>
		Public ReadOnly Property Tipo_infp() As WhereParameter
			Get
				If _Tipo_infp_W Is Nothing Then
					_Tipo_infp_W = TearOff.Tipo_infp
				End If
				Return _Tipo_infp_W
			End Get
		End Property

		''' <summary>
		''' The NumST and ST members (for example NumSTPis_infp and STPis_infp further down) are two
		''' distinct properties with two distinct fields, even though their names differ only by a
		''' prefix.
		''' </summary>
		Public ReadOnly Property NumSTPis_infp() As WhereParameter
			Get
				If _NumSTPis_infp_W Is Nothing Then
					_NumSTPis_infp_W = TearOff.NumSTPis_infp
				End If
				Return _NumSTPis_infp_W
			End Get
		End Property

		Public ReadOnly Property NumSTCofins_infp() As WhereParameter
			Get
				If _NumSTCofins_infp_W Is Nothing Then
					_NumSTCofins_infp_W = TearOff.NumSTCofins_infp
				End If
				Return _NumSTCofins_infp_W
			End Get
		End Property

		''' <summary>
		''' The Pis and Cofins debit columns come in triples (base, Porc, value), and each one
		''' caches independently.
		''' </summary>
		Public ReadOnly Property ValBasePisDebito_infp() As WhereParameter
			Get
				If _ValBasePisDebito_infp_W Is Nothing Then
					_ValBasePisDebito_infp_W = TearOff.ValBasePisDebito_infp
				End If
				Return _ValBasePisDebito_infp_W
			End Get
		End Property

		''' <summary>
		''' The getter returns the cached reference rather than a copy. Two callers that read
		''' PorcPisDebito_infp share one WhereParameter, and a change made by one is seen by the
		''' other.
		''' </summary>
		Public ReadOnly Property PorcPisDebito_infp() As WhereParameter
			Get
				If _PorcPisDebito_infp_W Is Nothing Then
					_PorcPisDebito_infp_W = TearOff.PorcPisDebito_infp
				End If
				Return _PorcPisDebito_infp_W
			End Get
		End Property

		Public ReadOnly Property ValPisDebito_infp() As WhereParameter
			Get
				If _ValPisDebito_infp_W Is Nothing Then
					_ValPisDebito_infp_W = TearOff.ValPisDebito_infp
				End If
				Return _ValPisDebito_infp_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCofinsDebito_infp() As WhereParameter
			Get
				If _ValBaseCofinsDebito_infp_W Is Nothing Then
					_ValBaseCofinsDebito_infp_W = TearOff.ValBaseCofinsDebito_infp
				End If
				Return _ValBaseCofinsDebito_infp_W
			End Get
		End Property

		Public ReadOnly Property PorcCofinsDebito_infp() As WhereParameter
			Get
				If _PorcCofinsDebito_infp_W Is Nothing Then
					_PorcCofinsDebito_infp_W = TearOff.PorcCofinsDebito_infp
				End If
				Return _PorcCofinsDebito_infp_W
			End Get
		End Property

		Public ReadOnly Property ValCofinsDebito_infp() As WhereParameter
			Get
				If _ValCofinsDebito_infp_W Is Nothing Then
					_ValCofinsDebito_infp_W = TearOff.ValCofinsDebito_infp
				End If
				Return _ValCofinsDebito_infp_W
			End Get
		End Property

		''' <summary>
		''' CodigoEAN_infp goes through the same accessor code as the numeric columns. Nothing here
		''' looks at or converts a value; it only hands back the parameter object.
		''' </summary>
		Public ReadOnly Property CodigoEAN_infp() As WhereParameter
			Get
				If _CodigoEAN_infp_W Is Nothing Then
					_CodigoEAN_infp_W = TearOff.CodigoEAN_infp
				End If
				Return _CodigoEAN_infp_W
			End Get
		End Property

		''' <summary>
		''' ModalidadeBaseICMS_infp and ModalidadeBaseICMSSub_infp are cached separately, so
		''' filtering on one leaves the other unset.
		''' </summary>
		Public ReadOnly Property ModalidadeBaseICMS_infp() As WhereParameter
			Get
				If _ModalidadeBaseICMS_infp_W Is Nothing Then
					_ModalidadeBaseICMS_infp_W = TearOff.ModalidadeBaseICMS_infp
				End If
				Return _ModalidadeBaseICMS_infp_W
			End Get
		End Property

		Public ReadOnly Property ModalidadeBaseICMSSub_infp() As WhereParameter
			Get
				If _ModalidadeBaseICMSSub_infp_W Is Nothing Then
					_ModalidadeBaseICMSSub_infp_W = TearOff.ModalidadeBaseICMSSub_infp
				End If
				Return _ModalidadeBaseICMSSub_infp_W
			End Get
		End Property

		Public ReadOnly Property PorcMargemICMSSub_infp() As WhereParameter
			Get
				If _PorcMargemICMSSub_infp_W Is Nothing Then
					_PorcMargemICMSSub_infp_W = TearOff.PorcMargemICMSSub_infp
				End If
				Return _PorcMargemICMSSub_infp_W
			End Get
		End Property

		Public ReadOnly Property PorcReducICMSSub_infp() As WhereParameter
			Get
				If _PorcReducICMSSub_infp_W Is Nothing Then
					_PorcReducICMSSub_infp_W = TearOff.PorcReducICMSSub_infp
				End If
				Return _PorcReducICMSSub_infp_W
			End Get
		End Property

		''' <summary>
		''' StIPI_infp is spelled with a lower-case t, and NumSTIpi_infp further down uses mixed
		''' case. Use each name exactly as written when referring to these columns.
		''' </summary>
		Public ReadOnly Property StIPI_infp() As WhereParameter
			Get
				If _StIPI_infp_W Is Nothing Then
					_StIPI_infp_W = TearOff.StIPI_infp
				End If
				Return _StIPI_infp_W
			End Get
		End Property

		Public ReadOnly Property MotivoDesoneracaoICMS_infp() As WhereParameter
			Get
				If _MotivoDesoneracaoICMS_infp_W Is Nothing Then
					_MotivoDesoneracaoICMS_infp_W = TearOff.MotivoDesoneracaoICMS_infp
				End If
				Return _MotivoDesoneracaoICMS_infp_W
			End Get
		End Property

		''' <summary>
		''' STPis_infp is distinct from NumSTPis_infp defined above, and STCofins_infp is distinct
		''' from NumSTCofins_infp. Each pair has two backing fields and two TearOff members.
		''' </summary>
		Public ReadOnly Property STPis_infp() As WhereParameter
			Get
				If _STPis_infp_W Is Nothing Then
					_STPis_infp_W = TearOff.STPis_infp
				End If
				Return _STPis_infp_W
			End Get
		End Property

		Public ReadOnly Property STCofins_infp() As WhereParameter
			Get
				If _STCofins_infp_W Is Nothing Then
					_STCofins_infp_W = TearOff.STCofins_infp
				End If
				Return _STCofins_infp_W
			End Get
		End Property

		''' <summary>
		''' NumSTIcms_infp joins the other NumST accessors, each of which reads its own same-named
		''' member of TearOff.
		''' </summary>
		Public ReadOnly Property NumSTIcms_infp() As WhereParameter
			Get
				If _NumSTIcms_infp_W Is Nothing Then
					_NumSTIcms_infp_W = TearOff.NumSTIcms_infp
				End If
				Return _NumSTIcms_infp_W
			End Get
		End Property

		''' <summary>
		''' The ValTot group (base, value, Outras and Isenta) has IPI counterparts that start at
		''' ValTotBaseIPI_infp. Names in the two groups differ only by the IPI part, so check that
		''' part when editing either group.
		''' </summary>
		Public ReadOnly Property ValTotBaseICMS_infp() As WhereParameter
			Get
				If _ValTotBaseICMS_infp_W Is Nothing Then
					_ValTotBaseICMS_infp_W = TearOff.ValTotBaseICMS_infp
				End If
				Return _ValTotBaseICMS_infp_W
			End Get
		End Property

		Public ReadOnly Property ValTotICMS_infp() As WhereParameter
			Get
				If _ValTotICMS_infp_W Is Nothing Then
					_ValTotICMS_infp_W = TearOff.ValTotICMS_infp
				End If
				Return _ValTotICMS_infp_W
			End Get
		End Property

		Public ReadOnly Property ValTotOutras_infp() As WhereParameter
			Get
				If _ValTotOutras_infp_W Is Nothing Then
					_ValTotOutras_infp_W = TearOff.ValTotOutras_infp
				End If
				Return _ValTotOutras_infp_W
			End Get
		End Property

		Public ReadOnly Property ValTotIsenta_infp() As WhereParameter
			Get
				If _ValTotIsenta_infp_W Is Nothing Then
					_ValTotIsenta_infp_W = TearOff.ValTotIsenta_infp
				End If
				Return _ValTotIsenta_infp_W
			End Get
		End Property

		''' <summary>
		''' CodNatOper_infp is cached in the same way; reading it repeatedly costs only a Nothing
		''' comparison after the first time.
		''' </summary>
		Public ReadOnly Property CodNatOper_infp() As WhereParameter
			Get
				If _CodNatOper_infp_W Is Nothing Then
					_CodNatOper_infp_W = TearOff.CodNatOper_infp
				End If
				Return _CodNatOper_infp_W
			End Get
		End Property

		Public ReadOnly Property NumSTIpi_infp() As WhereParameter
			Get
				If _NumSTIpi_infp_W Is Nothing Then
					_NumSTIpi_infp_W = TearOff.NumSTIpi_infp
				End If
				Return _NumSTIpi_infp_W
			End Get
		End Property

		Public ReadOnly Property NumApi_infp() As WhereParameter
			Get
				If _NumApi_infp_W Is Nothing Then
					_NumApi_infp_W = TearOff.NumApi_infp
				End If
				Return _NumApi_infp_W
			End Get
		End Property

		''' <summary>
		''' CEST_infp keeps the upper-case name used for its field and its TearOff member. All three
		''' spellings must stay identical.
		''' </summary>
		Public ReadOnly Property CEST_infp() As WhereParameter
			Get
				If _CEST_infp_W Is Nothing Then
					_CEST_infp_W = TearOff.CEST_infp
				End If
				Return _CEST_infp_W
			End Get
		End Property

		''' <summary>
		''' NumCSOSN_infp and CSOSN_infp mirror the NumST and ST pairing seen earlier, each with its
		''' own cache.
		''' </summary>
		Public ReadOnly Property NumCSOSN_infp() As WhereParameter
			Get
				If _NumCSOSN_infp_W Is Nothing Then
					_NumCSOSN_infp_W = TearOff.NumCSOSN_infp
				End If
				Return _NumCSOSN_infp_W
			End Get
		End Property

		Public ReadOnly Property CSOSN_infp() As WhereParameter
			Get
				If _CSOSN_infp_W Is Nothing Then
					_CSOSN_infp_W = TearOff.CSOSN_infp
				End If
				Return _CSOSN_infp_W
			End Get
		End Property

		Public ReadOnly Property OrigemProduto_infp() As WhereParameter
			Get
				If _OrigemProduto_infp_W Is Nothing Then
					_OrigemProduto_infp_W = TearOff.OrigemProduto_infp
				End If
				Return _OrigemProduto_infp_W
			End Get
		End Property

		''' <summary>
		''' PorcCreditoSimplesNacional_infp and ValCreditoSimplesNacional_infp are independent
		''' accessors with the same lazy fetch.
		''' </summary>
		Public ReadOnly Property PorcCreditoSimplesNacional_infp() As WhereParameter
			Get
				If _PorcCreditoSimplesNacional_infp_W Is Nothing Then
					_PorcCreditoSimplesNacional_infp_W = TearOff.PorcCreditoSimplesNacional_infp
				End If
				Return _PorcCreditoSimplesNacional_infp_W
			End Get
		End Property

		Public ReadOnly Property ValCreditoSimplesNacional_infp() As WhereParameter
			Get
				If _ValCreditoSimplesNacional_infp_W Is Nothing Then
					_ValCreditoSimplesNacional_infp_W = TearOff.ValCreditoSimplesNacional_infp
				End If
				Return _ValCreditoSimplesNacional_infp_W
			End Get
		End Property

		''' <summary>
		''' The IPI Frete, Seguro and DespAcess groups that start here repeat the ICMS groups above.
		''' Each member's field name ends in IPIFrete, IPISeguro or IPIDespAcess plus _infp_W.
		''' </summary>
		Public ReadOnly Property ValBaseIPIFrete_infp() As WhereParameter
			Get
				If _ValBaseIPIFrete_infp_W Is Nothing Then
					_ValBaseIPIFrete_infp_W = TearOff.ValBaseIPIFrete_infp
				End If
				Return _ValBaseIPIFrete_infp_W
			End Get
		End Property

		''' <summary>
		''' Only the first read reaches TearOff.ValIPIFrete_infp. After that, the stored field alone
		''' answers.
		''' </summary>
		Public ReadOnly Property ValIPIFrete_infp() As WhereParameter
			Get
				If _ValIPIFrete_infp_W Is Nothing Then
					_ValIPIFrete_infp_W = TearOff.ValIPIFrete_infp
				End If
				Return _ValIPIFrete_infp_W
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPIFrete_infp() As WhereParameter
			Get
				If _ValOutrasIPIFrete_infp_W Is Nothing Then
					_ValOutrasIPIFrete_infp_W = TearOff.ValOutrasIPIFrete_infp
				End If
				Return _ValOutrasIPIFrete_infp_W
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPIFrete_infp() As WhereParameter
			Get
				If _ValIsentaIPIFrete_infp_W Is Nothing Then
					_ValIsentaIPIFrete_infp_W = TearOff.ValIsentaIPIFrete_infp
				End If
				Return _ValIsentaIPIFrete_infp_W
			End Get
		End Property

		''' <summary>
		''' The IPI Seguro group uses the same base, value, Outras and Isenta order as the IPI Frete
		''' group before it.
		''' </summary>
		Public ReadOnly Property ValBaseIPISeguro_infp() As WhereParameter
			Get
				If _ValBaseIPISeguro_infp_W Is Nothing Then
					_ValBaseIPISeguro_infp_W = TearOff.ValBaseIPISeguro_infp
				End If
				Return _ValBaseIPISeguro_infp_W
			End Get
		End Property

		Public ReadOnly Property ValIPISeguro_infp() As WhereParameter
			Get
				If _ValIPISeguro_infp_W Is Nothing Then
					_ValIPISeguro_infp_W = TearOff.ValIPISeguro_infp
				End If
				Return _ValIPISeguro_infp_W
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPISeguro_infp() As WhereParameter
			Get
				If _ValOutrasIPISeguro_infp_W Is Nothing Then
					_ValOutrasIPISeguro_infp_W = TearOff.ValOutrasIPISeguro_infp
				End If
				Return _ValOutrasIPISeguro_infp_W
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPISeguro_infp() As WhereParameter
			Get
				If _ValIsentaIPISeguro_infp_W Is Nothing Then
					_ValIsentaIPISeguro_infp_W = TearOff.ValIsentaIPISeguro_infp
				End If
				Return _ValIsentaIPISeguro_infp_W
			End Get
		End Property

		''' <summary>
		''' This block opens the IPI DespAcess group. Its four members follow the same lazy accessor
		''' pattern.
		''' </summary>
		Public ReadOnly Property ValBaseIPIDespAcess_infp() As WhereParameter
			Get
				If _ValBaseIPIDespAcess_infp_W Is Nothing Then
					_ValBaseIPIDespAcess_infp_W = TearOff.ValBaseIPIDespAcess_infp
				End If
				Return _ValBaseIPIDespAcess_infp_W
			End Get
		End Property

		Public ReadOnly Property ValIPIDespAcess_infp() As WhereParameter
			Get
				If _ValIPIDespAcess_infp_W Is Nothing Then
					_ValIPIDespAcess_infp_W = TearOff.ValIPIDespAcess_infp
				End If
				Return _ValIPIDespAcess_infp_W
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPIDespAcess_infp() As WhereParameter
			Get
				If _ValOutrasIPIDespAcess_infp_W Is Nothing Then
					_ValOutrasIPIDespAcess_infp_W = TearOff.ValOutrasIPIDespAcess_infp
				End If
				Return _ValOutrasIPIDespAcess_infp_W
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPIDespAcess_infp() As WhereParameter
			Get
				If _ValIsentaIPIDespAcess_infp_W Is Nothing Then
					_ValIsentaIPIDespAcess_infp_W = TearOff.ValIsentaIPIDespAcess_infp
				End If
				Return _ValIsentaIPIDespAcess_infp_W
			End Get
		End Property

		''' <summary>
		''' ValTotBaseIPI_infp starts the IPI totals. Each total has its own field, separate from
		''' the ValTot fields without IPI.
		''' </summary>
		Public ReadOnly Property ValTotBaseIPI_infp() As WhereParameter
			Get
				If _ValTotBaseIPI_infp_W Is Nothing Then
					_ValTotBaseIPI_infp_W = TearOff.ValTotBaseIPI_infp
				End If
				Return _ValTotBaseIPI_infp_W
			End Get
		End Property

		Public ReadOnly Property ValTotIPI_infp() As WhereParameter
			Get
				If _ValTotIPI_infp_W Is Nothing Then
					_ValTotIPI_infp_W = TearOff.ValTotIPI_infp
				End If
				Return _ValTotIPI_infp_W
			End Get
		End Property

		Public ReadOnly Property ValTotOutrasIPI_infp() As WhereParameter
			Get
				If _ValTotOutrasIPI_infp_W Is Nothing Then
					_ValTotOutrasIPI_infp_W = TearOff.ValTotOutrasIPI_infp
				End If
				Return _ValTotOutrasIPI_infp_W
			End Get
		End Property

		Public ReadOnly Property ValTotIsentaIPI_infp() As WhereParameter
			Get
				If _ValTotIsentaIPI_infp_W Is Nothing Then
					_ValTotIsentaIPI_infp_W = TearOff.ValTotIsentaIPI_infp
				End If
				Return _ValTotIsentaIPI_infp_W
			End Get
		End Property

		''' <summary>
		''' NumMscPlc_infp, AnoPlc_infp and ContaPlc_infp are three independent accessors. Filtering
		''' on any subset of them leaves the others at Nothing.
		''' </summary>
		Public ReadOnly Property NumMscPlc_infp() As WhereParameter
			Get
				If _NumMscPlc_infp_W Is Nothing Then
					_NumMscPlc_infp_W = TearOff.NumMscPlc_infp
				End If
				Return _NumMscPlc_infp_W
			End Get
		End Property

		Public ReadOnly Property AnoPlc_infp() As WhereParameter
			Get
				If _AnoPlc_infp_W Is Nothing Then
					_AnoPlc_infp_W = TearOff.AnoPlc_infp
				End If
				Return _AnoPlc_infp_W
			End Get
		End Property

		Public ReadOnly Property ContaPlc_infp() As WhereParameter
			Get
				If _ContaPlc_infp_W Is Nothing Then
					_ContaPlc_infp_W = TearOff.ContaPlc_infp
				End If
				Return _ContaPlc_infp_W
			End Get
		End Property

		''' <summary>
		''' PorcICMSInter_infp and the UFDest members each fetch their parameter once from TearOff.
		''' They have no ordering requirement among themselves.
		''' </summary>
		Public ReadOnly Property PorcICMSInter_infp() As WhereParameter
			Get
				If _PorcICMSInter_infp_W Is Nothing Then
					_PorcICMSInter_infp_W = TearOff.PorcICMSInter_infp
				End If
				Return _PorcICMSInter_infp_W
			End Get
		End Property

		Public ReadOnly Property PorcICMSUFDest_infp() As WhereParameter
			Get
				If _PorcICMSUFDest_infp_W Is Nothing Then
					_PorcICMSUFDest_infp_W = TearOff.PorcICMSUFDest_infp
				End If
				Return _PorcICMSUFDest_infp_W
			End Get
		End Property

		Public ReadOnly Property ValBaseICMSUFDest_infp() As WhereParameter
			Get
				If _ValBaseICMSUFDest_infp_W Is Nothing Then
					_ValBaseICMSUFDest_infp_W = TearOff.ValBaseICMSUFDest_infp
				End If
				Return _ValBaseICMSUFDest_infp_W
			End Get
		End Property

		Public ReadOnly Property ValICMSUFDest_infp() As WhereParameter
			Get
				If _ValICMSUFDest_infp_W Is Nothing Then
					_ValICMSUFDest_infp_W = TearOff.ValICMSUFDest_infp
				End If
				Return _ValICMSUFDest_infp_W
			End Get
		End Property

		''' <summary>
		''' The Diferido pair (Porc and Val) uses the same fetch-once pattern as the pairs above.
		''' </summary>
		Public ReadOnly Property PorcICMSDiferido_infp() As WhereParameter
			Get
				If _PorcICMSDiferido_infp_W Is Nothing Then
					_PorcICMSDiferido_infp_W = TearOff.PorcICMSDiferido_infp
				End If
				Return _PorcICMSDiferido_infp_W
			End Get
		End Property

		Public ReadOnly Property ValICMSDiferido_infp() As WhereParameter
			Get
				If _ValICMSDiferido_infp_W Is Nothing Then
					_ValICMSDiferido_infp_W = TearOff.ValICMSDiferido_infp
				End If
				Return _ValICMSDiferido_infp_W
			End Get
		End Property

		''' <summary>
		''' CodigoTbfi_infp is an ordinary lazy accessor: a Nothing check, then fetch and store,
		''' then return.
		''' </summary>
		Public ReadOnly Property CodigoTbfi_infp() As WhereParameter
			Get
				If _CodigoTbfi_infp_W Is Nothing Then
					_CodigoTbfi_infp_W = TearOff.CodigoTbfi_infp
				End If
				Return _CodigoTbfi_infp_W
			End Get
		End Property

		''' <summary>
		''' The name ValCMSDesonerado_infp is spelled this way in the property, the backing field
		''' and the TearOff member alike. Renaming any one of them alone would break the link
		''' between them.
		''' </summary>
		Public ReadOnly Property ValCMSDesonerado_infp() As WhereParameter
			Get
				If _ValCMSDesonerado_infp_W Is Nothing Then
					_ValCMSDesonerado_infp_W = TearOff.ValCMSDesonerado_infp
				End If
				Return _ValCMSDesonerado_infp_W
			End Get
		End Property

		''' <summary>
		''' The CBS and IBS members that follow (ST, NumST, ClassTrib, NumCT, the rates, the values
		''' and the reductions) are all written in the same lazy accessor form.
		''' </summary>
		Public ReadOnly Property STCBS_infp() As WhereParameter
			Get
				If _STCBS_infp_W Is Nothing Then
					_STCBS_infp_W = TearOff.STCBS_infp
				End If
				Return _STCBS_infp_W
			End Get
		End Property

		Public ReadOnly Property NumSTCBS_infp() As WhereParameter
			Get
				If _NumSTCBS_infp_W Is Nothing Then
					_NumSTCBS_infp_W = TearOff.NumSTCBS_infp
				End If
				Return _NumSTCBS_infp_W
			End Get
		End Property

		Public ReadOnly Property ClassTribCBS_infp() As WhereParameter
			Get
				If _ClassTribCBS_infp_W Is Nothing Then
					_ClassTribCBS_infp_W = TearOff.ClassTribCBS_infp
				End If
				Return _ClassTribCBS_infp_W
			End Get
		End Property

		Public ReadOnly Property NumCTCBS_infp() As WhereParameter
			Get
				If _NumCTCBS_infp_W Is Nothing Then
					_NumCTCBS_infp_W = TearOff.NumCTCBS_infp
				End If
				Return _NumCTCBS_infp_W
			End Get
		End Property

		''' <summary>
		''' PorcCBS_infp and PorcCBSEfetiva_infp are separate columns with separate caches. Reading
		''' the first does not fill in the second.
		''' </summary>
		Public ReadOnly Property PorcCBS_infp() As WhereParameter
			Get
				If _PorcCBS_infp_W Is Nothing Then
					_PorcCBS_infp_W = TearOff.PorcCBS_infp
				End If
				Return _PorcCBS_infp_W
			End Get
		End Property

		Public ReadOnly Property PorcCBSEfetiva_infp() As WhereParameter
			Get
				If _PorcCBSEfetiva_infp_W Is Nothing Then
					_PorcCBSEfetiva_infp_W = TearOff.PorcCBSEfetiva_infp
				End If
				Return _PorcCBSEfetiva_infp_W
			End Get
		End Property

		''' <summary>
		''' The IBS rate members come in UF and Municipio pairs, each with an Efetiva twin, which
		''' makes four independent fields in total.
		''' </summary>
		Public ReadOnly Property PorcIBSUF_infp() As WhereParameter
			Get
				If _PorcIBSUF_infp_W Is Nothing Then
					_PorcIBSUF_infp_W = TearOff.PorcIBSUF_infp
				End If
				Return _PorcIBSUF_infp_W
			End Get
		End Property

		Public ReadOnly Property PorcIBSUFEfetiva_infp() As WhereParameter
			Get
				If _PorcIBSUFEfetiva_infp_W Is Nothing Then
					_PorcIBSUFEfetiva_infp_W = TearOff.PorcIBSUFEfetiva_infp
				End If
				Return _PorcIBSUFEfetiva_infp_W
			End Get
		End Property

		Public ReadOnly Property PorcIBSMunicipio_infp() As WhereParameter
			Get
				If _PorcIBSMunicipio_infp_W Is Nothing Then
					_PorcIBSMunicipio_infp_W = TearOff.PorcIBSMunicipio_infp
				End If
				Return _PorcIBSMunicipio_infp_W
			End Get
		End Property

		Public ReadOnly Property PorcIBSMunicipioEfetiva_infp() As WhereParameter
			Get
				If _PorcIBSMunicipioEfetiva_infp_W Is Nothing Then
					_PorcIBSMunicipioEfetiva_infp_W = TearOff.PorcIBSMunicipioEfetiva_infp
				End If
				Return _PorcIBSMunicipioEfetiva_infp_W
			End Get
		End Property

		''' <summary>
		''' ValBaseCBSIBS_infp is one column shared by the CBS and IBS names, so it has a single
		''' backing field.
		''' </summary>
		Public ReadOnly Property ValBaseCBSIBS_infp() As WhereParameter
			Get
				If _ValBaseCBSIBS_infp_W Is Nothing Then
					_ValBaseCBSIBS_infp_W = TearOff.ValBaseCBSIBS_infp
				End If
				Return _ValBaseCBSIBS_infp_W
			End Get
		End Property

		Public ReadOnly Property ValCBS_infp() As WhereParameter
			Get
				If _ValCBS_infp_W Is Nothing Then
					_ValCBS_infp_W = TearOff.ValCBS_infp
				End If
				Return _ValCBS_infp_W
			End Get
		End Property

		Public ReadOnly Property ValIBSUF_infp() As WhereParameter
			Get
				If _ValIBSUF_infp_W Is Nothing Then
					_ValIBSUF_infp_W = TearOff.ValIBSUF_infp
				End If
				Return _ValIBSUF_infp_W
			End Get
		End Property

		Public ReadOnly Property ValIBSMunicipio_infp() As WhereParameter
			Get
				If _ValIBSMunicipio_infp_W Is Nothing Then
					_ValIBSMunicipio_infp_W = TearOff.ValIBSMunicipio_infp
				End If
				Return _ValIBSMunicipio_infp_W
			End Get
		End Property

		''' <summary>
		''' The reduction members use the Porcent prefix rather than Porc. The field and the TearOff
		''' member carry the same longer prefix.
		''' </summary>
		Public ReadOnly Property PorcentReducaoCBS_infp() As WhereParameter
			Get
				If _PorcentReducaoCBS_infp_W Is Nothing Then
					_PorcentReducaoCBS_infp_W = TearOff.PorcentReducaoCBS_infp
				End If
				Return _PorcentReducaoCBS_infp_W
			End Get
		End Property

		Public ReadOnly Property PorcentReducaoIBS_infp() As WhereParameter
			Get
				If _PorcentReducaoIBS_infp_W Is Nothing Then
					_PorcentReducaoIBS_infp_W = TearOff.PorcentReducaoIBS_infp
				End If
				Return _PorcentReducaoIBS_infp_W
			End Get
		End Property

		''' <summary>
		''' STCBSReg_infp and NumSTCBSReg_infp end the class with the same ST and NumST pairing used
		''' earlier. Their caches behave exactly like every other member's.
		''' </summary>
		Public ReadOnly Property STCBSReg_infp() As WhereParameter
			Get
				If _STCBSReg_infp_W Is Nothing Then
					_STCBSReg_infp_W = TearOff.STCBSReg_infp
				End If
				Return _STCBSReg_infp_W
			End Get
		End Property

		Public ReadOnly Property NumSTCBSReg_infp() As WhereParameter
			Get
				If _NumSTCBSReg_infp_W Is Nothing Then
					' The last fetch in the file works like all the others. It runs at most once
					' per WhereClause, unless TearOff.NumSTCBSReg_infp returns Nothing, in which
					' case the next read tries again.
					_NumSTCBSReg_infp_W = TearOff.NumSTCBSReg_infp
				End If
				Return _NumSTCBSReg_infp_W
			End Get
		End Property

	End Class
#End Region

End Class
