' Hands out one Talledex.UAU.DAL.AggregateParameter per column name through the nested
' AggregateClause, taking each one from TearOff and keeping it in a backing field for that column.
' Every property read follows one fixed path: test the column's field for Nothing, copy the
' TearOff member of the same name into it when empty, then return the field. The backing fields
' and TearOff are the only state the getters touch, and no getter reads or writes another column's
' field. No call order between the properties is needed, and the getters contain no query,
' validation or conversion of their own.
Partial Public MustInherit Class _MapaOrcamentoAtualizado
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Class AggregateClause"

	Partial Public Class AggregateClause

		''' <summary>
		''' AggregateClause hands out one AggregateParameter for each column of this map. Each one
		''' is built on first read and kept for as long as this AggregateClause instance lives.
		''' Every property below follows the same three steps. Each getter must test, assign and
		''' return only its own backing field, and must read the TearOff member with the same name.
		''' If a getter pointed at another column's field, it would quietly return that column's
		''' parameter with no error.
		''' </summary>
		Public ReadOnly Property PorcCustoImovelVend_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				' The field is filled only with a non-Nothing value. If TearOff yields Nothing
				' here, nothing is stored and the next read asks TearOff again.
				If _PorcCustoImovelVend_moa_W Is Nothing Then
					' After this assignment, every later read returns this same object. Anything a
					' caller sets on it stays visible to other code that reads the property
					' through this AggregateClause.
					_PorcCustoImovelVend_moa_W = TearOff.PorcCustoImovelVend_moa
				End If
				' This returns the stored field rather than a fresh TearOff value, so a parameter
				' already handed out is never replaced by a later read.
				Return _PorcCustoImovelVend_moa_W
			End Get
		End Property

		''' <summary>
		''' Each property keeps its own cache. Reading one column's parameter never fills or resets
		''' the cache of any other column.
		''' </summary>
		Public ReadOnly Property ValPermutaTer_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				' Is Nothing is a pure reference test, so once any AggregateParameter object sits
				' in the field it counts as cached, whatever state that object is in.
				If _ValPermutaTer_moa_W Is Nothing Then
					' If reading TearOff.ValPermutaTer_moa raises an exception, the assignment
					' does not run, the field stays Nothing and the next read tries TearOff again.
					_ValPermutaTer_moa_W = TearOff.ValPermutaTer_moa
				End If
				' The property is ReadOnly and has no setter, so callers can only receive this
				' parameter and can never put one of their own in its place.
				Return _ValPermutaTer_moa_W
			End Get
		End Property

		''' <summary>
		''' ValPermutaTer_moa and ValPermutaBaixa_moa differ only in their last word before the
		''' suffix. When one block is copied to make the other, all three names in the getter must
		''' change together.
		''' </summary>
		Public ReadOnly Property ValPermutaBaixa_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValPermutaBaixa_moa_W Is Nothing Then
					' Example: the first read finds the field empty, reads
					' TearOff.ValPermutaBaixa_moa as object P and stores it. The second read skips
					' this line and returns P again.
					_ValPermutaBaixa_moa_W = TearOff.ValPermutaBaixa_moa
				End If
				Return _ValPermutaBaixa_moa_W
			End Get
		End Property

		''' <summary>
		''' The property name, the backing field _ValSaldoIniComis_moa_W and the TearOff member
		''' ValSaldoIniComis_moa share one stem. Keeping that stem identical in all three places is
		''' the only thing that ties the getter to its column.
		''' </summary>
		Public ReadOnly Property ValSaldoIniComis_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValSaldoIniComis_moa_W Is Nothing Then
					_ValSaldoIniComis_moa_W = TearOff.ValSaldoIniComis_moa
				End If
				Return _ValSaldoIniComis_moa_W
			End Get
		End Property

		''' <summary>
		''' Adding a column means copying one of these blocks and renaming five spots: the property
		''' name, the three uses of the backing field and the TearOff member.
		''' </summary>
		Public ReadOnly Property ValCustoIncorridoAcum_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValCustoIncorridoAcum_moa_W Is Nothing Then
					_ValCustoIncorridoAcum_moa_W = TearOff.ValCustoIncorridoAcum_moa
				End If
				Return _ValCustoIncorridoAcum_moa_W
			End Get
		End Property

		''' <summary>
		''' The getter does no work beyond the test and the copy, so many reads of AvpAteHabite_moa
		''' cost one TearOff read at most, unless TearOff kept giving Nothing.
		''' </summary>
		Public ReadOnly Property AvpAteHabite_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _AvpAteHabite_moa_W Is Nothing Then
					_AvpAteHabite_moa_W = TearOff.AvpAteHabite_moa
				End If
				Return _AvpAteHabite_moa_W
			End Get
		End Property

		Public ReadOnly Property AvpTipoDesc_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _AvpTipoDesc_moa_W Is Nothing Then
					_AvpTipoDesc_moa_W = TearOff.AvpTipoDesc_moa
				End If
				Return _AvpTipoDesc_moa_W
			End Get
		End Property

		''' <summary>
		''' Visual Basic ignores case in identifiers, so _ValAvpTaxaDesc_moa_W and
		''' _valavptaxadesc_moa_W name the same field. A rename that changes only letter case keeps
		''' the binding.
		''' </summary>
		Public ReadOnly Property ValAvpTaxaDesc_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValAvpTaxaDesc_moa_W Is Nothing Then
					_ValAvpTaxaDesc_moa_W = TearOff.ValAvpTaxaDesc_moa
				End If
				Return _ValAvpTaxaDesc_moa_W
			End Get
		End Property

		''' <summary>
		''' The stem ValTotClienteResolucao also begins ValTotClienteResolucaoLongo_moa further
		''' down. A replace on the stem without the _moa suffix would rewrite that property, its
		''' field and its TearOff member too.
		''' </summary>
		Public ReadOnly Property ValTotClienteResolucao_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotClienteResolucao_moa_W Is Nothing Then
					_ValTotClienteResolucao_moa_W = TearOff.ValTotClienteResolucao_moa
				End If
				Return _ValTotClienteResolucao_moa_W
			End Get
		End Property

		''' <summary>
		''' ValTotFimCliente is likewise the start of ValTotFimClienteMes_moa. Only the full name
		''' with _moa is unique between the two.
		''' </summary>
		Public ReadOnly Property ValTotFimCliente_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotFimCliente_moa_W Is Nothing Then
					_ValTotFimCliente_moa_W = TearOff.ValTotFimCliente_moa
				End If
				Return _ValTotFimCliente_moa_W
			End Get
		End Property

		Public ReadOnly Property ValTotFimAdiantCli_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotFimAdiantCli_moa_W Is Nothing Then
					_ValTotFimAdiantCli_moa_W = TearOff.ValTotFimAdiantCli_moa
				End If
				Return _ValTotFimAdiantCli_moa_W
			End Get
		End Property

		''' <summary>
		''' PorcBaseIRPJ_moa and PorcBaseCSLL_moa sit side by side but share nothing. Reading both
		''' makes two separate TearOff reads and fills two fields.
		''' </summary>
		Public ReadOnly Property PorcBaseIRPJ_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _PorcBaseIRPJ_moa_W Is Nothing Then
					_PorcBaseIRPJ_moa_W = TearOff.PorcBaseIRPJ_moa
				End If
				Return _PorcBaseIRPJ_moa_W
			End Get
		End Property

		Public ReadOnly Property PorcBaseCSLL_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _PorcBaseCSLL_moa_W Is Nothing Then
					_PorcBaseCSLL_moa_W = TearOff.PorcBaseCSLL_moa
				End If
				Return _PorcBaseCSLL_moa_W
			End Get
		End Property

		''' <summary>
		''' PorcAliqIRPJ_moa begins a run in which PorcAliq properties alternate with ImpDif
		''' properties. Each Porc and Val pair stays two distinct parameters with two fields.
		''' </summary>
		Public ReadOnly Property PorcAliqIRPJ_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _PorcAliqIRPJ_moa_W Is Nothing Then
					_PorcAliqIRPJ_moa_W = TearOff.PorcAliqIRPJ_moa
				End If
				Return _PorcAliqIRPJ_moa_W
			End Get
		End Property

		''' <summary>
		''' The deferred columns (ImpDif) and the result columns (ResultadoDif) further down are
		''' separate parameters with separate caches. Reading one kind leaves the other unbuilt
		''' until it is read itself.
		''' </summary>
		Public ReadOnly Property ValIrpjImpDif_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValIrpjImpDif_moa_W Is Nothing Then
					' The mixed-case Irpj here, against IRPJ in other names, does not matter to
					' Visual Basic, which matches member names without regard to case.
					_ValIrpjImpDif_moa_W = TearOff.ValIrpjImpDif_moa
				End If
				Return _ValIrpjImpDif_moa_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqCSLL_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _PorcAliqCSLL_moa_W Is Nothing Then
					_PorcAliqCSLL_moa_W = TearOff.PorcAliqCSLL_moa
				End If
				Return _PorcAliqCSLL_moa_W
			End Get
		End Property

		''' <summary>
		''' Each ImpDif getter reads only its own TearOff member. ValCSLLImpDif_moa derives nothing
		''' from PorcAliqCSLL_moa just above.
		''' </summary>
		Public ReadOnly Property ValCSLLImpDif_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValCSLLImpDif_moa_W Is Nothing Then
					_ValCSLLImpDif_moa_W = TearOff.ValCSLLImpDif_moa
				End If
				Return _ValCSLLImpDif_moa_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqPIS_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _PorcAliqPIS_moa_W Is Nothing Then
					_PorcAliqPIS_moa_W = TearOff.PorcAliqPIS_moa
				End If
				Return _PorcAliqPIS_moa_W
			End Get
		End Property

		''' <summary>
		''' Example: reading ValPISImpDif_moa twice and then PorcAliqPIS_moa once makes two TearOff
		''' reads in total, one per column, provided neither returned Nothing.
		''' </summary>
		Public ReadOnly Property ValPISImpDif_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValPISImpDif_moa_W Is Nothing Then
					_ValPISImpDif_moa_W = TearOff.ValPISImpDif_moa
				End If
				Return _ValPISImpDif_moa_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqCOFINS_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _PorcAliqCOFINS_moa_W Is Nothing Then
					_PorcAliqCOFINS_moa_W = TearOff.PorcAliqCOFINS_moa
				End If
				Return _PorcAliqCOFINS_moa_W
			End Get
		End Property

		Public ReadOnly Property ValCOFINSImpDif_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValCOFINSImpDif_moa_W Is Nothing Then
					' The assignment succeeds at most once with a non-Nothing result. After that,
					' TearOff.ValCOFINSImpDif_moa is no longer read through this AggregateClause.
					_ValCOFINSImpDif_moa_W = TearOff.ValCOFINSImpDif_moa
				End If
				Return _ValCOFINSImpDif_moa_W
			End Get
		End Property

		''' <summary>
		''' ValTotRecContrAcumulada_moa is one of many ValTotRecContr properties. That stem alone
		''' matches all of them, so renames should use the full name with its suffix.
		''' </summary>
		Public ReadOnly Property ValTotRecContrAcumulada_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecContrAcumulada_moa_W Is Nothing Then
					_ValTotRecContrAcumulada_moa_W = TearOff.ValTotRecContrAcumulada_moa
				End If
				Return _ValTotRecContrAcumulada_moa_W
			End Get
		End Property

		''' <summary>
		''' ValLimiteAdicIRPJ_moa, PorcAliqAdicIRPJ_moa and ValAdicIrpjImpDif_moa are three
		''' independent parameters. Nothing here ties them together or checks them against each
		''' other.
		''' </summary>
		Public ReadOnly Property ValLimiteAdicIRPJ_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				' The test and the copy touch only this one field. Removing this property would
				' affect no other getter, though code that reads it would stop compiling.
				If _ValLimiteAdicIRPJ_moa_W Is Nothing Then
					_ValLimiteAdicIRPJ_moa_W = TearOff.ValLimiteAdicIRPJ_moa
				End If
				Return _ValLimiteAdicIRPJ_moa_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqAdicIRPJ_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _PorcAliqAdicIRPJ_moa_W Is Nothing Then
					_PorcAliqAdicIRPJ_moa_W = TearOff.PorcAliqAdicIRPJ_moa
				End If
				Return _PorcAliqAdicIRPJ_moa_W
			End Get
		End Property

		Public ReadOnly Property ValAdicIrpjImpDif_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValAdicIrpjImpDif_moa_W Is Nothing Then
					_ValAdicIrpjImpDif_moa_W = TearOff.ValAdicIrpjImpDif_moa
				End If
				Return _ValAdicIrpjImpDif_moa_W
			End Get
		End Property

		''' <summary>
		''' The stem ValTotRecContrMes also starts ValTotRecContrMesDistrato_moa two properties
		''' down, so a stem-only replace would reach that column as well.
		''' </summary>
		Public ReadOnly Property ValTotRecContrMes_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecContrMes_moa_W Is Nothing Then
					_ValTotRecContrMes_moa_W = TearOff.ValTotRecContrMes_moa
				End If
				Return _ValTotRecContrMes_moa_W
			End Get
		End Property

		''' <summary>
		''' ValTotFimClienteMes_moa and ValTotFimCliente_moa differ by a suffix. This getter must
		''' read TearOff.ValTotFimClienteMes_moa, not the shorter member.
		''' </summary>
		Public ReadOnly Property ValTotFimClienteMes_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotFimClienteMes_moa_W Is Nothing Then
					_ValTotFimClienteMes_moa_W = TearOff.ValTotFimClienteMes_moa
				End If
				Return _ValTotFimClienteMes_moa_W
			End Get
		End Property

		Public ReadOnly Property ValTotRecContrMesDistrato_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecContrMesDistrato_moa_W Is Nothing Then
					_ValTotRecContrMesDistrato_moa_W = TearOff.ValTotRecContrMesDistrato_moa
				End If
				Return _ValTotRecContrMesDistrato_moa_W
			End Get
		End Property

		''' <summary>
		''' The four ResultadoDif getters from here list their tax names in the same order as the
		''' ImpDif getters above: Irpj, CSLL, PIS, COFINS.
		''' </summary>
		Public ReadOnly Property ValIrpjResultadoDif_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValIrpjResultadoDif_moa_W Is Nothing Then
					_ValIrpjResultadoDif_moa_W = TearOff.ValIrpjResultadoDif_moa
				End If
				Return _ValIrpjResultadoDif_moa_W
			End Get
		End Property

		Public ReadOnly Property ValCSLLResultadoDif_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValCSLLResultadoDif_moa_W Is Nothing Then
					_ValCSLLResultadoDif_moa_W = TearOff.ValCSLLResultadoDif_moa
				End If
				Return _ValCSLLResultadoDif_moa_W
			End Get
		End Property

		Public ReadOnly Property ValPISResultadoDif_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValPISResultadoDif_moa_W Is Nothing Then
					_ValPISResultadoDif_moa_W = TearOff.ValPISResultadoDif_moa
				End If
				Return _ValPISResultadoDif_moa_W
			End Get
		End Property

		''' <summary>
		''' Example: after each ResultadoDif property has been read once with non-Nothing results,
		''' four fields are filled through four TearOff reads. Any further read of them reads
		''' TearOff no more.
		''' </summary>
		Public ReadOnly Property ValCOFINSResultadoDif_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValCOFINSResultadoDif_moa_W Is Nothing Then
					_ValCOFINSResultadoDif_moa_W = TearOff.ValCOFINSResultadoDif_moa
				End If
				Return _ValCOFINSResultadoDif_moa_W
			End Get
		End Property

		''' <summary>
		''' CalculaRETposHabitese_moa is typed AggregateParameter like every other property here.
		''' Whatever kind of value the column holds, this getter neither converts nor tests it.
		''' </summary>
		Public ReadOnly Property CalculaRETposHabitese_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CalculaRETposHabitese_moa_W Is Nothing Then
					_CalculaRETposHabitese_moa_W = TearOff.CalculaRETposHabitese_moa
				End If
				Return _CalculaRETposHabitese_moa_W
			End Get
		End Property

		Public ReadOnly Property CalculoAVPpeloPOC_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CalculoAVPpeloPOC_moa_W Is Nothing Then
					_CalculoAVPpeloPOC_moa_W = TearOff.CalculoAVPpeloPOC_moa
				End If
				Return _CalculoAVPpeloPOC_moa_W
			End Get
		End Property

		''' <summary>
		''' PorcProvManutencao_moa, ValProvManutAcumulado_moa and ValProvMntApropriadaAcumulado_moa
		''' spell their middle word three ways. Each name must be copied exactly, since no shared
		''' stem joins them.
		''' </summary>
		Public ReadOnly Property PorcProvManutencao_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _PorcProvManutencao_moa_W Is Nothing Then
					_PorcProvManutencao_moa_W = TearOff.PorcProvManutencao_moa
				End If
				Return _PorcProvManutencao_moa_W
			End Get
		End Property

		''' <summary>
		''' Longo is the only part that sets this property apart from ValTotClienteResolucao_moa. It
		''' must appear in the property, the field and the TearOff member alike.
		''' </summary>
		Public ReadOnly Property ValTotClienteResolucaoLongo_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotClienteResolucaoLongo_moa_W Is Nothing Then
					_ValTotClienteResolucaoLongo_moa_W = TearOff.ValTotClienteResolucaoLongo_moa
				End If
				Return _ValTotClienteResolucaoLongo_moa_W
			End Get
		End Property

		''' <summary>
		''' The stem of this name opens the next property's name,
		''' ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa, so edits on the stem alone hit
		''' both.
		''' </summary>
		Public ReadOnly Property ValTotCustoIncorridoJurosFinanciamento_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotCustoIncorridoJurosFinanciamento_moa_W Is Nothing Then
					_ValTotCustoIncorridoJurosFinanciamento_moa_W = TearOff.ValTotCustoIncorridoJurosFinanciamento_moa
				End If
				Return _ValTotCustoIncorridoJurosFinanciamento_moa_W
			End Get
		End Property

		''' <summary>
		''' The Acumulado variant keeps a field separate from
		''' ValTotCustoIncorridoJurosFinanciamento_moa, so both can hold different parameters at the
		''' same time.
		''' </summary>
		Public ReadOnly Property ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa_W Is Nothing Then
					_ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa_W = TearOff.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa
				End If
				Return _ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa_W
			End Get
		End Property

		''' <summary>
		''' The ValTotRecContrPeriodo properties are built one by one on first read, just like the
		''' other columns. Code that needs several of them together must read each property.
		''' </summary>
		Public ReadOnly Property ValTotRecContrPeriodoPrincipal_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecContrPeriodoPrincipal_moa_W Is Nothing Then
					' Example: reading Principal, Juros and Correcao once each fills three fields
					' through three TearOff reads. None of those reads touches the later
					' ValTotRecContrPeriodo fields such as Multa.
					_ValTotRecContrPeriodoPrincipal_moa_W = TearOff.ValTotRecContrPeriodoPrincipal_moa
				End If
				Return _ValTotRecContrPeriodoPrincipal_moa_W
			End Get
		End Property

		''' <summary>
		''' The stem ValTotRecContrPeriodoJuros also begins ValTotRecContrPeriodoJurosAtraso_moa
		''' lower down, so stem-level renames touch both.
		''' </summary>
		Public ReadOnly Property ValTotRecContrPeriodoJuros_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecContrPeriodoJuros_moa_W Is Nothing Then
					_ValTotRecContrPeriodoJuros_moa_W = TearOff.ValTotRecContrPeriodoJuros_moa
				End If
				Return _ValTotRecContrPeriodoJuros_moa_W
			End Get
		End Property

		''' <summary>
		''' ValTotRecContrPeriodoCorrecao has the same relation to
		''' ValTotRecContrPeriodoCorrecaoAtraso_moa, so only the full name with _moa picks out this
		''' column.
		''' </summary>
		Public ReadOnly Property ValTotRecContrPeriodoCorrecao_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecContrPeriodoCorrecao_moa_W Is Nothing Then
					_ValTotRecContrPeriodoCorrecao_moa_W = TearOff.ValTotRecContrPeriodoCorrecao_moa
				End If
				Return _ValTotRecContrPeriodoCorrecao_moa_W
			End Get
		End Property

		Public ReadOnly Property ValProvManutAcumulado_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValProvManutAcumulado_moa_W Is Nothing Then
					_ValProvManutAcumulado_moa_W = TearOff.ValProvManutAcumulado_moa
				End If
				Return _ValProvManutAcumulado_moa_W
			End Get
		End Property

		Public ReadOnly Property ValProvMntApropriadaAcumulado_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValProvMntApropriadaAcumulado_moa_W Is Nothing Then
					_ValProvMntApropriadaAcumulado_moa_W = TearOff.ValProvMntApropriadaAcumulado_moa
				End If
				Return _ValProvMntApropriadaAcumulado_moa_W
			End Get
		End Property

		''' <summary>
		''' ConsiderarPermutaBaseImposto_moa goes through the same path as the value columns. The
		''' getter holds no default and returns whatever TearOff produced, Nothing included.
		''' </summary>
		Public ReadOnly Property ConsiderarPermutaBaseImposto_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ConsiderarPermutaBaseImposto_moa_W Is Nothing Then
					_ConsiderarPermutaBaseImposto_moa_W = TearOff.ConsiderarPermutaBaseImposto_moa
				End If
				Return _ConsiderarPermutaBaseImposto_moa_W
			End Get
		End Property

		''' <summary>
		''' Visual Basic ignores case, so a second property spelled PorcCiv_moa could not sit beside
		''' PorcCIV_moa in this class.
		''' </summary>
		Public ReadOnly Property PorcCIV_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _PorcCIV_moa_W Is Nothing Then
					_PorcCIV_moa_W = TearOff.PorcCIV_moa
				End If
				Return _PorcCIV_moa_W
			End Get
		End Property

		''' <summary>
		''' AjusteRecebimento_moa and ValTotAjusteRecebimento_moa further down share the
		''' AjusteRecebimento part. A replace on that part alone would rename both properties and
		''' their TearOff members.
		''' </summary>
		Public ReadOnly Property AjusteRecebimento_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _AjusteRecebimento_moa_W Is Nothing Then
					_AjusteRecebimento_moa_W = TearOff.AjusteRecebimento_moa
				End If
				Return _AjusteRecebimento_moa_W
			End Get
		End Property

		''' <summary>
		''' TipoDataDeposito_moa caches the same way. The getter inspects no value of the parameter
		''' it returns.
		''' </summary>
		Public ReadOnly Property TipoDataDeposito_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _TipoDataDeposito_moa_W Is Nothing Then
					_TipoDataDeposito_moa_W = TearOff.TipoDataDeposito_moa
				End If
				Return _TipoDataDeposito_moa_W
			End Get
		End Property

		Public ReadOnly Property UtilizarConfigRETVenda_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _UtilizarConfigRETVenda_moa_W Is Nothing Then
					_UtilizarConfigRETVenda_moa_W = TearOff.UtilizarConfigRETVenda_moa
				End If
				Return _UtilizarConfigRETVenda_moa_W
			End Get
		End Property

		Public ReadOnly Property ValTotRecebeMes_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecebeMes_moa_W Is Nothing Then
					_ValTotRecebeMes_moa_W = TearOff.ValTotRecebeMes_moa
				End If
				Return _ValTotRecebeMes_moa_W
			End Get
		End Property

		''' <summary>
		''' The current-tax columns (ImpCorrente) cache apart from the deferred-tax columns above.
		''' The same holds for the short-term, long-term and advance columns further down.
		''' </summary>
		Public ReadOnly Property ValIrpjImpCorrente_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				' ValIrpjImpCorrente_moa uses the same mixed-case Irpj as ValIrpjImpDif_moa.
				' ImpCorrente versus ImpDif is the only part that keeps the two names, fields and
				' TearOff members apart.
				If _ValIrpjImpCorrente_moa_W Is Nothing Then
					_ValIrpjImpCorrente_moa_W = TearOff.ValIrpjImpCorrente_moa
				End If
				Return _ValIrpjImpCorrente_moa_W
			End Get
		End Property

		Public ReadOnly Property ValCSLLImpCorrente_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValCSLLImpCorrente_moa_W Is Nothing Then
					_ValCSLLImpCorrente_moa_W = TearOff.ValCSLLImpCorrente_moa
				End If
				Return _ValCSLLImpCorrente_moa_W
			End Get
		End Property

		Public ReadOnly Property ValPISImpCorrente_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValPISImpCorrente_moa_W Is Nothing Then
					_ValPISImpCorrente_moa_W = TearOff.ValPISImpCorrente_moa
				End If
				Return _ValPISImpCorrente_moa_W
			End Get
		End Property

		''' <summary>
		''' Once the four ImpCorrente getters have each run with non-Nothing results, their fields
		''' hold four cached references for the rest of this AggregateClause's life.
		''' </summary>
		Public ReadOnly Property ValCOFINSImpCorrente_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValCOFINSImpCorrente_moa_W Is Nothing Then
					_ValCOFINSImpCorrente_moa_W = TearOff.ValCOFINSImpCorrente_moa
				End If
				Return _ValCOFINSImpCorrente_moa_W
			End Get
		End Property

		Public ReadOnly Property ValTotRecContrPeriodoTaxaBoleto_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecContrPeriodoTaxaBoleto_moa_W Is Nothing Then
					_ValTotRecContrPeriodoTaxaBoleto_moa_W = TearOff.ValTotRecContrPeriodoTaxaBoleto_moa
				End If
				Return _ValTotRecContrPeriodoTaxaBoleto_moa_W
			End Get
		End Property

		Public ReadOnly Property ValTotRecContrPeriodoAcrescimo_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecContrPeriodoAcrescimo_moa_W Is Nothing Then
					_ValTotRecContrPeriodoAcrescimo_moa_W = TearOff.ValTotRecContrPeriodoAcrescimo_moa
				End If
				Return _ValTotRecContrPeriodoAcrescimo_moa_W
			End Get
		End Property

		Public ReadOnly Property ValTotRecContrPeriodoDescontoCusta_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecContrPeriodoDescontoCusta_moa_W Is Nothing Then
					_ValTotRecContrPeriodoDescontoCusta_moa_W = TearOff.ValTotRecContrPeriodoDescontoCusta_moa
				End If
				Return _ValTotRecContrPeriodoDescontoCusta_moa_W
			End Get
		End Property

		''' <summary>
		''' JurosAtraso and CorrecaoAtraso both extend a name used earlier in this class. The getter
		''' must read the Atraso member of TearOff, not the shorter one.
		''' </summary>
		Public ReadOnly Property ValTotRecContrPeriodoJurosAtraso_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecContrPeriodoJurosAtraso_moa_W Is Nothing Then
					_ValTotRecContrPeriodoJurosAtraso_moa_W = TearOff.ValTotRecContrPeriodoJurosAtraso_moa
				End If
				Return _ValTotRecContrPeriodoJurosAtraso_moa_W
			End Get
		End Property

		Public ReadOnly Property ValTotRecContrPeriodoMulta_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecContrPeriodoMulta_moa_W Is Nothing Then
					_ValTotRecContrPeriodoMulta_moa_W = TearOff.ValTotRecContrPeriodoMulta_moa
				End If
				Return _ValTotRecContrPeriodoMulta_moa_W
			End Get
		End Property

		Public ReadOnly Property ValTotRecContrPeriodoCorrecaoAtraso_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecContrPeriodoCorrecaoAtraso_moa_W Is Nothing Then
					_ValTotRecContrPeriodoCorrecaoAtraso_moa_W = TearOff.ValTotRecContrPeriodoCorrecaoAtraso_moa
				End If
				Return _ValTotRecContrPeriodoCorrecaoAtraso_moa_W
			End Get
		End Property

		''' <summary>
		''' The stem ValTotRecContrPeriodoDesconto opens three names here: DescontoCusta, Desconto
		''' and DescontoCondicional. Only with _moa included is each full name unique.
		''' </summary>
		Public ReadOnly Property ValTotRecContrPeriodoDesconto_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecContrPeriodoDesconto_moa_W Is Nothing Then
					_ValTotRecContrPeriodoDesconto_moa_W = TearOff.ValTotRecContrPeriodoDesconto_moa
				End If
				Return _ValTotRecContrPeriodoDesconto_moa_W
			End Get
		End Property

		''' <summary>
		''' Example: if TearOff.ValTotRecContrPeriodoDescontoCondicional_moa gives parameter Q on
		''' the first read, every later read here returns Q, even when
		''' ValTotRecContrPeriodoDesconto_moa is read in between.
		''' </summary>
		Public ReadOnly Property ValTotRecContrPeriodoDescontoCondicional_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecContrPeriodoDescontoCondicional_moa_W Is Nothing Then
					_ValTotRecContrPeriodoDescontoCondicional_moa_W = TearOff.ValTotRecContrPeriodoDescontoCondicional_moa
				End If
				Return _ValTotRecContrPeriodoDescontoCondicional_moa_W
			End Get
		End Property

		''' <summary>
		''' TipoRegraCurtoLongoPrazo_moa contains both CurtoPrazo and LongoPrazo, so a search for
		''' either word also lands here.
		''' </summary>
		Public ReadOnly Property TipoRegraCurtoLongoPrazo_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _TipoRegraCurtoLongoPrazo_moa_W Is Nothing Then
					_TipoRegraCurtoLongoPrazo_moa_W = TearOff.TipoRegraCurtoLongoPrazo_moa
				End If
				Return _TipoRegraCurtoLongoPrazo_moa_W
			End Get
		End Property

		''' <summary>
		''' ValorCurtoPrazoAcumulado_moa and ValorLongoPrazoAcumulado_moa cache separately. Reading
		''' one leaves the other unbuilt.
		''' </summary>
		Public ReadOnly Property ValorCurtoPrazoAcumulado_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				' ValorCurtoPrazoAcumulado_moa starts with Valor rather than the Val plus capital
				' letter used by most value columns. A pattern on Val followed by a capital letter
				' misses it.
				If _ValorCurtoPrazoAcumulado_moa_W Is Nothing Then
					_ValorCurtoPrazoAcumulado_moa_W = TearOff.ValorCurtoPrazoAcumulado_moa
				End If
				Return _ValorCurtoPrazoAcumulado_moa_W
			End Get
		End Property

		Public ReadOnly Property ValorLongoPrazoAcumulado_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValorLongoPrazoAcumulado_moa_W Is Nothing Then
					_ValorLongoPrazoAcumulado_moa_W = TearOff.ValorLongoPrazoAcumulado_moa
				End If
				Return _ValorLongoPrazoAcumulado_moa_W
			End Get
		End Property

		''' <summary>
		''' Status_moa follows the same caching rule as the value columns. Its first non-Nothing
		''' parameter stays for the life of this AggregateClause.
		''' </summary>
		Public ReadOnly Property Status_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				' Visual Basic would reject another member named status_moa, in any letter case,
				' inside AggregateClause.
				If _Status_moa_W Is Nothing Then
					_Status_moa_W = TearOff.Status_moa
				End If
				Return _Status_moa_W
			End Get
		End Property

		Public ReadOnly Property ConsiderarCurvaDeObra_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ConsiderarCurvaDeObra_moa_W Is Nothing Then
					_ConsiderarCurvaDeObra_moa_W = TearOff.ConsiderarCurvaDeObra_moa
				End If
				Return _ConsiderarCurvaDeObra_moa_W
			End Get
		End Property

		''' <summary>
		''' ValTotiniReceitaContrato_moa has a lower-case ini. Because identifiers ignore case,
		''' ValTotIniReceitaContrato_moa written elsewhere still binds to this property.
		''' </summary>
		Public ReadOnly Property ValTotiniReceitaContrato_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotiniReceitaContrato_moa_W Is Nothing Then
					_ValTotiniReceitaContrato_moa_W = TearOff.ValTotiniReceitaContrato_moa
				End If
				Return _ValTotiniReceitaContrato_moa_W
			End Get
		End Property

		Public ReadOnly Property ValTotSaldoIniRecCorrMes_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotSaldoIniRecCorrMes_moa_W Is Nothing Then
					_ValTotSaldoIniRecCorrMes_moa_W = TearOff.ValTotSaldoIniRecCorrMes_moa
				End If
				Return _ValTotSaldoIniRecCorrMes_moa_W
			End Get
		End Property

		''' <summary>
		''' ValTotRecebeAcum_moa and ValTotRecebeMes_moa share the ValTotRecebe stem but keep
		''' separate fields, so each is built on its own first read.
		''' </summary>
		Public ReadOnly Property ValTotRecebeAcum_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotRecebeAcum_moa_W Is Nothing Then
					_ValTotRecebeAcum_moa_W = TearOff.ValTotRecebeAcum_moa
				End If
				Return _ValTotRecebeAcum_moa_W
			End Get
		End Property

		''' <summary>
		''' _ValTotAjusteRecebimento_moa_W is a different field from _AjusteRecebimento_moa_W, and
		''' keeping the two apart is what keeps the two parameters apart.
		''' </summary>
		Public ReadOnly Property ValTotAjusteRecebimento_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValTotAjusteRecebimento_moa_W Is Nothing Then
					_ValTotAjusteRecebimento_moa_W = TearOff.ValTotAjusteRecebimento_moa
				End If
				Return _ValTotAjusteRecebimento_moa_W
			End Get
		End Property

		''' <summary>
		''' The CurtoPrazo, LongoPrazo and AdiantamentoCli getters from here list their taxes as
		''' IRPJ, PIS, COFINS, CSLL, an order unlike the ImpDif group. New ones should be added by
		''' matching names, not by position.
		''' </summary>
		Public ReadOnly Property ValIRPJCurtoPrazo_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValIRPJCurtoPrazo_moa_W Is Nothing Then
					_ValIRPJCurtoPrazo_moa_W = TearOff.ValIRPJCurtoPrazo_moa
				End If
				Return _ValIRPJCurtoPrazo_moa_W
			End Get
		End Property

		Public ReadOnly Property ValPISCurtoPrazo_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValPISCurtoPrazo_moa_W Is Nothing Then
					_ValPISCurtoPrazo_moa_W = TearOff.ValPISCurtoPrazo_moa
				End If
				Return _ValPISCurtoPrazo_moa_W
			End Get
		End Property

		Public ReadOnly Property ValCOFINSCurtoPrazo_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValCOFINSCurtoPrazo_moa_W Is Nothing Then
					_ValCOFINSCurtoPrazo_moa_W = TearOff.ValCOFINSCurtoPrazo_moa
				End If
				Return _ValCOFINSCurtoPrazo_moa_W
			End Get
		End Property

		Public ReadOnly Property ValCSLLCurtoPrazo_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValCSLLCurtoPrazo_moa_W Is Nothing Then
					_ValCSLLCurtoPrazo_moa_W = TearOff.ValCSLLCurtoPrazo_moa
				End If
				Return _ValCSLLCurtoPrazo_moa_W
			End Get
		End Property

		''' <summary>
		''' ValIRPJLongoPrazo_moa mirrors ValIRPJCurtoPrazo_moa above. Only the CurtoPrazo or
		''' LongoPrazo part separates their fields and TearOff members.
		''' </summary>
		Public ReadOnly Property ValIRPJLongoPrazo_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValIRPJLongoPrazo_moa_W Is Nothing Then
					_ValIRPJLongoPrazo_moa_W = TearOff.ValIRPJLongoPrazo_moa
				End If
				Return _ValIRPJLongoPrazo_moa_W
			End Get
		End Property

		Public ReadOnly Property ValPISLongoPrazo_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValPISLongoPrazo_moa_W Is Nothing Then
					_ValPISLongoPrazo_moa_W = TearOff.ValPISLongoPrazo_moa
				End If
				Return _ValPISLongoPrazo_moa_W
			End Get
		End Property

		Public ReadOnly Property ValCOFINSLongoPrazo_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValCOFINSLongoPrazo_moa_W Is Nothing Then
					_ValCOFINSLongoPrazo_moa_W = TearOff.ValCOFINSLongoPrazo_moa
				End If
				Return _ValCOFINSLongoPrazo_moa_W
			End Get
		End Property

		Public ReadOnly Property ValCSLLLongoPrazo_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValCSLLLongoPrazo_moa_W Is Nothing Then
					_ValCSLLLongoPrazo_moa_W = TearOff.ValCSLLLongoPrazo_moa
				End If
				Return _ValCSLLLongoPrazo_moa_W
			End Get
		End Property

		''' <summary>
		''' Example: reading ValIRPJAdiantamentoCli_moa and then ValIRPJCurtoPrazo_moa makes two
		''' TearOff reads. Repeating both reads afterwards makes none, as long as neither first
		''' result was Nothing.
		''' </summary>
		Public ReadOnly Property ValIRPJAdiantamentoCli_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValIRPJAdiantamentoCli_moa_W Is Nothing Then
					_ValIRPJAdiantamentoCli_moa_W = TearOff.ValIRPJAdiantamentoCli_moa
				End If
				Return _ValIRPJAdiantamentoCli_moa_W
			End Get
		End Property

		Public ReadOnly Property ValPISAdiantamentoCli_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValPISAdiantamentoCli_moa_W Is Nothing Then
					_ValPISAdiantamentoCli_moa_W = TearOff.ValPISAdiantamentoCli_moa
				End If
				Return _ValPISAdiantamentoCli_moa_W
			End Get
		End Property

		Public ReadOnly Property ValCOFINSAdiantamentoCli_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValCOFINSAdiantamentoCli_moa_W Is Nothing Then
					_ValCOFINSAdiantamentoCli_moa_W = TearOff.ValCOFINSAdiantamentoCli_moa
				End If
				Return _ValCOFINSAdiantamentoCli_moa_W
			End Get
		End Property

		''' <summary>
		''' The order of getters in the class has no effect at run time. ValCSLLAdiantamentoCli_moa
		''' can be read first or last with the same result.
		''' </summary>
		Public ReadOnly Property ValCSLLAdiantamentoCli_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValCSLLAdiantamentoCli_moa_W Is Nothing Then
					_ValCSLLAdiantamentoCli_moa_W = TearOff.ValCSLLAdiantamentoCli_moa
				End If
				Return _ValCSLLAdiantamentoCli_moa_W
			End Get
		End Property

		''' <summary>
		''' The deferred short-term columns keep the same rule. Each field is written only here,
		''' from TearOff, and only while it still holds Nothing.
		''' </summary>
		Public ReadOnly Property ValIRPJDiferidoCurtoPrazo_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				' ValIRPJDiferidoCurtoPrazo_moa is a different name from ValIRPJCurtoPrazo_moa.
				' The Diferido part must appear in the property, the field and the TearOff member
				' alike.
				If _ValIRPJDiferidoCurtoPrazo_moa_W Is Nothing Then
					_ValIRPJDiferidoCurtoPrazo_moa_W = TearOff.ValIRPJDiferidoCurtoPrazo_moa
				End If
				Return _ValIRPJDiferidoCurtoPrazo_moa_W
			End Get
		End Property

		Public ReadOnly Property ValPISDiferidoCurtoPrazo_moa() As Talledex.UAU.DAL.AggregateParameter
			Get
				' Once the field holds a reference, each later read of
				' ValPISDiferidoCurtoPrazo_moa costs one comparison and skips TearOff.
				If _ValPISDiferidoCurtoPrazo_moa_W Is Nothing Then
					_ValPISDiferidoCurtoPrazo_moa_W = TearOff.ValPISDiferidoCurtoPrazo_moa
				End If
				Return _ValPISDiferidoCurtoPrazo_moa_W
			End Get
		End Property

	End Class

#End Region

End Class
