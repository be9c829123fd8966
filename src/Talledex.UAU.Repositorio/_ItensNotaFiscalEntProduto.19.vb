' Extends a partial entity class with a nested tear-off accessor whose read-only properties each
' build an aggregate parameter for one column and register it on the owning entity's query. Each
' getter constructs an AggregateParameter from a literal column name and the matching member of
' Parameters, hands it to Query.AddAggregateParameter through the clause's entity, and returns
' that same object to the caller. Reading a property is not free of side effects: every read
' passes a fresh parameter to the shared query of the entity reached through _clause and _entity.
' The partial declarations merge with the rest of the class at compile time, so the nesting of
' AggregateClause and TearOffAggregateParameter here must match the other parts exactly.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
	Inherits SqlClientEntity

		Partial Public Class AggregateClause

			Partial Public Class TearOffAggregateParameter

				''' <summary>
				''' The string literal, the property name and the Parameters member all carry the
				''' same spelling, STCofins_infep; a rename has to change all three together,
				''' because the getter does not check that they agree.
				''' </summary>
				Public ReadOnly Property STCofins_infep() As AggregateParameter
					Get
						' A new object is constructed on every Get, so two reads of this property
						' produce two distinct parameters rather than one cached instance.
						Dim where As AggregateParameter = New AggregateParameter("STCofins_infep", Parameters.STCofins_infep)
						' The path Me._clause._entity.Query is dereferenced on each read, so the
						' tear-off needs its enclosing clause and that clause's entity to be set
						' first; if either is Nothing, the read throws NullReferenceException
						' before anything is registered.
						Me._clause._entity.Query.AddAggregateParameter(where)
						' Registration has already happened by this point, so the parameter stays
						' in the query even if the caller ignores the returned value.
						Return where
					End Get
				End Property

				''' <summary>
				''' Follows the same three steps as STCofins_infep; only the literal and the
				''' Parameters member change, and they must stay identical to each other.
				''' </summary>
				Public ReadOnly Property NumSTIcms_infep() As AggregateParameter
					Get
						' The local is called where, but it holds an aggregate parameter and is
						' passed only to AddAggregateParameter on the next line.
						Dim where As AggregateParameter = New AggregateParameter("NumSTIcms_infep", Parameters.NumSTIcms_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Opens a run of four totals columns, ValTotBaseICMS, ValTotICMS, ValTotOutras and
				''' ValTotIsenta, each exposed through its own getter with the same build, register
				''' and return steps.
				''' </summary>
				Public ReadOnly Property ValTotBaseICMS_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValTotBaseICMS_infep", Parameters.ValTotBaseICMS_infep)
						' Reading ValTotBaseICMS_infep and then ValTotICMS_infep registers two
						' parameters, one after the other, through two separate calls to
						' AddAggregateParameter.
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValTotICMS_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValTotICMS_infep", Parameters.ValTotICMS_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValTotOutras_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValTotOutras_infep", Parameters.ValTotOutras_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValTotIsenta_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValTotIsenta_infep", Parameters.ValTotIsenta_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Built exactly like the tax columns above; the getter treats every column the
				''' same way, whatever the column holds.
				''' </summary>
				Public ReadOnly Property CodigoEAN_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CodigoEAN_infep", Parameters.CodigoEAN_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' ModalidadeBaseICMS_infep and ModalidadeBaseICMSSub_infep differ only by the Sub
				''' suffix, so a copy-paste slip between them would leave two getters registering
				''' the same column without any error here.
				''' </summary>
				Public ReadOnly Property ModalidadeBaseICMS_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ModalidadeBaseICMS_infep", Parameters.ModalidadeBaseICMS_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ModalidadeBaseICMSSub_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ModalidadeBaseICMSSub_infep", Parameters.ModalidadeBaseICMSSub_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PorcMargemICMSSub_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PorcMargemICMSSub_infep", Parameters.PorcMargemICMSSub_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PorcReducICMSSub_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PorcReducICMSSub_infep", Parameters.PorcReducICMSSub_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' StIPI_infep and NumSTIpi_infep spell IPI with different letter case; each
				''' literal repeats its own property's spelling exactly and should be copied as
				''' written, not normalized.
				''' </summary>
				Public ReadOnly Property StIPI_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("StIPI_infep", Parameters.StIPI_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Registered through the same AddAggregateParameter call as every other property
				''' here, so nothing in this getter marks it as different from the others.
				''' </summary>
				Public ReadOnly Property MotivoDesoneracaoICMS_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("MotivoDesoneracaoICMS_infep", Parameters.MotivoDesoneracaoICMS_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' The literal CodNatOper_infep is passed unchanged; the getter adds no prefix or
				''' alias, so the column name reaches the AggregateParameter constructor exactly as
				''' written.
				''' </summary>
				Public ReadOnly Property CodNatOper_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CodNatOper_infep", Parameters.CodNatOper_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumSTIpi_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumSTIpi_infep", Parameters.NumSTIpi_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumApi_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumApi_infep", Parameters.NumApi_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' CEST_infep follows the same pattern; the literal is in capitals and must keep
				''' that form to match Parameters.CEST_infep.
				''' </summary>
				Public ReadOnly Property CEST_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CEST_infep", Parameters.CEST_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' NumCSOSN_infep and CSOSN_infep are separate columns with separate getters, and
				''' reading both registers two parameters.
				''' </summary>
				Public ReadOnly Property NumCSOSN_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumCSOSN_infep", Parameters.NumCSOSN_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CSOSN_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CSOSN_infep", Parameters.CSOSN_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property OrigemProduto_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("OrigemProduto_infep", Parameters.OrigemProduto_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' PorcCreditoSimplesNacional_infep and ValCreditoSimplesNacional_infep form a Porc
				''' and Val pair; each is registered on its own read, and reading one does not
				''' register the other.
				''' </summary>
				Public ReadOnly Property PorcCreditoSimplesNacional_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PorcCreditoSimplesNacional_infep", Parameters.PorcCreditoSimplesNacional_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValCreditoSimplesNacional_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValCreditoSimplesNacional_infep", Parameters.ValCreditoSimplesNacional_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Starts a four-by-three block: for each of the suffixes Frete, Seguro and
				''' DespAcess there are Base, IPI, Outras and Isenta getters. Adding another suffix
				''' means adding four getters in the same order with matching literals and
				''' Parameters members.
				''' </summary>
				Public ReadOnly Property ValBaseIPIFrete_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValBaseIPIFrete_infep", Parameters.ValBaseIPIFrete_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValIPIFrete_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValIPIFrete_infep", Parameters.ValIPIFrete_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' ValOutrasIPIFrete_infep and ValIsentaIPIFrete_infep close the Frete group; the
				''' Seguro group below repeats the same four prefixes in the same order.
				''' </summary>
				Public ReadOnly Property ValOutrasIPIFrete_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValOutrasIPIFrete_infep", Parameters.ValOutrasIPIFrete_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValIsentaIPIFrete_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValIsentaIPIFrete_infep", Parameters.ValIsentaIPIFrete_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Seguro group of the block, built exactly like the Frete group; only the suffix
				''' in the literal and in the Parameters member changes.
				''' </summary>
				Public ReadOnly Property ValBaseIPISeguro_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValBaseIPISeguro_infep", Parameters.ValBaseIPISeguro_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValIPISeguro_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValIPISeguro_infep", Parameters.ValIPISeguro_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValOutrasIPISeguro_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValOutrasIPISeguro_infep", Parameters.ValOutrasIPISeguro_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValIsentaIPISeguro_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValIsentaIPISeguro_infep", Parameters.ValIsentaIPISeguro_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' DespAcess group, the last of the three in the block; the literal keeps the
				''' abbreviated suffix exactly as it appears in the Parameters member.
				''' </summary>
				Public ReadOnly Property ValBaseIPIDespAcess_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValBaseIPIDespAcess_infep", Parameters.ValBaseIPIDespAcess_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValIPIDespAcess_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValIPIDespAcess_infep", Parameters.ValIPIDespAcess_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValOutrasIPIDespAcess_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValOutrasIPIDespAcess_infep", Parameters.ValOutrasIPIDespAcess_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValIsentaIPIDespAcess_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValIsentaIPIDespAcess_infep", Parameters.ValIsentaIPIDespAcess_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Totals across the block, ValTotBaseIPI, ValTotIPI, ValTotOutrasIPI and
				''' ValTotIsentaIPI, are separate columns with their own getters; nothing here
				''' computes them from the Frete, Seguro or DespAcess values.
				''' </summary>
				Public ReadOnly Property ValTotBaseIPI_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValTotBaseIPI_infep", Parameters.ValTotBaseIPI_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValTotIPI_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValTotIPI_infep", Parameters.ValTotIPI_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValTotOutrasIPI_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValTotOutrasIPI_infep", Parameters.ValTotOutrasIPI_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValTotIsentaIPI_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValTotIsentaIPI_infep", Parameters.ValTotIsentaIPI_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' NumMscPlc_infep, AnoPlc_infep and ContaPlc_infep share the Plc part of their
				''' names but are still registered one by one, only when each property is read.
				''' </summary>
				Public ReadOnly Property NumMscPlc_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumMscPlc_infep", Parameters.NumMscPlc_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property AnoPlc_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("AnoPlc_infep", Parameters.AnoPlc_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ContaPlc_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ContaPlc_infep", Parameters.ContaPlc_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Starts the CBS columns; STCBS_infep and NumSTCBS_infep, like ClassTribCBS_infep
				''' and NumCTCBS_infep, come in pairs registered by separate reads.
				''' </summary>
				Public ReadOnly Property STCBS_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("STCBS_infep", Parameters.STCBS_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumSTCBS_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumSTCBS_infep", Parameters.NumSTCBS_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ClassTribCBS_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ClassTribCBS_infep", Parameters.ClassTribCBS_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCTCBS_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumCTCBS_infep", Parameters.NumCTCBS_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' PorcCBS_infep and PorcCBSEfetiva_infep are two columns; the Efetiva getter is
				''' not derived from the other and registers its own parameter.
				''' </summary>
				Public ReadOnly Property PorcCBS_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PorcCBS_infep", Parameters.PorcCBS_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PorcCBSEfetiva_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PorcCBSEfetiva_infep", Parameters.PorcCBSEfetiva_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' The IBS columns come as UF and Municipio pairs, each with an Efetiva companion,
				''' giving four Porc getters that all follow the same build, register and return
				''' steps.
				''' </summary>
				Public ReadOnly Property PorcIBSUF_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PorcIBSUF_infep", Parameters.PorcIBSUF_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PorcIBSUFEfetiva_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PorcIBSUFEfetiva_infep", Parameters.PorcIBSUFEfetiva_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PorcIBSMunicipio_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PorcIBSMunicipio_infep", Parameters.PorcIBSMunicipio_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PorcIBSMunicipioEfetiva_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PorcIBSMunicipioEfetiva_infep", Parameters.PorcIBSMunicipioEfetiva_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' ValBaseCBSIBS_infep is a single column whose name covers both CBS and IBS,
				''' followed by ValCBS_infep, ValIBSUF_infep and ValIBSMunicipio_infep, each with
				''' its own getter.
				''' </summary>
				Public ReadOnly Property ValBaseCBSIBS_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValBaseCBSIBS_infep", Parameters.ValBaseCBSIBS_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValCBS_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValCBS_infep", Parameters.ValCBS_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValIBSUF_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValIBSUF_infep", Parameters.ValIBSUF_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ValIBSMunicipio_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("ValIBSMunicipio_infep", Parameters.ValIBSMunicipio_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' The prefix here is PorcentReducao, not the Porc used by other percentage
				''' columns; the literal keeps that spelling, so it must not be shortened to match
				''' the others.
				''' </summary>
				Public ReadOnly Property PorcentReducaoCBS_infep() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("PorcentReducaoCBS_infep", Parameters.PorcentReducaoCBS_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PorcentReducaoIBS_infep() As AggregateParameter
					Get
						' Last getter in the class, built exactly like the others: a new
						' AggregateParameter from the literal and
						' Parameters.PorcentReducaoIBS_infep, registered on the entity's query
						' before it is returned.
						Dim where As AggregateParameter = New AggregateParameter("PorcentReducaoIBS_infep", Parameters.PorcentReducaoIBS_infep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

			End Class

		End Class

End Class
