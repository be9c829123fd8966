' Gives the _PropostaVenda entity's aggregate clause a set of getters, each for one column. Each
' getter builds an AggregateParameter from a column-name literal and the matching Parameters
' member, adds it to the owning entity's query with AddAggregateParameter, and returns it. The
' state these getters share is that query, reached through the tear-off's _clause and that
' clause's _entity, so the entity and its Query must exist before any property is read. Because
' registration happens inside a getter, each read changes the query. Option Strict Off allows
' implicit narrowing and late binding here, while Option Explicit On still requires declared
' variables.
Option Strict Off
Option Explicit On

Imports Talledex.UAU
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _PropostaVenda
	Inherits SqlClientEntity

	#Region " Aggregate Clause "
   Partial Public Class AggregateClause

       #Region "TearOff's"

       Partial Public Class TearOffAggregateParameter

           ''' <summary>
           ''' Reading this property is not a plain lookup. Each Get constructs a fresh
           ''' AggregateParameter and registers it, so read it once and keep the returned object
           ''' when you want only one entry for the column.
           ''' </summary>
           Public ReadOnly Property CobrarTaxaBol_pven() As AggregateParameter
               Get
				' The literal gives the parameter its name, and Parameters.CobrarTaxaBol_pven
				' supplies the column's metadata. Both must name the same column, so a rename has
				' to change the property, the literal and the Parameters member together.
				Dim where As AggregateParameter = New AggregateParameter("CobrarTaxaBol_pven", Parameters.CobrarTaxaBol_pven)
                   ' Registration comes before the return, so the parameter belongs to the query
                   ' even if the caller ignores the result. The path runs from the tear-off to
                   ' _clause, then _entity, then Query. A Nothing at any step raises
                   ' NullReferenceException here, before anything is added.
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   ' Returning the parameter that was just registered lets the caller keep hold of
                   ' it without looking it up in the query again.
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' This getter has side effects, so a debugger watch or data tip that evaluates it also
           ''' calls AddAggregateParameter and can leave an extra entry in the query.
           ''' </summary>
           Public ReadOnly Property ValProvisaoCurto_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("ValProvisaoCurto_pven", Parameters.ValProvisaoCurto_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Example of call order: reading ValProvisaoCurto_pven and then ValProvisaoLongo_pven
           ''' makes two AddAggregateParameter calls. The first passes a parameter named
           ''' "ValProvisaoCurto_pven" and the second one named "ValProvisaoLongo_pven".
           ''' </summary>
           Public ReadOnly Property ValProvisaoLongo_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("ValProvisaoLongo_pven", Parameters.ValProvisaoLongo_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Nothing here stops duplicates. Two reads of CarenciaAtrasoCorrecao_pven produce two
           ''' distinct AggregateParameter objects with the same name and two registrations. What
           ''' the query does with the repeat is decided inside AddAggregateParameter.
           ''' </summary>
           Public ReadOnly Property CarenciaAtrasoCorrecao_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("CarenciaAtrasoCorrecao_pven", Parameters.CarenciaAtrasoCorrecao_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property AntecipaCorrecao_pven() As AggregateParameter
               Get
				' The parameter's name is a hard-coded string literal, not something derived from
				' Parameters, so a misspelling in it still compiles without any error.
				Dim where As AggregateParameter = New AggregateParameter("AntecipaCorrecao_pven", Parameters.AntecipaCorrecao_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property CobrarJurosRecPosChave_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("CobrarJurosRecPosChave_pven", Parameters.CobrarJurosRecPosChave_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' The getter takes no arguments and keeps no fields of its own. Its only shared state
           ''' is the query behind _clause._entity, so what that query holds after this read depends
           ''' on which other properties were read before it on the same entity.
           ''' </summary>
           Public ReadOnly Property TipoVenda_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("TipoVenda_pven", Parameters.TipoVenda_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property CodDvg_pven() As AggregateParameter
               Get
				' The result is never Nothing, because it comes straight from New. Failures show
				' up as exceptions from the constructor or from AddAggregateParameter, not as an
				' empty return value.
				Dim where As AggregateParameter = New AggregateParameter("CodDvg_pven", Parameters.CodDvg_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property NumFin_pven() As AggregateParameter
               Get
				' The local keeps a single instance, so the object that is registered is the same
				' one that is returned. Writing New twice would register one object and hand the
				' caller a different one.
				Dim where As AggregateParameter = New AggregateParameter("NumFin_pven", Parameters.NumFin_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property CodHrq_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("CodHrq_pven", Parameters.CodHrq_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property NumComissao_pven() As AggregateParameter
               Get
				' If AddAggregateParameter throws, the Return is never reached. The caller gets
				' the exception, and the newly built parameter is lost.
				Dim where As AggregateParameter = New AggregateParameter("NumComissao_pven", Parameters.NumComissao_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property Obs_pven() As AggregateParameter
               Get
				' Nothing in the getter depends on the column's data type. It runs the same
				' construct, register and return steps as its neighbours.
				Dim where As AggregateParameter = New AggregateParameter("Obs_pven", Parameters.Obs_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property MultaFracionada_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("MultaFracionada_pven", Parameters.MultaFracionada_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property AntecipaJurosLinear_pven() As AggregateParameter
               Get
				' The property is ReadOnly, so assigning to it will not compile. Columns are put
				' into the query only by reading these properties.
				Dim where As AggregateParameter = New AggregateParameter("AntecipaJurosLinear_pven", Parameters.AntecipaJurosLinear_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property PeriodoMesReajuste_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("PeriodoMesReajuste_pven", Parameters.PeriodoMesReajuste_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataProposta_pven() As AggregateParameter
               Get
				' The getter takes no lock. Code that shares one entity across threads must
				' coordinate its reads, because concurrent reads call AddAggregateParameter on the
				' same query at the same time.
				Dim where As AggregateParameter = New AggregateParameter("DataProposta_pven", Parameters.DataProposta_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' The property is Public, so code in any assembly that can reach the clause can add
           ''' this column's parameter to the entity's query just by reading it.
           ''' </summary>
           Public ReadOnly Property ZerarCorrecaoNegativa_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("ZerarCorrecaoNegativa_pven", Parameters.ZerarCorrecaoNegativa_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property JuroAtrasoMensal_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("JuroAtrasoMensal_pven", Parameters.JuroAtrasoMensal_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property CorrecaoCrescente_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("CorrecaoCrescente_pven", Parameters.CorrecaoCrescente_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property CorrecaoAtrasoPerson_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("CorrecaoAtrasoPerson_pven", Parameters.CorrecaoAtrasoPerson_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property JurosAnual_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("JurosAnual_pven", Parameters.JurosAnual_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property PeriodoMesJuros_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("PeriodoMesJuros_pven", Parameters.PeriodoMesJuros_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property AnteciparCorrecaoProxPer_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("AnteciparCorrecaoProxPer_pven", Parameters.AnteciparCorrecaoProxPer_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property Anexos_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("Anexos_pven", Parameters.Anexos_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property PorcOportunidade_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("PorcOportunidade_pven", Parameters.PorcOportunidade_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property AteHabiteSe_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("AteHabiteSe_pven", Parameters.AteHabiteSe_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property RET_pven() As AggregateParameter
               Get
				' The literal keeps the exact upper-case spelling "RET_pven". Copy casing from the
				' Parameters member when editing, because whether names are matched
				' case-sensitively is up to the query.
				Dim where As AggregateParameter = New AggregateParameter("RET_pven", Parameters.RET_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property NumRet_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("NumRet_pven", Parameters.NumRet_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property NumCsf_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("NumCsf_pven", Parameters.NumCsf_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Reading DataIniContrato_pven and then DataFimContrato_pven registers two independent
           ''' parameters, one per column. Neither getter knows about the other, so any pairing of
           ''' the two is left to the caller.
           ''' </summary>
           Public ReadOnly Property DataIniContrato_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("DataIniContrato_pven", Parameters.DataIniContrato_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataFimContrato_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("DataFimContrato_pven", Parameters.DataFimContrato_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property TipoFianca_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("TipoFianca_pven", Parameters.TipoFianca_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property Txt1Fianca_pven() As AggregateParameter
               Get
				' Txt1Fianca_pven, Txt2Fianca_pven and Txt3Fianca_pven are three separate columns.
				' Reading all three in that order makes three AddAggregateParameter calls, each
				' with its own name.
				Dim where As AggregateParameter = New AggregateParameter("Txt1Fianca_pven", Parameters.Txt1Fianca_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property Txt2Fianca_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("Txt2Fianca_pven", Parameters.Txt2Fianca_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property Txt3Fianca_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("Txt3Fianca_pven", Parameters.Txt3Fianca_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataFianca_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("DataFianca_pven", Parameters.DataFianca_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property ValFianca_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("ValFianca_pven", Parameters.ValFianca_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property NomeSegIncendio_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("NomeSegIncendio_pven", Parameters.NomeSegIncendio_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property ApoliceSegIncendio_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("ApoliceSegIncendio_pven", Parameters.ApoliceSegIncendio_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property ValSegIncendio_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("ValSegIncendio_pven", Parameters.ValSegIncendio_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataVencSegIncendio_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("DataVencSegIncendio_pven", Parameters.DataVencSegIncendio_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property ContratoCEF_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("ContratoCEF_pven", Parameters.ContratoCEF_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property HistLanc_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("HistLanc_pven", Parameters.HistLanc_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property HistLancRec_pven() As AggregateParameter
               Get
				' "HistLancRec_pven" starts with the same letters as "HistLanc_pven" but is a
				' different literal, so reading both registers two separately named parameters,
				' not one.
				Dim where As AggregateParameter = New AggregateParameter("HistLancRec_pven", Parameters.HistLancRec_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property HistLancJurosCorrecao_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("HistLancJurosCorrecao_pven", Parameters.HistLancJurosCorrecao_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property SPEDPisCofins_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("SPEDPisCofins_pven", Parameters.SPEDPisCofins_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property Atividade_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("Atividade_pven", Parameters.Atividade_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property DiaRepasse_pven() As AggregateParameter
               Get
				' Query is evaluated afresh on every read rather than cached in the tear-off.
				' Whatever object Query returns at the moment of the read is the one that receives
				' the parameter.
				Dim where As AggregateParameter = New AggregateParameter("DiaRepasse_pven", Parameters.DiaRepasse_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property CobrarImposto_pven() As AggregateParameter
               Get
				' Example: reading CobrarImposto_pven and then CobrarTaxaAdm_pven adds
				' "CobrarImposto_pven" first and "CobrarTaxaAdm_pven" second. Reversing the reads
				' reverses the order of the AddAggregateParameter calls.
				Dim where As AggregateParameter = New AggregateParameter("CobrarImposto_pven", Parameters.CobrarImposto_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property CobrarTaxaAdm_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("CobrarTaxaAdm_pven", Parameters.CobrarTaxaAdm_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property NumPcb_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("NumPcb_pven", Parameters.NumPcb_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property UtilizarDescUltimaParc_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("UtilizarDescUltimaParc_pven", Parameters.UtilizarDescUltimaParc_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property TipoContrato_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("TipoContrato_pven", Parameters.TipoContrato_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property MetodoAmortizacao_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("MetodoAmortizacao_pven", Parameters.MetodoAmortizacao_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property IndicPrecoPreObra_pven() As AggregateParameter
               Get
				' The literal matches this property's own spelling, "IndicPrecoPreObra_pven", not
				' the "Indice" form used by the next property. Keep each literal identical to its
				' own Parameters member.
				Dim where As AggregateParameter = New AggregateParameter("IndicPrecoPreObra_pven", Parameters.IndicPrecoPreObra_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property IndicePrecoPosObra_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("IndicePrecoPosObra_pven", Parameters.IndicePrecoPosObra_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property JurosAnualPercent_pven() As AggregateParameter
               Get
				' JurosAnualPercent_pven and JurosAnual_pven are separate columns with separate
				' literals. Reading both yields two parameters named "JurosAnual_pven" and
				' "JurosAnualPercent_pven", not one combined entry.
				Dim where As AggregateParameter = New AggregateParameter("JurosAnualPercent_pven", Parameters.JurosAnualPercent_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property AplicacaoJuros_pven() As AggregateParameter
               Get
				Dim where As AggregateParameter = New AggregateParameter("AplicacaoJuros_pven", Parameters.AplicacaoJuros_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property TermoReserva_pven() As AggregateParameter
               Get
				' As with each getter above, the construct, register and return order must stay
				' intact. Moving AddAggregateParameter after the Return would leave the column out
				' of the query.
				Dim where As AggregateParameter = New AggregateParameter("TermoReserva_pven", Parameters.TermoReserva_pven)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   ' What the caller receives is the object now held by the query. Reading
                   ' TermoReserva_pven again does not return this instance; it builds and
                   ' registers another one.
                   Return where
               End Get
           End Property

       End Class
	
	#End Region	

   End Class
   #End Region	

End Class
