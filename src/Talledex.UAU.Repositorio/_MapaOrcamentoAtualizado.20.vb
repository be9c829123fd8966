' Each read-only property here builds an AggregateParameter for one column of the
' _MapaOrcamentoAtualizado entity, registers it with the entity's query, and returns it to the
' caller. The nesting runs TearOffAggregateParameter inside AggregateClause inside the entity
' class, which inherits SqlClientEntity. Every getter reaches the same query through
' Me._clause._entity.Query, so all of them write into one shared query object belonging to the
' owning entity. Registration is a side effect of the Get itself. The order in which callers read
' these properties is therefore the order of the AddAggregateParameter calls, and each extra read
' makes one more call with a freshly built object.
#Region "Usings"

Imports System.Data.SqlTypes

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _MapaOrcamentoAtualizado
	Inherits SqlClientEntity

	#Region "TearOff's"
	Partial Public Class AggregateClause

#Region "AggregateParameter TearOff's"
	Partial Public class TearOffAggregateParameter

		#Region "AggregateParameter TearOff's"
		'INICIO DO BLOCO AggregateParameter
		Public ReadOnly Property ValTotRecContrMesDistrato_moa() As AggregateParameter
			Get
				' The first constructor argument is the column name as a string literal, spelled
				' exactly like the property and like the Parameters member passed beside it. A new
				' column added to this block needs all three kept identical, because nothing in
				' the getter checks that the string and the Parameters entry agree.
				Dim where As AggregateParameter = New AggregateParameter("ValTotRecContrMesDistrato_moa", Parameters.ValTotRecContrMesDistrato_moa)
				' Registration happens before the return, so merely reading the property changes
				' the query. The chain _clause, _entity, Query is dereferenced without any checks:
				' a Nothing at any link raises NullReferenceException, and the parameter built on
				' the line above is then simply dropped.
				Me._clause._entity.Query.AddAggregateParameter(where)
				' The value handed back is the same one just passed to AddAggregateParameter, so a
				' caller can keep working with it directly after the read.
				Return where
			End Get
		End Property

		''' <summary>
		''' This starts the ResultadoDif group of four, in the order Irpj, CSLL, PIS, COFINS. The
		''' four getters differ only in the name literal and the Parameters member; the rest of the
		''' body is the same, word for word.
		''' </summary>
		Public ReadOnly Property ValIrpjResultadoDif_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValIrpjResultadoDif_moa", Parameters.ValIrpjResultadoDif_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Like every getter in this class, this one constructs a new AggregateParameter on each
		''' read and keeps no field. Code that needs the parameter twice should hold on to the
		''' returned value rather than read the property again; otherwise a second
		''' AddAggregateParameter call is made for the same column.
		''' </summary>
		Public ReadOnly Property ValCSLLResultadoDif_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCSLLResultadoDif_moa", Parameters.ValCSLLResultadoDif_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' When several properties are read one after another, for example ValIrpjResultadoDif_moa
		''' then ValPISResultadoDif_moa, AddAggregateParameter receives the Irpj parameter first and
		''' the PIS parameter second. The order of reads in caller code is the only thing that
		''' decides this sequence.
		''' </summary>
		Public ReadOnly Property ValPISResultadoDif_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValPISResultadoDif_moa", Parameters.ValPISResultadoDif_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCOFINSResultadoDif_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCOFINSResultadoDif_moa", Parameters.ValCOFINSResultadoDif_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The literal repeats the property's spelling character for character, including the mixed
		''' case of CalculaRETposHabitese_moa. A rename must therefore touch the property name, the
		''' string and the Parameters member together.
		''' </summary>
		Public ReadOnly Property CalculaRETposHabitese_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CalculaRETposHabitese_moa", Parameters.CalculaRETposHabitese_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CalculoAVPpeloPOC_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CalculoAVPpeloPOC_moa", Parameters.CalculoAVPpeloPOC_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcProvManutencao_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcProvManutencao_moa", Parameters.PorcProvManutencao_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotClienteResolucaoLongo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotClienteResolucaoLongo_moa", Parameters.ValTotClienteResolucaoLongo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' ValTotCustoIncorridoJurosFinanciamento_moa and the Acumulado getter that follows are
		''' separate columns with separate Parameters entries. Reading one never registers the
		''' other, so a caller wanting both must read both.
		''' </summary>
		Public ReadOnly Property ValTotCustoIncorridoJurosFinanciamento_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotCustoIncorridoJurosFinanciamento_moa", Parameters.ValTotCustoIncorridoJurosFinanciamento_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa", Parameters.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The first run of ValTotRecContrPeriodo getters covers Principal, Juros and Correcao. A
		''' second run appears further down, after ValCOFINSImpCorrente_moa, so the family is not
		''' contiguous in the file and is best found by name rather than by position.
		''' </summary>
		Public ReadOnly Property ValTotRecContrPeriodoPrincipal_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotRecContrPeriodoPrincipal_moa", Parameters.ValTotRecContrPeriodoPrincipal_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotRecContrPeriodoJuros_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotRecContrPeriodoJuros_moa", Parameters.ValTotRecContrPeriodoJuros_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotRecContrPeriodoCorrecao_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotRecContrPeriodoCorrecao_moa", Parameters.ValTotRecContrPeriodoCorrecao_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The abbreviations differ between this getter (ProvManut) and the next one (ProvMnt).
		''' Each literal follows its own property's spelling, not a shared prefix, so copying one
		''' body to make the other would register the wrong name.
		''' </summary>
		Public ReadOnly Property ValProvManutAcumulado_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValProvManutAcumulado_moa", Parameters.ValProvManutAcumulado_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValProvMntApropriadaAcumulado_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValProvMntApropriadaAcumulado_moa", Parameters.ValProvMntApropriadaAcumulado_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The getter does nothing that depends on the column's data type. Flag-like or
		''' configuration-like names such as this one go through the same AggregateParameter
		''' constructor as the monetary Val columns, and no type-specific handling happens here.
		''' </summary>
		Public ReadOnly Property ConsiderarPermutaBaseImposto_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ConsiderarPermutaBaseImposto_moa", Parameters.ConsiderarPermutaBaseImposto_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcCIV_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcCIV_moa", Parameters.PorcCIV_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' AjusteRecebimento_moa and ValTotAjusteRecebimento_moa, further down, are distinct
		''' columns. Reading the wrong one registers the other column, and this getter raises no
		''' error, since it only wires a name to a Parameters entry.
		''' </summary>
		Public ReadOnly Property AjusteRecebimento_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AjusteRecebimento_moa", Parameters.AjusteRecebimento_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoDataDeposito_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoDataDeposito_moa", Parameters.TipoDataDeposito_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UtilizarConfigRETVenda_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UtilizarConfigRETVenda_moa", Parameters.UtilizarConfigRETVenda_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' This pairs with ValTotRecebeAcum_moa further down. Each of the two getters registers
		''' only its own column, so a month figure and an accumulated figure need two separate
		''' reads.
		''' </summary>
		Public ReadOnly Property ValTotRecebeMes_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotRecebeMes_moa", Parameters.ValTotRecebeMes_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The ImpCorrente group uses the order Irpj, CSLL, PIS, COFINS, the same as the
		''' ResultadoDif group. It also keeps the mixed-case spelling ValIrpj in both the property
		''' and the literal.
		''' </summary>
		Public ReadOnly Property ValIrpjImpCorrente_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValIrpjImpCorrente_moa", Parameters.ValIrpjImpCorrente_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCSLLImpCorrente_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCSLLImpCorrente_moa", Parameters.ValCSLLImpCorrente_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPISImpCorrente_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValPISImpCorrente_moa", Parameters.ValPISImpCorrente_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCOFINSImpCorrente_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCOFINSImpCorrente_moa", Parameters.ValCOFINSImpCorrente_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The second run of ValTotRecContrPeriodo getters starts here and runs eight long, through
		''' DescontoCondicional. The bodies match the Principal, Juros and Correcao getters above,
		''' with only the name and the Parameters member changed.
		''' </summary>
		Public ReadOnly Property ValTotRecContrPeriodoTaxaBoleto_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotRecContrPeriodoTaxaBoleto_moa", Parameters.ValTotRecContrPeriodoTaxaBoleto_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotRecContrPeriodoAcrescimo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotRecContrPeriodoAcrescimo_moa", Parameters.ValTotRecContrPeriodoAcrescimo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotRecContrPeriodoDescontoCusta_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotRecContrPeriodoDescontoCusta_moa", Parameters.ValTotRecContrPeriodoDescontoCusta_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotRecContrPeriodoJurosAtraso_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotRecContrPeriodoJurosAtraso_moa", Parameters.ValTotRecContrPeriodoJurosAtraso_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotRecContrPeriodoMulta_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotRecContrPeriodoMulta_moa", Parameters.ValTotRecContrPeriodoMulta_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotRecContrPeriodoCorrecaoAtraso_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotRecContrPeriodoCorrecaoAtraso_moa", Parameters.ValTotRecContrPeriodoCorrecaoAtraso_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' ValTotRecContrPeriodoDesconto_moa and ValTotRecContrPeriodoDescontoCondicional_moa each
		''' pass their full name. Reading the shorter one registers only that column, never the
		''' longer one.
		''' </summary>
		Public ReadOnly Property ValTotRecContrPeriodoDesconto_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotRecContrPeriodoDesconto_moa", Parameters.ValTotRecContrPeriodoDesconto_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotRecContrPeriodoDescontoCondicional_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotRecContrPeriodoDescontoCondicional_moa", Parameters.ValTotRecContrPeriodoDescontoCondicional_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' This getter and the two accumulated CurtoPrazo/LongoPrazo getters after it are
		''' independent. Reading TipoRegraCurtoLongoPrazo_moa registers just that column and does
		''' not pull in ValorCurtoPrazoAcumulado_moa or ValorLongoPrazoAcumulado_moa.
		''' </summary>
		Public ReadOnly Property TipoRegraCurtoLongoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoRegraCurtoLongoPrazo_moa", Parameters.TipoRegraCurtoLongoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorCurtoPrazoAcumulado_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorCurtoPrazoAcumulado_moa", Parameters.ValorCurtoPrazoAcumulado_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorLongoPrazoAcumulado_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorLongoPrazoAcumulado_moa", Parameters.ValorLongoPrazoAcumulado_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Even a short name such as Status_moa carries the _moa suffix in both the literal and the
		''' Parameters member. Dropping the suffix in only one of the two places would leave them
		''' disagreeing with no error from this getter.
		''' </summary>
		Public ReadOnly Property Status_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Status_moa", Parameters.Status_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ConsiderarCurvaDeObra_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ConsiderarCurvaDeObra_moa", Parameters.ConsiderarCurvaDeObra_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotiniReceitaContrato_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotiniReceitaContrato_moa", Parameters.ValTotiniReceitaContrato_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotSaldoIniRecCorrMes_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotSaldoIniRecCorrMes_moa", Parameters.ValTotSaldoIniRecCorrMes_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' ValTotRecebeAcum_moa is the accumulated counterpart read separately from
		''' ValTotRecebeMes_moa above. As with every getter here, two reads of it make two
		''' AddAggregateParameter calls with two distinct objects.
		''' </summary>
		Public ReadOnly Property ValTotRecebeAcum_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotRecebeAcum_moa", Parameters.ValTotRecebeAcum_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotAjusteRecebimento_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValTotAjusteRecebimento_moa", Parameters.ValTotAjusteRecebimento_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' From here the spelling switches to ValIRPJ in capitals, whereas the ResultadoDif and
		''' ImpCorrente getters use ValIrpj. The order also changes to IRPJ, PIS, COFINS, CSLL. The
		''' literal follows each property's own casing, so a search for these columns has to allow
		''' for both spellings.
		''' </summary>
		Public ReadOnly Property ValIRPJCurtoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValIRPJCurtoPrazo_moa", Parameters.ValIRPJCurtoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPISCurtoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValPISCurtoPrazo_moa", Parameters.ValPISCurtoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCOFINSCurtoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCOFINSCurtoPrazo_moa", Parameters.ValCOFINSCurtoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCSLLCurtoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCSLLCurtoPrazo_moa", Parameters.ValCSLLCurtoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The LongoPrazo group mirrors the CurtoPrazo group above in both order and casing. A
		''' column added to one group has no effect on the other unless a matching getter is written
		''' there too.
		''' </summary>
		Public ReadOnly Property ValIRPJLongoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValIRPJLongoPrazo_moa", Parameters.ValIRPJLongoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPISLongoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValPISLongoPrazo_moa", Parameters.ValPISLongoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCOFINSLongoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCOFINSLongoPrazo_moa", Parameters.ValCOFINSLongoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCSLLLongoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCSLLLongoPrazo_moa", Parameters.ValCSLLLongoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The AdiantamentoCli group completes the non-deferred set of three groups: CurtoPrazo,
		''' LongoPrazo and AdiantamentoCli. All three keep the IRPJ, PIS, COFINS, CSLL order.
		''' </summary>
		Public ReadOnly Property ValIRPJAdiantamentoCli_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValIRPJAdiantamentoCli_moa", Parameters.ValIRPJAdiantamentoCli_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPISAdiantamentoCli_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValPISAdiantamentoCli_moa", Parameters.ValPISAdiantamentoCli_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCOFINSAdiantamentoCli_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCOFINSAdiantamentoCli_moa", Parameters.ValCOFINSAdiantamentoCli_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCSLLAdiantamentoCli_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCSLLAdiantamentoCli_moa", Parameters.ValCSLLAdiantamentoCli_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The same three groups now repeat under Diferido, in the same group order and the same
		''' IRPJ, PIS, COFINS, CSLL order within each group. Each Diferido getter can therefore be
		''' matched with its non-deferred counterpart by position inside the group.
		''' </summary>
		Public ReadOnly Property ValIRPJDiferidoCurtoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValIRPJDiferidoCurtoPrazo_moa", Parameters.ValIRPJDiferidoCurtoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPISDiferidoCurtoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValPISDiferidoCurtoPrazo_moa", Parameters.ValPISDiferidoCurtoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCOFINSDiferidoCurtoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCOFINSDiferidoCurtoPrazo_moa", Parameters.ValCOFINSDiferidoCurtoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCSLLDiferidoCurtoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCSLLDiferidoCurtoPrazo_moa", Parameters.ValCSLLDiferidoCurtoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' ValIRPJDiferidoLongoPrazo_moa pairs with ValIRPJLongoPrazo_moa above. Both are separate
		''' columns with separate literals and Parameters members, so registering one does not
		''' register the other.
		''' </summary>
		Public ReadOnly Property ValIRPJDiferidoLongoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValIRPJDiferidoLongoPrazo_moa", Parameters.ValIRPJDiferidoLongoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPISDiferidoLongoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValPISDiferidoLongoPrazo_moa", Parameters.ValPISDiferidoLongoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCOFINSDiferidoLongoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCOFINSDiferidoLongoPrazo_moa", Parameters.ValCOFINSDiferidoLongoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCSLLDiferidoLongoPrazo_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCSLLDiferidoLongoPrazo_moa", Parameters.ValCSLLDiferidoLongoPrazo_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' This begins the last group of four, Diferido AdiantamentoCli, which mirrors the
		''' non-deferred AdiantamentoCli getters. Nothing in these bodies ties any getter to another
		''' column; each call registers exactly the one name it passes.
		''' </summary>
		Public ReadOnly Property ValIRPJDiferidoAdiantamentoCli_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValIRPJDiferidoAdiantamentoCli_moa", Parameters.ValIRPJDiferidoAdiantamentoCli_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPISDiferidoAdiantamentoCli_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValPISDiferidoAdiantamentoCli_moa", Parameters.ValPISDiferidoAdiantamentoCli_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCOFINSDiferidoAdiantamentoCli_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCOFINSDiferidoAdiantamentoCli_moa", Parameters.ValCOFINSDiferidoAdiantamentoCli_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' This is the last getter before the FIM DO BLOCO marker. Any further column written in
		''' this block would follow the same three steps used throughout: build the
		''' AggregateParameter from the name literal and the Parameters member, register it through
		''' _clause._entity.Query, and return it.
		''' </summary>
		Public ReadOnly Property ValCSLLDiferidoAdiantamentoCli_moa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCSLLDiferidoAdiantamentoCli_moa", Parameters.ValCSLLDiferidoAdiantamentoCli_moa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		'FIM DO BLOCO AggregateParameter
		#End Region 'AggregateParameter TearOff's

	End Class
#End Region	'AggregateParameter TearOff's

	End Class

#End Region	

End Class
