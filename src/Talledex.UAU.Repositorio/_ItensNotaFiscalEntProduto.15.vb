' Builds equality filters for the item columns of an entity derived from SqlClientEntity. Each
' read-only property of the nested TearOffWhereParameter creates a WhereParameter for one column,
' pairs it with the same-named member of Parameters, and fixes the operand to Equal. It then
' appends that parameter to the query of the entity reached through _clause._entity and hands the
' parameter back. That query is the only state the properties share, so the conditions it gets,
' and their order, follow from which properties a caller reads and in what sequence. Nothing is
' stored in this class itself: reading a property is what adds the filter.
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ItensNotaFiscalEntProduto
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

	#Region "TearOff's"
	Partial Public class TearOffWhereParameter


		''' <summary>
		''' Reading this property changes state, so it is not a plain getter. Every read appends a
		''' new condition, so two reads of ValDesconto_infep leave two Equal conditions on the same
		''' column in the query.
		''' </summary>
		Public ReadOnly Property ValDesconto_infep() As WhereParameter
			Get
				' The first argument is the column name, written as a literal, and it matches the
				' property name and the Parameters member on this line. Nothing here checks that
				' the three agree, so a rename must touch all of them.
				Dim where As WhereParameter = New WhereParameter("ValDesconto_infep", Parameters.ValDesconto_infep, WhereParameter.Operand.Equal)
				' Registration happens inside the getter, before anything is returned. The
				' condition therefore stays in the entity's query even if the caller ignores the
				' returned parameter. QuerySource is passed alongside so the query knows which
				' source the condition belongs to.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' Returns the parameter that was just passed to AddWhereParemeter, so the caller
				' can keep working with that condition.
				Return where
			End Get
		End Property

		''' <summary>
		''' Starts a run of four frete properties: base, ICMS, outras and isenta. Each builds its
		''' own parameter with the identical construct-register-return sequence, so any one of them
		''' can be read on its own.
		''' </summary>
		Public ReadOnly Property ValBaseICMSFrete_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBaseICMSFrete_infep", Parameters.ValBaseICMSFrete_infep, WhereParameter.Operand.Equal)
				' Precondition shared by every getter: _clause and its _entity must be set before
				' any property is read. If either is Nothing, this member access raises
				' NullReferenceException and no condition is added.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValICMSFrete_infep() As WhereParameter
			Get
				' Order example: reading ValBaseICMSFrete_infep and then ValICMSFrete_infep on one
				' TearOffWhereParameter appends two conditions in that order, one per column, both
				' using Equal.
				Dim where As WhereParameter = New WhereParameter("ValICMSFrete_infep", Parameters.ValICMSFrete_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValOutrasFrete_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValOutrasFrete_infep", Parameters.ValOutrasFrete_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValIsentaFrete_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValIsentaFrete_infep", Parameters.ValIsentaFrete_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The seguro run repeats the frete layout of base, ICMS, outras and isenta, each on its
		''' own column and its own Parameters entry.
		''' </summary>
		Public ReadOnly Property ValBaseICMSSeguro_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBaseICMSSeguro_infep", Parameters.ValBaseICMSSeguro_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValICMSSeguro_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValICMSSeguro_infep", Parameters.ValICMSSeguro_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValOutrasSeguro_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValOutrasSeguro_infep", Parameters.ValOutrasSeguro_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValIsentaSeguro_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValIsentaSeguro_infep", Parameters.ValIsentaSeguro_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The DespAcess run follows the same four-column layout as frete and seguro, so all three
		''' runs can be filtered the same way.
		''' </summary>
		Public ReadOnly Property ValBaseICMSDespAcess_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBaseICMSDespAcess_infep", Parameters.ValBaseICMSDespAcess_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValICMSDespAcess_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValICMSDespAcess_infep", Parameters.ValICMSDespAcess_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValOutrasDespAcess_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValOutrasDespAcess_infep", Parameters.ValOutrasDespAcess_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValIsentaDespAcess_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValIsentaDespAcess_infep", Parameters.ValIsentaDespAcess_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' ValBaseICMSSub_infep, ValICMSSub_infep and PorcICMSSub_infep form a separate group.
		''' Reading one adds nothing for the others.
		''' </summary>
		Public ReadOnly Property ValBaseICMSSub_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBaseICMSSub_infep", Parameters.ValBaseICMSSub_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValICMSSub_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValICMSSub_infep", Parameters.ValICMSSub_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcICMSSub_infep() As WhereParameter
			Get
				' PorcICMSSub_infep is also fixed to Equal. No getter here takes an operand
				' argument, so every condition they add starts as an exact match.
				Dim where As WhereParameter = New WhereParameter("PorcICMSSub_infep", Parameters.PorcICMSSub_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_infep() As WhereParameter
			Get
				' Tipo_infep follows the same rule as the rest: one read adds one Equal condition
				' on the Tipo_infep column.
				Dim where As WhereParameter = New WhereParameter("Tipo_infep", Parameters.Tipo_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' NumSTPis_infep and the later STPis_infep are different columns with different Parameters
		''' entries. Filtering on one leaves the other unconstrained.
		''' </summary>
		Public ReadOnly Property NumSTPis_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumSTPis_infep", Parameters.NumSTPis_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The same pairing applies to NumSTCofins_infep and STCofins_infep: each getter names only
		''' its own column.
		''' </summary>
		Public ReadOnly Property NumSTCofins_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumSTCofins_infep", Parameters.NumSTCofins_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Begins six credit properties: base, percentage and value, first for Pis and then for
		''' Cofins. Each one registers separately.
		''' </summary>
		Public ReadOnly Property ValBasePisCredito_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBasePisCredito_infep", Parameters.ValBasePisCredito_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcPisCredito_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PorcPisCredito_infep", Parameters.PorcPisCredito_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPisCredito_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValPisCredito_infep", Parameters.ValPisCredito_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The Cofins credit trio mirrors the Pis trio above, column for column.
		''' </summary>
		Public ReadOnly Property ValBaseCofinsCredito_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBaseCofinsCredito_infep", Parameters.ValBaseCofinsCredito_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcCofinsCredito_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PorcCofinsCredito_infep", Parameters.PorcCofinsCredito_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCofinsCredito_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValCofinsCredito_infep", Parameters.ValCofinsCredito_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' NaturezaCredito_infep stands alone after the credit trios and adds a single Equal
		''' condition when read.
		''' </summary>
		Public ReadOnly Property NaturezaCredito_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NaturezaCredito_infep", Parameters.NaturezaCredito_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' STPis_infep and STCofins_infep pair with NumSTPis_infep and NumSTCofins_infep above. The
		''' names differ only by the Num prefix, so the literal must be checked against the intended
		''' column.
		''' </summary>
		Public ReadOnly Property STPis_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("STPis_infep", Parameters.STPis_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property STCofins_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("STCofins_infep", Parameters.STCofins_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' NumSTIcms_infep follows the Num-prefixed naming of the Pis and Cofins getters but
		''' targets its own column.
		''' </summary>
		Public ReadOnly Property NumSTIcms_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumSTIcms_infep", Parameters.NumSTIcms_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' ValTot group: four properties for base ICMS, ICMS, outras and isenta totals. Each
		''' compares its column with Equal only.
		''' </summary>
		Public ReadOnly Property ValTotBaseICMS_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValTotBaseICMS_infep", Parameters.ValTotBaseICMS_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotICMS_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValTotICMS_infep", Parameters.ValTotICMS_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotOutras_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValTotOutras_infep", Parameters.ValTotOutras_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotIsenta_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValTotIsenta_infep", Parameters.ValTotIsenta_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoEAN_infep() As WhereParameter
			Get
				' CodigoEAN_infep uses the same literal-plus-Parameters pairing, so its comparison
				' follows whatever Parameters.CodigoEAN_infep defines for the column.
				Dim where As WhereParameter = New WhereParameter("CodigoEAN_infep", Parameters.CodigoEAN_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The two Modalidade properties differ only by the Sub suffix. Reading
		''' ModalidadeBaseICMS_infep adds no condition on ModalidadeBaseICMSSub_infep.
		''' </summary>
		Public ReadOnly Property ModalidadeBaseICMS_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ModalidadeBaseICMS_infep", Parameters.ModalidadeBaseICMS_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ModalidadeBaseICMSSub_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ModalidadeBaseICMSSub_infep", Parameters.ModalidadeBaseICMSSub_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' PorcMargemICMSSub_infep and PorcReducICMSSub_infep are separate Porc columns tied to the
		''' Sub group by name, each filtered on its own.
		''' </summary>
		Public ReadOnly Property PorcMargemICMSSub_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PorcMargemICMSSub_infep", Parameters.PorcMargemICMSSub_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcReducICMSSub_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PorcReducICMSSub_infep", Parameters.PorcReducICMSSub_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' StIPI_infep and NumSTIpi_infep further down point at different columns, and their names
		''' differ in letter case too. Copy the literal exactly when referring to either one.
		''' </summary>
		Public ReadOnly Property StIPI_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("StIPI_infep", Parameters.StIPI_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MotivoDesoneracaoICMS_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("MotivoDesoneracaoICMS_infep", Parameters.MotivoDesoneracaoICMS_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' CodNatOper_infep appends an Equal condition on its column, with the same registration
		''' side effect as every other getter.
		''' </summary>
		Public ReadOnly Property CodNatOper_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodNatOper_infep", Parameters.CodNatOper_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSTIpi_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumSTIpi_infep", Parameters.NumSTIpi_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' NumApi_infep is constructed the same way as the rest, with no extra handling.
		''' </summary>
		Public ReadOnly Property NumApi_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumApi_infep", Parameters.NumApi_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' CEST_infep registers one condition per read. Reading it inside a loop would add one
		''' condition per iteration.
		''' </summary>
		Public ReadOnly Property CEST_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CEST_infep", Parameters.CEST_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' NumCSOSN_infep and CSOSN_infep are another Num-prefixed pair, kept as two columns with
		''' two Parameters entries.
		''' </summary>
		Public ReadOnly Property NumCSOSN_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumCSOSN_infep", Parameters.NumCSOSN_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CSOSN_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CSOSN_infep", Parameters.CSOSN_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' OrigemProduto_infep uses the same construct-register-return order. Registration always
		''' happens before the return.
		''' </summary>
		Public ReadOnly Property OrigemProduto_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("OrigemProduto_infep", Parameters.OrigemProduto_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The two SimplesNacional properties split percentage and value into separate columns, and
		''' each is filterable independently.
		''' </summary>
		Public ReadOnly Property PorcCreditoSimplesNacional_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PorcCreditoSimplesNacional_infep", Parameters.PorcCreditoSimplesNacional_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCreditoSimplesNacional_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValCreditoSimplesNacional_infep", Parameters.ValCreditoSimplesNacional_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Starts the IPI frete run of base, IPI, outras and isenta. It is laid out like the ICMS
		''' frete run, but every column name carries IPI.
		''' </summary>
		Public ReadOnly Property ValBaseIPIFrete_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBaseIPIFrete_infep", Parameters.ValBaseIPIFrete_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValIPIFrete_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValIPIFrete_infep", Parameters.ValIPIFrete_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPIFrete_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValOutrasIPIFrete_infep", Parameters.ValOutrasIPIFrete_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPIFrete_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValIsentaIPIFrete_infep", Parameters.ValIsentaIPIFrete_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The IPI seguro run repeats the IPI frete layout on its own four columns.
		''' </summary>
		Public ReadOnly Property ValBaseIPISeguro_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBaseIPISeguro_infep", Parameters.ValBaseIPISeguro_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValIPISeguro_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValIPISeguro_infep", Parameters.ValIPISeguro_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPISeguro_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValOutrasIPISeguro_infep", Parameters.ValOutrasIPISeguro_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPISeguro_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValIsentaIPISeguro_infep", Parameters.ValIsentaIPISeguro_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The IPI DespAcess run completes the set. To add another column here, write a getter of
		''' this same shape whose literal, Parameters member and property name all agree.
		''' </summary>
		Public ReadOnly Property ValBaseIPIDespAcess_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBaseIPIDespAcess_infep", Parameters.ValBaseIPIDespAcess_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValIPIDespAcess_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValIPIDespAcess_infep", Parameters.ValIPIDespAcess_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPIDespAcess_infep() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValOutrasIPIDespAcess_infep", Parameters.ValOutrasIPIDespAcess_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPIDespAcess_infep() As WhereParameter
			Get
				' As in every getter, this line only builds the parameter. It becomes part of the
				' entity's query on the next line, when AddWhereParemeter runs.
				Dim where As WhereParameter = New WhereParameter("ValIsentaIPIDespAcess_infep", Parameters.ValIsentaIPIDespAcess_infep, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


	End Class
	#End Region	

	End Class	
#End Region	


End Class
