' Defines the nested TearOffWhereParameter class as a set of read-only properties, one per named
' column, and each one is a filter builder. Every getter creates a WhereParameter from a
' column-name string, the matching member of Parameters and the Equal operand. It registers that
' object on the owning entity's Query under the entity's QuerySource and then returns it. All
' getters reach the same entity through _clause._entity, so they share one query and add to it. No
' getter caches, looks for an existing condition or removes one. The number of conditions
' therefore equals the number of getter reads, in the order the reads happen.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ReceberRecebidaParcelas
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' Reading this property is not side-effect free. Each read builds a new WhereParameter
			''' and appends it to the query, so two reads add two conditions. Anything that
			''' evaluates getters, such as a debugger watch or a loop over properties by reflection,
			''' also changes the query.
			''' </summary>
			Public ReadOnly Property ValDescontoImposto_prc() As WhereParameter
				Get
					' The string is the column name used in the generated condition, and
					' Parameters.ValDescontoImposto_prc is the matching parameter definition. Both
					' must refer to the same column. If they are renamed separately, the condition
					' names one column while binding another parameter. Every filter here starts
					' with Operand.Equal.
					Dim where As WhereParameter = New WhereParameter("ValDescontoImposto_prc", Parameters.ValDescontoImposto_prc, WhereParameter.Operand.Equal)
					' The condition is registered against the entity's QuerySource before the
					' caller receives it. A caller that ignores the return value still gets the
					' filter. There is no getter here that hands out a parameter without
					' registering it.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The returned object is the one passed to AddWhereParemeter. Callers use it
					' to supply the value to compare against.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern as ValDescontoImposto_prc. Each read appends one more equality
			''' condition for this column.
			''' </summary>
			Public ReadOnly Property VlCorrecaoEmb_prcVenda() As WhereParameter
				Get
					' Only the string literal and the Parameters member differ from the getter
					' above. The Equal operand and the registration call are the same in every
					' property of this class, so a change to how conditions are built or
					' registered has to be made in each getter separately.
					Dim where As WhereParameter = New WhereParameter("VlCorrecaoEmb_prcVenda", Parameters.VlCorrecaoEmb_prcVenda, WhereParameter.Operand.Equal)
					' Example: reading VlCorrecaoEmb_prcVenda three times runs this call three
					' times. The query then holds three separate equality conditions on
					' VlCorrecaoEmb_prcVenda, one for each read.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The getter takes no arguments, so no comparison value is set here. It supplies only
			''' the column name ValorResiduo_Prc, its parameter definition and the Equal operand.
			''' </summary>
			Public ReadOnly Property ValorResiduo_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorResiduo_Prc", Parameters.ValorResiduo_Prc, WhereParameter.Operand.Equal)
					' If _clause, its _entity or the entity's Query is Nothing, this member access
					' throws NullReferenceException. The WhereParameter built on the line above is
					' then discarded without being registered, and the query is left unchanged.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The column string and the Parameters member share the name Valor_PrcVenda. Keep them
			''' in step if the column is renamed.
			''' </summary>
			Public ReadOnly Property Valor_PrcVenda() As WhereParameter
				Get
					' The WhereParameter is constructed before registration. If the constructor
					' throws, AddWhereParemeter is never reached and no partial condition is left
					' in the query.
					Dim where As WhereParameter = New WhereParameter("Valor_PrcVenda", Parameters.Valor_PrcVenda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Tipo_Prc and TIPO_ven are different properties with different column strings and
			''' different Parameters members. The similar names do not make them the same filter,
			''' and reading one adds nothing for the other.
			''' </summary>
			Public ReadOnly Property Tipo_Prc() As WhereParameter
				Get
					' Example: reading Tipo_Prc and then ValorResiduo_Prc gives AddWhereParemeter
					' the Tipo_Prc condition first and the ValorResiduo_Prc condition second.
					' Swapping the reads swaps that order.
					Dim where As WhereParameter = New WhereParameter("Tipo_Prc", Parameters.Tipo_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumParc_prc and NumParcGer_prc are separate columns with separate filters. Reading
			''' one does not constrain the other.
			''' </summary>
			Public ReadOnly Property NumParc_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumParc_prc", Parameters.NumParc_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same mechanics as NumParc_prc. The literal "NumParcGer_prc" and
			''' Parameters.NumParcGer_prc have to keep naming the same column if either is changed.
			''' </summary>
			Public ReadOnly Property NumParcGer_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumParcGer_prc", Parameters.NumParcGer_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' IdxReaj_Prc is filtered only with WhereParameter.Operand.Equal. This property offers
			''' no other operand for the column.
			''' </summary>
			Public ReadOnly Property IdxReaj_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IdxReaj_Prc", Parameters.IdxReaj_Prc, WhereParameter.Operand.Equal)
					' Registration uses the entity's current QuerySource each time the getter
					' runs. It is read fresh on every call rather than captured when the tear-off
					' is created.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Multa_ven and MultaFracionada_ven each add their own condition. Filtering on both
			''' requires reading both properties once.
			''' </summary>
			Public ReadOnly Property Multa_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Multa_ven", Parameters.Multa_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' MultaFracionada_ven and Multa_ven each have their own column string and Parameters
			''' member. A condition from one never replaces or merges with a condition from the
			''' other.
			''' </summary>
			Public ReadOnly Property MultaFracionada_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("MultaFracionada_ven", Parameters.MultaFracionada_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Juros_ven and JurosParc_Prc are separate columns. Reading Juros_ven adds a condition
			''' only on Juros_ven, whatever has already been added for JurosParc_Prc.
			''' </summary>
			Public ReadOnly Property Juros_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Juros_ven", Parameters.Juros_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ComoParc_Prc adds one equality condition for each read, just as the other getters
			''' do. Nothing here checks whether the query already holds a condition on this column.
			''' </summary>
			Public ReadOnly Property ComoParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ComoParc_Prc", Parameters.ComoParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Example: to select on both NumParc_prc and TotParc_Prc, read each property once.
			''' Reading TotParc_Prc twice instead leaves two TotParc_Prc conditions and none on
			''' NumParc_prc.
			''' </summary>
			Public ReadOnly Property TotParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TotParc_Prc", Parameters.TotParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValorTaxaBol_Prc and CapTaxaBol_prc are distinct filters. Each uses its own literal
			''' and Parameters member, including the different casing of Prc and prc.
			''' </summary>
			Public ReadOnly Property ValorTaxaBol_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorTaxaBol_Prc", Parameters.ValorTaxaBol_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' JurosParc_Prc adds one equality condition on its own column each time it is read.
			''' </summary>
			Public ReadOnly Property JurosParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("JurosParc_Prc", Parameters.JurosParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' AmortParc_Prc follows the same build, register and return sequence as every other
			''' getter here. It differs only in the column literal and the Parameters member.
			''' </summary>
			Public ReadOnly Property AmortParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AmortParc_Prc", Parameters.AmortParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' GrupoIdx_Prc and IdxReaj_Prc are unrelated filters here. Reading one adds nothing
			''' for the other.
			''' </summary>
			Public ReadOnly Property GrupoIdx_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("GrupoIdx_Prc", Parameters.GrupoIdx_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Data_Prc is one of several date columns in this class: Data_Prc, DataCad_ven,
			''' Data_ven, DataCancel_ven, DataCessao_ven, DtIdxParc_Prc, DtJurParc_Prc,
			''' DataPror_prc, DtParc_Prc and Data_Dep. Each read of any of them adds an equality
			''' condition on that single column only.
			''' </summary>
			Public ReadOnly Property Data_Prc() As WhereParameter
				Get
					' The getter builds no date range and does no truncation. It gives the date
					' column the same Equal operand that the numeric and text columns get.
					Dim where As WhereParameter = New WhereParameter("Data_Prc", Parameters.Data_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataCad_ven registers its condition on the same entity query as the other date
			''' properties, so the date filters and the value filters build up in one place.
			''' </summary>
			Public ReadOnly Property DataCad_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_ven", Parameters.DataCad_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Data_ven and Data_Prc are different columns. Reading both adds one condition on
			''' each, in the order of the reads.
			''' </summary>
			Public ReadOnly Property Data_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Data_ven", Parameters.Data_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataCancel_ven adds an equality condition on DataCancel_ven only.
			''' </summary>
			Public ReadOnly Property DataCancel_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCancel_ven", Parameters.DataCancel_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataCessao_ven follows the same pattern. Each read appends a new condition, and no
			''' earlier DataCessao_ven condition is replaced.
			''' </summary>
			Public ReadOnly Property DataCessao_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCessao_ven", Parameters.DataCessao_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DtIdxParc_Prc and DtJurParc_Prc are distinct date filters with their own Parameters
			''' members.
			''' </summary>
			Public ReadOnly Property DtIdxParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DtIdxParc_Prc", Parameters.DtIdxParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtJurParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DtJurParc_Prc", Parameters.DtJurParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataPror_prc uses a lowercase prc suffix in both the literal and the Parameters
			''' member. The two must keep matching exactly if either is changed.
			''' </summary>
			Public ReadOnly Property DataPror_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataPror_prc", Parameters.DataPror_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DtParc_Prc and Data_Prc are separate columns. Filtering on one does not set a
			''' condition on the other.
			''' </summary>
			Public ReadOnly Property DtParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DtParc_Prc", Parameters.DtParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' BegEndParc_Prc filters only by equality and builds a condition on this single
			''' column, despite the name.
			''' </summary>
			Public ReadOnly Property BegEndParc_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BegEndParc_Prc", Parameters.BegEndParc_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CobrarMulta_prc, CobrarCorrecao_prc and CobrarJurosAtr_prc are independent filters.
			''' Reading all three adds three conditions to the query.
			''' </summary>
			Public ReadOnly Property CobrarMulta_prc() As WhereParameter
				Get
					' CobrarMulta_prc, Multa_ven and CapMulta_Prc each filter their own column.
					' Reading CobrarMulta_prc adds nothing for the other two.
					Dim where As WhereParameter = New WhereParameter("CobrarMulta_prc", Parameters.CobrarMulta_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarCorrecao_prc() As WhereParameter
				Get
					' Example: reading CobrarCorrecao_prc once and CobrarMulta_prc once leaves
					' exactly two conditions, registered in the order of the reads.
					Dim where As WhereParameter = New WhereParameter("CobrarCorrecao_prc", Parameters.CobrarCorrecao_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosAtr_prc() As WhereParameter
				Get
					' CobrarJurosAtr_prc and CapJurosAtr_Prc differ in both prefix and suffix
					' casing, and they are separate filters.
					Dim where As WhereParameter = New WhereParameter("CobrarJurosAtr_prc", Parameters.CobrarJurosAtr_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValPrincipalReal_PrcVenda and ValJurosReal_PrcVenda are independent filters. Each
			''' read of either one appends its own equality condition.
			''' </summary>
			Public ReadOnly Property ValPrincipalReal_PrcVenda() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValPrincipalReal_PrcVenda", Parameters.ValPrincipalReal_PrcVenda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValJurosReal_PrcVenda() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValJurosReal_PrcVenda", Parameters.ValJurosReal_PrcVenda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Cliente_Prc and NomeCliente_ven filter different columns. Reading both adds two
			''' conditions that must each hold.
			''' </summary>
			Public ReadOnly Property Cliente_Prc() As WhereParameter
				Get
					' Cliente_Prc registers its condition through the same AddWhereParemeter call
					' and QuerySource as every other property in this class.
					Dim where As WhereParameter = New WhereParameter("Cliente_Prc", Parameters.Cliente_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeCliente_ven() As WhereParameter
				Get
					' NomeCliente_ven also uses the Equal operand. This getter builds no partial
					' or pattern match.
					Dim where As WhereParameter = New WhereParameter("NomeCliente_ven", Parameters.NomeCliente_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Calculado_ven adds an equality condition on its column each time it is read. To
			''' filter once, read it only once.
			''' </summary>
			Public ReadOnly Property Calculado_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Calculado_ven", Parameters.Calculado_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' TIPO_ven keeps its uppercase literal "TIPO_ven" alongside Parameters.TIPO_ven.
			''' Renaming only one of them would break the link between the condition's column name
			''' and its parameter.
			''' </summary>
			Public ReadOnly Property TIPO_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TIPO_ven", Parameters.TIPO_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The Cap*_Prc properties that follow each filter their own column. Reading several of
			''' them adds one condition per property read, in the order the getters run.
			''' </summary>
			Public ReadOnly Property Cap_Prc() As WhereParameter
				Get
					' Cap_Prc filters only the Cap_Prc column. It does not cover the other
					' Cap*_Prc columns.
					Dim where As WhereParameter = New WhereParameter("Cap_Prc", Parameters.Cap_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCorrecaoAtr_Prc() As WhereParameter
				Get
					' CapCorrecaoAtr_Prc and CapCorrecao_Prc are distinct columns, so each needs
					' its own read to be filtered.
					Dim where As WhereParameter = New WhereParameter("CapCorrecaoAtr_Prc", Parameters.CapCorrecaoAtr_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapJuros_Prc() As WhereParameter
				Get
					' CapJuros_Prc appends one equality condition for each read of the getter.
					Dim where As WhereParameter = New WhereParameter("CapJuros_Prc", Parameters.CapJuros_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCorrecao_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCorrecao_Prc", Parameters.CapCorrecao_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapMulta_Prc() As WhereParameter
				Get
					' Example: reading CapMulta_Prc and then CapJurosAtr_Prc registers the
					' CapMulta_Prc condition first and the CapJurosAtr_Prc condition second.
					Dim where As WhereParameter = New WhereParameter("CapMulta_Prc", Parameters.CapMulta_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapJurosAtr_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapJurosAtr_Prc", Parameters.CapJurosAtr_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapAcrescimo_Prc() As WhereParameter
				Get
					' CapAcrescimo_Prc follows the shared pattern with its own literal and
					' Parameters member.
					Dim where As WhereParameter = New WhereParameter("CapAcrescimo_Prc", Parameters.CapAcrescimo_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDesconto_Prc() As WhereParameter
				Get
					' CapDesconto_Prc, CapDescontoAntec_Prc and CapDescontoCusta_prc are three
					' separate filters. None of them implies the others.
					Dim where As WhereParameter = New WhereParameter("CapDesconto_Prc", Parameters.CapDesconto_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoAntec_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoAntec_Prc", Parameters.CapDescontoAntec_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapTaxaBol_prc() As WhereParameter
				Get
					' CapTaxaBol_prc uses the lowercase prc suffix in both its literal and its
					' Parameters member.
					Dim where As WhereParameter = New WhereParameter("CapTaxaBol_prc", Parameters.CapTaxaBol_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoCusta_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoCusta_prc", Parameters.CapDescontoCusta_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' From here the columns carry the _Ven or _Venda suffix, but the mechanics are
			''' identical. One new equality condition is appended to the same entity query on every
			''' read.
			''' </summary>
			Public ReadOnly Property ObraFiscal_Ven() As WhereParameter
				Get
					' ObraFiscal_Ven adds its condition to the same entity query as the columns
					' above, so it builds up together with them.
					Dim where As WhereParameter = New WhereParameter("ObraFiscal_Ven", Parameters.ObraFiscal_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTot_Ven() As WhereParameter
				Get
					' ValorTot_Ven and VlrVendLiq_Ven are different columns. Reading ValorTot_Ven
					' adds a condition only on ValorTot_Ven.
					Dim where As WhereParameter = New WhereParameter("ValorTot_Ven", Parameters.ValorTot_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlrVendLiq_Ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlrVendLiq_Ven", Parameters.VlrVendLiq_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorDeposito_Venda() As WhereParameter
				Get
					' ValorDeposito_Venda and Data_Dep are separate filters, each with its own
					' Parameters member.
					Dim where As WhereParameter = New WhereParameter("ValorDeposito_Venda", Parameters.ValorDeposito_Venda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AntecipaJurosLinear_ven() As WhereParameter
				Get
					' AntecipaJurosLinear_ven adds one equality condition on each read. No earlier
					' condition on the column is checked or replaced.
					Dim where As WhereParameter = New WhereParameter("AntecipaJurosLinear_ven", Parameters.AntecipaJurosLinear_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PeriodoMesReajuste_ven() As WhereParameter
				Get
					' PeriodoMesReajuste_ven uses Equal like every other getter. This getter
					' builds no range of periods.
					Dim where As WhereParameter = New WhereParameter("PeriodoMesReajuste_ven", Parameters.PeriodoMesReajuste_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ZerarCorrecaoNegativa_ven() As WhereParameter
				Get
					' ZerarCorrecaoNegativa_ven registers its condition before returning it.
					' Reading it only to inspect the result still changes the query.
					Dim where As WhereParameter = New WhereParameter("ZerarCorrecaoNegativa_ven", Parameters.ZerarCorrecaoNegativa_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JuroAtrasoMensal_ven() As WhereParameter
				Get
					' JuroAtrasoMensal_ven and Juros_ven are separate columns with separate
					' filters.
					Dim where As WhereParameter = New WhereParameter("JuroAtrasoMensal_ven", Parameters.JuroAtrasoMensal_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapRepasse_Prc() As WhereParameter
				Get
					' CapRepasse_Prc sits among the _ven properties but follows the Cap*_Prc
					' naming. It filters only the CapRepasse_Prc column.
					Dim where As WhereParameter = New WhereParameter("CapRepasse_Prc", Parameters.CapRepasse_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoCrescente_ven() As WhereParameter
				Get
					' CorrecaoCrescente_ven and CorrecaoAtrasoPerson_ven are independent filters.
					' Each read of either one appends its own condition.
					Dim where As WhereParameter = New WhereParameter("CorrecaoCrescente_ven", Parameters.CorrecaoCrescente_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Data_Dep goes through the same entity query and QuerySource as the installment and
			''' sale columns above.
			''' </summary>
			Public ReadOnly Property Data_Dep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Data_Dep", Parameters.Data_Dep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SPEDPisCofins_ven() As WhereParameter
				Get
					' SPEDPisCofins_ven follows the same build, register and return sequence, with
					' its own literal and Parameters member.
					Dim where As WhereParameter = New WhereParameter("SPEDPisCofins_ven", Parameters.SPEDPisCofins_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValProvisaoCurto_Ven() As WhereParameter
				Get
					' ValProvisaoCurto_Ven and ValProvisaoLongo_Ven are distinct columns.
					' Filtering both takes one read of each.
					Dim where As WhereParameter = New WhereParameter("ValProvisaoCurto_Ven", Parameters.ValProvisaoCurto_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValProvisaoLongo_Ven() As WhereParameter
				Get
					' ValProvisaoLongo_Ven adds one equality condition on its column for each
					' read.
					Dim where As WhereParameter = New WhereParameter("ValProvisaoLongo_Ven", Parameters.ValProvisaoLongo_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoAtrasoPerson_ven() As WhereParameter
				Get
					' CorrecaoAtrasoPerson_ven registers through the entity's QuerySource like the
					' rest, so all conditions from this class end up on one query.
					Dim where As WhereParameter = New WhereParameter("CorrecaoAtrasoPerson_ven", Parameters.CorrecaoAtrasoPerson_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' VlrPrincipal_PrcVenda and ValPrincipalReal_PrcVenda are distinct columns with
			''' distinct parameters. Filtering on one does not imply a condition on the other.
			''' </summary>
			Public ReadOnly Property VlrPrincipal_PrcVenda() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlrPrincipal_PrcVenda", Parameters.VlrPrincipal_PrcVenda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The returned WhereParameter is the object that was just passed to
					' AddWhereParemeter. Reading this property again creates and registers a
					' different object instead of returning this one.
					Return where
				End Get
			End Property


		End Class

#End Region	' TearOffs

    End Class
#End Region	' Where Clause

End Class
