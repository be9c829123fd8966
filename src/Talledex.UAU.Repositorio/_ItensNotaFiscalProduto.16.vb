' Supplies equality filters for a query on one product-item entity, one read-only property per
' field, inside the nested TearOffWhereParameter class of WhereClause. Each getter builds a
' WhereParameter from a name literal, the same-named member of Parameters and the Equal operand.
' It then registers that parameter on the owning entity's Query under the entity's QuerySource and
' returns it. The entity is reached through the tear-off's _clause field and that clause's _entity
' field, so both must be set before any getter runs. Because every read registers a fresh
' parameter, reading a property adds a filter, and filters pile up in the order the properties are
' read.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex
Imports Talledex.UAU

Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits SqlClientEntity
	
#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Reading this once adds one Equal filter on ValIsentaDespAcess_infp. Reading it twice
			''' while building one query adds two separate entries, so keep the returned object in a
			''' variable if it must be used again.
			''' </summary>
			Public ReadOnly Property ValIsentaDespAcess_infp() As WhereParameter
				Get
					' The name literal and Parameters.ValIsentaDespAcess_infp must stay paired.
					' Renaming one side alone makes the filter's name disagree with the member its
					' value is read from, and the compiler cannot catch a mismatch inside a
					' string.
					Dim where As WhereParameter = New WhereParameter("ValIsentaDespAcess_infp", Parameters.ValIsentaDespAcess_infp, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, before the caller sees the object,
					' so even a read whose result is thrown away leaves a filter on the query. If
					' _clause or _entity is Nothing, this line throws NullReferenceException after
					' the parameter is built, and nothing is registered.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The instance returned is the same local that was just passed to
					' AddWhereParemeter, not a second object.
					Return where
				End Get
			End Property

			''' <summary>
			''' Example: reading ValBaseICMSSub_infp and then ValICMSSub_infp leaves two entries on
			''' the query, in that order, with the first named ValBaseICMSSub_infp.
			''' </summary>
			Public ReadOnly Property ValBaseICMSSub_infp() As WhereParameter
				Get
					' Operand.Equal is fixed at construction in every getter of this class. No
					' argument here lets a caller pick another comparison.
					Dim where As WhereParameter = New WhereParameter("ValBaseICMSSub_infp", Parameters.ValBaseICMSSub_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Nothing checks whether a filter named ValICMSSub_infp is already on the query, so
			''' repeated reads produce duplicates rather than replacing the earlier one.
			''' </summary>
			Public ReadOnly Property ValICMSSub_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValICMSSub_infp", Parameters.ValICMSSub_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Parameters.PorcICMSSub_infp is evaluated when the getter runs, so the filter takes
			''' whatever that member yields at the moment of the read.
			''' </summary>
			Public ReadOnly Property PorcICMSSub_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcICMSSub_infp", Parameters.PorcICMSSub_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The literal "Tipo_infp" matches the property name exactly, as every getter here
			''' does. Keep that match when adding or renaming a field.
			''' </summary>
			Public ReadOnly Property Tipo_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Tipo_infp", Parameters.Tipo_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumSTPis_infp and STPis_infp further down are separate properties with separate
			''' literals, and reading one never registers the other.
			''' </summary>
			Public ReadOnly Property NumSTPis_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumSTPis_infp", Parameters.NumSTPis_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumSTCofins_infp is independent of NumSTPis_infp above it, so reading both adds two
			''' filters, one per name.
			''' </summary>
			Public ReadOnly Property NumSTCofins_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumSTCofins_infp", Parameters.NumSTCofins_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValBasePisDebito_infp, PorcPisDebito_infp and ValPisDebito_infp form a group of
			''' three, and reading all three adds exactly three entries.
			''' </summary>
			Public ReadOnly Property ValBasePisDebito_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBasePisDebito_infp", Parameters.ValBasePisDebito_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcPisDebito_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcPisDebito_infp", Parameters.PorcPisDebito_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValPisDebito_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValPisDebito_infp", Parameters.ValPisDebito_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The Cofins debit group of ValBaseCofinsDebito_infp, PorcCofinsDebito_infp and
			''' ValCofinsDebito_infp mirrors the PIS group above, with one filter per read.
			''' </summary>
			Public ReadOnly Property ValBaseCofinsDebito_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseCofinsDebito_infp", Parameters.ValBaseCofinsDebito_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCofinsDebito_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcCofinsDebito_infp", Parameters.PorcCofinsDebito_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCofinsDebito_infp() As WhereParameter
				Get
					' The entity is looked up afresh through _clause on every read rather than
					' cached in the tear-off, so the filter goes to whichever entity the clause
					' points at when the read happens.
					Dim where As WhereParameter = New WhereParameter("ValCofinsDebito_infp", Parameters.ValCofinsDebito_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CodigoEAN_infp is built exactly like the numeric fields. The getter does not
			''' inspect, convert or validate the value taken from Parameters.
			''' </summary>
			Public ReadOnly Property CodigoEAN_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodigoEAN_infp", Parameters.CodigoEAN_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ModalidadeBaseICMS_infp and ModalidadeBaseICMSSub_infp differ only by the Sub
			''' suffix, in both the literal and the Parameters member. Swapping them would filter on
			''' the other field.
			''' </summary>
			Public ReadOnly Property ModalidadeBaseICMS_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ModalidadeBaseICMS_infp", Parameters.ModalidadeBaseICMS_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ModalidadeBaseICMSSub_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ModalidadeBaseICMSSub_infp", Parameters.ModalidadeBaseICMSSub_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' PorcMargemICMSSub_infp and PorcReducICMSSub_infp below it each register their own
			''' condition. Reading both, for example, adds two entries named after each property in
			''' read order.
			''' </summary>
			Public ReadOnly Property PorcMargemICMSSub_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcMargemICMSSub_infp", Parameters.PorcMargemICMSSub_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcReducICMSSub_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcReducICMSSub_infp", Parameters.PorcReducICMSSub_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' StIPI_infp and NumSTIpi_infp further down are distinct names with different casing.
			''' Each literal must match the Parameters member used beside it, character for
			''' character.
			''' </summary>
			Public ReadOnly Property StIPI_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("StIPI_infp", Parameters.StIPI_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' MotivoDesoneracaoICMS_infp follows the same build, register and return steps, so
			''' reading it alone yields a query with exactly one extra condition.
			''' </summary>
			Public ReadOnly Property MotivoDesoneracaoICMS_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("MotivoDesoneracaoICMS_infp", Parameters.MotivoDesoneracaoICMS_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' STPis_infp and STCofins_infp pair with the Num-prefixed properties above only by
			''' name. The getters share no state apart from the entity's Query.
			''' </summary>
			Public ReadOnly Property STPis_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("STPis_infp", Parameters.STPis_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property STCofins_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("STCofins_infp", Parameters.STCofins_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumSTIcms_infp adds its filter under the same QuerySource as every other getter
			''' here, since all of them read it from the same _entity.
			''' </summary>
			Public ReadOnly Property NumSTIcms_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumSTIcms_infp", Parameters.NumSTIcms_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValTotBaseICMS_infp, ValTotICMS_infp, ValTotOutras_infp and ValTotIsenta_infp form
			''' four total fields. Reading each once adds four entries, in read order.
			''' </summary>
			Public ReadOnly Property ValTotBaseICMS_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValTotBaseICMS_infp", Parameters.ValTotBaseICMS_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotICMS_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValTotICMS_infp", Parameters.ValTotICMS_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotOutras_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValTotOutras_infp", Parameters.ValTotOutras_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotIsenta_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValTotIsenta_infp", Parameters.ValTotIsenta_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CodNatOper_infp follows the same pattern as the rest. There is no overload that
			''' takes a value, so the value always comes from Parameters.CodNatOper_infp.
			''' </summary>
			Public ReadOnly Property CodNatOper_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodNatOper_infp", Parameters.CodNatOper_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSTIpi_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumSTIpi_infp", Parameters.NumSTIpi_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading NumApi_infp in a loop would register one filter per pass. Read it once and
			''' reuse the returned object instead.
			''' </summary>
			Public ReadOnly Property NumApi_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumApi_infp", Parameters.NumApi_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CEST_infp is handled like the other fields; the getter passes the Parameters member
			''' straight into the constructor.
			''' </summary>
			Public ReadOnly Property CEST_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CEST_infp", Parameters.CEST_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumCSOSN_infp and CSOSN_infp are two separate filters. Reading one never adds the
			''' other.
			''' </summary>
			Public ReadOnly Property NumCSOSN_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCSOSN_infp", Parameters.NumCSOSN_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CSOSN_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CSOSN_infp", Parameters.CSOSN_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' OrigemProduto_infp takes the same three constructor arguments as every sibling: the
			''' name literal, the Parameters member and Equal.
			''' </summary>
			Public ReadOnly Property OrigemProduto_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OrigemProduto_infp", Parameters.OrigemProduto_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' PorcCreditoSimplesNacional_infp and ValCreditoSimplesNacional_infp sit next to each
			''' other but are registered independently, one entry per read.
			''' </summary>
			Public ReadOnly Property PorcCreditoSimplesNacional_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcCreditoSimplesNacional_infp", Parameters.PorcCreditoSimplesNacional_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCreditoSimplesNacional_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValCreditoSimplesNacional_infp", Parameters.ValCreditoSimplesNacional_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This starts the Frete group of four getters: ValBaseIPIFrete_infp, ValIPIFrete_infp,
			''' ValOutrasIPIFrete_infp and ValIsentaIPIFrete_infp. The Seguro and DespAcess groups
			''' below repeat the same four-part naming.
			''' </summary>
			Public ReadOnly Property ValBaseIPIFrete_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseIPIFrete_infp", Parameters.ValBaseIPIFrete_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIPIFrete_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIPIFrete_infp", Parameters.ValIPIFrete_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValOutrasIPIFrete_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValOutrasIPIFrete_infp", Parameters.ValOutrasIPIFrete_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIsentaIPIFrete_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIsentaIPIFrete_infp", Parameters.ValIsentaIPIFrete_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Seguro group: its four getters differ from the Frete ones only in the name segment.
			''' Copy-editing between groups must change both the literal and the Parameters member.
			''' </summary>
			Public ReadOnly Property ValBaseIPISeguro_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseIPISeguro_infp", Parameters.ValBaseIPISeguro_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIPISeguro_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIPISeguro_infp", Parameters.ValIPISeguro_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValOutrasIPISeguro_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValOutrasIPISeguro_infp", Parameters.ValOutrasIPISeguro_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIsentaIPISeguro_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIsentaIPISeguro_infp", Parameters.ValIsentaIPISeguro_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DespAcess group: ValBaseIPIDespAcess_infp through ValIsentaIPIDespAcess_infp, with
			''' each read adding one Equal filter.
			''' </summary>
			Public ReadOnly Property ValBaseIPIDespAcess_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseIPIDespAcess_infp", Parameters.ValBaseIPIDespAcess_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIPIDespAcess_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIPIDespAcess_infp", Parameters.ValIPIDespAcess_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValOutrasIPIDespAcess_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValOutrasIPIDespAcess_infp", Parameters.ValOutrasIPIDespAcess_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIsentaIPIDespAcess_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIsentaIPIDespAcess_infp", Parameters.ValIsentaIPIDespAcess_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValTotBaseIPI_infp, ValTotIPI_infp, ValTotOutrasIPI_infp and ValTotIsentaIPI_infp
			''' are the IPI totals, each read adding one condition.
			''' </summary>
			Public ReadOnly Property ValTotBaseIPI_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValTotBaseIPI_infp", Parameters.ValTotBaseIPI_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotIPI_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValTotIPI_infp", Parameters.ValTotIPI_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotOutrasIPI_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValTotOutrasIPI_infp", Parameters.ValTotOutrasIPI_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotIsentaIPI_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValTotIsentaIPI_infp", Parameters.ValTotIsentaIPI_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumMscPlc_infp, AnoPlc_infp and ContaPlc_infp are three separate filters. Reading
			''' all three adds three entries in the order read.
			''' </summary>
			Public ReadOnly Property NumMscPlc_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumMscPlc_infp", Parameters.NumMscPlc_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AnoPlc_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AnoPlc_infp", Parameters.AnoPlc_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaPlc_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContaPlc_infp", Parameters.ContaPlc_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' PorcICMSInter_infp registers under the same QuerySource as every other getter, read
			''' from the owning entity on each call.
			''' </summary>
			Public ReadOnly Property PorcICMSInter_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcICMSInter_infp", Parameters.PorcICMSInter_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The UFDest trio of PorcICMSUFDest_infp, ValBaseICMSUFDest_infp and
			''' ValICMSUFDest_infp follows the same pattern, with no shared state besides the
			''' entity's Query.
			''' </summary>
			Public ReadOnly Property PorcICMSUFDest_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcICMSUFDest_infp", Parameters.PorcICMSUFDest_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseICMSUFDest_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseICMSUFDest_infp", Parameters.ValBaseICMSUFDest_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValICMSUFDest_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValICMSUFDest_infp", Parameters.ValICMSUFDest_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' PorcICMSDiferido_infp and ValICMSDiferido_infp close the class. Each read registers
			''' one more filter, just as the first getter does.
			''' </summary>
			Public ReadOnly Property PorcICMSDiferido_infp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcICMSDiferido_infp", Parameters.PorcICMSDiferido_infp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValICMSDiferido_infp() As WhereParameter
				Get
					' As in every getter, the literal "ValICMSDiferido_infp" and the Parameters
					' member of the same name must change together.
					Dim where As WhereParameter = New WhereParameter("ValICMSDiferido_infp", Parameters.ValICMSDiferido_infp, WhereParameter.Operand.Equal)
					' AddWhereParemeter runs on every read here too, with the query and its source
					' looked up again on each call rather than stored.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller gets back the parameter already added to the query, so it needs
					' no separate step to attach it.
					Return where
				End Get
			End Property


		End Class
#End Region	

	End Class

#End Region	

End Class
