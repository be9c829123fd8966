' Exposes, for queries on this entity, read-only properties that register an aggregate parameter
' on the entity's query as a side effect of being read. The properties sit in a tear-off class
' nested inside AggregateClause, which is in turn nested in the partial, MustInherit entity class
' that inherits SqlClientEntity. Each getter pairs a literal name with the matching Parameters
' member, then reaches the query through the _clause field and that clause's _entity, so the
' clause must be tied to an entity with a usable Query before any property is read. The class
' keeps no state of its own, and everything accumulates in the query in the order the properties
' are read. The Imports line lets names from Talledex.UAU.DAL be written without qualification.
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ReceberRecebidaParcelas
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Partial Public Class AggregateClause

		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Every getter in this class follows the same three steps: build a new
			''' AggregateParameter from a column name and its matching Parameters entry, add it
			''' to the query, and return it. Nothing is cached, so each read yields a separate
			''' object. To add a column, copy a whole getter, including the query call, rather
			''' than only the constructor line.
			''' </summary>
			Public ReadOnly Property VlCorrecaoEmb_prcVenda() As AggregateParameter
				Get
					' The string repeats the property name exactly, including its casing, and
					' the second argument is the Parameters member with that same name. All
					' getters here keep the three names identical. When renaming, change all
					' three together, or the string and the Parameters entry will stop
					' matching.
					Dim where As AggregateParameter = New AggregateParameter("VlCorrecaoEmb_prcVenda", Parameters.VlCorrecaoEmb_prcVenda)
					' Reading this property changes the query: every read of any getter in
					' this class adds one more aggregate parameter to the query, even when the
					' same property is read twice in a row. Read each property once per
					' aggregate column you want, and keep it out of loops, logging or watch
					' expressions that would read it again. A debugger that evaluates
					' properties will also run this call.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The caller gets back the object that was just passed to the query, so it
					' can set further options on it after the read, such as which aggregate
					' function to use.
					Return where
				End Get
			End Property

			''' <summary>
			''' ValorResiduo_Prc ends in _Prc with an upper-case P, while VlCorrecaoEmb_prcVenda
			''' above uses a lower-case prc. Suffix case is part of each name, so it must be copied
			''' exactly as written.
			''' </summary>
			Public ReadOnly Property ValorResiduo_Prc() As AggregateParameter
				Get
					' The Parameters member is read fresh each time the getter runs, so the new
					' AggregateParameter carries whatever that member returns at that moment,
					' paired with the fixed literal.
					Dim where As AggregateParameter = New AggregateParameter("ValorResiduo_Prc", Parameters.ValorResiduo_Prc)
					' The query is reached through two fields in a row, _clause and then its
					' _entity. If either is Nothing, or Query returns Nothing, this line raises
					' NullReferenceException, and the object built on the line above is never
					' registered.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' Once the add has run, the query holds the parameter even if the caller
					' ignores the returned value. Nothing after the add can undo it.
					Return where
				End Get
			End Property

			''' <summary>
			''' Valor_PrcVenda uses _PrcVenda with an upper-case P, unlike VlCorrecaoEmb_prcVenda.
			''' The two spellings are different names and must not be made to match.
			''' </summary>
			Public ReadOnly Property Valor_PrcVenda() As AggregateParameter
				Get
					' For example, reading ValorResiduo_Prc, then Valor_PrcVenda, then
					' ValorResiduo_Prc again makes three AddAggregateParameter calls, named
					' ValorResiduo_Prc, Valor_PrcVenda and ValorResiduo_Prc. They follow read
					' order, not the order of declaration here.
					Dim where As AggregateParameter = New AggregateParameter("Valor_PrcVenda", Parameters.Valor_PrcVenda)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Tipo_Prc", Parameters.Tipo_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumParc_prc and NumParcGer_prc differ only by the Ger segment. Reading the wrong one
			''' still builds a valid parameter for the other entry, and neither the compiler nor the
			''' getter reports the mix-up.
			''' </summary>
			Public ReadOnly Property NumParc_prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumParc_prc", Parameters.NumParc_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumParcGer_prc", Parameters.NumParcGer_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' IdxReaj_Prc and GrupoIdx_Prc share the Idx fragment but have separate literals and
			''' separate Parameters members.
			''' </summary>
			Public ReadOnly Property IdxReaj_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("IdxReaj_Prc", Parameters.IdxReaj_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Multa_ven, MultaFracionada_ven and Juros_ven form a run of _ven names among _Prc
			''' names. Their position in this class has no effect on the query, because nothing is
			''' added until a getter is read.
			''' </summary>
			Public ReadOnly Property Multa_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Multa_ven", Parameters.Multa_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MultaFracionada_ven() As AggregateParameter
				Get
					' MultaFracionada_ven extends the Multa_ven name but is its own entry, so
					' reading it does not also add Multa_ven.
					Dim where As AggregateParameter = New AggregateParameter("MultaFracionada_ven", Parameters.MultaFracionada_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Juros_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Juros_ven", Parameters.Juros_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ComoParc_Prc and TotParc_Prc both end in Parc_Prc and differ only in the leading
			''' segment.
			''' </summary>
			Public ReadOnly Property ComoParc_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ComoParc_Prc", Parameters.ComoParc_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TotParc_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TotParc_Prc", Parameters.TotParc_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValorTaxaBol_Prc ends in _Prc, while CapTaxaBol_prc further down ends in _prc. Each
			''' literal follows the case of its own property.
			''' </summary>
			Public ReadOnly Property ValorTaxaBol_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorTaxaBol_Prc", Parameters.ValorTaxaBol_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' JurosParc_Prc and AmortParc_Prc are independent getters. Reading both, for instance
			''' to sum them, registers two parameters, one for each read.
			''' </summary>
			Public ReadOnly Property JurosParc_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JurosParc_Prc", Parameters.JurosParc_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AmortParc_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AmortParc_Prc", Parameters.AmortParc_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' GrupoIdx_Prc is unrelated in code to IdxReaj_Prc. Neither getter reads or calls the
			''' other.
			''' </summary>
			Public ReadOnly Property GrupoIdx_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("GrupoIdx_Prc", Parameters.GrupoIdx_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Data_Prc, Data_ven and Data_Dep share the Data stem, and only the suffix tells them
			''' apart.
			''' </summary>
			Public ReadOnly Property Data_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Data_Prc", Parameters.Data_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataCad_ven, Data_ven, DataCancel_ven and DataCessao_ven are four distinct date
			''' entries. Choose the getter by its exact name, since nothing here tells the dates
			''' apart beyond the name.
			''' </summary>
			Public ReadOnly Property DataCad_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_ven", Parameters.DataCad_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Data_ven", Parameters.Data_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCancel_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCancel_ven", Parameters.DataCancel_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCessao_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCessao_ven", Parameters.DataCessao_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DtIdxParc_Prc and DtJurParc_Prc use the Dt prefix rather than Data, as does
			''' DtParc_Prc, which is declared after DataPror_prc rather than beside them. Search for
			''' both prefixes when looking for one of these names.
			''' </summary>
			Public ReadOnly Property DtIdxParc_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtIdxParc_Prc", Parameters.DtIdxParc_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtJurParc_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtJurParc_Prc", Parameters.DtJurParc_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataPror_prc ends in a lower-case _prc, while DataProrrogacao_Prc near the end ends
			''' in _Prc. The names differ in both stem and case.
			''' </summary>
			Public ReadOnly Property DataPror_prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataPror_prc", Parameters.DataPror_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DtParc_Prc differs from Data_Prc by its prefix and the extra Parc segment, and each
			''' passes its own Parameters member.
			''' </summary>
			Public ReadOnly Property DtParc_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtParc_Prc", Parameters.DtParc_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' BegEndParc_Prc is read like every other getter here, with one call to the query per
			''' read.
			''' </summary>
			Public ReadOnly Property BegEndParc_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BegEndParc_Prc", Parameters.BegEndParc_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The getters CobrarMulta_prc, CobrarCorrecao_prc and CobrarJurosAtr_prc, and the two
			''' CobrarJurosProRata getters further down, all use a lower-case _prc suffix.
			''' </summary>
			Public ReadOnly Property CobrarMulta_prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarMulta_prc", Parameters.CobrarMulta_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarCorrecao_prc() As AggregateParameter
				Get
					' CobrarCorrecao_prc and the CobrarJurosAtr_prc getter after it are separate
					' from CapCorrecao_Prc and CapJurosAtr_Prc. They share a stem but differ in
					' prefix and suffix case.
					Dim where As AggregateParameter = New AggregateParameter("CobrarCorrecao_prc", Parameters.CobrarCorrecao_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosAtr_prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarJurosAtr_prc", Parameters.CobrarJurosAtr_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValPrincipalReal_PrcVenda and VlrPrincipal_PrcVenda further down abbreviate the stem
			''' differently (Val versus Vlr) and are separate entries. Copy the exact spelling when
			''' choosing one.
			''' </summary>
			Public ReadOnly Property ValPrincipalReal_PrcVenda() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValPrincipalReal_PrcVenda", Parameters.ValPrincipalReal_PrcVenda)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValJurosReal_PrcVenda mirrors ValPrincipalReal_PrcVenda in form. Combining the two
			''' takes two reads and gives two parameters.
			''' </summary>
			Public ReadOnly Property ValJurosReal_PrcVenda() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValJurosReal_PrcVenda", Parameters.ValJurosReal_PrcVenda)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Cliente_Prc and NomeCliente_ven have different suffixes and different Parameters
			''' members, so one cannot stand in for the other.
			''' </summary>
			Public ReadOnly Property Cliente_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Cliente_Prc", Parameters.Cliente_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeCliente_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NomeCliente_ven", Parameters.NomeCliente_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Calculado_ven follows the same read-then-register pattern, and reading it inside a
			''' condition still adds a parameter whether or not the result is used.
			''' </summary>
			Public ReadOnly Property Calculado_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Calculado_ven", Parameters.Calculado_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The name string keeps the upper-case TIPO exactly as the property spells it.
			''' Tipo_Prc above is a different entry, with its own name and Parameters member.
			''' </summary>
			Public ReadOnly Property TIPO_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TIPO_ven", Parameters.TIPO_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Cap_Prc and the Cap*_Prc getters after it each add their own parameter. Summing
			''' several of them means reading each property once, which gives one query
			''' parameter per property read.
			''' </summary>
			Public ReadOnly Property Cap_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Cap_Prc", Parameters.Cap_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CapCorrecaoAtr_Prc and CapCorrecao_Prc two getters below differ only by Atr, and the
			''' same holds for CapJuros_Prc and CapJurosAtr_Prc.
			''' </summary>
			Public ReadOnly Property CapCorrecaoAtr_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapCorrecaoAtr_Prc", Parameters.CapCorrecaoAtr_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CapJuros_Prc sits between the two CapCorrecao getters rather than next to
			''' CapJurosAtr_Prc, so declaration order does not group related names.
			''' </summary>
			Public ReadOnly Property CapJuros_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapJuros_Prc", Parameters.CapJuros_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCorrecao_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapCorrecao_Prc", Parameters.CapCorrecao_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CapMulta_Prc is distinct from Multa_ven and CobrarMulta_prc. All three share the
			''' Multa stem but pass different literals.
			''' </summary>
			Public ReadOnly Property CapMulta_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapMulta_Prc", Parameters.CapMulta_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapJurosAtr_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapJurosAtr_Prc", Parameters.CapJurosAtr_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapAcrescimo_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapAcrescimo_Prc", Parameters.CapAcrescimo_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CapDesconto_Prc, CapDescontoAntec_Prc and CapDescontoCusta_prc share a stem. The
			''' last one, like CapTaxaBol_prc, ends in a lower-case _prc.
			''' </summary>
			Public ReadOnly Property CapDesconto_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapDesconto_Prc", Parameters.CapDesconto_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoAntec_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapDescontoAntec_Prc", Parameters.CapDescontoAntec_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapTaxaBol_prc() As AggregateParameter
				Get
					' CapTaxaBol_prc keeps the lower-case suffix in both the literal and the
					' Parameters member, matching the property name.
					Dim where As AggregateParameter = New AggregateParameter("CapTaxaBol_prc", Parameters.CapTaxaBol_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoCusta_prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapDescontoCusta_prc", Parameters.CapDescontoCusta_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' From ObraFiscal_Ven onward several getters use an upper-case _Ven suffix, while
			''' others nearby keep _ven. The literal follows whichever case the property uses.
			''' </summary>
			Public ReadOnly Property ObraFiscal_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObraFiscal_Ven", Parameters.ObraFiscal_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValorTot_Ven and VlrVendLiq_Ven use different stem abbreviations (Valor, Vlr) for
			''' separate entries.
			''' </summary>
			Public ReadOnly Property ValorTot_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorTot_Ven", Parameters.ValorTot_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlrVendLiq_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VlrVendLiq_Ven", Parameters.VlrVendLiq_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValorDeposito_Venda is the only getter with a bare _Venda suffix, which is distinct
			''' from the _PrcVenda names.
			''' </summary>
			Public ReadOnly Property ValorDeposito_Venda() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorDeposito_Venda", Parameters.ValorDeposito_Venda)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' AntecipaJurosLinear_ven returns to the lower-case _ven suffix right after the _Ven
			''' and _Venda getters.
			''' </summary>
			Public ReadOnly Property AntecipaJurosLinear_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AntecipaJurosLinear_ven", Parameters.AntecipaJurosLinear_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PeriodoMesReajuste_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PeriodoMesReajuste_ven", Parameters.PeriodoMesReajuste_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ZerarCorrecaoNegativa_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ZerarCorrecaoNegativa_ven", Parameters.ZerarCorrecaoNegativa_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' JuroAtrasoMensal_ven spells its stem Juro, while JurosAnual_ven further down uses
			''' Juros. These are separate names, and neither is a typo of the other.
			''' </summary>
			Public ReadOnly Property JuroAtrasoMensal_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JuroAtrasoMensal_ven", Parameters.JuroAtrasoMensal_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CapRepasse_Prc is declared away from the other Cap getters. To find all of them,
			''' search by the Cap prefix rather than by position in this class.
			''' </summary>
			Public ReadOnly Property CapRepasse_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapRepasse_Prc", Parameters.CapRepasse_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CorrecaoCrescente_ven and CorrecaoAtrasoPerson_ven further down share only the
			''' Correcao prefix and pass different literals.
			''' </summary>
			Public ReadOnly Property CorrecaoCrescente_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrecaoCrescente_ven", Parameters.CorrecaoCrescente_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Data_Dep is the only getter with a _Dep suffix. Its literal and Parameters member
			''' carry that same suffix.
			''' </summary>
			Public ReadOnly Property Data_Dep() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Data_Dep", Parameters.Data_Dep)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' SPEDPisCofins_ven keeps its run of upper-case letters unchanged in the literal,
			''' because the string must match the property name character for character.
			''' </summary>
			Public ReadOnly Property SPEDPisCofins_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("SPEDPisCofins_ven", Parameters.SPEDPisCofins_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValProvisaoCurto_Ven and ValProvisaoLongo_Ven are paired by name, and reading both
			''' adds one parameter for each.
			''' </summary>
			Public ReadOnly Property ValProvisaoCurto_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValProvisaoCurto_Ven", Parameters.ValProvisaoCurto_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValProvisaoLongo_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValProvisaoLongo_Ven", Parameters.ValProvisaoLongo_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoAtrasoPerson_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrecaoAtrasoPerson_ven", Parameters.CorrecaoAtrasoPerson_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' VlrPrincipal_PrcVenda is not ValPrincipalReal_PrcVenda. The stems differ in
			''' abbreviation and in the Real segment.
			''' </summary>
			Public ReadOnly Property VlrPrincipal_PrcVenda() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VlrPrincipal_PrcVenda", Parameters.VlrPrincipal_PrcVenda)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' PorcSegJuros_prc and DataSegJuros_prc share the SegJuros segment but are independent
			''' reads with their own literals.
			''' </summary>
			Public ReadOnly Property PorcSegJuros_prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcSegJuros_prc", Parameters.PorcSegJuros_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataSegJuros_prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataSegJuros_prc", Parameters.DataSegJuros_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CarenciaAtraso_prc and CarenciaAtrasoCorrecao_prc differ only by the trailing
			''' Correcao segment, so choose by the full name.
			''' </summary>
			Public ReadOnly Property CarenciaAtraso_prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CarenciaAtraso_prc", Parameters.CarenciaAtraso_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CarenciaAtrasoCorrecao_prc", Parameters.CarenciaAtrasoCorrecao_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CobrarJurosProRata_prc and CobrarJurosProRataPrimeiroMes_prc differ only by
			''' PrimeiroMes. Reading the shorter one does not add the longer one.
			''' </summary>
			Public ReadOnly Property CobrarJurosProRata_prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarJurosProRata_prc", Parameters.CobrarJurosProRata_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarJurosProRataPrimeiroMes_prc", Parameters.CobrarJurosProRataPrimeiroMes_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' StatusVenda_ven contains Venda inside the stem but uses the _ven suffix, which makes
			''' it a different pattern from ValorDeposito_Venda.
			''' </summary>
			Public ReadOnly Property StatusVenda_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("StatusVenda_ven", Parameters.StatusVenda_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' JurosAnual_ven and PeriodoMesJuros_ven below are separate entries, as are
			''' PeriodoMesJuros_ven and the earlier PeriodoMesReajuste_ven.
			''' </summary>
			Public ReadOnly Property JurosAnual_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JurosAnual_ven", Parameters.JurosAnual_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PeriodoMesJuros_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PeriodoMesJuros_ven", Parameters.PeriodoMesJuros_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the longest name in the class, and the string literal has to match it
			''' character for character. A typo here leaves the string and the Parameters entry
			''' out of step without any build error.
			''' </summary>
			Public ReadOnly Property ParcelaReceberExcluidaVendaCancelada_prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ParcelaReceberExcluidaVendaCancelada_prc", Parameters.ParcelaReceberExcluidaVendaCancelada_prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' VlrDistDescAntecipAVP is the only name here with no underscore suffix, and its
			''' literal has none either.
			''' </summary>
			Public ReadOnly Property VlrDistDescAntecipAVP() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VlrDistDescAntecipAVP", Parameters.VlrDistDescAntecipAVP)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This getter and DataPror_prc are separate entries. Each passes its own name and
			''' its own Parameters member, so swapping one for the other sends a different
			''' column to the query.
			''' </summary>
			Public ReadOnly Property DataProrrogacao_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataProrrogacao_Prc", Parameters.DataProrrogacao_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumCtp_Prc follows the NumParc_prc stem style but uses the _Prc case. It registers
			''' one parameter per read, like the rest.
			''' </summary>
			Public ReadOnly Property NumCtp_Prc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCtp_Prc", Parameters.NumCtp_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This getter and DataCad_ven each use their own name and Parameters member.
			''' Reading both in one query adds two parameters, not one.
			''' </summary>
			Public ReadOnly Property DataCad_Prc() As AggregateParameter
				Get
					' DataCad_Prc is the last getter in the class. The enclosing classes close
					' after it, and the nested classes are Partial, so more members of them may be
					' declared in other partial declarations.
					Dim where As AggregateParameter = New AggregateParameter("DataCad_Prc", Parameters.DataCad_Prc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		End Class

	End Class

End Class
